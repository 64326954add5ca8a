Imports System.IO
Imports EIQ_AIモデル作成

''' <summary>
''' Runs the E1A preprocessing form end to end on a fresh work folder holding a shipment workbook
''' and the EIQ分析AI化 folder, and checks the tables it leaves in the model database.
''' </summary>
Public Class E1ATests

    <Fact>
    Public Sub 出荷データから作成開始_builds_the_model_database()
        NewWorkDir()
        WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"))
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化"))
        Dim f = Show(Of E1A_データ前処理F)()
        Click(f.出荷データから作成開始Bt)
        Assert.Empty(Messages)
        Dim tables = TestSupport.Tables(ModelDb)
        ' Each of these tables must exist after the run; other tables may exist too, since only
        ' containment is checked.
        For Each t In {"T100_Data", "T110_区分換算", "My_DATA11", "T150_C単位出荷E集計", "T150_C単位出荷I集計", "T150_B単位出荷E集計", "T150_B単位出荷I集計", "T160_全出荷E集計", "T160_全出荷I集計", "T180_EIQランク", "T200"}
            Assert.Contains(t, tables)
        Next
        Assert.Equal(300L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T200")))
        Assert.Equal("E1A_データ前処理 完了。  閉じて,メニューに戻る", f.メモ6Tb.Text)
    End Sub

End Class

Public Class E0Tests

    <Fact>
    Public Sub Start_creates_EIQ分析AI化_and_says_the_database_does_not_exist()
        NewWorkDir()
        Dim f = Show(Of E0_MenuF)()
        ' Only showing the menu is needed here: the folder and the message come from opening the
        ' form, with no click.
        Assert.True(Directory.Exists(Path.Combine(DataFolder, "EIQ分析AI化")))
        Assert.Contains("「EIQ分析AI化」フォルダを作成しました。", Messages)
        Assert.StartsWith("EIQ_AIモデル.accdb が存在しません。", f.Accdbの状況Tb.Text)
    End Sub

    <Fact>
    Public Sub Compaction_writes_a_compacted_copy_in_place_of_the_database()
        NewWorkDir()
        K1.MyDB = Path.Combine(DataFolder, "test.accdb")
        OnUi(Sub()
                 AccessDbManager.Db新規作成(K1.MyDB)
                 AccessDbManager.SQL実行("CREATE TABLE T (a INT)")
                 AccessDbManager.SQL実行("INSERT INTO T VALUES (7)")
                 AccessDbManager.Access最適化(K1.MyDB, 0)
             End Sub)
        Assert.Empty(Messages)
        Assert.False(File.Exists(K1.MyDB & ".tmp"))
        ' Byte 18 of an SQLite file header is its write version, where 2 means WAL mode, so
        ' compaction wrote a file still in WAL mode.
        Assert.Equal(2, File.ReadAllBytes(K1.MyDB)(18))  ' the write-ahead log stays on
        Assert.Equal(7L, CLng(Scalar(K1.MyDB, "SELECT a FROM T")))
    End Sub

    <Fact>
    Public Sub Without_the_data_folder_it_says_so_and_ends()
        NewWorkDir(withDataFolder:=False)
        Using p = StartProgram("EIQAI.exe", "^EIQAI$")
            AssertEndsAfterMessage(p, "EIQAI")
        End Using
    End Sub

End Class
