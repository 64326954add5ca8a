' Fills the 誤差Dgv grid with signed percentage errors of AI予測EIQマトリクス表_複写Dgv against 実計算Dgv,
' computed as (second − first) / |first| × 100. It covers a 5×5 block, a total per row, a total
' per column and a grand total. Both methods read the same two source grids and clear and rebuild
' 誤差Dgv on every call, so whichever runs last decides what the grid shows. 誤差表示 also writes the
' same kind of percentage into the 比_ text boxes, comparing each 実_ box with its AI_ box. 誤差表示1
' leaves those boxes alone.
Imports Microsoft.ML.Data
Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form


#Region "データーグリット最下段及び右端に誤差計算ロジック"
    'データーグリッド最下段及び右端に誤差計算ロジック
    Private Sub 誤差表示()
        ' Any exception jumps to the empty Catch at the end. The rest of the work is abandoned
        ' silently: 誤差Dgv may be left with headers but missing values, and the closing alignment
        ' and ReadOnly settings are skipped.
        Try
            ' Converts a cell or box text to a number. Blank or whitespace-only text gives 0, so
            ' missing inputs count as zero and are not reported as errors.
            Dim toNumber As Func(Of String, Double) =
            Function(s As String)
                If String.IsNullOrWhiteSpace(s) Then Return 0R
                Dim d As Double
                ' The current culture is tried first, then the invariant culture. Text written in
                ' either style of decimal separator can be read. NumberStyles.Any also accepts
                ' grouping separators, signs and currency symbols.
                If Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
                If Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                ' Text that parses in neither culture is treated exactly like an empty value, so
                ' it takes the zero-actual path further on.
                Return 0R
            End Function

            ' Exits before anything is cleared, so if any of the three grids is missing, the
            ' previous contents of 誤差Dgv stay untouched.
            If 実計算Dgv Is Nothing OrElse AI予測EIQマトリクス表_複写Dgv Is Nothing Then Exit Sub
            If 誤差Dgv Is Nothing Then Exit Sub

            ' ヘッダーと行列初期化
            誤差Dgv.Columns.Clear()
            誤差Dgv.Columns.Add("GPLEランク", "GPLEランク")
            誤差Dgv.Columns.Add("GPLI_A1", "GPLI_A1")
            誤差Dgv.Columns.Add("GPLI_A2", "GPLI_A2")
            誤差Dgv.Columns.Add("GPLI_B", "GPLI_B")
            誤差Dgv.Columns.Add("GPLI_C", "GPLI_C")
            誤差Dgv.Columns.Add("GPLI_D", "GPLI_D")
            誤差Dgv.Columns.Add("横計", "横計")
            ' Column 0 holds the rank labels and is set to 90 wide; every other column, including
            ' 横計, is set to 83.
            For j As Integer = 0 To 誤差Dgv.Columns.Count - 1
                If j = 0 Then
                    誤差Dgv.Columns(j).Width = 90
                Else
                    誤差Dgv.Columns(j).Width = 83
                End If
            Next
            誤差Dgv.Rows.Clear()
            ' factor 名（GPLEランク）を複数のペアに設定
            Dim EPファクター名 = New String() {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}

            ' Each label goes into column 0, and the six empty strings blank columns 1 to 6, so
            ' every cell written later already exists.
            For Each factor In EPファクター名
                誤差Dgv.Rows.Add(factor, "", "", "", "", "", "")
            Next
            ' 合計行（5）を確保する
            While 誤差Dgv.Rows.Count < 6
                誤差Dgv.Rows.Add()
            End While

            ' The seven columns added above make this index 6, the 横計 column that holds each row's
            ' total error.
            Dim totalColIdx As Integer = 誤差Dgv.Columns.Count - 1 ' 横計列に相当する 'マトリクス'列番号 = ヘッダー total の列index(左端ランク名を含む)
            ' Index 5 is the row after the five label rows; the While loop above adds blank rows
            ' until Rows.Count reaches 6 so that this index can be addressed.
            Dim totalRowIdx As Integer = 5                         ' GPLEのCOUNT合計行index(不変) = 5

            ' セル毎(比較element) 各要素（行0?4, 列1?5）
            For r As Integer = 0 To 4
                ' Column 0 holds labels in both the source grids and 誤差Dgv, so data columns are 1
                ' to 5 and each result lands at the same (r, c) position it was read from.
                For c As Integer = 1 To 5

                    ' If the source grid has too few rows or cells, or the cell is empty
                    ' (Nothing), this yields "", which toNumber turns into 0 instead of raising an
                    ' exception.
                    Dim actStr As String = If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), "")
                    Dim predStr As String = If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), "")
                    Dim actualVal As Double = toNumber(actStr)
                    Dim predictedVal As Double = toNumber(predStr)

                    Dim errStr As String
                    ' A zero actual value cannot be divided by. Two zeros are shown as "0.00%" (no
                    ' difference), and a nonzero prediction against zero is shown as "N/A".
                    If actualVal = 0R Then
                        errStr = If(predictedVal = 0R, "0.00%", "N/A")
                    Else
                        ' The sign shows direction and the divisor is the magnitude of the actual
                        ' value. For example, actual 40 and predicted 50 gives 25.00%, and
                        ' predicted 30 gives -25.00%; with actual -40 and predicted -30 the result
                        ' is 25.00%.
                        errStr = ((predictedVal - actualVal) / Math.Abs(actualVal) * 100R).ToString("F2") & "%"
                    End If

                    誤差Dgv.Rows(r).Cells(c).Value = errStr
                Next

                ' 横計(row)各Factor合計（totalColIdx列， g全列合計 後誤差）
                Dim rowActualSum As Double = 0R
                Dim rowPredictedSum As Double = 0R
                ' The row total compares the summed values, not the average of the cell errors.
                ' For example, actual 10 and 30 against predicted 20 and 30 gives sums 40 and 50,
                ' so 25.00%, even though the cells show 100.00% and 0.00%.
                For c As Integer = 1 To 5
                    rowActualSum += toNumber(If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                    rowPredictedSum += toNumber(If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                Next
                Dim rowTotalErrStr As String
                If rowActualSum = 0R Then
                    rowTotalErrStr = If(rowPredictedSum = 0R, "0.00%", "N/A")
                Else
                    rowTotalErrStr = ((rowPredictedSum - rowActualSum) / Math.Abs(rowActualSum) * 100R).ToString("F2") & "%"
                End If
                誤差Dgv.Rows(r).Cells(totalColIdx).Value = rowTotalErrStr
            Next


            '縦計Countの計算値(実PJ×実GPLI_ABCD  = AI予測GPLI_ABCD)
            For c As Integer = 1 To 5
                ' Column totals add rows 0 to 4 of each source grid and use the same zero and
                ' formula rules; the result goes into row 5 under the same column.
                Dim colActSum As Double = 0R
                Dim colPredSum As Double = 0R
                For r As Integer = 0 To 4
                    colActSum += toNumber(If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                    colPredSum += toNumber(If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                Next
                Dim colErrStr As String
                If colActSum = 0R Then
                    colErrStr = If(colPredSum = 0R, "0.00%", "N/A")
                Else
                    colErrStr = ((colPredSum - colActSum) / Math.Abs(colActSum) * 100R).ToString("F2") & "%"
                End If
                誤差Dgv.Rows(totalRowIdx).Cells(c).Value = colErrStr
            Next

            ' 次行に(縦)合計誤差（実計算合計）と（予測合計）
            誤差Dgv.Rows(totalRowIdx).Cells(0).Value = "縦計"

            ' The grand total does not reuse the 5×5 sums. It adds row 5, columns 1 to 5, of each
            ' source grid, so it reflects whatever those grids hold in their own sixth row. If
            ' that row is absent, both sums are 0 and the cell reads "0.00%".
            Dim actualSumTotal As Double = 0R
            Dim predictedSumTotal As Double = 0R
            For c As Integer = 1 To 5
                Dim a As String = If(実計算Dgv.Rows.Count > totalRowIdx AndAlso 実計算Dgv.Rows(totalRowIdx).Cells.Count > c AndAlso 実計算Dgv.Rows(totalRowIdx).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(totalRowIdx).Cells(c).Value.ToString(), "")
                Dim b As String = If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > totalRowIdx AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells(c).Value.ToString(), "")
                actualSumTotal += toNumber(a)
                predictedSumTotal += toNumber(b)
            Next
            Dim tErrStr As String
            If actualSumTotal = 0R Then
                tErrStr = If(predictedSumTotal = 0R, "0.00%", "N/A")
            Else
                tErrStr = ((predictedSumTotal - actualSumTotal) / Math.Abs(actualSumTotal) * 100R).ToString("F2") & "%"
            End If
            誤差Dgv.Rows(totalRowIdx).Cells(totalColIdx).Value = tErrStr


            '計算誤差比較（E・I各ランク行列 Cellの Tex_boxの計算）・(実pj/GPLI_ABCD=AI予測GPLI_ABCD「x1.0合計」)
            Try


                ' The three arrays are matched by index: actE(i) is compared with predE(i), and
                ' the result is written to errBoxesE(i), in the order A1, A2, B, C, D.
                Dim actE() As String = {実_EAI_Tb.Text, 実_EA2_Tb.Text, 実_EB_Tb.Text, 実_EC_Tb.Text, 実_ED_Tb.Text}
                Dim predE() As String = {AI_EAI_Tb.Text, AI_EA2_Tb.Text, AI_EB_Tb.Text, AI_EC_Tb.Text, AI_ED_Tb.Text}
                Dim errBoxesE() As System.Windows.Forms.TextBox = {比_EAI_Tb, 比_EA2_Tb, 比_EB_Tb, 比_EC_Tb, 比_ED_Tb}
                For i As Integer = 0 To 4
                    Dim av As Double = toNumber(actE(i))
                    Dim pv As Double = toNumber(predE(i))
                    Dim s As String
                    If av = 0R Then
                        s = If(pv = 0R, "0.00%", "N/A")
                    Else
                        s = ((pv - av) / Math.Abs(av) * 100R).ToString("F2") & "%"
                    End If
                    errBoxesE(i).Text = s
                Next

                Dim actI() As String = {実_IAI_Tb.Text, 実_IA2_Tb.Text, 実_IB_Tb.Text, 実_IC_Tb.Text, 実_ID_Tb.Text}
                Dim predI() As String = {AI_IAI_Tb.Text, AI_IA2_Tb.Text, AI_IB_Tb.Text, AI_IC_Tb.Text, AI_ID_Tb.Text}
                Dim errBoxesI() As System.Windows.Forms.TextBox = {比_IAI_Tb, 比_IA2_Tb, 比_IB_Tb, 比_IC_Tb, 比_ID_Tb}
                For i As Integer = 0 To 4
                    Dim av As Double = toNumber(actI(i))
                    Dim pv As Double = toNumber(predI(i))
                    Dim s As String
                    If av = 0R Then
                        s = If(pv = 0R, "0.00%", "N/A")
                    Else
                        s = ((pv - av) / Math.Abs(av) * 100R).ToString("F2") & "%"
                    End If
                    errBoxesI(i).Text = s
                Next

                ' 計算誤差比較（EK_誤差比、IK_誤差比）
                Dim actEK As Double = toNumber(実_EKK_Tb.Text)
                Dim predEK As Double = toNumber(AI_EKK_Tb.Text)
                If actEK = 0R Then
                    比_EKK_Tb.Text = If(predEK = 0R, "0.00%", "N/A")
                Else
                    比_EKK_Tb.Text = ((predEK - actEK) / Math.Abs(actEK) * 100R).ToString("F2") & "%"
                End If

                Dim actIK As Double = toNumber(実_IKK_Tb.Text)
                Dim predIK As Double = toNumber(AI_IKK_Tb.Text)
                If actIK = 0R Then
                    比_IKK_Tb.Text = If(predIK = 0R, "0.00%", "N/A")
                Else
                    比_IKK_Tb.Text = ((predIK - actIK) / Math.Abs(actIK) * 100R).ToString("F2") & "%"
                End If
            Catch
            End Try

            誤差Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            誤差Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Alignment is set both as the grid default and on each column's own style, so every
            ' column shows right-aligned values under centred headers.
            For Each col As DataGridViewColumn In 誤差Dgv.Columns
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            誤差Dgv.ReadOnly = True
            誤差Dgv.RowHeadersVisible = False
        Catch ex As Exception
            '誤差行列データー作成ロジック 例外時は何もしない(処理中断)
        End Try
    End Sub
#End Region

#Region "データーグリット最下段及び右端に誤差計算ロジック(縦のGPLIで)"
    'データーグリッド最下段及び右端に誤差計算ロジック
    Private Sub 誤差表示1()


        ' Same steps as 誤差表示 for the grid alone: the text boxes are neither read nor written, so
        ' they keep whatever was last put in them.
        Try
            Dim toNumber As Func(Of String, Double) =
            Function(s As String)
                If String.IsNullOrWhiteSpace(s) Then Return 0R
                Dim d As Double
                If Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
                If Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Return 0R
            End Function

            ' As in 誤差表示, a missing grid ends the call before 誤差Dgv is cleared.
            If 実計算Dgv Is Nothing OrElse AI予測EIQマトリクス表_複写Dgv Is Nothing Then Exit Sub
            If 誤差Dgv Is Nothing Then Exit Sub

            ' ヘッダーと行列初期化
            誤差Dgv.Columns.Clear()
            誤差Dgv.Columns.Add("GPLEランク", "GPLEランク")
            誤差Dgv.Columns.Add("GPLI_A1", "GPLI_A1")
            誤差Dgv.Columns.Add("GPLI_A2", "GPLI_A2")
            誤差Dgv.Columns.Add("GPLI_B", "GPLI_B")
            誤差Dgv.Columns.Add("GPLI_C", "GPLI_C")
            誤差Dgv.Columns.Add("GPLI_D", "GPLI_D")
            誤差Dgv.Columns.Add("横計", "横計")
            For j As Integer = 0 To 誤差Dgv.Columns.Count - 1
                If j = 0 Then
                    誤差Dgv.Columns(j).Width = 90
                Else
                    誤差Dgv.Columns(j).Width = 83
                End If
            Next
            誤差Dgv.Rows.Clear()
            ' factor 名（GPLEランク）を複数のペアに設定
            Dim EPファクター名 = New String() {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}

            For Each factor In EPファクター名
                誤差Dgv.Rows.Add(factor, "", "", "", "", "", "")
            Next
            ' 合計行（5）を確保する
            While 誤差Dgv.Rows.Count < 6
                誤差Dgv.Rows.Add()
            End While

            Dim totalColIdx As Integer = 誤差Dgv.Columns.Count - 1 ' 横計列に相当する 'マトリクス'列番号 = ヘッダー total の列index(左端ランク名を含む)
            Dim totalRowIdx As Integer = 5                         ' GPLEのCOUNT合計行index(不変) = 5

            ' セル毎(比較element) 各要素（行0?4, 列1?5）
            For r As Integer = 0 To 4
                ' Cells are compared at matching positions in rows 0 to 4 and columns 1 to 5; a
                ' missing source cell counts as 0.
                For c As Integer = 1 To 5

                    Dim actStr As String = If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), "")
                    Dim predStr As String = If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), "")
                    Dim actualVal As Double = toNumber(actStr)
                    Dim predictedVal As Double = toNumber(predStr)

                    Dim errStr As String
                    If actualVal = 0R Then
                        errStr = If(predictedVal = 0R, "0.00%", "N/A")
                    Else
                        ' Same signed formula. For example, actual 8 and predicted 6 gives
                        ' -25.00%.
                        errStr = ((predictedVal - actualVal) / Math.Abs(actualVal) * 100R).ToString("F2") & "%"
                    End If

                    誤差Dgv.Rows(r).Cells(c).Value = errStr
                Next

                ' 横計(row)各Factor合計（totalColIdx列， g全列合計 後誤差）
                Dim rowActualSum As Double = 0R
                Dim rowPredictedSum As Double = 0R
                ' Sums the raw row values before dividing, so one large cell can dominate the
                ' row's total error.
                For c As Integer = 1 To 5
                    rowActualSum += toNumber(If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                    rowPredictedSum += toNumber(If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                Next
                Dim rowTotalErrStr As String
                If rowActualSum = 0R Then
                    rowTotalErrStr = If(rowPredictedSum = 0R, "0.00%", "N/A")
                Else
                    rowTotalErrStr = ((rowPredictedSum - rowActualSum) / Math.Abs(rowActualSum) * 100R).ToString("F2") & "%"
                End If
                誤差Dgv.Rows(r).Cells(totalColIdx).Value = rowTotalErrStr
            Next


            '縦計Countの計算値(実PJ×実GPLI_ABCD  = AI予測GPLI_ABCD)
            For c As Integer = 1 To 5
                Dim colActSum As Double = 0R
                Dim colPredSum As Double = 0R
                ' Column sums over rows 0 to 4 feed row 5 of 誤差Dgv, which is then labelled 縦計.
                For r As Integer = 0 To 4
                    colActSum += toNumber(If(実計算Dgv.Rows.Count > r AndAlso 実計算Dgv.Rows(r).Cells.Count > c AndAlso 実計算Dgv.Rows(r).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                    colPredSum += toNumber(If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > r AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(r).Cells(c).Value.ToString(), ""))
                Next
                Dim colErrStr As String
                If colActSum = 0R Then
                    colErrStr = If(colPredSum = 0R, "0.00%", "N/A")
                Else
                    colErrStr = ((colPredSum - colActSum) / Math.Abs(colActSum) * 100R).ToString("F2") & "%"
                End If
                誤差Dgv.Rows(totalRowIdx).Cells(c).Value = colErrStr
            Next

            ' 次行に(縦)合計誤差（実計算合計）と（予測合計）
            誤差Dgv.Rows(totalRowIdx).Cells(0).Value = "縦計"

            Dim actualSumTotal As Double = 0R
            Dim predictedSumTotal As Double = 0R
            ' The grand total again comes from row 5 of each source grid, columns 1 to 5, not from
            ' the block totals computed above.
            For c As Integer = 1 To 5
                Dim a As String = If(実計算Dgv.Rows.Count > totalRowIdx AndAlso 実計算Dgv.Rows(totalRowIdx).Cells.Count > c AndAlso 実計算Dgv.Rows(totalRowIdx).Cells(c).Value IsNot Nothing, 実計算Dgv.Rows(totalRowIdx).Cells(c).Value.ToString(), "")
                Dim b As String = If(AI予測EIQマトリクス表_複写Dgv.Rows.Count > totalRowIdx AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells.Count > c AndAlso AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells(c).Value IsNot Nothing, AI予測EIQマトリクス表_複写Dgv.Rows(totalRowIdx).Cells(c).Value.ToString(), "")
                actualSumTotal += toNumber(a)
                predictedSumTotal += toNumber(b)
            Next
            Dim tErrStr As String
            If actualSumTotal = 0R Then
                tErrStr = If(predictedSumTotal = 0R, "0.00%", "N/A")
            Else
                tErrStr = ((predictedSumTotal - actualSumTotal) / Math.Abs(actualSumTotal) * 100R).ToString("F2") & "%"
            End If
            誤差Dgv.Rows(totalRowIdx).Cells(totalColIdx).Value = tErrStr


            誤差Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            誤差Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The styling is repeated here because the columns were recreated above and carry no
            ' earlier settings.
            For Each col As DataGridViewColumn In 誤差Dgv.Columns
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            誤差Dgv.ReadOnly = True
            誤差Dgv.RowHeadersVisible = False
        Catch ex As Exception
            '誤差行列データー作成ロジック 例外時は何もしない(処理中断)
        End Try
    End Sub
#End Region


End Class
