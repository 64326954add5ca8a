' Runs AI predictions on this form and compares them with a hand calculation that is read back
' from an Access database. Load points EiqAnalysisState.MyDB at the model folder's .accdb file,
' compacts it, creates the ML.NET context and loads the trained models. The prediction button
' copies the shipping-destination and item counts into the second pair of boxes, and the
' comparison button refuses to run until those boxes hold numbers. The comparison divides those
' counts by the row counts of the two T160 tables, runs the 手集計 steps that end in T600_手計算, and
' then fills the 実_ boxes and 実計算Dgv from that table. The form fields EMax, IMax and matrixActive
' carry state between handlers, and each database helper in this file opens its own ACE OLE DB
' connection to MyDB.
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Globalization
Imports System.Linq


Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it must run before any handler here
    ''' touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 数値文字列を四捨五入した整数文字列へ変換
    ''' </summary>
    Private Function ToRoundedString(s As String) As String
        ' Blank or whitespace input gives an empty string rather than "0".
        If String.IsNullOrWhiteSpace(s) Then Return String.Empty

        ' Try parse invariant culture first, then current culture
        Dim d As Double
        ' The invariant culture is tried first, so "12.6" gives "13". Math.Round uses banker's
        ' rounding, so "2.5" gives "2" and "3.5" gives "4". CInt throws OverflowException for
        ' values outside the Integer range.
        If Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then
            Return CInt(Math.Round(d)).ToString()
        End If
        ' This is reached only when the invariant parse fails, for example when the text carries
        ' the current culture's currency symbol, which NumberStyles.Any accepts.
        If Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
            Return CInt(Math.Round(d)).ToString()
        End If

        ' Text that neither culture can parse ends up the same as blank input.
        Return String.Empty
    End Function


    ''' <summary>
    ''' T600から実数を取得し、実_*_Tb と 実計算Dgv を更新する
    ''' </summary>
    Private Sub Update実計算表示FromT600()
        ' DB/テーブル存在チェック
        If String.IsNullOrEmpty(EiqAnalysisState.MyDB) OrElse Not File.Exists(EiqAnalysisState.MyDB) Then Return

        ' The connection is disposed when the Using block ends, including on the early Returns
        ' below when the table or its rows are missing.
        Using con As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={EiqAnalysisState.MyDB}")
            con.Open()

            ' Table names are matched without regard to case by upper-casing both sides. Unlike
            ' the other helpers, this check does not filter on TABLE_TYPE.
            Dim schema As DataTable = con.GetSchema("Tables")
            Dim exists As Boolean = False
            For Each row As DataRow In schema.Rows
                If row("TABLE_NAME").ToString().ToUpper() = "T600_手計算".ToUpper() Then
                    exists = True
                    Exit For
                End If
            Next
            If Not exists Then Return

            Dim selectSql As String = $"SELECT * FROM T600_手計算"
            Dim dt As New DataTable()
            Using da As New OleDb.OleDbDataAdapter(selectSql, con)
                da.Fill(dt)
            End Using

            ' Only the first row of T600_手計算 is used, and an empty table leaves every box and the
            ' grid untouched.
            If dt.Rows.Count = 0 Then Return
            Dim r As DataRow = dt.Rows(0)

            ' 出荷先数 -> 文字列に変換してTextBoxへ
            Try
                TextBox27.Text = If(dt.Columns.Contains("出荷先数") AndAlso Not IsDBNull(r("出荷先数")), Convert.ToDouble(r("出荷先数")).ToString("F0"), "")
                TextBox27.Text = "出荷先数"
            Catch
            End Try

            ' 実_IAI_Tb (文字列) へ アイテム数
            Try
                TextBox26.Text = "アイテム数"
                実_IAI_Tb.Text = If(dt.Columns.Contains("アイテム数") AndAlso Not IsDBNull(r("アイテム数")), Convert.ToDouble(r("アイテム数")).ToString("F0"), "")
            Catch
            End Try

            ' E1..E5, I1..I5 を辞書に格納
            Dim dict As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            ' A missing column or a DBNull value becomes "0", so each key E1..E5 and I1..I5 is
            ' present in the dictionary afterwards.
            For i As Integer = 1 To 5
                Dim cE As String = $"E{i}"
                If dt.Columns.Contains(cE) AndAlso Not IsDBNull(r(cE)) Then
                    dict(cE) = Convert.ToDouble(r(cE)).ToString("F0")
                Else
                    dict(cE) = "0"
                End If

                Dim cI As String = $"I{i}"
                If dt.Columns.Contains(cI) AndAlso Not IsDBNull(r(cI)) Then
                    dict(cI) = Convert.ToDouble(r(cI)).ToString("F0")
                Else
                    dict(cI) = "0"
                End If
            Next

            ' 行データを辞書に格納 (行数01-25, バラ数01-25, ケース01-25, PL01-25, 容積01-25, 重量01-25)
            Dim bases As String() = New String() {"行数", "バラ数", "ケース", "PL", "容積", "重量"}
            ' This adds 6 bases × 25 = 150 keys. A column that is missing or null is stored as
            ' "0", which keeps the grid sums below from meeting absent keys.
            For Each base As String In bases
                For idx As Integer = 1 To 25
                    ' D2 pads the index, so base "バラ数" with idx 7 gives the column name "バラ数07".
                    Dim col As String = base & idx.ToString("D2")
                    If dt.Columns.Contains(col) AndAlso Not IsDBNull(r(col)) Then
                        dict(col) = Convert.ToDouble(r(col)).ToString("F0")
                    Else
                        dict(col) = "0"
                    End If
                Next
            Next

            ' 実_E*_Tb に値を設定
            Try
                実_EAI_Tb.Text = If(dict.ContainsKey("E1"), dict("E1"), "")
                実_EA2_Tb.Text = If(dict.ContainsKey("E2"), dict("E2"), "")
                実_EB_Tb.Text = If(dict.ContainsKey("E3"), dict("E3"), "")
                実_EC_Tb.Text = If(dict.ContainsKey("E4"), dict("E4"), "")
                実_ED_Tb.Text = If(dict.ContainsKey("E5"), dict("E5"), "")
                ' The horizontal total is summed from the dictionary strings. A value that
                ' Long.TryParse rejects adds 0.
                Dim sumE As Long = 0
                For i As Integer = 1 To 5
                    sumE += ToLongOrZero(If(dict.ContainsKey($"E{i}"), dict($"E{i}"), "0"))
                Next
                実_EKK_Tb.Text = sumE.ToString()
            Catch
            End Try

            ' The I-side boxes and their total follow the same pattern as the E side. A failure
            ' here does not stop the grid from being built.
            Try
                実_IAI_Tb.Text = If(dict.ContainsKey("I1"), dict("I1"), "")
                実_IA2_Tb.Text = If(dict.ContainsKey("I2"), dict("I2"), "")
                実_IB_Tb.Text = If(dict.ContainsKey("I3"), dict("I3"), "")
                実_IC_Tb.Text = If(dict.ContainsKey("I4"), dict("I4"), "")
                実_ID_Tb.Text = If(dict.ContainsKey("I5"), dict("I5"), "")
                Dim sumI As Long = 0
                For i As Integer = 1 To 5
                    sumI += ToLongOrZero(If(dict.ContainsKey($"I{i}"), dict($"I{i}"), "0"))
                Next
                実_IKK_Tb.Text = sumI.ToString()
            Catch
            End Try

            ' 実計算Dgv の初期化と構築
            If 実計算Dgv Is Nothing Then Return
            実計算Dgv.Rows.Clear()
            実計算Dgv.Columns.Clear()

            ' 選択ラジオボタンから表示ベースを決定
            Dim baseToDisplay As String = ""
            ' The checks run in order, so when several buttons are checked the last one wins. When
            ' none is checked, baseToDisplay stays empty, the column names become "01".."25", no
            ' key matches, and the cells stay blank with totals of 0.
            If 抽出_出庫回数2Rb.Checked Then baseToDisplay = "行数"
            If 抽出_バラ2Rb.Checked Then baseToDisplay = "バラ数"
            If 抽出_ケース2Rb.Checked Then baseToDisplay = "ケース"
            If 抽出_PL2Rb.Checked Then baseToDisplay = "PL"
            If 抽出_容積2Rb.Checked Then baseToDisplay = "容積"
            If 抽出_重量2Rb.Checked Then baseToDisplay = "重量"

            ' 列構成：先頭にランク列、次に5列（GPLI_A1..GPLI_D）、最後に横計
            実計算Dgv.Columns.Add("GPLEランク", "GPLEランク")
            実計算Dgv.Columns.Add("GPLI_A1", "GPLI_A1")
            実計算Dgv.Columns.Add("GPLI_A2", "GPLI_A2")
            実計算Dgv.Columns.Add("GPLI_B", "GPLI_B")
            実計算Dgv.Columns.Add("GPLI_C", "GPLI_C")
            実計算Dgv.Columns.Add("GPLI_D", "GPLI_D")
            実計算Dgv.Columns.Add("横計", "横計")

            ' 列幅を設定
            For cidx As Integer = 0 To 実計算Dgv.Columns.Count - 1
                ' Column 0 holds the row labels and is made wider than the five data columns and
                ' the total column.
                If cidx = 0 Then
                    実計算Dgv.Columns(cidx).Width = 90
                Else
                    実計算Dgv.Columns(cidx).Width = 83
                End If
            Next

            ' 行構成：GPLE_A1..GPLE_D
            Dim labels As String() = New String() {"GPLE_A1", "GPLE_A2", "GPLE_B", "GPLE_C", "GPLE_D"}
            ' Each row gets its label plus six empty cells, which matches the seven columns added
            ' above.
            For Each lab As String In labels
                実計算Dgv.Rows.Add(lab, "", "", "", "", "", "")
            Next

            ' 行データを埋める（5行 x 5列 + 横計は後で計算）
            Dim totalRowIndex As Integer = 5
            ' The five label rows are already present, so this normally adds one more row, which
            ' becomes the vertical-total row at totalRowIndex 5.
            Do While 実計算Dgv.Rows.Count < 6
                実計算Dgv.Rows.Add()
            Loop
            ' The grid has seven columns, so the horizontal-total column is index 6.
            Dim totalColIndex As Integer = 実計算Dgv.Columns.Count - 1

            ' 各行に値を埋める（5行 x 5列）
            For ro As Integer = 0 To 4
                For co As Integer = 1 To 5
                    ' ro: 0..4 (GPLE_A1..GPLE_D), co: 1..5 (GPLI_A1..GPLI_D)
                    Dim groupIndex As Integer = ro * 5 + (co - 1) ' 0..24
                    Dim idxStr As String = (groupIndex + 1).ToString("D2")
                    Dim colName As String = baseToDisplay & idxStr
                    Dim val As String = ""
                    If dict.ContainsKey(colName) Then val = dict(colName)
                    実計算Dgv.Rows(ro).Cells(co).Value = val
                Next
            Next

            ' 各行の横計（1..5列を合計）
            For ro As Integer = 0 To 4
                Dim sum As Long = 0
                For co As Integer = 1 To 5
                    ' If(..., "") turns an empty (Nothing) cell value into "", which ToLongOrZero
                    ' counts as 0.
                    sum += ToLongOrZero((If(実計算Dgv.Rows(ro).Cells(co).Value, "")).ToString())
                Next
                実計算Dgv.Rows(ro).Cells(totalColIndex).Value = sum.ToString()
            Next

            ' 合計行 (縦計 および 横計) — 縦計は各列の合計、縦計の横計列にも合計を置く
            For co As Integer = 1 To 5
                ' The vertical totals are read back from the grid cells, not from the dictionary,
                ' so they match exactly what is displayed.
                Dim sum As Long = 0
                For ro As Integer = 0 To 4
                    sum += ToLongOrZero((If(実計算Dgv.Rows(ro).Cells(co).Value, "")).ToString())
                Next
                実計算Dgv.Rows(totalRowIndex).Cells(co).Value = sum.ToString()
            Next
            実計算Dgv.Rows(totalRowIndex).Cells(0).Value = "縦計"
            ' 縦計の横計列にも合計を置く
            Dim gtotal As Long = 0
            ' The grand total adds the five column totals. When every cell parses, this equals the
            ' sum of all 25 data cells.
            For co As Integer = 1 To 5
                gtotal += ToLongOrZero((If(実計算Dgv.Rows(totalRowIndex).Cells(co).Value, "")).ToString())
            Next
            実計算Dgv.Rows(totalRowIndex).Cells(totalColIndex).Value = gtotal.ToString()

            ' 数値表示は右寄せ（データセルは右揃え、ヘッダーは中央揃え）
            実計算Dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            実計算Dgv.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Each column's own style is set to the same alignment as the grid defaults, so a
            ' per-column style cannot override them.
            For Each c As DataGridViewColumn In 実計算Dgv.Columns
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            実計算Dgv.ReadOnly = True
            実計算Dgv.RowHeadersVisible = False
        End Using
    End Sub

    ' テーブルのレコード数を返す（なければ0）
    Private Function GetMaxRankFromTable(tableName As String) As Integer
        ' The function returns the table's row count, not a rank value. Any exception, such as a
        ' locked or unreadable database, returns 0.
        Try
            If String.IsNullOrEmpty(EiqAnalysisState.MyDB) OrElse Not File.Exists(EiqAnalysisState.MyDB) Then Return 0
            Using con As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={EiqAnalysisState.MyDB}")
                con.Open()
                Dim schema As DataTable = con.GetSchema("Tables")
                Dim exists As Boolean = False
                For Each row As DataRow In schema.Rows
                    Dim tn = row("TABLE_NAME").ToString()
                    Dim tt = row("TABLE_TYPE").ToString()
                    ' Only base tables (TABLE_TYPE "TABLE") qualify, and names are compared
                    ' without regard to case.
                    If tt = "TABLE" AndAlso String.Compare(tn, tableName, True) = 0 Then
                        exists = True
                        Exit For
                    End If
                Next
                If Not exists Then Return 0
                ' The name is wrapped in brackets so that Japanese or otherwise non-plain table
                ' names work in the SQL.
                Using cmd As New OleDb.OleDbCommand($"SELECT COUNT(*) FROM [{tableName}]", con)
                    Dim o = cmd.ExecuteScalar()
                    If o Is Nothing OrElse IsDBNull(o) Then Return 0
                    Return CInt(o)
                End Using
            End Using
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' 文字列を安全に Long に変換（失敗したら0）
    Private Function ToLongOrZero(s As String) As Long
        ' Long.TryParse uses integer style in the current culture, so "-3" gives -3, while "12.0",
        ' "1,000" and Nothing all give 0.
        Dim v As Long
        If Long.TryParse(s, v) Then Return v
        Return 0
    End Function


    ' テーブルの全数値列で最大値を返す（なければ0）
    Private Function GetMaxNumericValueFromTable(tableName As String) As Integer
        ' The whole table is loaded and scanned in memory. Any exception returns 0.
        Try
            If String.IsNullOrEmpty(EiqAnalysisState.MyDB) OrElse Not File.Exists(EiqAnalysisState.MyDB) Then Return 0
            Using con As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={EiqAnalysisState.MyDB}")
                con.Open()
                Dim schema As DataTable = con.GetSchema("Tables")
                Dim exists As Boolean = False
                For Each row As DataRow In schema.Rows
                    Dim tn = row("TABLE_NAME").ToString()
                    Dim tt = row("TABLE_TYPE").ToString()
                    If tt = "TABLE" AndAlso String.Compare(tn, tableName, True) = 0 Then
                        exists = True
                        Exit For
                    End If
                Next
                If Not exists Then Return 0

                Dim da As New OleDbDataAdapter($"SELECT * FROM [{tableName}]", con)
                Dim dt As New DataTable()
                da.Fill(dt)
                If dt.Rows.Count = 0 Then Return 0

                ' 数値列から最大値を取得（Null以外の最大値）
                Dim maxVal As Double = Double.MinValue
                For Each c As DataColumn In dt.Columns
                    Dim t = c.DataType
                    ' Only Integer, Long, Double, Single and Decimal columns are scanned. Columns
                    ' of other types, including Short and Byte, are skipped.
                    If t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Decimal) Then
                        For Each r As DataRow In dt.Rows
                            If Not IsDBNull(r(c)) Then
                                Dim v = Convert.ToDouble(r(c))
                                If v > maxVal Then maxVal = v
                            End If
                        Next
                    End If
                Next
                ' If the maxVal sentinel is unchanged, no numeric non-null value was found, so 0
                ' is returned.
                If maxVal = Double.MinValue Then Return 0
                ' Rounding is banker's rounding, so a maximum of 2.5 gives 2.
                Return CInt(Math.Round(maxVal))
            End Using
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The order matters here: the folders are checked first, then MyDB is set and the database is
    ''' compacted before anything opens a connection, and only then are the ML context and the
    ''' models prepared.
    ''' </summary>
    Private Sub PrineVan_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' フォルダーの存在確認
        EiqAnalysisState.フォルダー確認()

        EiqAnalysisState.MyDB = Path.Combine(EiqAnalysisState.Dat保存Path, "EIQ_AIモデル.accdb")

        ' The value is passed as the size argument of Access最適化 together with the database path.
        Dim 最適化サイズMB As Integer = 500 'バグ対策で500件毎にデータの削除箇所作成
        AccessDbManager.Access最適化(EiqAnalysisState.MyDB, 最適化サイズMB)
        ' Any initialization failure is shown in a message box, and the form stays open.
        Try

            ' ML.NETコンテキスト初期化
            mlContext = New MLContext(0)

            ' モデルフォルダを設定
            modelFolder = EiqAnalysisState.Dat保存Path

            ' 既存の学習済みモデルを格納するディクショナリ
            trainedModels = New Dictionary(Of String, ITransformer)()

            ' フォルダーの存在確認
            If Not Directory.Exists(modelFolder) Then
                ' A missing folder only produces a warning, and model loading is still attempted.
                MsgBox("学習済モデルフォルダが見つかりません。" & vbCrLf &
                       $"フォルダ: {modelFolder}" & vbCrLf & vbCrLf &
                       "モデルファイル(.zip)を上記フォルダに配置してください。", MsgBoxStyle.Exclamation, "フォルダ未検出")
            End If

            ' データグリッドの初期化
            出力フィールド名リスト初期化()

            ' 学習済みモデルを読み込み
            学習済モデル読込()

            'EIQマトリクス表 dgvの初期化
            AI予測EIQマトリクス表Dgv初期化()

            ' The second set of unit radio buttons stays disabled until a comparison has been run.
            Set表示チェック2GbEnabled(False)

            ' デバッグ出力
            Debug.WriteLine($"modelFolder={modelFolder}")
            Debug.WriteLine($"MyDB={EiqAnalysisState.MyDB}")

        Catch ex As Exception
            MsgBox($"初期化エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' モデル再読み込み用
    ''' </summary>
    Private Sub 学習済モデル読込Bt_Click(sender As Object, e As EventArgs) Handles 学習済モデル読込Bt.Click
        学習済モデル読込()

        ' The message appears only when at least one model was loaded.
        If trainedModels.Count > 0 Then
            MsgBox($"{trainedModels.Count} 個のモデルを読み込みました。", MsgBoxStyle.Information, "読込完了")
        End If
    End Sub

    ''' <summary>
    ''' The copied counts are what 比較開始Bt_Click later checks and divides.
    ''' </summary>
    Private Sub 予測実行Bt_Click(sender As Object, e As EventArgs) Handles 予測実行Bt.Click

        出荷先数2Tb.Text = 出荷先数Tb.Text
        アイテム数2Tb.Text = アイテム数Tb.Text

        予測実行()

    End Sub

    ''' <summary>
    ''' This is set once the matrix has been drawn, and 比較画面クリア resets it, so unit changes redraw
    ''' the matrix only while it is shown.
    ''' </summary>
    Dim matrixActive As Boolean = False

    Private Sub EIQマトリクス表実行Bt_Click(sender As Object, e As EventArgs) Handles EIQマトリクス表実行Bt.Click
        AI予測EIQマトリクス表()
        AI予測従来計算E()
        AI予測従来計算I()
        matrixActive = True
    End Sub


    ''' <summary>
    ''' One handler serves all six unit radio buttons of the matrix view.
    ''' </summary>
    Private Sub 抽出_表示単位_CheckedChanged(sender As Object, e As EventArgs) Handles 抽出_出庫回数Rb.CheckedChanged, 抽出_バラRb.CheckedChanged, 抽出_ケースRb.CheckedChanged, 抽出_PLRb.CheckedChanged, 抽出_容積Rb.CheckedChanged, 抽出_重量Rb.CheckedChanged
        If matrixActive Then AI予測EIQマトリクス表()
    End Sub

    ''' <summary>
    ''' EMax and IMax hold T160 or T760 row counts. They are written by 比較開始Bt_Click and
    ''' T160からT760作成.
    ''' </summary>
    Dim EMax As Integer = 0
    Dim IMax As Integer = 0

    ''' <summary>
    ''' The comparison tab is selected first, and then its boxes and grids are emptied.
    ''' </summary>
    Private Sub AI予測と実計算比較移動Bt_Click(sender As Object, e As EventArgs) Handles AI予測と実計算比較移動Bt.Click
        ' まず比較タブを表示
        PrineVan_Tc.SelectedTab = AI予測と実計算比較Tp
        比較画面クリア()
    End Sub

    Private Sub 比較開始Bt_Click(sender As Object, e As EventArgs) Handles 比較開始Bt.Click

        ' 予測実行Bt copies the counts into the two boxes below; before a prediction they are empty.
        If Not IsNumeric(出荷先数2Tb.Text) OrElse Not IsNumeric(アイテム数2Tb.Text) Then
            ' IsNumeric also guards the CInt calls below against non-numeric text.
            MsgBox("先にAI予測を実行してください。", MsgBoxStyle.Exclamation, "入力エラー")
            Return
        End If

        予測計算Gb作成()
        ' The unit radio buttons are enabled here so that the comparison grid's display base can
        ' be chosen.
        Set表示チェック2GbEnabled(True)

        ' These are row counts of the two T160 tables and serve as the divisors for the ratios
        ' below.
        EMax = GetMaxRankFromTable("T160_全出荷E集計")
        IMax = GetMaxRankFromTable("T160_全出荷I集計")
        ' Stopping here prevents a zero divisor, which would make the ratios infinite.
        If EMax = 0 OrElse IMax = 0 Then
            MsgBox("T160_全出荷E集計 または T160_全出荷I集計 の件数が 0 です。", MsgBoxStyle.Exclamation, "エラー")
            Return
        End If

        ' The boxes were checked above, so CInt does not throw here.
        Dim EEB As Integer = CInt(出荷先数2Tb.Text)

        ' This is Double division. For example, 120 destinations over 400 rows gives a ratio of
        ' 0.3.
        Dim EEA As Double = EEB / EMax

        Dim IIB As Integer = CInt(アイテム数2Tb.Text)
        Dim IIA As Double = IIB / IMax


        ' The target table name is placed in shared state before the 手集計 steps run. The steps then
        ' run in order, ending with T600_手計算, which the display update reads right afterwards.
        EiqAnalysisState.MyTable = "T800_計算対象"
        手集計.T350_計算対象1(EEA)
        手集計.T350_計算対象2(IIA)

        手集計.T360_全出荷E集計()

        手集計.T360_全出荷I集計()

        手集計.T400_クロス集計()

        手集計.T600_手計算()

        ' T160 を基に T600（手計算）が作られたらすぐに実計算表示を更新する
        Update実計算表示FromT600()

        誤差表示()

    End Sub


    ''' <summary>
    ''' 「予測計算」グループボックス内の全てのコントロールのEnabledプロパティを設定する
    ''' </summary>
    ''' <param name="enabled">書き込むEnabledの以下の値
    '''    <para>True ：使用可状態(デフォルト)</para>
    '''    <para>False：使用不可状態</para></param>
    Private Sub Set表示チェック2GbEnabled(enabled As Boolean)
        ' Exceptions from setting Enabled are swallowed.
        Try
            抽出_出庫回数2Rb.Enabled = enabled
            抽出_バラ2Rb.Enabled = enabled
            抽出_ケース2Rb.Enabled = enabled
            抽出_PL2Rb.Enabled = enabled
            抽出_容積2Rb.Enabled = enabled
            抽出_重量2Rb.Enabled = enabled
        Catch
        End Try
    End Sub

    Private Sub EI変更Bt_Click(sender As Object, e As EventArgs) Handles EI変更Bt.Click
        ' The tab page is looked up by its name key.
        PrineVan_Tc.SelectedTab = PrineVan_Tc.TabPages("AI予測計算Tp")
    End Sub

    Private Sub 比較画面クリア()
        ' 比較タブ内の値をクリア
        Try
            ' Layout is suspended while many controls are cleared and then resumed before the
            ' Refresh.
            Me.SuspendLayout()

            Dim names As String() = New String() {
            "AI_IAI_Tb", "AI_IA2_Tb", "AI_IB_Tb", "AI_IC_Tb", "AI_ID_Tb", "AI_IKK_Tb",
            "AI_EAI_Tb", "AI_EA2_Tb", "AI_EB_Tb", "AI_EC_Tb", "AI_ED_Tb", "AI_EKK_Tb",
            "実_EAI_Tb", "実_EA2_Tb", "実_EB_Tb", "実_EC_Tb", "実_ED_Tb", "実_EKK_Tb",
            "実_IAI_Tb", "実_IA2_Tb", "実_IB_Tb", "実_IC_Tb", "実_ID_Tb", "実_IKK_Tb",
            "比_EAI_Tb", "比_EA2_Tb", "比_EB_Tb", "比_EC_Tb", "比_ED_Tb", "比_EKK_Tb",
            "比_IAI_Tb", "比_IA2_Tb", "比_IB_Tb", "比_IC_Tb", "比_ID_Tb", "比_IKK_Tb"
        }

            For Each nm As String In names
                ' Find searches all child controls, so boxes inside tab pages and group boxes are
                ' found. A name with no matching control is skipped.
                Dim ctrls() As Control = Me.Controls.Find(nm, True)
                If ctrls.Length > 0 AndAlso TypeOf ctrls(0) Is TextBox Then
                    DirectCast(ctrls(0), TextBox).Clear()
                End If
            Next

            ' DataGridViewsをクリア
            AI予測従来計算アイテムDgv.Columns.Clear()
            実計算Dgv.Columns.Clear()
            誤差Dgv.Columns.Clear()

            ' マトリクスも解除
            matrixActive = False

            ' ResumeLayout is skipped if an exception occurs above, because the empty Catch
            ' swallows it.
            Me.ResumeLayout()
            Me.Refresh()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The two T160 tables are copied into fresh T760 tables, and EMax and IMax are set from the
    ''' row counts of the copies.
    ''' </summary>
    Public Sub T160からT760作成()
        Try
            ' This exception is caught by the outer Catch, which sets both counts to 0.
            If String.IsNullOrEmpty(EiqAnalysisState.MyDB) OrElse Not File.Exists(EiqAnalysisState.MyDB) Then
                Throw New Exception("DBファイルが見つかりません")
            End If

            Using con As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={EiqAnalysisState.MyDB}")
                con.Open()

                ' 既存の T760_ テーブルがあれば削除
                Try
                    ' A drop error, for example when the table does not exist, is ignored so that
                    ' the copy can continue.
                    Using cmd As New OleDb.OleDbCommand("DROP TABLE [T760_全出荷E集計]", con)
                        cmd.ExecuteNonQuery()
                    End Using
                Catch
                End Try
                Try
                    Using cmd As New OleDb.OleDbCommand("DROP TABLE [T760_全出荷I集計]", con)
                        cmd.ExecuteNonQuery()
                    End Using
                Catch
                End Try

                ' テーブルスキーマから T160 の存在を確認
                Dim schema As DataTable = con.GetSchema("Tables")
                ' The schema is read after the drops, so only the T160 sources are looked for.
                Dim existsE As Boolean = False
                Dim existsI As Boolean = False
                For Each r As DataRow In schema.Rows
                    Dim tn = r("TABLE_NAME").ToString()
                    Dim tt = r("TABLE_TYPE").ToString()
                    If tt = "TABLE" Then
                        If String.Compare(tn, "T160_全出荷E集計", True) = 0 Then existsE = True
                        If String.Compare(tn, "T160_全出荷I集計", True) = 0 Then existsI = True
                    End If
                Next

                ' T160 が存在すれば全件をコピーして T760 を作る
                If existsE Then
                    ' SELECT INTO creates the target table, so it can succeed only once the old
                    ' T760 table has been dropped above.
                    Using cmd As New OleDb.OleDbCommand("SELECT * INTO T760_全出荷E集計 FROM T160_全出荷E集計", con)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch
                            ' コピー失敗は無視
                        End Try
                    End Using
                End If
                If existsI Then
                    Using cmd As New OleDb.OleDbCommand("SELECT * INTO T760_全出荷I集計 FROM T160_全出荷I集計", con)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch
                            ' コピー失敗は無視
                        End Try
                    End Using
                End If

                ' 最大ランク数を取得（出荷先数）
                Try
                    If existsE Then
                        Using cmd As New OleDb.OleDbCommand("SELECT COUNT(*) FROM T760_全出荷E集計", con)
                            Dim o = cmd.ExecuteScalar()
                            If o IsNot Nothing AndAlso Not IsDBNull(o) Then EMax = CInt(o) Else EMax = 0
                        End Using
                    Else
                        EMax = 0
                    End If
                Catch
                    EMax = 0
                End Try

                ' 最大アイテム数を取得
                Try
                    If existsI Then
                        Using cmd As New OleDb.OleDbCommand("SELECT COUNT(*) FROM T760_全出荷I集計", con)
                            Dim o = cmd.ExecuteScalar()
                            If o IsNot Nothing AndAlso Not IsDBNull(o) Then IMax = CInt(o) Else IMax = 0
                        End Using
                    Else
                        IMax = 0
                    End If
                Catch
                    IMax = 0
                End Try

            End Using
        Catch ex As Exception
            ' Any failure outside the inner Try blocks, including a missing database file, leaves
            ' both counts at 0.
            EMax = 0
            IMax = 0
        End Try
    End Sub
End Class
