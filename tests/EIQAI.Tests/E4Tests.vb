Imports System.IO
Imports EIQ_AIモデル作成

Public Class E4Tests

    <Fact>
    Public Sub Reads_the_model_data_trains_loads_predicts_and_exports()
        ' NewWorkDirWithModelData without models copies the template's model database and
        ' データモデル.csv but empties the Models folder, so this training run starts with no models.
        NewWorkDirWithModelData()
        Dim f = Show(Of E4_機械学習F)()
        Click(f.データモデル読込Bt)
        ' ModelChain sets a 10 x 10 grid before E3 runs, which gives the 100 model rows read here.
        Assert.Equal("データ件数: 100 件", f.データ件数Lb.Text)

        Messages.Clear()
        Click(f.機械学習実行Bt)
        Assert.StartsWith("機械学習を開始します。", Messages.First())
        Assert.Equal(162, Directory.GetFiles(Path.Combine(DataFolder, "EIQ分析AI化", "Models"), "*.zip").Length)
        Assert.Equal("学習完了 (162 モデル)", f.学習状態Lb.Text)

        Messages.Clear()
        ' The second run finds existing models and asks before retraining; answering No keeps the
        ' 162 models and leaves the label at 学習済モデル有り.
        Answers.Enqueue(DialogResult.No)
        Click(f.機械学習実行Bt)
        Assert.StartsWith("既に学習済モデルが存在", Messages.Single())
        Assert.Equal("学習済モデル有り", f.学習状態Lb.Text)

        Click(f.学習済モデル読込Bt)
        Assert.Equal("モデル読込済 (162 モデル)", f.学習状態Lb.Text)

        Dim baseE = CInt(Scalar(ModelDb, "SELECT COUNT(*) FROM T160_全出荷E集計"))
        Dim baseI = CInt(Scalar(ModelDb, "SELECT COUNT(*) FROM T160_全出荷I集計"))
        Messages.Clear()
        ' The empty text and "abc" each fail the number check, giving the same message twice.
        ' Twice the base destination count passes that check but fails the range check, and none
        ' of the three fills the result grid.
        For Each wrong In {"", "abc", CStr(baseE * 2)}
            OnUi(Sub()
                     f.出荷先数Tb.Text = wrong
                     f.アイテム数Tb.Text = CStr(baseI)
                 End Sub)
            Click(f.予測実行Bt)
        Next
        Assert.Equal({"出荷先数に有効な数値を入力してください。", "出荷先数に有効な数値を入力してください。"}, Messages.Take(2))
        Assert.StartsWith("出荷先数は範囲内で入力してください。", Messages(2))
        Assert.Null(f.E4予測結果Dgv.DataSource)

        OnUi(Sub() f.出荷先数Tb.Text = CStr(baseE))
        Click(f.予測実行Bt)
        Dim result = DirectCast(f.E4予測結果Dgv.DataSource, DataTable)
        ' The result holds three more rows than there are models.
        Assert.Equal(165, result.Rows.Count)
        Assert.NotEqual("", result.Rows(3)("予測値"))

        Click(f.結果エクスポートBt)
        Dim csv = File.ReadAllLines(Path.Combine(DataFolder, "EIQ分析AI化", "予測結果.csv"))
        ' The file can start with a UTF-8 byte order mark, which TrimStart removes before the
        ' header is compared.
        Assert.Equal("項目,予測値", csv(0).TrimStart(ChrW(&HFEFF)))
        ' The export is one header line followed by the 165 result rows.
        Assert.Equal(166, csv.Length)
    End Sub

End Class
