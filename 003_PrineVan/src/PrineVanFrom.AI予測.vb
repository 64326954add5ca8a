' Loads every ML.NET model saved as a .zip under the Models folder of the save path, keyed by file
' name. It runs each model on the typed shipping-destination and item counts and lists the scores
' in AI予測データDgv, which can then be exported to CSV. AI予測EIQマトリクス表 reads that same grid back into
' the I/E rank boxes and a 5×5 EIQ matrix with row and column totals. The shared state is
' trainedModels, 出力フィールド名リスト and the grid's DataTable. 学習済モデル読込 and 出力フィールド名リスト初期化 must run before
' 予測実行, and 予測実行 must run before the matrix or export has data.
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports System.IO


Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    Private Sub 結果エクスポートBt_Click(sender As Object, e As EventArgs) Handles 結果エクスポートBt.Click
        結果エクスポート()
    End Sub

    ''' <summary>
    ''' One handler serves all six second-group extraction radio buttons, so changing the selection
    ''' rebuilds the calculation group box and the error display.
    ''' </summary>
    Private Sub 表示チェック2Gb_Changed(sender As Object, e As EventArgs) Handles 抽出_出庫回数2Rb.CheckedChanged,
        抽出_バラ2Rb.CheckedChanged, 抽出_ケース2Rb.CheckedChanged, 抽出_PL2Rb.CheckedChanged,
        抽出_容積2Rb.CheckedChanged, 抽出_重量2Rb.CheckedChanged

        予測計算Gb作成()
        誤差表示()
        ' Any exception from the T600 refresh is swallowed, so the two updates above still stand
        ' even when that refresh fails.
        Try
            Update実計算表示FromT600()
        Catch
        End Try
    End Sub

    Private Sub 閉じるBt_Click(sender As Object, e As EventArgs) Handles 閉じるBt.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the display order used by 予測結果表示: 12 fixed names, then six prefixes with 25 two-digit
    ''' suffixes each, for 162 names in total. For example, the 行数 loop yields "行数01" through
    ''' "行数25". These are the same keys AI予測EIQマトリクス表 composes from the selected prefix.
    ''' </summary>
    Private Sub 出力フィールド名リスト初期化()
        出力フィールド名リスト = New List(Of String) From {
            "バラ数量", "行数", "E1", "E2", "E3", "E4", "E5", "I1", "I2", "I3", "I4", "I5"
        }
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"行数{i:D2}")
        Next
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"バラ数{i:D2}")
        Next
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"ケース{i:D2}")
        Next
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"PL{i:D2}")
        Next
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"容積{i:D2}")
        Next
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"重量{i:D2}")
        Next


    End Sub


    ''' <summary>
    ''' 学習済モデル自動読込（起動時）
    ''' 保存フォルダ内の全*.zipモデルを読込・キャッシュ
    ''' </summary>
    Private Sub 学習済モデル読込()
        ' The folder path is kept in a field, so it is computed again from the current save path
        ' on every reload.
        modelFolder = Path.Combine(EiqAnalysisState.Dat保存Path, "Models")
        Try
            ' Clearing first means a reload never keeps models from earlier files; on the early
            ' returns below the dictionary stays empty, so 予測実行 will refuse to run.
            trainedModels.Clear()
            If Not Directory.Exists(modelFolder) Then
                モデル状態Lb.Text = "モデル: フォルダが見つかりません"
                モデル状態Lb.ForeColor = Color.Red
                Return
            End If

            Dim modelFiles() As String = Directory.GetFiles(modelFolder, "*.zip")

            If modelFiles.Length = 0 Then
                モデル状態Lb.Text = "モデル: ファイルが見つかりません"
                モデル状態Lb.ForeColor = Color.Red
                Return
            End If

            For Each modelPath As String In modelFiles
                ' A file that fails to load is skipped silently, so the count in the status label
                ' covers only the models that actually loaded.
                Try
                    Dim model As ITransformer
                    Dim loadedSchema As DataViewSchema = Nothing
                    ' The schema output is required by the Load signature but is not used
                    ' afterwards.
                    model = mlContext.Model.Load(modelPath, loadedSchema)
                    ' The file name becomes both the dictionary key and the row label shown to the
                    ' user. For example, "PL07.zip" gives the key "PL07", which matches an entry
                    ' in 出力フィールド名リスト.
                    Dim modelKey As String = Path.GetFileNameWithoutExtension(modelPath)
                    ' Assigning by key means a later file with the same base name replaces the
                    ' earlier model.
                    trainedModels(modelKey) = model
                Catch ex As Exception
                End Try
            Next

            モデル状態Lb.Text = $"モデル: {trainedModels.Count} 個読込済"
            モデル状態Lb.ForeColor = Color.Green

        Catch ex As Exception
            モデル状態Lb.Text = "モデル: 読込エラー"
            モデル状態Lb.ForeColor = Color.Red
            MsgBox($"モデル読込エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub


    ''' <summary>
    ''' 予測実行
    ''' </summary>
    Private Sub 予測実行()
        Try
            ' This guard also catches the case where 学習済モデル読込 found no folder or no files.
            If trainedModels Is Nothing OrElse trainedModels.Count = 0 Then
                MsgBox("モデルが読み込まれていません。" & vbCrLf &
                       "学習済モデルを配置してください。",
                       MsgBoxStyle.Exclamation, "モデル未読込")
                Return
            End If

            Dim shipTo As Single
            ' Both inputs must parse as Single; the first failure focuses its box and stops before
            ' any model runs.
            If Not Single.TryParse(出荷先数Tb.Text, shipTo) Then
                MsgBox("出荷先数に有効な数値を入力してください。", MsgBoxStyle.Exclamation, "入力エラー")
                出荷先数Tb.Focus()
                Return
            End If

            Dim itemCount As Single
            If Not Single.TryParse(アイテム数Tb.Text, itemCount) Then
                MsgBox("アイテム数に有効な数値を入力してください。", MsgBoxStyle.Exclamation, "入力エラー")
                アイテム数Tb.Focus()
                Return
            End If

            Dim inputData As New InputData With {
                .出荷先数 = shipTo,
                .アイテム数 = itemCount
            }

            予測状態Lb.Text = "予測: 実行中..."
            予測状態Lb.ForeColor = Color.Orange
            ' Lets the status label repaint before the prediction loop blocks the UI thread.
            Application.DoEvents()

            Dim predictions As New Dictionary(Of String, Single)

            For Each kvp In trainedModels
                ' A model whose schema does not fit InputData/SinglePrediction throws here and is
                ' skipped, so the completed count can be lower than the number of models loaded.
                Try
                    Dim fieldName As String = kvp.Key
                    Dim model As ITransformer = kvp.Value
                    ' A new engine is created for each model on every run, because each model has
                    ' its own transformer.
                    Dim predEngine As PredictionEngine(Of InputData, SinglePrediction) =
                         mlContext.Model.CreatePredictionEngine(Of InputData, SinglePrediction)(model)
                    Dim result As SinglePrediction = predEngine.Predict(inputData)
                    predictions(fieldName) = result.Score
                Catch ex As Exception
                End Try
            Next

            ' ===== アイテム数: UI入力値で補正 =====
            Dim uiInputCount As Single
            ' The text is parsed again even though itemCount already holds the same value. The
            ' correction applies only when a model keyed "アイテム数" exists and its score lies within
            ' ITEM_TOLERANCE of the input. Otherwise the raw score is kept.
            If Single.TryParse(アイテム数Tb.Text, uiInputCount) Then
                If predictions.ContainsKey("アイテム数") Then
                    ' 予測値が入力値と1以内の場合、入力値に補正
                    If Math.Abs(predictions("アイテム数") - uiInputCount) <= ITEM_TOLERANCE Then
                        predictions("アイテム数") = uiInputCount
                    End If
                End If
            End If

            予測結果表示(predictions)

            予測状態Lb.Text = $"予測: 完了 ({predictions.Count} 項目)"
            予測状態Lb.ForeColor = Color.Green

        Catch ex As Exception
            予測状態Lb.Text = "予測: エラー"
            予測状態Lb.ForeColor = Color.Red
            MsgBox($"予測エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' 予測結果表示（予測結果をAI予測データDgvに出力）
    ''' </summary>
    ''' <param name="predictions">予測結果の辞書</param>
    Private Sub 予測結果表示(predictions As Dictionary(Of String, Single))
        ' Values are stored as formatted strings rather than numbers, so later readers parse text.
        Dim dt As New DataTable()
        dt.Columns.Add("項目", GetType(String))
        dt.Columns.Add("予測値", GetType(String))

        ' Known fields come first, in list order; names missing from the predictions are skipped,
        ' not shown blank.
        For Each fieldName In 出力フィールド名リスト
            If predictions.ContainsKey(fieldName) Then
                ' The "N2" format gives two decimals with group separators, e.g. 1234.5 becomes
                ' "1,234.50" in a culture that uses a comma separator.
                dt.Rows.Add(fieldName, predictions(fieldName).ToString("N2"))
            End If
        Next

        ' その他の項目があれば追加（出力フィールド名リストにない項目）
        For Each kvp In predictions
            ' The remaining model keys are appended in dictionary enumeration order after the
            ' known fields.
            If Not 出力フィールド名リスト.Contains(kvp.Key) Then
                dt.Rows.Add(kvp.Key, kvp.Value.ToString("N2"))
            End If
        Next

        ' Replacing DataSource with a new DataTable each time means export and the matrix always
        ' see only the latest run.
        AI予測データDgv.DataSource = dt
        AI予測データDgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells


        AI予測データDgv.Visible = True

    End Sub
    ''' <summary>
    ''' 結果エクスポート
    ''' </summary>
    Private Sub 結果エクスポート()
        Dim dt As DataTable

        Try
            ' Export depends on 予測結果表示 having set a DataTable; the cast below relies on that.
            If AI予測データDgv.DataSource Is Nothing Then
                MsgBox("エクスポートする予測結果がありません。", MsgBoxStyle.Exclamation, "データなし")
                Return
            End If

            ' The timestamp has one-second resolution, and the writer below opens without append,
            ' so two exports within the same second overwrite one file.
            Dim fileName As String = $"予測結果_{DateTime.Now:yyyyMMdd_HHmmss}.csv"
            Dim filepath As String = Path.Combine(EiqAnalysisState.Dat保存Path, fileName)
            ' The directory is the save path itself; it is created if absent so the writer does
            ' not fail.
            Dim directoryPath As String = Path.GetDirectoryName(filepath)
            If Not Directory.Exists(directoryPath) Then
                Directory.CreateDirectory(directoryPath)
            End If

            dt = CType(AI予測データDgv.DataSource, System.Data.DataTable)
            Using writer As New StreamWriter(filepath, False, System.Text.Encoding.UTF8)
                ' Lines starting with "#" record the inputs as typed in the boxes, which may
                ' differ from the values the prediction used if they were edited afterwards.
                writer.WriteLine($"# 出荷先数,{出荷先数Tb.Text}")
                writer.WriteLine($"# アイテム数,{アイテム数Tb.Text}")
                writer.WriteLine("# ---,")
                writer.WriteLine("項目,予測値")
                For Each row As DataRow In dt.Rows
                    ' The value is quoted because the "N2" text can contain a comma separator,
                    ' which would otherwise split the CSV field; the item name is written
                    ' unquoted.
                    writer.WriteLine($"{row(0)},""{row(1)}""")
                Next
            End Using
            MsgBox($"予測結果をエクスポートしました。{vbCrLf}保存先: {filepath}", MsgBoxStyle.Information, "エクスポート完了")

        Catch ex As Exception
            MsgBox($"エクスポートエラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub


    Private Sub AI予測EIQマトリクス表()
        Try
            ' With no rows in the prediction grid, every I/E box is cleared so stale values are
            ' not shown.
            If AI予測データDgv Is Nothing OrElse AI予測データDgv.Rows Is Nothing OrElse AI予測データDgv.Rows.Count = 0 Then
                抽出I_A1Tb.Text = String.Empty : 抽出I_A2Tb.Text = String.Empty
                抽出I_BTb.Text = String.Empty : 抽出I_CTb.Text = String.Empty : 抽出I_DTb.Text = String.Empty : 抽出I_計Tb.Text = String.Empty
                抽出E_A1Tb.Text = String.Empty : 抽出E_A2Tb.Text = String.Empty
                抽出E_BTb.Text = String.Empty : 抽出E_CTb.Text = String.Empty : 抽出E_DTb.Text = String.Empty : 抽出E_計Tb.Text = String.Empty
                Return
            End If

            ' The map is case-insensitive; if the grid holds a key twice, the later row wins.
            Dim map As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each row As DataGridViewRow In AI予測データDgv.Rows
                ' The new-row placeholder of an editable grid is skipped, as are rows with an
                ' empty name.
                If row.IsNewRow Then Continue For
                Dim key As String = (If(row.Cells(0).Value, String.Empty)).ToString()
                Dim val As String = (If(row.Cells(1).Value, String.Empty)).ToString()
                If String.IsNullOrEmpty(key) Then Continue For
                map(key) = ToRoundedString(val)
            Next

            ' 適用するフィールドプレフィックスをラジオボタンから決定
            Dim sel As String = ""
            ' If several radio buttons are checked, the last match in this order wins. If none is
            ' checked, sel stays empty and the matrix looks up bare keys such as "01".
            If 抽出_出庫回数Rb.Checked Then sel = "行数"
            If 抽出_バラRb.Checked Then sel = "バラ数"
            If 抽出_ケースRb.Checked Then sel = "ケース"
            If 抽出_PLRb.Checked Then sel = "PL"
            If 抽出_容積Rb.Checked Then sel = "容積"
            If 抽出_重量Rb.Checked Then sel = "重量"


            抽出I_A1Tb.Text = If(map.ContainsKey("I1"), map("I1"), String.Empty)
            抽出I_A2Tb.Text = If(map.ContainsKey("I2"), map("I2"), String.Empty)
            抽出I_BTb.Text = If(map.ContainsKey("I3"), map("I3"), String.Empty)
            抽出I_CTb.Text = If(map.ContainsKey("I4"), map("I4"), String.Empty)
            抽出I_DTb.Text = If(map.ContainsKey("I5"), map("I5"), String.Empty)

            抽出E_A1Tb.Text = If(map.ContainsKey("E1"), map("E1"), String.Empty)
            抽出E_A2Tb.Text = If(map.ContainsKey("E2"), map("E2"), String.Empty)
            抽出E_BTb.Text = If(map.ContainsKey("E3"), map("E3"), String.Empty)
            抽出E_CTb.Text = If(map.ContainsKey("E4"), map("E4"), String.Empty)
            抽出E_DTb.Text = If(map.ContainsKey("E5"), map("E5"), String.Empty)

            ' 出荷先数（無ければ発送先数）
            出荷先数Tb.Text = If(map.ContainsKey("出荷先数"), map("出荷先数"), If(map.ContainsKey("発送先数"), map("発送先数"), 出荷先数Tb.Text))
            ' アイテム数
            アイテム数Tb.Text = If(map.ContainsKey("アイテム数"), map("アイテム数"), アイテム数Tb.Text)

            ' 抽出I_計 = I1〜I5を合計して出力
            Dim sumI As Long = 0
            ' The totals are built from the box texts just assigned, so they reflect exactly what
            ' is displayed.
            sumI += ToLongOrZero(抽出I_A1Tb.Text)
            sumI += ToLongOrZero(抽出I_A2Tb.Text)
            sumI += ToLongOrZero(抽出I_BTb.Text)
            sumI += ToLongOrZero(抽出I_CTb.Text)
            sumI += ToLongOrZero(抽出I_DTb.Text)
            抽出I_計Tb.Text = sumI.ToString()

            Dim sumE As Long = 0
            sumE += ToLongOrZero(抽出E_A1Tb.Text)
            sumE += ToLongOrZero(抽出E_A2Tb.Text)
            sumE += ToLongOrZero(抽出E_BTb.Text)
            sumE += ToLongOrZero(抽出E_CTb.Text)
            sumE += ToLongOrZero(抽出E_DTb.Text)
            抽出E_計Tb.Text = sumE.ToString()

            ' Without a matrix grid, only the boxes above are filled.
            If AI予測EIQマトリクス表Dgv Is Nothing Then Return

            ' The initializer creates the five rank rows; this adds the sixth row that holds the
            ' column totals.
            Do While AI予測EIQマトリクス表Dgv.Rows.Count < 6  ' 5 rows + total
                AI予測EIQマトリクス表Dgv.Rows.Add()
            Loop

            ' The last column is the row-total column; with the initializer's seven columns this
            ' is index 6, 横計.
            Dim totalCol As Integer = AI予測EIQマトリクス表Dgv.Columns.Count - 1
            Dim totalRowIdx As Integer = 5

            For r = 0 To 4
                For c = 1 To 5
                    ' Cells fill row by row: row r, column c maps to suffix r*5+c. For example,
                    ' r=2 and c=3 gives 13, so the key is "ケース13" when the case option is
                    ' selected. Missing keys leave the cell blank.
                    Dim i As Integer = r * 5 + (c - 1)
                    Dim cellIdx As Integer = i + 1
                    Dim key As String = $"{sel}{cellIdx:D2}"
                    Dim value As String = ""
                    If map.ContainsKey(key) Then value = map(key)
                    AI予測EIQマトリクス表Dgv.Rows(r).Cells(c).Value = value
                Next
            Next

            ' Row totals sum columns 1 to 5, leaving column 0 out because it holds the rank label.
            For r = 0 To 4
                Dim rowSum As Long = 0
                For c = 1 To 5
                    rowSum += ToLongOrZero(If(AI予測EIQマトリクス表Dgv.Rows(r).Cells(c).Value, "").ToString())
                Next
                AI予測EIQマトリクス表Dgv.Rows(r).Cells(totalCol).Value = rowSum.ToString()
            Next

            ' Column totals go into row 5, below the five rank rows.
            For c = 1 To 5
                Dim colSum As Long = 0
                For r = 0 To 4
                    colSum += ToLongOrZero(If(AI予測EIQマトリクス表Dgv.Rows(r).Cells(c).Value, "").ToString())
                Next
                AI予測EIQマトリクス表Dgv.Rows(totalRowIdx).Cells(c).Value = colSum.ToString()
            Next
            AI予測EIQマトリクス表Dgv.Rows(totalRowIdx).Cells(0).Value = "縦計"
            ' The grand total is the sum of the column totals, which equals the sum of all 25
            ' cells.
            Dim total As Long = 0
            For c = 1 To 5
                total += ToLongOrZero(If(AI予測EIQマトリクス表Dgv.Rows(totalRowIdx).Cells(c).Value, "").ToString())
            Next
            AI予測EIQマトリクス表Dgv.Rows(totalRowIdx).Cells(totalCol).Value = total.ToString()

            AI予測EIQマトリクス表Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            AI予測EIQマトリクス表Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            For Each col As DataGridViewColumn In AI予測EIQマトリクス表Dgv.Columns
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            AI予測EIQマトリクス表Dgv.ReadOnly = True
            AI予測EIQマトリクス表Dgv.RowHeadersVisible = False

        Catch ex As Exception
            ' 静かに失敗
        End Try
    End Sub

    ''' <summary>
    ''' EIQマトリクス表Dgvの5行×7列を初期化
    ''' </summary>
    Private Sub AI予測EIQマトリクス表Dgv初期化()
        ' Builds a grid with a rank label in column 0, five I-rank columns, then a row total. Its
        ' five rows hold the E ranks, which matches the r*5+c key layout used when the matrix is
        ' filled.
        AI予測EIQマトリクス表Dgv.Columns.Clear()

        AI予測EIQマトリクス表Dgv.Columns.Add("GPLEランク", "GPLEランク")
        AI予測EIQマトリクス表Dgv.Columns.Add("GPLI_A1", "GPLI_A1")
        AI予測EIQマトリクス表Dgv.Columns.Add("GPLI_A2", "GPLI_A2")
        AI予測EIQマトリクス表Dgv.Columns.Add("GPLI_B", "GPLI_B")
        AI予測EIQマトリクス表Dgv.Columns.Add("GPLI_C", "GPLI_C")
        AI予測EIQマトリクス表Dgv.Columns.Add("GPLI_D", "GPLI_D")
        AI予測EIQマトリクス表Dgv.Columns.Add("横計", "横計")

        AI予測EIQマトリクス表Dgv.Columns("GPLEランク").Width = 90
        AI予測EIQマトリクス表Dgv.Columns("GPLI_A1").Width = 80
        AI予測EIQマトリクス表Dgv.Columns("GPLI_A2").Width = 80
        AI予測EIQマトリクス表Dgv.Columns("GPLI_B").Width = 80
        AI予測EIQマトリクス表Dgv.Columns("GPLI_C").Width = 80
        AI予測EIQマトリクス表Dgv.Columns("GPLI_D").Width = 80
        AI予測EIQマトリクス表Dgv.Columns("横計").Width = 90

        Dim E1 As String() = {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}

        AI予測EIQマトリクス表Dgv.Rows.Clear()
        For Each rankName In E1
            ' Seven values per row keep each row aligned with the seven columns above, with blanks
            ' for the cells the matrix fills later.
            AI予測EIQマトリクス表Dgv.Rows.Add(rankName, "", "", "", "", "", "")
        Next

        AI予測EIQマトリクス表Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        AI予測EIQマトリクス表Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Per-column styles override the grid-wide header alignment set just above, so headers end
        ' up centred.
        For Each col As DataGridViewColumn In AI予測EIQマトリクス表Dgv.Columns
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        AI予測EIQマトリクス表Dgv.ReadOnly = True
        AI予測EIQマトリクス表Dgv.RowHeadersVisible = False
    End Sub

    Private Sub GPLI_A1_D_ヘッダー設定()
        '  ヘッダー名称設定
        AI予測データDgv.Columns("GPLI_A1").HeaderText = "ヘッダーA1"
        AI予測データDgv.Columns("GPLI_A2").HeaderText = "ヘッダーA2"
        AI予測データDgv.Columns("GPLI_A3").HeaderText = "ヘッダーA3"
        AI予測データDgv.Columns("GPLI_A4").HeaderText = "ヘッダーA4"
        AI予測データDgv.Columns("GPLI_A5").HeaderText = "ヘッダーA5"
        AI予測データDgv.Columns("GPLI_B1").HeaderText = "ヘッダーB1"
        AI予測データDgv.Columns("GPLI_B2").HeaderText = "ヘッダーB2"
        AI予測データDgv.Columns("GPLI_B3").HeaderText = "ヘッダーB3"
        AI予測データDgv.Columns("GPLI_B4").HeaderText = "ヘッダーB4"
        AI予測データDgv.Columns("GPLI_B5").HeaderText = "ヘッダーB5"
        AI予測データDgv.Columns("GPLI_C1").HeaderText = "ヘッダーC1"
        AI予測データDgv.Columns("GPLI_C2").HeaderText = "ヘッダーC2"
        AI予測データDgv.Columns("GPLI_C3").HeaderText = "ヘッダーC3"
        AI予測データDgv.Columns("GPLI_C4").HeaderText = "ヘッダーC4"
        AI予測データDgv.Columns("GPLI_C5").HeaderText = "ヘッダーC5"
        AI予測データDgv.Columns("GPLI_D1").HeaderText = "ヘッダーD1"
        AI予測データDgv.Columns("GPLI_D2").HeaderText = "ヘッダーD2"
        AI予測データDgv.Columns("GPLI_D3").HeaderText = "ヘッダーD3"
        AI予測データDgv.Columns("GPLI_D4").HeaderText = "ヘッダーD4"
        AI予測データDgv.Columns("GPLI_D5").HeaderText = "ヘッダーD5"

    End Sub

    ''' <summary>
    ''' AI予測従来計算出荷先Dgv_初期化
    ''' </summary>
    Private Sub AI予測従来計算出荷先Dgv_初期化()
        ' ===== AI予測従来計算出荷先Dgv（T300）項目設定 =====
        ' T300の9項目（出荷日〜重量換算）を定義
        AI予測従来計算出荷先Dgv.Columns.Clear()
        ' Nine columns for the destination-side results, in the order the rows are expected to
        ' supply their values.
        AI予測従来計算出荷先Dgv.Columns.Add("出荷日", "出荷日")
        AI予測従来計算出荷先Dgv.Columns.Add("ランク", "ランク")
        AI予測従来計算出荷先Dgv.Columns.Add("出荷先数", "出荷先数")
        AI予測従来計算出荷先Dgv.Columns.Add("出荷回数", "出荷回数")
        AI予測従来計算出荷先Dgv.Columns.Add("バラ数", "バラ数")
        AI予測従来計算出荷先Dgv.Columns.Add("ケース換算", "ケース換算")
        AI予測従来計算出荷先Dgv.Columns.Add("PL換算", "PL換算")
        AI予測従来計算出荷先Dgv.Columns.Add("容積換算", "容積換算")
        AI予測従来計算出荷先Dgv.Columns.Add("重量換算", "重量換算")

        ' Every column gets width 80 first, then the date column is widened to 90.
        For Each col As DataGridViewColumn In AI予測従来計算出荷先Dgv.Columns
            col.Width = 80
        Next

        AI予測従来計算出荷先Dgv.Columns("出荷日").Width = 90

        ' 数値項目を右寄せに設定
        For Each col As DataGridViewColumn In AI予測従来計算出荷先Dgv.Columns
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        AI予測従来計算出荷先Dgv.ReadOnly = True
        ' Turning off user row adding removes the blank placeholder row, so Rows.Count equals the
        ' data rows.
        AI予測従来計算出荷先Dgv.AllowUserToAddRows = False
        AI予測従来計算出荷先Dgv.RowHeadersVisible = False

    End Sub

    ''' <summary>
    ''' Mirrors the destination-side initializer, with アイテム数 in place of 出荷先数 as the third column.
    ''' </summary>
    Private Sub AI予測従来計算アイテムDgv_初期化()
        ' ===== AI予測従来計算アイテムDgv（T400）項目設定 =====
        AI予測従来計算アイテムDgv.Columns.Clear()
        AI予測従来計算アイテムDgv.Columns.Add("出荷日", "出荷日")
        AI予測従来計算アイテムDgv.Columns.Add("ランク", "ランク")
        AI予測従来計算アイテムDgv.Columns.Add("アイテム数", "アイテム数")
        AI予測従来計算アイテムDgv.Columns.Add("出荷回数", "出荷回数")
        AI予測従来計算アイテムDgv.Columns.Add("バラ数", "バラ数")
        AI予測従来計算アイテムDgv.Columns.Add("ケース換算", "ケース換算")
        AI予測従来計算アイテムDgv.Columns.Add("PL換算", "PL換算")
        AI予測従来計算アイテムDgv.Columns.Add("容積換算", "容積換算")
        AI予測従来計算アイテムDgv.Columns.Add("重量換算", "重量換算")

        For Each col As DataGridViewColumn In AI予測従来計算アイテムDgv.Columns
            col.Width = 80
        Next
        AI予測従来計算アイテムDgv.Columns("出荷日").Width = 90

        For Each col As DataGridViewColumn In AI予測従来計算アイテムDgv.Columns
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        AI予測従来計算アイテムDgv.ReadOnly = True
        ' As on the destination grid, the placeholder row is turned off so only real data rows are
        ' counted.
        AI予測従来計算アイテムDgv.AllowUserToAddRows = False
        AI予測従来計算アイテムDgv.RowHeadersVisible = False
    End Sub


End Class
