' Turns the item/value pairs listed in AI予測データDgv into conventional-calculation tables. Each of
' the three routines first folds that grid into a case-insensitive name-to-value dictionary, then
' looks up fixed keys in it: single values E1..E5 and I1..I5, and 25 numbered values per kind,
' such as 行数01..行数25, that form a 5×5 matrix. Numbers 01..05 make the first matrix row (GPLE_A1)
' and 01, 06, 11, 16, 21 the first column (GPLI_A1). The shipping-destination table therefore sums
' matrix rows, and the item table sums matrix columns. Each routine rebuilds its own output grid
' and appends a sixth total row.
Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form disposal runs even if disposing the designer components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '-- 従来計算

    '【出荷先】 従来計算タブ `AIデータ化計算` フォームのボタンによる計算処理。
    '詳細	AI予測データを元に、グループ別（A1、A2、B、C、D)にそれぞれ別行で、E1..E5 の値と 行数, バラ数, ケース, PL, 容積, 重量 の集計数値を配置し、6行目に計を出す処理。
    Private Sub AI予測従来計算E()
        ' 初期化
        AI予測従来計算出荷先Dgv_初期化()

        ' The return comes after the initializer has run, so with no source rows this grid keeps
        ' whatever AI予測従来計算出荷先Dgv_初期化 set up and no rows are added here.
        If AI予測データDgv Is Nothing OrElse AI予測データDgv.Rows Is Nothing OrElse AI予測データDgv.Rows.Count = 0 Then Return

        ' 項目名→値の辞書を作成
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Keys are case-insensitive. When the same item name appears twice, the later row
        ' overwrites the earlier one. Rows with an empty name and the grid's placeholder new row
        ' are skipped.
        For Each r As DataGridViewRow In AI予測データDgv.Rows
            If r.IsNewRow Then Continue For
            Dim item As String = (If(r.Cells(0).Value, "")).ToString
            Dim val As String = (If(r.Cells(1).Value, "")).ToString
            If String.IsNullOrEmpty(item) Then Continue For
            ' Values are stored as the text returned by ToRoundedString, and every later lookup
            ' and ToLongOrZero conversion works on that text.
            values(item) = ToRoundedString(val)
        Next

        ' 表示ラベル定義
        Dim grp As String() = New String() {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}
        Dim eItems As String() = New String() {"E1", "E2", "E3", "E4", "E5"}
        ' Order matters: index c of kinds becomes the c-th numeric cell of each output row.
        Dim kinds As String() = New String() {"行数", "バラ数", "ケース", "PL", "容積", "重量"}

        ' ===== 1～5行目（出荷先平均） =====
        AI予測従来計算出荷先Dgv.Rows.Clear()

        ' r selects one E group. Its E value comes from key E(r+1), and a missing key leaves that
        ' cell empty.
        For r As Integer = 0 To 4
            Dim eikQText As String = If(values.ContainsKey(eItems(r)), values(eItems(r)), String.Empty)

            Dim 出荷数 As Long() = New Long(kinds.Length - 1) {}
            For c As Integer = 0 To kinds.Length - 1
                ' r*5+m walks one contiguous block of five numbers, i.e. one row of the 5×5
                ' matrix. For r = 2 (GPLE_B) and kind バラ数 it sums バラ数11..バラ数15. Absent keys add
                ' nothing.
                For m As Integer = 1 To 5
                    ' 行数05 など「種類+グループ2桁」の形に連結
                    Dim key As String = kinds(c) & (r * 5 + m).ToString("D2")
                    If values.ContainsKey(key) Then 出荷数(c) += ToLongOrZero(values(key))
                Next
            Next

            ' 出力行の生成
            AI予測従来計算出荷先Dgv.Rows.Add(
            "全データ平均", grp(r), eikQText,
            出荷数(0).ToString, 出荷数(1).ToString, 出荷数(2).ToString,
            出荷数(3).ToString, 出荷数(4).ToString, 出荷数(5).ToString)
        Next

        ' ===== 6行目（計） =====
        Dim sumLabels As String() = New String() {"出荷先数", "出荷回数", "バラ数", "ケース換算", "PL換算", "容積換算", "重量換算"}
        ' There are seven totals, one per label. The totals row places them after an empty first
        ' cell and the 計 label, so they line up with the E value and the six kind sums in rows
        ' 1–5.
        Dim total As Long() = New Long(sumLabels.Length - 1) {}
        '   1～5行目（0.. 4）の加算値
        For r As Integer = 0 To 4
            For c As Integer = 0 To sumLabels.Length - 1
                ' Rows are read back by column name, not by index, so each label must name a
                ' column created by AI予測従来計算出荷先Dgv_初期化. A Nothing cell is treated as an empty
                ' string.
                total(c) += ToLongOrZero((If(AI予測従来計算出荷先Dgv.Rows(r).Cells(sumLabels(c)).Value, String.Empty)).ToString)
            Next
        Next
        '   6行目
        AI予測従来計算出荷先Dgv.Rows.Add(
        String.Empty, "計",
        total(0).ToString, total(1).ToString, total(2).ToString,
        total(3).ToString, total(4).ToString, total(5).ToString,
        total(6).ToString)

    End Sub

    '【アイテム】 従来計算タブ `AIデータ化計算` フォームのボタンによる計算処理。
    '詳細	AI予測データを元に、グループ別（A1、A2、B、C、D)にそれぞれ別行で、I1..I5 の値と 行数, バラ数, ケース, PL, 容積, 重量 の集計数値を配置し、6行目に縦計を出す処理。
    Public Sub AI予測従来計算I()
        ' 初期化
        AI予測従来計算アイテムDgv_初期化()

        ' Same early exit as the E version: the initialized grid stays as it is when there is no
        ' source data.
        If AI予測データDgv Is Nothing OrElse AI予測データDgv.Rows Is Nothing OrElse AI予測データDgv.Rows.Count = 0 Then Return

        ' 項目名→値の辞書を作成
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each r As DataGridViewRow In AI予測データDgv.Rows
            If r.IsNewRow Then Continue For
            Dim item As String = (If(r.Cells(0).Value, "")).ToString
            Dim val As String = (If(r.Cells(1).Value, "")).ToString
            If String.IsNullOrEmpty(item) Then Continue For
            values(item) = ToRoundedString(val)
        Next

        ' 表示ラベル定義
        Dim grp As String() = New String() {"GPLI_A1", "GPLI_A2", "GPLI_B", "GPLI_C", "GPLI_D"}
        Dim iItems As String() = New String() {"I1", "I2", "I3", "I4", "I5"}
        Dim kinds As String() = New String() {"行数", "バラ数", "ケース", "PL", "容積", "重量"}

        ' ===== 1～5行目（アイテム平均） =====
        AI予測従来計算アイテムDgv.Rows.Clear()

        For r As Integer = 0 To 4
            Dim eikQText As String = If(values.ContainsKey(iItems(r)), values(iItems(r)), String.Empty)

            Dim 出荷数 As Long() = New Long(kinds.Length - 1) {}
            For c As Integer = 0 To kinds.Length - 1
                ' r+1+m*5 steps by five, which picks one column of the 5×5 matrix instead of a
                ' row. For r = 0 (GPLI_A1) and kind 行数 it sums 行数01, 06, 11, 16 and 21. For r = 4
                ' it sums 05, 10, 15, 20 and 25.
                For m As Integer = 0 To 4
                    ' 行数01 など「種類+グループ2桁」の形に連結
                    Dim key As String = kinds(c) & (r + 1 + m * 5).ToString("D2")
                    If values.ContainsKey(key) Then 出荷数(c) += ToLongOrZero(values(key))
                Next
            Next

            ' 出力行の生成
            AI予測従来計算アイテムDgv.Rows.Add(
                "全データ平均", grp(r), eikQText,
                出荷数(0).ToString, 出荷数(1).ToString, 出荷数(2).ToString,
                出荷数(3).ToString, 出荷数(4).ToString, 出荷数(5).ToString)
        Next

        ' ===== 6行目（計） =====
        Dim sumLabels As String() = New String() {"アイテム数", "出荷回数", "バラ数", "ケース換算", "PL換算", "容積換算", "重量換算"}
        ' The first label here is アイテム数. Otherwise the totals use the same name-based readback and
        ' positional layout as the destination table, and each label must name a column created by
        ' AI予測従来計算アイテムDgv_初期化.
        Dim total As Long() = New Long(sumLabels.Length - 1) {}
        '   1～5行目（0.. 4）の加算値
        For r As Integer = 0 To 4
            For c As Integer = 0 To sumLabels.Length - 1
                total(c) += ToLongOrZero((If(AI予測従来計算アイテムDgv.Rows(r).Cells(sumLabels(c)).Value, String.Empty)).ToString)
            Next
        Next
        '   6行目
        AI予測従来計算アイテムDgv.Rows.Add(
            String.Empty, "縦計",
            total(0).ToString, total(1).ToString, total(2).ToString,
            total(3).ToString, total(4).ToString, total(5).ToString,
            total(6).ToString)

    End Sub

