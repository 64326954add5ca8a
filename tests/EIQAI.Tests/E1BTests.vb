Imports System.IO
Imports EIQ_AIモデル作成

Public Class E1BTests

    <Fact>
    Public Sub Tera計算accdbアタッチ_copies_the_tables_and_adds_the_random_and_judgement_columns()
        ' Builds the model database through E1A, then copies it as Tera計算.accdb so the attach has
        ' a source database holding the E1A tables.
        ModelDataTests.BuildWithE1A()
        File.Copy(ModelDb, Path.Combine(DataFolder, "Tera計算.accdb"))
        Dim f = Show(Of E1B_データ前処理F)()
        Click(f.テーブルアタッチBt)
        Dim tables = TestSupport.Tables(ModelDb)
        For Each t In {"T100_Data", "T110_区分換算", "T150_B単位出荷E集計", "T150_C単位出荷I集計", "T160_全出荷E集計", "T160_全出荷I集計", "T180_EIQランク", "T200"}
            Assert.Contains(t, tables)
        Next
        Assert.Equal(0L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T150_B単位出荷E集計 WHERE キー = 0")))
        ' Every T160_全出荷E集計 row must have been given a 乱数 value.
        Assert.Equal(0L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T160_全出荷E集計 WHERE 乱数 IS NULL")))
        Assert.Equal(1L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM pragma_table_info('T160_全出荷I集計') WHERE name = 'I判定'")))
        Assert.Equal("E1B_データ前処理完了、 閉じて,メニューに戻る", f.メモ5Tb.Text)
        ' My_DATA1 is not in this source: the import fails, and so does the OLE DB copy tried after it.
        Assert.Contains(Messages, Function(m) m.StartsWith("テーブルコピー失敗"))
        Assert.Contains("300", Show(Of E0_MenuF)().Accdbの状況Tb.Text)
    End Sub

    <Fact>
    Public Sub Without_Tera計算accdb_it_says_the_source_database_is_missing()
        NewWorkDir()
        WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"), 20)
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化"))
        Click(Show(Of E1B_データ前処理F)().テーブルアタッチBt)
        Assert.Contains(Messages, Function(m) m.StartsWith("ソースDBが見つかりません"))
        ' With no source database the attach must stop before creating T200 in the model database.
        Assert.DoesNotContain("T200", TestSupport.Tables(ModelDb))
    End Sub

End Class
