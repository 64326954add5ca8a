Imports System.IO
Imports EIQ_AIモデル作成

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
        For Each t In {"T100_Data", "T110_区分換算", "My_DATA11", "T150_C単位出荷E集計", "T150_C単位出荷I集計", "T150_B単位出荷E集計", "T150_B単位出荷I集計", "T160_全出荷E集計", "T160_全出荷I集計", "T180_EIQランク", "T200"}
            Assert.Contains(t, tables)
        Next
        Assert.Equal(300L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T200")))
        Assert.Equal("E1A_データ前処理 完了。  閉じて,メニューに戻る", f.メモ6Tb.Text)
    End Sub

End Class
