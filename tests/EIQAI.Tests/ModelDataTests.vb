Imports System.IO
Imports EIQ_AIモデル作成

''' <summary>E0's status, E2's grid and E3's model data, on a model database that E1A built.</summary>
Public Class ModelDataTests

    ''' <summary>
    ''' Builds the model database from a 300-row shipment workbook through E1A, then clears the
    ''' messages so each test sees only the boxes its own steps raise.
    ''' </summary>
    Friend Shared Sub BuildWithE1A()
        NewWorkDir()
        WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"))
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化"))
        Click(Show(Of E1A_データ前処理F)().出荷データから作成開始Bt)
        Messages.Clear()
    End Sub

    ''' <summary>
    ''' Returns Long so the counts compare directly with literals such as 9L.
    ''' </summary>
    Private Shared Function Count(sql As String) As Long
        Return CLng(Scalar(ModelDb, sql))
    End Function

    <Fact>
    Public Sub E0_reports_T200_made_from_出荷データ()
        BuildWithE1A()
        Dim f = Show(Of E0_MenuF)()
        Assert.Contains("T200テーブルが存在します", f.Accdbの状況Tb.Text)
        Assert.Contains("「出荷データ」から作成", f.Accdbの状況Tb.Text)
        ' 300 is the default row count of WriteShipments.
        Assert.Contains("300", f.Accdbの状況Tb.Text)
    End Sub

    <Fact>
    Public Sub E2_and_E3_fill_the_model_table_and_write_the_csv()
        BuildWithE1A()
        Dim e2 = Show(Of E2_モデルデータ設定F)()
        ' E2's base destination count must equal the number of distinct destinations in T200.
        Assert.Equal(CStr(Scalar(ModelDb, "SELECT COUNT(DISTINCT 出荷先) FROM T200")), e2.ベースE数Tb.Text)
        Click(e2.モデルデータ初期化Bt)
        ' Initializing with the default grid gives 9 progress rows, 9 model rows and a single
        ' My_DATA2 row.
        Assert.Equal(9L, Count("SELECT COUNT(*) FROM T250_進行"))
        Assert.Equal(9L, Count("SELECT COUNT(*) FROM T500_データモデル"))
        Assert.Equal(1L, Count("SELECT COUNT(*) FROM My_DATA2"))

        Dim e3 = Show(Of E3_モデルデータ作成F)()
        ' A second click, dispatched by the run's DoEvents, starts no second run.
        OnUi(Sub()
                 ' The 1 ms timer can only fire while the first click's handler pumps messages, so
                 ' its second click arrives in the middle of the run. The single completion
                 ' message asserted below shows that this second click started nothing.
                 Dim again As New System.Windows.Forms.Timer With {.Interval = 1}
                 AddHandler again.Tick, Sub()
                                            again.Stop()
                                            e3.E3_モデルデータ作成実行Bt.PerformClick()
                                        End Sub
                 again.Start()
                 e3.E3_モデルデータ作成実行Bt.PerformClick()
                 again.Dispose()
             End Sub)
        Assert.Single(Messages, Function(m) m.StartsWith("モデルデータ作成が完了しました。"))
        Assert.Equal(0L, Count("SELECT COUNT(*) FROM T250_進行 WHERE 作成Chk IS NULL OR 作成Chk <> '済'"))
        Assert.Equal(0L, Count("SELECT COUNT(*) FROM T500_データモデル WHERE 行数 IS NULL OR E1 IS NULL"))
        Dim csv = File.ReadAllLines(Path.Combine(DataFolder, "EIQ分析AI化", "データモデル.csv"))
        ' The CSV is a header line plus the 9 model rows.
        Assert.Equal(10, csv.Length)
        Assert.StartsWith("モデル連番,出荷先数,アイテム数", csv(0).TrimStart(ChrW(&HFEFF)))
        ' Building the calculation target again replaces T350_計算対象 and keeps the model table.
        OnUi(Sub() AccessDbManager.T350_計算対象作成(1, 1, 1))
        Assert.Equal(9L, Count("SELECT COUNT(*) FROM T500_データモデル"))

        Messages.Clear()
        Click(e3.E3_モデルデータ作成実行Bt)
        ' Once every T250 row is marked 済, a further run finds nothing to process and says so.
        Assert.Contains(Messages, Function(m) m.Contains("処理対象のレコードがありません"))

        OnUi(Sub() e3.データモデルDgv表示Rb.Checked = True)
        Assert.True(e3.Visible AndAlso e3.データモデルDgv.Visible)
        ' The placeholder new row is excluded so only the 9 data rows are counted.
        Assert.Equal(9, e3.データモデルDgv.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        OnUi(Sub() e3.データモデルDgv非表示Rb.Checked = True)
        Assert.True(e3.Visible AndAlso Not e3.データモデルDgv.Visible)
    End Sub

    <Fact>
    Public Sub E2_recalculates_asks_before_replacing_T250_and_keeps_the_scope()
        BuildWithE1A()
        Dim e2 = Show(Of E2_モデルデータ設定F)()
        OnUi(Sub()
                 e2.E計算回数1Tb.Text = "4"
                 e2.I計算回数2Tb.Text = "2"
                 e2.ケース単位出荷Rb.Checked = True
             End Sub)
        ' Recalculating gives totals of 12 and 6, and the scope is back on 全出荷 even though ケース単位出荷
        ' was checked before.
        Click(e2.計算条件1再計算Bt)
        Click(e2.計算条件2再計算Bt)
        Assert.Equal("12", e2.全計算回数1Tb.Text)
        Assert.Equal("6", e2.全計算回数2Tb.Text)
        Assert.True(e2.全出荷Rb.Checked)

        OnUi(Sub() e2.計算条件3Rb.Checked = True)
        ' Condition 3 initializes both conditions. No T250 exists yet, so no question is asked and
        ' the table gets 12 + 6 rows.
        Click(e2.モデルデータ初期化Bt)
        Assert.Equal(12L, Count("SELECT COUNT(*) FROM T250_進行 WHERE 計算条件 = 1"))
        Assert.Equal(6L, Count("SELECT COUNT(*) FROM T250_進行 WHERE 計算条件 = 2"))
        Assert.Empty(Messages)

        ' T250 now exists, so initializing asks first, and No leaves all 18 rows. The next click
        ' gets the default Yes and replaces them with condition 1's 12 rows.
        Answers.Enqueue(DialogResult.No)
        OnUi(Sub() e2.計算条件1Rb.Checked = True)
        Click(e2.モデルデータ初期化Bt)
        Assert.Equal("T250_進行 が見つかりました。処理を続けますか？", Messages.Single())
        Assert.Equal(18L, Count("SELECT COUNT(*) FROM T250_進行"))
        Click(e2.モデルデータ初期化Bt)
        Assert.Equal(12L, Count("SELECT COUNT(*) FROM T250_進行"))
        Assert.Equal(12L, Count("SELECT COUNT(*) FROM T500_データモデル"))
    End Sub

    <Fact>
    Public Sub E3_asks_whether_to_stop_while_Esc_is_held()
        BuildWithE1A()
        Click(Show(Of E2_モデルデータ設定F)().モデルデータ初期化Bt)
        Dim e3 = Show(Of E3_モデルデータ作成F)()
        ' Escape is held down with xdotool during the run. The keyup sits in Finally so a failing
        ' click cannot leave the key pressed for later tests.
        Xdotool("keydown Escape")
        Try
            Click(e3.E3_モデルデータ作成実行Bt)
        Finally
            Xdotool("keyup Escape")
        End Try
        Assert.StartsWith("処理を中断しますか？", Messages.Single())
        ' The default Yes stops the run before any row is marked, so all 9 rows still have a Null
        ' 作成Chk.
        Assert.Equal(9L, Count("SELECT COUNT(*) FROM T250_進行 WHERE 作成Chk IS NULL"))
    End Sub

End Class
