Imports System.IO
Imports EIQ_AIモデル作成

''' <summary>E0's status, E2's grid and E3's model data, on a model database that E1A built.</summary>
Public Class ModelDataTests

    Private Shared Sub BuildWithE1A()
        NewWorkDir()
        WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"))
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化"))
        Click(Show(Of E1A_データ前処理F)().出荷データから作成開始Bt)
        Messages.Clear()
    End Sub

    <Fact>
    Public Sub E0_reports_T200_made_from_出荷データ()
        BuildWithE1A()
        Dim f = Show(Of E0_MenuF)()
        Assert.Contains("T200テーブルが存在します", f.Accdbの状況Tb.Text)
        Assert.Contains("出荷データ", f.Accdbの状況Tb.Text)
        Assert.Contains("300", f.Accdbの状況Tb.Text)
    End Sub

    <Fact>
    Public Sub E2_and_E3_fill_the_model_table_and_write_the_csv()
        BuildWithE1A()
        Dim e2 = Show(Of E2_モデルデータ設定F)()
        Assert.Equal(CStr(Scalar(ModelDb, "SELECT COUNT(DISTINCT 出荷先) FROM T200")), e2.ベースE数Tb.Text)
        Click(e2.モデルデータ初期化Bt)
        Assert.Equal(9L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T250_進行")))
        Assert.Equal(9L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T500_データモデル")))
        Assert.Equal(1L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM My_DATA2")))

        Dim e3 = Show(Of E3_モデルデータ作成F)()
        Click(e3.E3_モデルデータ作成実行Bt)
        Assert.Equal(0L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T250_進行 WHERE 作成Chk IS NULL OR 作成Chk <> '済'")))
        Assert.Equal(0L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T500_データモデル WHERE 行数 IS NULL")))
        Dim csv = File.ReadAllLines(Path.Combine(DataFolder, "EIQ分析AI化", "データモデル.csv"))
        Assert.Equal(10, csv.Length)
        Assert.StartsWith("モデル連番,出荷先数,アイテム数", csv(0).TrimStart(ChrW(&HFEFF)))

        Messages.Clear()
        Click(e3.E3_モデルデータ作成実行Bt)
        Assert.Contains(Messages, Function(m) m.Contains("処理対象のレコードがありません"))
    End Sub

End Class
