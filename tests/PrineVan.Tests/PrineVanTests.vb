Imports System.IO
Imports PrineVan

Public Class PrineVanTests

    <Fact>
    Public Sub Starts_and_says_no_model_was_found()
        ' The Models folder exists but holds no model files.
        NewWorkDir()
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化", "Models"))
        Dim f = Show(Of PrineVanFrom)()
        Assert.Equal("モデル: ファイルが見つかりません", f.モデル状態Lb.Text)
    End Sub

    <Fact>
    Public Sub Without_the_data_folder_it_says_so_and_ends()
        ' Without the data folder the program shows a box and exits, so it runs as a separate mono
        ' process that can be watched from outside.
        NewWorkDir(withDataFolder:=False)
        Using p = StartProgram("PrineVan.exe", "^PrineVan$")
            AssertEndsAfterMessage(p, "PrineVan")
        End Using
    End Sub

    ''' <summary>
    ''' Fills in the base destination and item counts from the T160 tables, which lie within the
    ''' accepted range, and runs the prediction. It returns the same form so calls can be chained.
    ''' </summary>
    Private Shared Function Predicted(f As PrineVanFrom) As PrineVanFrom
        OnUi(Sub()
                 f.出荷先数Tb.Text = CStr(Scalar(ModelDb, "SELECT COUNT(*) FROM T160_全出荷E集計"))
                 f.アイテム数Tb.Text = CStr(Scalar(ModelDb, "SELECT COUNT(*) FROM T160_全出荷I集計"))
             End Sub)
        Click(f.予測実行Bt)
        Return f
    End Function

    ''' <summary>Row 5 of a matrix grid is a real row holding 縦計 and the sums of rows 0 to 4.</summary>
    Private Shared Sub AssertColumnTotals(grid As DataGridView)
        ' Row 5 follows the five data rows, 0 to 4, and must be a real row rather than the grid's
        ' new-row placeholder.
        Dim totals = grid.Rows(5)
        Assert.False(totals.IsNewRow)
        Assert.Equal("縦計", totals.Cells(0).Value)
        ' Column 1 of rows 0 to 4 is summed as Long and compared as text with the total cell.
        Assert.Equal(Enumerable.Range(0, 5).Sum(Function(r) CLng(grid.Rows(r).Cells(1).Value)).ToString(), totals.Cells(1).Value)
    End Sub

    <Fact>
    Public Sub Loads_predicts_draws_the_matrix_exports_and_closes()
        ' withModels:=True trains once in the template folder, so the form finds 162 model files
        ' when it loads.
        NewWorkDirWithModelData(withModels:=True)
        Dim f = Show(Of PrineVanFrom)()
        Assert.Equal("モデル: 162 個読込済", f.モデル状態Lb.Text)
        Click(f.学習済モデル読込Bt)
        Assert.Contains("162 個のモデルを読み込みました。", Messages)

        Messages.Clear()
        ' A non-numeric destination count raises exactly one box and predicts nothing.
        OnUi(Sub() f.出荷先数Tb.Text = "abc")
        Click(f.予測実行Bt)
        Assert.Equal("出荷先数に有効な数値を入力してください。", Messages.Single())
        Predicted(f)
        Assert.Equal("予測: 完了 (162 項目)", f.予測状態Lb.Text)

        Click(f.EIQマトリクス表実行Bt)
        Assert.NotEqual("", f.抽出E_A1Tb.Text)
        Assert.NotEqual("", f.抽出I_計Tb.Text)
        Dim first = f.AI予測EIQマトリクス表Dgv.Rows(0)
        ' Cell 6 of each row holds the sum of cells 1 to 5.
        Assert.Equal(Enumerable.Range(1, 5).Sum(Function(c) CLng(first.Cells(c).Value)).ToString(), first.Cells(6).Value)
        AssertColumnTotals(f.AI予測EIQマトリクス表Dgv)
        Assert.Equal("計", f.AI予測従来計算出荷先Dgv.Rows(5).Cells(1).Value)
        Assert.Equal("縦計", f.AI予測従来計算アイテムDgv.Rows(5).Cells(1).Value)
        Dim rowsCell = f.AI予測EIQマトリクス表Dgv.Rows(0).Cells(1).Value
        ' Switching the extraction to バラ redraws the matrix in place, so the value in row 0, cell
        ' 1 changes.
        OnUi(Sub() f.抽出_バラRb.Checked = True)
        Assert.NotEqual(rowsCell, f.AI予測EIQマトリクス表Dgv.Rows(0).Cells(1).Value)

        Click(f.結果エクスポートBt)
        ' The export name carries a suffix after 予測結果_, and exactly one such file may exist.
        Dim export = Directory.GetFiles(Path.Combine(DataFolder, "EIQ分析AI化"), "予測結果_*.csv").Single()
        Dim lines = File.ReadAllLines(export)
        Assert.Equal("項目,予測値", lines(3))
        ' The quantity is quoted because it may contain commas.
        Assert.Matches("^バラ数量,""[-0-9,.]+""$", lines.First(Function(l) l.StartsWith("バラ数量,")))

        Click(f.閉じるBt)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Compares_the_prediction_with_a_calculation_on_the_model_database()
        NewWorkDirWithModelData(withModels:=True)
        Dim f = Show(Of PrineVanFrom)()
        Click(f.AI予測と実計算比較移動Bt)
        ' Comparing before any prediction raises one box asking for the prediction first.
        Click(f.比較開始Bt)
        Assert.Equal("先にAI予測を実行してください。", Messages.Single())
        Click(f.EI変更Bt)
        Predicted(f)
        Click(f.AI予測と実計算比較移動Bt)
        Assert.Same(f.AI予測と実計算比較Tp, f.PrineVan_Tc.SelectedTab)
        Assert.Equal("", f.実_EAI_Tb.Text)

        ' The comparison takes the counts of the prediction, not an item count edited since.
        Dim items = f.アイテム数Tb.Text
        OnUi(Sub() f.アイテム数Tb.Text = "1")
        Click(f.比較開始Bt)
        Assert.Empty(Messages.Where(Function(m) m.Contains("エラー")))
        ' The item count shown comes from the prediction that was run, not from the "1" typed
        ' afterwards.
        Assert.Equal(items, f.実_IKK_Tb.Text)
        ' The comparison writes exactly one calculated row with a positive row count to T600_手計算.
        ' Its E1 value is the one shown in 実_EAI_Tb.
        Assert.Equal(1L, CLng(Scalar(ModelDb, "SELECT COUNT(*) FROM T600_手計算 WHERE 行数 > 0")))
        Assert.Equal(CStr(Scalar(ModelDb, "SELECT E1 FROM T600_手計算")), f.実_EAI_Tb.Text)
        Assert.NotEqual("", f.比_EKK_Tb.Text)
        Assert.NotEqual("", f.AI_EKK_Tb.Text)
        AssertColumnTotals(f.実計算Dgv)
        AssertColumnTotals(f.AI予測EIQマトリクス表_複写Dgv)
        Assert.Equal("縦計", f.誤差Dgv.Rows(5).Cells(0).Value)
        ' The error total is a percentage, or N/A when no ratio can be given.
        Assert.Matches("^(-?[0-9.]+%|N/A)$", f.誤差Dgv.Rows(5).Cells(1).Value)

        Dim actual = f.実計算Dgv.Rows(0).Cells(1).Value
        ' Switching the extraction to PL2 recalculates the actual grid.
        OnUi(Sub() f.抽出_PL2Rb.Checked = True)
        Assert.NotEqual(actual, f.実計算Dgv.Rows(0).Cells(1).Value)

        Click(f.EI変更Bt)
        Assert.Same(f.AI予測計算Tp, f.PrineVan_Tc.SelectedTab)

        ' Opening the comparison again clears every value box, found by name.
        Click(f.AI予測と実計算比較移動Bt)
        Assert.Equal("", f.AI_EKK_Tb.Text)
        Assert.Equal("", f.比_EKK_Tb.Text)

        ' Building the calculation target again replaces T350_計算対象.
        OnUi(Sub() 手集計.T350_計算対象作成())
        Assert.Empty(Messages.Where(Function(m) m.Contains("エラー")))
    End Sub

End Class