#Region "その他メソッド"
    Private Sub 予測計算Gb作成()
        ' AI予測データDgv の内容から、I1..I5・E1..E5 の各欄とその計を設定し、
        ' ラジオボタンで選択中の種類について「種類+2桁数字」の値（例: ケース01, ケース02, ...）を
        ' EIQ マトリクス表に配置して横計・縦計を出します。
        Dim apn As String = ""
        ' The checks run in order, so if several buttons were checked the last match would win.
        ' With none checked, apn stays empty and the matrix looks up the bare keys 01..25.
        If Me.抽出_出庫回数2Rb.Checked Then apn = "行数"
        If Me.抽出_バラ2Rb.Checked Then apn = "バラ数"
        If Me.抽出_ケース2Rb.Checked Then apn = "ケース"
        If Me.抽出_PL2Rb.Checked Then apn = "PL"
        If Me.抽出_容積2Rb.Checked Then apn = "容積"
        If Me.抽出_重量2Rb.Checked Then apn = "重量"

        ' 1) 予測データテーブルから項目→値の辞書を作成
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' With no source data, the text boxes are blanked and the matrix rows are cleared. Its
        ' columns are left as they were until the next call with data rebuilds them.
        If AI予測データDgv Is Nothing OrElse AI予測データDgv.Rows Is Nothing OrElse AI予測データDgv.Rows.Count = 0 Then
            AI_IAI_Tb.Text = ""
            AI_IA2_Tb.Text = ""
            AI_IB_Tb.Text = ""
            AI_IC_Tb.Text = ""
            AI_ID_Tb.Text = ""
            AI_IKK_Tb.Text = ""
            AI_EAI_Tb.Text = ""
            AI_EA2_Tb.Text = ""
            AI_EB_Tb.Text = ""
            AI_EC_Tb.Text = ""
            AI_ED_Tb.Text = ""
            AI_EKK_Tb.Text = ""
            AI予測EIQマトリクス表_複写Dgv.Rows.Clear()
            Return
        End If

        For Each r As DataGridViewRow In AI予測データDgv.Rows
            If r.IsNewRow Then Continue For
            Dim item As String = (If(r.Cells(0).Value, "")).ToString
            Dim val As String = (If(r.Cells(1).Value, "")).ToString
            If String.IsNullOrEmpty(item) Then Continue For
            values(item) = ToRoundedString(val)
        Next

        ' I1…I5 → I 側の各欄へ
        AI_IAI_Tb.Text = If(values.ContainsKey("I1"), values("I1"), "")
        AI_IA2_Tb.Text = If(values.ContainsKey("I2"), values("I2"), "")
        AI_IB_Tb.Text = If(values.ContainsKey("I3"), values("I3"), "")
        AI_IC_Tb.Text = If(values.ContainsKey("I4"), values("I4"), "")
        AI_ID_Tb.Text = If(values.ContainsKey("I5"), values("I5"), "")

        ' E1…E5 → E 側の各欄へ
        AI_EAI_Tb.Text = If(values.ContainsKey("E1"), values("E1"), "")
        AI_EA2_Tb.Text = If(values.ContainsKey("E2"), values("E2"), "")
        AI_EB_Tb.Text = If(values.ContainsKey("E3"), values("E3"), "")
        AI_EC_Tb.Text = If(values.ContainsKey("E4"), values("E4"), "")
        AI_ED_Tb.Text = If(values.ContainsKey("E5"), values("E5"), "")

        ' I1～5の計と、E1～5の計を計算してそれぞれのTextBoxに値を設定する
        '   I1..I5 の合計
        Dim sumI As Long = 0
        ' The totals are computed from the text just written to the boxes, not from the
        ' dictionary, so they reflect exactly what the boxes show.
        sumI += ToLongOrZero(AI_IAI_Tb.Text)
        sumI += ToLongOrZero(AI_IA2_Tb.Text)
        sumI += ToLongOrZero(AI_IB_Tb.Text)
        sumI += ToLongOrZero(AI_IC_Tb.Text)
        sumI += ToLongOrZero(AI_ID_Tb.Text)
        AI_IKK_Tb.Text = sumI.ToString()

        '   E1..E5 の合計
        Dim sumE As Long = 0
        sumE += ToLongOrZero(AI_EAI_Tb.Text)
        sumE += ToLongOrZero(AI_EA2_Tb.Text)
        sumE += ToLongOrZero(AI_EB_Tb.Text)
        sumE += ToLongOrZero(AI_EC_Tb.Text)
        sumE += ToLongOrZero(AI_ED_Tb.Text)
        AI_EKK_Tb.Text = sumE.ToString()

        'AI予測EIQマトリクス表_複写Dgv を作成（ラジオボタンで選択した種類の値を配置）

        If AI予測EIQマトリクス表_複写Dgv Is Nothing Then Return
        ' Rows and columns are rebuilt on every call: one label column, the five GPLI groups, and
        ' 横計 as the last column (index 6).
        AI予測EIQマトリクス表_複写Dgv.Rows.Clear()
        AI予測EIQマトリクス表_複写Dgv.Columns.Clear()
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLEランク", "GPLEランク")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLI_A1", "GPLI_A1")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLI_A2", "GPLI_A2")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLI_B", "GPLI_B")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLI_C", "GPLI_C")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("GPLI_D", "GPLI_D")
        AI予測EIQマトリクス表_複写Dgv.Columns.Add("横計", "横計")
        ' Column 0 holds the GPLE labels and gets width 90. The five data columns and 横計 get 83.
        For c As Integer = 0 To AI予測EIQマトリクス表_複写Dgv.Columns.Count - 1
            If c = 0 Then
                AI予測EIQマトリクス表_複写Dgv.Columns(c).Width = 90
            Else
                AI予測EIQマトリクス表_複写Dgv.Columns(c).Width = 83
            End If
        Next

        Dim eigpls As String() = New String() {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}
        For Each eigpl As String In eigpls
            AI予測EIQマトリクス表_複写Dgv.Rows.Add(eigpl, "", "", "", "", "", "")
        Next
        ' Pads the grid to at least six rows so that index 5 exists for the 縦計 row written below.
        While AI予測EIQマトリクス表_複写Dgv.Rows.Count < 6
            AI予測EIQマトリクス表_複写Dgv.Rows.Add()
        End While

        ' GPLE_ColIndex is the 横計 column (6), and GPLE_RowIndex is the sixth row, which holds 縦計.
        Dim GPLE_ColIndex As Integer = AI予測EIQマトリクス表_複写Dgv.Columns.Count - 1
        Dim GPLE_RowIndex As Integer = 5

        For g As Integer = 0 To 4
            For m As Integer = 1 To 5
                Dim idx As Integer = g * 5 + (m - 1)
                Dim item As String = apn & (idx + 1).ToString("D2")
                Dim val As String = ""
                If values.ContainsKey(item) Then val = values(item)
                AI予測EIQマトリクス表_複写Dgv.Rows(g).Cells(m).Value = val
            Next
        Next

        '各行（1～5行目）の横計列に、その行の合計を入れる
        For r As Integer = 0 To 4
            ' Row totals are recomputed from the cell text, so the stored strings shown in the
            ' grid are what gets summed, and empty cells go through ToLongOrZero like any other.
            Dim csum As Long = 0
            For c As Integer = 1 To 5
                csum += ToLongOrZero((If(AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value, "")).ToString)
            Next
            AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(GPLE_ColIndex).Value = csum.ToString()
        Next

        '6行目に各列の縦計を入れる
        For c As Integer = 1 To 5
            ' Column totals use only rows 0..4, so the 縦計 row never counts itself.
            Dim csum As Long = 0
            For r As Integer = 0 To 4
                csum += ToLongOrZero((If(AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value, "")).ToString)
            Next
            AI予測EIQマトリクス表_複写Dgv.Rows(GPLE_RowIndex).Cells(c).Value = csum.ToString()
        Next

        '6行目の1列目に縦計のラベルを入れる
        AI予測EIQマトリクス表_複写Dgv.Rows(GPLE_RowIndex).Cells(0).Value = "縦計"

        '6行目の横計列に縦計の総計を入れる
        Dim Total_Sum As Long = 0
        ' The grand total adds the five column totals. Each cell belongs to one row and one
        ' column, so this is also the sum of the five row totals.
        For c As Integer = 1 To 5
            Total_Sum += ToLongOrZero((If(AI予測EIQマトリクス表_複写Dgv.Rows(GPLE_RowIndex).Cells(c).Value, "")).ToString)
        Next
        AI予測EIQマトリクス表_複写Dgv.Rows(GPLE_RowIndex).Cells(GPLE_ColIndex).Value = Total_Sum.ToString()

        '最後に、AI予測EIQマトリクス表_複写DgvのViewプロパティーの設定を行います
        AI予測EIQマトリクス表_複写Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter   'ヘッダー文字位置
        ' Alignment is also set per column because a column's own DefaultCellStyle takes
        ' precedence over the grid-wide style.
        AI予測EIQマトリクス表_複写Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight   '列の文字位置
        For Each col As DataGridViewColumn In AI予測EIQマトリクス表_複写Dgv.Columns
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        ' The grid is set to read-only after filling, because all values are written in code and
        ' an edit in the grid would not update the totals.
        AI予測EIQマトリクス表_複写Dgv.ReadOnly = True
        AI予測EIQマトリクス表_複写Dgv.RowHeadersVisible = False
    End Sub
#End Region
End Class
