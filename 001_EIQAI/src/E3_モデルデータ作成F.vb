' Runs the model-data build. The run button reads every T250_進行 row whose 作成Chk is not 済 into a
' list, then handles each row in turn: it copies the row's counts and thresholds into K1 fields,
' calls the 手集計 steps in a fixed order, and marks the row 済 on a connection of its own. The loop
' keeps the form responsive with Application.DoEvents and can be stopped by the close button,
' which sets 閉じる要求, or by Esc after a Yes answer. When the loop ends with no interruption and no
' error, the T500_データモデル table of EIQ_AIモデル.accdb is written to データモデル.csv. A pair of radio
' buttons shows or hides the same table in a grid and selects the row whose モデル連番 equals K1.進行連番.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Public Class E3_モデルデータ作成F

    ''' <summary>
    ''' Set only by the close button and read only at the top of each record iteration in 進行読込.
    ''' Nothing in this class resets it to False.
    ''' </summary>
    Private 閉じる要求 As Boolean = False

    '---------------------------------------------------------------------------------------------'
    '                            Escキー　検知                           
    '---------------------------------------------------------------------------------------------'
    <DllImport("user32.dll")>
    Private Shared Function GetAsyncKeyState(vKey As Keys) As Short
    End Function
    '---------------------------------------------------------------------------------------------'
    '                         フォーム_ロード                              
    '---------------------------------------------------------------------------------------------'
    Private Sub E3_モデルデータ作成F_Load(sender As Object, e As EventArgs) Handles Me.Load
        著作L.Text = K1.著作
        K1.フォルダー確認()
        K1.My_DATA2読込()                              '各種データをmy_data2から読込
        進行状況L.Text = "..."
    End Sub

    '---------------------------------------------------------------------------------------------'
    '                         実行                               
    '-------------------------------------------------------------------------------------


    Private Sub E3_モデルデータ作成実行Bt_Click(sender As Object, e As EventArgs) Handles E3_モデルデータ作成実行Bt.Click
        ' The button is disabled during the run, so a click that DoEvents dispatches starts no
        ' second run inside it.
        E3_モデルデータ作成実行Bt.Enabled = False
        ' 進行読込 wraps almost all of its work in its own Try, so this Catch sees only exceptions
        ' raised outside it, such as while building its connection string.
        Try
            ' 進行データベースの作成Chkが'済'でないレコードを順次処理
            進行読込()
        Catch ex As Exception
            MsgBox($"処理エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical)
            進行状況L.Text = "エラーが発生しました。"
        Finally
            ' Re-enables the button on every path, including the early Exit Sub returns inside
            ' 進行読込.
            E3_モデルデータ作成実行Bt.Enabled = True
        End Try

    End Sub
    '---------------------------------------------------------------------------------------------'
    '                         閉じる                               
    '---------------------------------------------------------------------------------------------'
    Private Sub E3_閉じるBt_Click(sender As Object, e As EventArgs) Handles E3_閉じるBt.Click
        閉じる要求 = True                                             ' 閉じる要求フラグを立てる
        ' A click here can arrive through Application.DoEvents while 進行読込 is still running, so the
        ' form closes with that loop still on the stack.
        E2_モデルデータ設定F.Close()                                   ' E2フォームを閉じる
        Me.Close()                                                   'E3フォームを閉じる
    End Sub

    '---------------------------------------------------------------------------------------------'
    '                         データモデル表示  
    '---------------------------------------------------------------------------------------------'

    Private Sub データモデルDgv非表示Rb_CheckedChanged(sender As Object, e As EventArgs) Handles データモデルDgv非表示Rb.CheckedChanged, データモデルDgv表示Rb.CheckedChanged
        ' データモデルDgv表示用のRadioButtonのCheckedChangedイベントハンドラー
        Try
            ' Both radio buttons raise this handler, and one switch fires it twice (once for the
            ' button that clears, once for the one that sets). The result depends only on 表示Rb's
            ' current state, so both calls agree.
            If データモデルDgv表示Rb.Checked Then
                ' T500_データモデル表示 catches its own errors and hides the grid itself when the table is
                ' missing or empty, so the empty Catch below rarely sees anything from it.
                Call T500_データモデル表示()                             'データモデルのDgv表示を設定
            Else
                データモデルDgv.DataSource = Nothing                     ' empty grid
                データモデルDgv.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    '---------------------------------------------------------------------------------------------'
    '                      進 行 読 込      
    '---------------------------------------------------------------------------------------------
    Private Sub 進行読込()
        ' データベース接続文字列を構築
        Dim dbPath As String = K1.MyDB
        ' Opens the K1.MyDB Access file through the ACE OLE DB provider. The same string is reused
        ' for the per-record UPDATE connections.
        Dim accessConStr As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"
        Try
            ' リストに引数データを格納するコレクション
            Dim progressList As List(Of (進行連番 As Integer, 計算E数 As Integer, 計算I数 As Integer, E採用判定値 As Double, I採用判定値 As Double, 作成Chk As String)) = New List(Of (Integer, Integer, Integer, Double, Double, String))()
            ' データベース接続
            Using ocn As New OleDbConnection(accessConStr)
                ' The whole result set is copied into progressList, and this connection is closed
                ' before any record is processed. As a result, no reader on T250_進行 is open while
                ' the UPDATE below runs on ocn2.
                ocn.Open()
                ' 進行テーブルから処理対象のレコードを取得（作成Chkが'済'でないもの）
                Dim selectSql = "SELECT * FROM T250_進行 WHERE 作成Chk <> '済' OR 作成Chk IS NULL ORDER BY 進行連番"
                Using cmd As New OleDbCommand(selectSql, ocn)
                    Using dr As OleDbDataReader = cmd.ExecuteReader()
                        ' 処理対象レコードが存在する場合、処理を実行
                        Do While dr.Read()
                            ' リストに引数データを格納する
                            Dim progressData = (
                                進行連番:=Convert.ToInt32(dr("進行連番")),
                                計算E数:=Convert.ToInt32(dr("計算E数")),
                                計算I数:=Convert.ToInt32(dr("計算I数")),
                                E採用判定値:=Convert.ToDouble(dr("E採用判定値")),
                                I採用判定値:=Convert.ToDouble(dr("I採用判定値")),
                                作成Chk:=If(IsDBNull(dr("作成Chk")), "", dr("作成Chk").ToString())
                            )
                            progressList.Add(progressData)
                        Loop
                    End Using
                End Using
            End Using
            ' リストに処理対象のレコードがない場合は終了
            If progressList.Count = 0 Then
                進行状況L.Text = "処理対象のレコードがありません。"
                進行状況L.Refresh()
                ' An empty list means every row is already 済, so the run ends here without
                ' changing anything.
                MsgBox("処理対象のレコードがありません。" & vbCrLf & "全てのレコードが既に処理済みです。", MsgBoxStyle.Information, "処理対象なし")
                Exit Sub
            End If

            Dim processedCountAfter As Integer = 0
            Dim totalCountAfter As Integer = 0
            Dim wasInterrupted As Boolean = False
            processedCountAfter = 0
            ' Fixed at the list size and used as the denominator in each "n/total" progress text.
            totalCountAfter = progressList.Count
            wasInterrupted = False
            ' リストに保持した進行データでループを実行
            For Each progress In progressList

                ' 閉じる要求がある場合はループを中断
                If 閉じる要求 Then
                    ' The flag is checked only here, so a close that arrives during a DoEvents
                    ' call lets the current record finish, and the loop stops before the next one.
                    wasInterrupted = True
                    進行状況L.Text = $"閉じるボタンにより中断されました。({processedCountAfter}/{totalCountAfter} 件完了)"
                    進行状況L.Refresh()
                    Exit For
                End If
                ' The current record's values are copied into K1 before the 手集計 calls, several of
                ' which take them as arguments. T500_データモデル表示 later reads K1.進行連番 to choose which
                ' row to select.
                K1.進行連番 = progress.進行連番                                                         '現在の処理中の連番を設定
                K1.計算E数 = progress.計算E数                                                          '設定
                K1.計算I数 = progress.計算I数                                                          '設定
                K1.E採用判定値 = progress.E採用判定値                                                    '設定
                K1.I採用判定値 = progress.I採用判定値                                                    '設定
                Try

                    ' 現在の処理状況を表示
                    進行状況L.Text = $"進行連番 {K1.進行連番} の処理を開始します。({processedCountAfter + 1}/{totalCountAfter})" & "    Escキーで中断可能"
                    進行状況L.Refresh()
                    ' Pumps pending messages so the label repaints and a click on the close button
                    ' or an Esc press can be handled. The run button is disabled, so a click on it
                    ' cannot start a nested run.
                    Application.DoEvents()

                    ' Escキー検出（修飾キーが押されていない場合のみチェック）
                    If Not My.Computer.Keyboard.CtrlKeyDown AndAlso Not My.Computer.Keyboard.AltKeyDown AndAlso Not My.Computer.Keyboard.ShiftKeyDown Then
                        ' A nonzero value means Esc is down now or was pressed since the previous
                        ' query. A press during the long 手集計 calls is therefore seen at the next
                        ' record's check. The check is skipped while Ctrl, Alt or Shift is held.
                        If GetAsyncKeyState(Keys.Escape) <> 0 Then
                            Dim result As DialogResult = CType(MsgBox($"処理を中断しますか？{vbCrLf}{vbCrLf}現在の進行状況: {processedCountAfter}/{totalCountAfter} 件完了{vbCrLf}{vbCrLf}「はい」: 処理を中断して終了します。{vbCrLf}「いいえ」: 処理を続行します。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "処理の中断確認"), DialogResult)
                            ' Yes leaves the loop before this record is processed, so the record
                            ' stays unmarked. No continues with the same record.
                            If result = DialogResult.Yes Then
                                wasInterrupted = True
                                Exit For
                            End If
                        End If
                    End If
                    ' パラメータ設定
                    手集計.T300_E乱数(K1.ETable)
                    手集計.T300_I乱数(K1.ITable)
                    手集計.T350_計算対象1(K1.E採用判定値)    '計算対象
                    手集計.T350_計算対象2(K1.I採用判定値)
                    ' 集計処理の実行
                    手集計.T360_全出荷E集計()
                    手集計.T360_全出荷I集計()
                    手集計.T400_クロス集計()
                    ' モデルデータベース更新処理
                    手集計.T500_データモデル更新改(K1.進行連番)
                    ' 実行後 作成Chkに'済'をセットする
                    Using ocn2 As New System.Data.OleDb.OleDbConnection(accessConStr)
                        ' Control reaches the 済 mark only after T500_データモデル更新改 returns. If any
                        ' earlier step throws, the record stays unmarked and the SELECT above
                        ' picks it up again on the next run.
                        ocn2.Open()
                        ' OLE DB binds ? placeholders by position, not by name. The parameters
                        ' must be added in this order: 作成Chk first, then 進行連番.
                        Dim updateSql As String = "UPDATE T250_進行 Set 作成Chk = ? WHERE 進行連番 = ?"
                        Using cmd As New OleDbCommand(updateSql, ocn2)
                            cmd.Parameters.Add("@作成Chk", OleDbType.VarChar, 10).Value = "済"
                            cmd.Parameters.AddWithValue("@進行連番", K1.進行連番)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using

                    ' The count rises only after the row is marked 済. It therefore equals the
                    ' number of rows this run has finished.
                    processedCountAfter += 1                                                            '現在までの処理数
                    ' 処理完了のメッセージを表示
                    進行状況L.Text = $"進行連番 {K1.進行連番} の処理が完了しました。({processedCountAfter}/{totalCountAfter})"
                    進行状況L.Refresh()
                    Application.DoEvents()
                    ' 選択的データベース最適化（50件ごと）
                    Try
                        ' Fires at every 50th finished record. For example, with 120 records it
                        ' runs after the 50th and the 100th.
                        If processedCountAfter > 0 AndAlso processedCountAfter Mod 50 = 0 Then
                            進行状況L.Text = $"進行連番 {K1.進行連番}: データベース最適化(Compact)を開始します... ({processedCountAfter}/{totalCountAfter})"
                            進行状況L.Refresh()
                            Application.DoEvents()

                            ' Compact処理は省略（ACEプロバイダーの制約回避）
                            System.GC.Collect()
                            ' Forces a full collection and waits for finalizers. The surrounding
                            ' empty Catch keeps a failure here from being treated as a record
                            ' error.
                            System.GC.WaitForPendingFinalizers()

                            進行状況L.Text = $"進行連番 {K1.進行連番}: データベース最適化(Compact)が完了しました。 ({processedCountAfter}/{totalCountAfter})"
                            進行状況L.Refresh()
                            Application.DoEvents()
                        End If
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    ' エラー発生時の処理
                    MsgBox($"進行連番 {K1.進行連番} の処理でエラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical)
                    ' One failing record ends the whole run. Records already marked 済 stay marked,
                    ' this record and the rest stay unmarked, and neither the completion message
                    ' nor the CSV is produced.
                    Exit Sub
                End Try
            Next

            ' 中断された場合は完了メッセージなし
            If wasInterrupted Then
            ElseIf processedCountAfter > 0 Then
                進行状況L.Text = $"モデルデータ作成が完了しました。処理件数: {processedCountAfter}/{totalCountAfter}"
                進行状況L.Refresh()
                ' MsgBox is modal, so the CSV is written only after the user dismisses this
                ' message. An interrupted run takes the empty branch above and writes no CSV.
                MsgBox($"モデルデータ作成が完了しました。{vbCrLf}処理件数: {processedCountAfter}/{totalCountAfter}", MsgBoxStyle.Information)

                ' 全件処理完了時にデータモデル.csvを作成
                If (processedCountAfter = totalCountAfter) Then
                    データモデル_csv作成()
                End If
            Else
                進行状況L.Text = "処理対象のレコードがありませんでした。"
                進行状況L.Refresh()
            End If

        Catch ex As Exception
            ' Reached when reading T250_進行 fails or a column value cannot be converted. No record
            ' has been processed at that point.
            MsgBox($"進行読込エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical)
        End Try
    End Sub


    '--------------------------------------------------------------------------
    ' データモデルを DataGridView に表示するルーチン
    ' - DB: Tera計算DataPath\EIQ分析AI化\EIQ_AIモデル.accdb に接続
    ' - テーブル: T500_データモデル
    ' - 処理: テーブル存在チェック、レコード数取得、データロード、Dgv設定
    Private Sub T500_データモデル表示()
        ' The folder and the file name are joined to K1.Tera計算DataPath with Path.Combine.
        Const ModelDbName As String = "EIQ_AIモデル.accdb" ' モデルDB

        ' Path.Combine inserts separators as needed, giving
        ' Tera計算DataPath\EIQ分析AI化\EIQ_AIモデル.accdb.
        Dim modelDbPath As String = IO.Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", ModelDbName)        ' EIQ_AIモデル.accdb のフルパス
        Dim modelConnectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={modelDbPath};"

        Try
            ' A missing database file makes Open throw, and the Catch at the end hides the grid.
            Using conn As New OleDb.OleDbConnection(modelConnectionString)
                conn.Open()

                ' --- 1) テーブル存在チェック ---
                Dim tableExists As Boolean = False
                ' The Tables schema also lists system tables and views. Both sides are
                ' upper-cased, so the name test ignores letter case.
                Dim schema As DataTable = conn.GetSchema("Tables")
                For Each row As DataRow In schema.Rows
                    If row("TABLE_NAME").ToString().ToUpper() = "T500_データモデル".ToUpper() Then
                        tableExists = True
                        Exit For
                    End If
                Next

                If Not tableExists Then
                    データモデルDgv.Visible = False
                    Exit Sub
                End If

                ' --- 2) レコード存在する場合 ---
                ' T500_データモデルテーブルのレコード数を取得
                Dim countSql As String = "SELECT COUNT(*) FROM T500_データモデル"
                Using countCmd As New OleDbCommand(countSql, conn)
                    ' COUNT(*) returns one scalar. A zero count hides the grid instead of showing
                    ' an empty one.
                    Dim recordCount As Integer = Convert.ToInt32(countCmd.ExecuteScalar())
                    If recordCount = 0 Then
                        データモデルDgv.Visible = False
                        Exit Sub
                    End If
                End Using

                Dim sql As String = "SELECT * FROM T500_データモデル ORDER BY モデル連番"
                ' Fill uses the already open connection and leaves it open, so the Using closes it
                ' afterwards.
                Dim da As New OleDbDataAdapter(sql, conn)
                Dim dt As New DataTable()

                ' --- 3) データロード ---
                da.Fill(dt)

                ' --- 4) Dgv設定 ---
                データモデルDgv.Visible = True                                ' 無事に表示
                データモデルDgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                データモデルDgv.DataSource = dt                               'データソース設定
                データモデルDgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells                    ' 全カラム幅を自動調整

                データモデルDgv.Refresh()                                       ' 再描画を実行
                ' The AutoSizeColumnsMode is None while the DataSource is bound and AllCells
                ' afterwards, so the columns are sized over the loaded rows.
                Application.DoEvents()                                          ' UI更新を確実に実行

                ' --- 5) 指定された進行連番側を選択状態にする ---
                ' DataGridView の 'モデル連番' 列を探して K1.進行連番 と一致する行を選択する

                If データモデルDgv.Rows.Count > 0 AndAlso K1.進行連番 > 0 Then
                    ' Selection runs only for a positive K1.進行連番. At 0, no record has been set,
                    ' and the grid stays unselected.
                    Dim idxColumn As Integer = -1

                    ' "モデル連番" カラムの index を探す（大文字小文字を無視）
                    For ci As Integer = 0 To データモデルDgv.Columns.Count - 1
                        ' The column is found by name, so it is matched wherever it sits in the
                        ' SELECT * column order.
                        If データモデルDgv.Columns(ci).Name.ToUpper() = "モデル連番" Then
                            idxColumn = ci
                            Exit For
                        End If
                    Next

                    If idxColumn >= 0 Then
                        For ri As Integer = 0 To データモデルDgv.Rows.Count - 1
                            ' Skips the placeholder row for new entries, whose cells hold no data.
                            If データモデルDgv.Rows(ri).IsNewRow Then Continue For

                            Dim cellVal = データモデルDgv.Rows(ri).Cells(idxColumn).Value
                            If cellVal Is Nothing OrElse IsDBNull(cellVal) Then Continue For

                            ' A value that cannot be converted throws. The outer Catch then hides
                            ' the whole grid.
                            Dim valAsInt As Integer = Convert.ToInt32(cellVal)
                            If valAsInt = K1.進行連番 Then
                                データモデルDgv.ClearSelection()
                                データモデルDgv.Rows(ri).Selected = True
                                ' 可視範囲にスクロール
                                Dim firstRow As Integer = Math.Max(0, ri - 5)
                                データモデルDgv.FirstDisplayedScrollingRowIndex = firstRow
                                データモデルDgv.Refresh()
                                Application.DoEvents()
                                ' Only the first row with a matching モデル連番 is selected.
                                Exit For
                            End If
                        Next
                    End If
                End If

            End Using
        Catch ex As Exception
            ' データロード中のエラーは静かに Dgv を非表示にする
            データモデルDgv.Visible = False
        End Try
    End Sub
    '--------------------------------------------------------------------------
    ' データモデルcsv作成（UTF-8）
    ' T500_データモデル（DB: EIQ_AIモデル.accdb）を読み、
    ' Tera計算DataPath\EIQ分析AI化 にUTF8で「データモデル.csv」を出力する。
    '--------------------------------------------------------------------------
    Private Sub データモデル_csv作成()
        Const ModelDbName As String = "EIQ_AIモデル.accdb"

        ' Same database and table check as T500_データモデル表示, but here failures are reported by
        ' message box instead of hiding a grid.
        Dim modelDbPath As String = IO.Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", ModelDbName)
        Dim modelConnectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={modelDbPath};"

        Try
            ' 出力先フォルダ（必要なら作成）
            Dim outputFolder As String = IO.Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化")
            If Not System.IO.Directory.Exists(outputFolder) Then
                ' Creates the output folder if it is missing, so the StreamWriter below cannot
                ' fail on a missing directory.
                System.IO.Directory.CreateDirectory(outputFolder)
            End If
            Dim csvPath As String = System.IO.Path.Combine(outputFolder, "データモデル.csv")

            ' DB から読み出し
            Using conn As New OleDb.OleDbConnection(modelConnectionString)
                conn.Open()

                ' テーブル存在チェック
                Dim tableExists As Boolean = False
                Dim schema As DataTable = conn.GetSchema("Tables")
                For Each row As DataRow In schema.Rows
                    If row("TABLE_NAME").ToString().ToUpper() = "T500_データモデル".ToUpper() Then
                        tableExists = True
                        Exit For
                    End If
                Next
                If Not tableExists Then
                    MsgBox("テーブル T500_データモデル が存在しません。", MsgBoxStyle.Exclamation)
                    ' Exit Sub inside Using still disposes the connection.
                    Exit Sub
                End If

                ' 全件取得
                Dim sql As String = "SELECT * FROM T500_データモデル ORDER BY モデル連番"
                Using cmd As New OleDbCommand(sql, conn)
                    Using rdr As OleDbDataReader = cmd.ExecuteReader()
                        If rdr Is Nothing Then
                            MsgBox("T500_データモデル のデータ取得に失敗しました。", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If

                        ' False overwrites any existing file. Encoding.UTF8 writes a byte-order
                        ' mark at the start of the file.
                        Using sw As New System.IO.StreamWriter(csvPath, False, System.Text.Encoding.UTF8)
                            ' カラム名ヘッダー
                            Dim fieldCount As Integer = rdr.FieldCount
                            Dim headerList As New List(Of String)
                            For i As Integer = 0 To fieldCount - 1
                                headerList.Add(rdr.GetName(i))
                            Next
                            ' The header holds the column names exactly as the reader reports
                            ' them, in SELECT * order.
                            sw.WriteLine(String.Join(",", headerList))

                            ' データ行（カンマ・改行等を空白に置換）
                            Do While rdr.Read()
                                Dim rowList As New List(Of String)
                                For i As Integer = 0 To fieldCount - 1
                                    ' A DBNull value becomes an empty field, so each line keeps
                                    ' exactly fieldCount fields.
                                    Dim v As String = If(IsDBNull(rdr.Item(i)), "", rdr.Item(i).ToString())
                                    ' Values are not quoted. Separators and line breaks become
                                    ' spaces instead, so each record stays on one line: "A,B"
                                    ' becomes "A B".
                                    v = v.Replace(",", " ").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                                    rowList.Add(v)
                                Next
                                sw.WriteLine(String.Join(",", rowList))
                            Loop
                        End Using
                    End Using
                End Using
            End Using
            ' Reached only after every Using has closed, so the file is flushed and complete when
            ' the path is shown.
            MsgBox($"データモデル.csvを保存しました。{vbCrLf}{csvPath}", MsgBoxStyle.Information)
        Catch ex As Exception
            ' Any error from the folder, database or file write ends here. A partly written file
            ' may remain.
            MsgBox($"データモデル_csv作成エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
