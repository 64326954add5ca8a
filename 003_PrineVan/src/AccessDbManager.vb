' Manages an Access database file through the ACE OLE DB provider, ADOX, ADODB, JRO/DAO and Access
' automation. It can create the file anew, compact it past a size limit, rename a result column,
' add columns, import an Excel sheet, drop tables or queries by name prefix, check whether a table
' exists and run SQL. Some methods take the database path as an argument, while the rename,
' delete, search and SQL methods read MyDB, which is not declared in this module, so that value
' must be set before they are called. Each method opens and releases its own connection or COM
' object, so calls share no open handle. Error handling differs per method: some rethrow, others
' only show a message box or write to the console.
Imports PrineVan.EiqAnalysisState
Imports System.Data.OleDb
Imports System.IO

Imports System.Runtime.InteropServices
Module AccessDbManager
    ''' <summary>
    ''' Builds a fresh empty database at Mydb, replacing any existing file. Every step before the
    ''' delete loop swallows its own failures, so only the final delete or the ADOX create can stop
    ''' the method.
    ''' </summary>
    Public Sub Db新規作成(Mydb As String)
        ' 引数が空または null の場合にエラーを発生させる
        If String.IsNullOrWhiteSpace(Mydb) Then
            Throw New ArgumentException("Mydb に有効なパスを指定してください。", NameOf(Mydb))
        End If

        ' The outer Catch only rethrows, so delete and ADOX errors reach the caller unchanged; the
        ' ArgumentException above is thrown before this Try.
        Try
            ' 既存ファイルがある場合はまず取り外し・閉じてから削除を試みる
            If File.Exists(Mydb) Then
                ' 1) Access プロセスを先に終了させる（保険）
                Try
                    ' Only a hidden Access (no window, as automation leaves it) or one whose window
                    ' names Mydb is ended, so other Access windows keep their unsaved work.
                    Dim procs As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("MSACCESS")
                    For Each p As System.Diagnostics.Process In procs
                        Try
                            If p.MainWindowHandle <> IntPtr.Zero AndAlso Not p.MainWindowTitle.Contains(Path.GetFileNameWithoutExtension(Mydb)) Then Continue For
                            p.Kill()
                            p.WaitForExit(2000)
                        Catch
                            ' ignore
                        End Try
                    Next
                Catch
                    ' ignore
                End Try

                ' 2) 強制 GC でハンドル解放を促す
                For i As Integer = 1 To 2
                    ' Two collect-and-finalize rounds let finalizers of unreferenced COM wrappers
                    ' in this process run, which can release file handles they still hold.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Next

                ' 3) まず .laccdb（ロックファイル）を削除（存在すれば）
                Dim lockPath As String = Path.ChangeExtension(Mydb, ".laccdb")
                ' A failure here is ignored; the retry loop below decides whether the database
                ' itself can be removed.
                If File.Exists(lockPath) Then
                    Try
                        File.Delete(lockPath)
                    Catch
                        ' 削除できなくても続行
                    End Try
                End If

                ' 4) ファイル削除をリトライ（完全にハンドルが外れるまで数回）
                Threading.Thread.Sleep(1000)
                Dim deleted As Boolean = False
                ' Up to five attempts, with a one-second pause plus a GC round before each retry.
                ' Counting the initial sleep, the fifth failure comes about five seconds in and is
                ' rethrown as an IOException carrying the original as its inner exception. Only
                ' IOException is retried; any other exception type escapes on the first attempt.
                For attempt As Integer = 1 To 5
                    Try
                        File.Delete(Mydb)
                        deleted = True
                        Exit For
                    Catch ex As IOException
                        If attempt < 5 Then
                            Threading.Thread.Sleep(1000)
                            GC.Collect()
                            GC.WaitForPendingFinalizers()
                        Else
                            Throw New IOException($"データベースファイルを削除できません。{vbCrLf}" &
                                                      $"パス: {Mydb}{vbCrLf}" &
                                                      $"以下を確認してください:{vbCrLf}" &
                                                      $"1. Accessアプリケーションが開いていないか{vbCrLf}" &
                                                      $"2. エクスプローラーでファイルを開いていないか{vbCrLf}" &
                                                      $"3. 他のプログラムがファイルを使用していないか{vbCrLf}" &
                                                      $"元のエラー: {ex.Message}", ex)
                        End If
                    End Try
                Next
            End If

            ' ADOX.Catalog を使用してデータベースを作成
            Dim NewAccObj As Object = CreateObject("ADOX.Catalog", "")
            Try
                Dim newConnectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={Mydb};"
                ' Create is called late-bound through CallByName, so ADOX needs no compile-time
                ' reference here. If the ACE provider is not registered for this process's
                ' bitness, the COM error propagates to the caller.
                CallByName(NewAccObj, "Create", CallType.Method, newConnectionString)
            Finally
                ' The Finally releases the catalog even when Create fails, so this method keeps no
                ' COM reference to the new file.
                If Not NewAccObj Is Nothing Then
                    Marshal.ReleaseComObject(NewAccObj)
                    NewAccObj = Nothing
                End If
            End Try

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Compacts MyDB into MyDB.tmp and swaps the copy in, but only when the file is at least Saizu
    ''' megabytes. For Saizu = 50 the threshold is 50 × 1024 × 1024 = 52,428,800 bytes, so a 40 MB
    ''' file is left untouched. A missing file returns silently.
    ''' </summary>
    Public Sub Access最適化(MyDB As String, Saizu As Integer)
        ' ファイルが存在しない場合は終了
        If Not System.IO.File.Exists(MyDB) Then Exit Sub

        ' ファイルサイズチェック
        Dim fileInfo As New System.IO.FileInfo(MyDB)
        ' The 1024L literals make the product a Long, so a large Saizu cannot overflow Integer
        ' arithmetic.
        If fileInfo.Length < Saizu * 1024L * 1024L Then Exit Sub

        ' 一時ファイルパス
        Dim tempFile As String = MyDB & ".tmp"

        Try
            Dim ok As Boolean = False

            ' まず JRO (JetEngine) を試す
            Dim jet As Object = Nothing
            Try
                jet = CreateObject("JRO.JetEngine")
                ' JRO takes two full connection strings, source then destination, whereas the DAO
                ' call below takes bare file paths.
                Dim args As Object() = New Object() {"Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB,
                                                     "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & tempFile}
                ' InvokeMember calls the method late-bound. Any failure, including JRO not being
                ' registered, only leaves ok False so that DAO is tried next.
                jet.GetType().InvokeMember("CompactDatabase", System.Reflection.BindingFlags.InvokeMethod, Nothing, jet, args)
                ok = True
            Catch
                ' JRO が使えなければフォールバック
            Finally
                If jet IsNot Nothing Then
                    Try
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(jet)
                    Catch
                        ' 無視
                    End Try
                    jet = Nothing
                End If
            End Try

            If Not ok Then
                ' JRO 失敗時、DAO を試す（プロセスが一致している場合）
                Try
                    ' Reached only when JRO failed; DAO.DBEngine.120 is the engine that ships with
                    ' ACE.
                    Dim dbe As Object = CreateObject("DAO.DBEngine.120")
                    Dim daoArgs As Object() = New Object() {MyDB, tempFile}
                    dbe.GetType().InvokeMember("CompactDatabase", System.Reflection.BindingFlags.InvokeMethod, Nothing, dbe, daoArgs)
                    ok = True
                    Try
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(dbe)
                    Catch
                        ' 無視
                    End Try
                    dbe = Nothing
                Catch
                    ' ignore
                End Try
            End If

            ' This exception is caught by the enclosing Catch, so the caller sees a message box,
            ' not an exception.
            If Not ok Then
                ' 両方失敗した場合は例外を投げて呼び出し元で警告を表示する
                Throw New Exception("データベースの最適化に失敗しました。JRO/DAO コンポーネントが利用できないか、プロバイダのビット数が一致していない可能性があります。")
            End If

            ' 成功したら置換
            System.IO.File.Delete(MyDB)
            ' Delete comes first because File.Move does not overwrite an existing target file.
            System.IO.File.Move(tempFile, MyDB)

        Catch ex As Exception
            ' 一時ファイルが残っている場合は削除
            If System.IO.File.Exists(tempFile) Then
                ' Runs for any failure in the block, whether from compaction or from the swap.
                System.IO.File.Delete(tempFile)
            End If
            MsgBox("Access最適化エラー: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Migrates column 判定 of T160_全出荷E集計 to E判定 in the database at MyDB and reports each outcome by
    ''' message box. A second run does nothing, because an existing E判定 ends the method silently
    ''' even if 判定 is also present.
    ''' </summary>
    Public Sub Rename判定ToE判定()
        ' 列名を「判定」から「E判定」に安全に変更する
        Dim tableName As String = "T160_全出荷E集計"
        If String.IsNullOrWhiteSpace(MyDB) Then
            MsgBox("DBパス未設定のため列名変更を中止します。")
            Return
        End If

        Dim cat As ADOX.Catalog = Nothing
        Try
            cat = New ADOX.Catalog()
            cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

            Dim tbl As ADOX.Table = Nothing
            ' Table and column names are matched with an ordinal case-insensitive comparison, so a
            ' differently cased name still finds the table.
            For i As Integer = 0 To cat.Tables.Count - 1
                If String.Equals(cat.Tables(i).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                    tbl = cat.Tables(i)
                    Exit For
                End If
            Next

            If tbl Is Nothing Then
                MsgBox("テーブル '" & tableName & "' が見つかりません。")
                Return
            End If

            Dim exists_old As Boolean = False
            Dim exists_new As Boolean = False
            For c As Integer = 0 To tbl.Columns.Count - 1
                Dim cname As String = tbl.Columns(c).Name
                If String.Equals(cname, "判定", StringComparison.OrdinalIgnoreCase) Then exists_old = True
                If String.Equals(cname, "E判定", StringComparison.OrdinalIgnoreCase) Then exists_new = True
            Next

            ' 既に移行済みならスキップ
            If exists_new Then
                ' Checked before 判定, so an already migrated table is returned from without
                ' touching either column.
                Return
            End If

            If exists_old Then
                ' ADOX で列名を変更
                Try
                    ' Renaming through ADOX keeps the data in place. If it throws, control falls
                    ' through to the OleDb path instead of returning.
                    tbl.Columns("判定").Name = "E判定"
                    MsgBox("列名を '判定' -> 'E判定' に変更しました。")
                    Return
                Catch ex As Exception
                    ' ADOX がサポートしていない可能性がある場合は OleDb を試す
                End Try
            Else
                MsgBox("列 '判定' が見つかりません。")
                Return
            End If

            ' フォールバック: 安全な処理（追加 -> コピー -> 削除）
            Try
                ' The fallback adds E判定 as TEXT(10), copies every row's 判定 into it, then drops 判定.
                ' The copy must come between the other two statements because it needs both
                ' columns present.
                Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                    cn.Open()
                    Using cm As New OleDbCommand("ALTER TABLE [" & tableName & "] ADD COLUMN [E判定] TEXT(10)", cn)
                        cm.ExecuteNonQuery()
                    End Using
                    Using cu As New OleDbCommand("UPDATE [" & tableName & "] SET [E判定] = [判定]", cn)
                        cu.ExecuteNonQuery()
                    End Using
                    Using cd As New OleDbCommand("ALTER TABLE [" & tableName & "] DROP COLUMN [判定]", cn)
                        cd.ExecuteNonQuery()
                    End Using
                    cn.Close()
                End Using
                MsgBox("フォールバックにより '判定' を 'E判定' に移行しました。")
            Catch ex As Exception
                MsgBox("列名変更に失敗しました: " & ex.Message)
            End Try

        Catch ex As Exception
            MsgBox("Rename 判定 -> E判定 エラー: " & ex.Message)
        Finally
            ' The Finally releases the catalog on every exit, including the early Returns inside
            ' the Try.
            ReleaseCom(cat)
        End Try
    End Sub
    ''' <summary>
    ''' Same procedure as the E判定 rename, applied to table T160_全出荷I集計 and column I判定.
    ''' </summary>
    Public Sub Rename判定ToI判定()
        ' 列名を「判定」から「I判定」に安全に変更する
        Dim tableName As String = "T160_全出荷I集計"
        If String.IsNullOrWhiteSpace(MyDB) Then
            MsgBox("DBパス未設定のため列名変更を中止します。")
            Return
        End If

        Dim cat As ADOX.Catalog = Nothing
        Try
            cat = New ADOX.Catalog()
            cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

            Dim tbl As ADOX.Table = Nothing
            For i As Integer = 0 To cat.Tables.Count - 1
                If String.Equals(cat.Tables(i).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                    tbl = cat.Tables(i)
                    Exit For
                End If
            Next

            If tbl Is Nothing Then
                MsgBox("テーブル '" & tableName & "' が見つかりません。")
                Return
            End If

            Dim exists_old As Boolean = False
            Dim exists_new As Boolean = False
            For c As Integer = 0 To tbl.Columns.Count - 1
                Dim cname As String = tbl.Columns(c).Name
                If String.Equals(cname, "判定", StringComparison.OrdinalIgnoreCase) Then exists_old = True
                If String.Equals(cname, "I判定", StringComparison.OrdinalIgnoreCase) Then exists_new = True
            Next

            ' 既に移行済みならスキップ
            If exists_new Then
                Return
            End If

            If exists_old Then
                ' ADOX で列名を変更
                Try
                    tbl.Columns("判定").Name = "I判定"
                    MsgBox("列名を '判定' -> 'I判定' に変更しました。")
                    Return
                Catch ex As Exception
                    ' ADOX がサポートしていない可能性がある場合は OleDb を試す
                End Try
            Else
                MsgBox("列 '判定' が見つかりません。")
                Return
            End If

            ' フォールバック: 安全な処理（追加 -> コピー -> 削除）
            Try
                Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                    cn.Open()
                    Using cm As New OleDbCommand("ALTER TABLE [" & tableName & "] ADD COLUMN [I判定] TEXT(10)", cn)
                        cm.ExecuteNonQuery()
                    End Using
                    Using cu As New OleDbCommand("UPDATE [" & tableName & "] SET [I判定] = [判定]", cn)
                        cu.ExecuteNonQuery()
                    End Using
                    Using cd As New OleDbCommand("ALTER TABLE [" & tableName & "] DROP COLUMN [判定]", cn)
                        cd.ExecuteNonQuery()
                    End Using
                    cn.Close()
                End Using
                MsgBox("フォールバックにより '判定' を 'I判定' に移行しました。")
            Catch ex As Exception
                MsgBox("列名変更に失敗しました: " & ex.Message)
            End Try

        Catch ex As Exception
            MsgBox("Rename 判定 -> I判定 エラー: " & ex.Message)
        Finally
            ReleaseCom(cat)
        End Try
    End Sub
    ''' <summary>
    ''' Quits the running Access instance, saving all objects, only when its open project has the
    ''' name MyDB1. CurrentProject.Name holds the file name without its folder, so MyDB1 must be
    ''' given in that form to match.
    ''' </summary>
    Public Sub Access閉じる(MyDB1 As String)
        Dim targetFileName As String = MyDB1
        Dim accessApp As Microsoft.Office.Interop.Access.Application = Nothing

        ' GetActiveObject returns one registered Access instance. When none is running it throws a
        ' COMException, which the Catch absorbs, so the call does nothing.
        Try
            ' 実行中のAccessアプリケーションを取得
            accessApp = CType(System.Runtime.InteropServices.Marshal.GetActiveObject("Access.Application"), Microsoft.Office.Interop.Access.Application)

            ' 開いているファイル名をチェック
            If accessApp.CurrentProject.Name = targetFileName Then
                ' ファイルが一致したらAccessを終了
                accessApp.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
                Console.WriteLine($"{targetFileName} を終了しました。")
            End If
        Catch ex As COMException
            ' Accessが実行されていない場合はエラーをキャッチ
        Finally
            ' Only the reference obtained here is released; the Access process keeps running
            ' unless Quit was called above.
            If accessApp IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Puts MyDB through a full open-and-quit cycle in a new, hidden Access instance. The GC round
    ''' first lets finalizers release stale COM wrappers held by this process.
    ''' </summary>
    Public Sub Access接続を確実に閉じる(MyDB As String)

        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' CreateObject sits outside the Try, so a failure to start Access goes to the caller
        ' instead of being logged.
        Dim AC1 As Microsoft.Office.Interop.Access.Application = CreateObject("Access.Application")

        ' An open failure is only written to the console. The Finally still calls Quit and
        ' releases the instance either way.
        Try
            ' データベースを開く

            AC1.OpenCurrentDatabase(MyDB, False, "")
        Catch ex As Exception
            Console.WriteLine("実行エラー: " & ex.Message)
        Finally
            ' アプリケーションを終了
            AC1.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(AC1)
        End Try

    End Sub
    ''' <summary>
    ''' Adds one column with an ALTER TABLE built from the names as given; for example, 数量 with type
    ''' 数値 in table T1 gives "ALTER TABLE [T1] ADD COLUMN [数量] DOUBLE". The brackets let names with
    ''' spaces work. A failure is shown in a message box and not rethrown, so the caller continues
    ''' either way.
    ''' </summary>
    Public Sub 列を追加(dbPath As String, テーブル名 As String, 列名 As String, データ型 As String)
        Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"
        Dim accessDataType As String = GetSqlDataType(データ型)
        Dim sqlColumn As String = $"ALTER TABLE [{テーブル名}] ADD COLUMN [{列名}] {accessDataType}"
        Using connection As New OleDbConnection(connectionString)
            Try
                connection.Open()
                Using command As New OleDbCommand(sqlColumn, connection)
                    command.ExecuteNonQuery()
                End Using
                Console.WriteLine("列が正常に追加されました。")
            Catch ex As Exception
                MsgBox("エラーが発生しました: " & ex.Message)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Maps a type name to an Access SQL type. ToLower makes the English names case-insensitive, so
    ''' "String" and "STRING" both give LONGTEXT. Any name not listed falls back to VARCHAR(255),
    ''' and a Nothing argument throws at ToLower.
    ''' </summary>
    Private Function GetSqlDataType(dataType As String) As String
        Select Case dataType.ToLower()
            Case "string", "文字型", "テキスト"
                Return "LONGTEXT"
            Case "double", "数値", "実数"
                Return "DOUBLE"
            Case "integer", "整数"
                Return "INTEGER"
            Case "date", "日付"
                Return "DATETIME"
            Case "boolean", "真偽値"
                Return "YESNO"
            Case Else
                Return "VARCHAR(255)"
        End Select
    End Function
    ''' <summary>
    ''' Replaces table MyTable with the contents of the .xlsx workbook MyExcel by driving a new
    ''' Access instance, taking the first row as field names. The old table is deleted first so that
    ''' the import creates the table instead of appending to it.
    ''' </summary>
    Public Sub ImportExcelToAccess(MyDB As String, MyTable As String, MyExcel As String, MySheet As String)
        Dim dbPath As String = MyDB
        Dim excelPath As String = MyExcel
        Dim tableName As String = MyTable   ' インポート先（作成/上書き）

        Dim accessApp As Microsoft.Office.Interop.Access.Application = CreateObject("Access.Application")

        Try
            accessApp.OpenCurrentDatabase(dbPath, False, "")

            ' 既存テーブルがある場合は削除
            Try
                ' DeleteObject throws when the table does not exist. That case, like any other
                ' delete failure, is ignored and the import proceeds.
                accessApp.DoCmd.DeleteObject(Microsoft.Office.Interop.Access.AcObjectType.acTable, tableName)
            Catch
                ' 存在しない場合は無視
            End Try

            ' 既存テーブル削除後にシートをインポート
            accessApp.DoCmd.TransferSpreadsheet(
    TransferType:=Microsoft.Office.Interop.Access.AcDataTransferType.acImport,
    SpreadsheetType:=Microsoft.Office.Interop.Access.AcSpreadSheetType.acSpreadsheetTypeExcel12Xml,
    TableName:=tableName,
    FileName:=excelPath,
    HasFieldNames:=True,
    Range:=Type.Missing,
    UseOA:=Type.Missing
)

            Console.WriteLine($"テーブル [{tableName}] の作成とインポートが完了しました。")

        Catch ex As Exception
            ' Import errors go to the console and are rethrown to the caller.
            Console.WriteLine("実行エラー: " & ex.Message)
            Throw
        Finally
            ' Quit and release run even after a rethrown import error, so the instance is closed
            ' before the exception leaves.
            accessApp.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
        End Try
    End Sub
    ''' <summary>
    ''' Drops every saved query (ADOX View) whose name starts with Query名. A trailing '*' marks a
    ''' prefix, so 'Q_売上*' is trimmed to 'Q_売上' and drops Q_売上1, Q_売上2 and so on. Without '*', iPos
    ''' is the full length, which still matches any name that begins with Query名, including the
    ''' exact name.
    ''' </summary>
    Public Sub DEL_Query(Query名 As String)
        '----------------------------------------------------------------------------
        Dim CN As ADODB.Connection
        CN = CreateObject("ADODB.Connection")
        CN.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"
        CN.Open()

        Dim TB1 As ADOX.View
        Dim CT1 As ADOX.Catalog
        CT1 = CreateObject("ADOX.Catalog")
        CT1.ActiveConnection = CN

        ' Slot 0 is never used; the array grows when more than 50 queries match.
        Dim ARR(50) As String
        Dim I As Integer = 0
        Dim J As Integer = 0
        Dim iPos As Integer
        iPos = Query名.Length
        If InStr(Query名, "*") >= 2 Then
            iPos = InStr(Query名, "*") - 1
            Query名 = Microsoft.VisualBasic.Left(Query名, iPos)
        End If
        Try
            For Each TB1 In CT1.Views
                If Left(TB1.Name, iPos) = Query名 Then
                    I = I + 1
                    If I > UBound(ARR) Then ReDim Preserve ARR(I)
                    ARR(I) = TB1.Name
                End If
            Next TB1

            ' Names are collected first and dropped afterwards so the Views collection is not changed
            ' while it is being enumerated. A failed drop leaves through Finally, which still
            ' releases the catalog and closes the connection.
            For J = 1 To I
                CN.Execute("DROP VIEW " & ARR(J))
            Next J

        Finally
            If (Not CT1 Is Nothing) Then
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(CT1)
                Catch
                End Try
                CT1 = Nothing
            End If

            ' CN is always set when this line runs, because the Try is entered only after CN.Open
            ' succeeded.
            CN.Close()
            If (Not CN Is Nothing) Then
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(CN)
                Catch
                End Try
                CN = Nothing
            End If
        End Try

        '------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Drops every table whose name starts with Table名, cut at its first '*' if it has one. 'W_*'
    ''' drops W_1 and W_tmp, and 'W_1' with no star also drops W_10. Names beginning with 'MS' or
    ''' 'ms' are refused before any connection is opened.
    ''' </summary>
    Public Sub DEL_table(Table名 As String)
        Dim cn As ADODB.Connection = Nothing
        Dim cat As ADOX.Catalog = Nothing

        If Table名 Is Nothing Then Return

        Dim prefix As String = If(Table名.Length >= 2, Table名.Substring(0, 2), Table名)
        If prefix = "MS" Or prefix = "ms" Then
            MsgBox("システムテーブルは削除不可")
            Return
        End If

        Try
            cn = New ADODB.Connection()
            cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")

            cat = New ADOX.Catalog()
            cat.ActiveConnection = cn

            Dim pos As Integer = If(Table名.Contains("*"), Table名.IndexOf("*"), Table名.Length)
            Dim searchName As String = Table名.Substring(0, pos)

            ' Walking from the last index down keeps the indexes still to visit valid if the
            ' collection shrinks as tables are dropped.
            For i As Integer = cat.Tables.Count - 1 To 0 Step -1
                Dim name As String = cat.Tables(i).Name
                If name.StartsWith(searchName) Then
                    cn.Execute("DROP TABLE [" & name & "]")
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("DEL_table エラー: " & ex.Message)
        Finally
            Try
                ' A State of 1 is adStateOpen, so Close is skipped for a connection whose Open
                ' failed.
                If cn IsNot Nothing AndAlso cn.State = 1 Then cn.Close()
            Catch
            End Try
            ReleaseCom(cat)
            ReleaseCom(cn)
            ' The GC round after release lets finalizers free any remaining wrappers for the
            ' catalog and connection.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub
    ''' <summary>
    ''' FinalReleaseComObject drops every runtime-callable-wrapper reference at once, where
    ''' ReleaseComObject drops only one. Nothing and non-COM objects are skipped. Setting obj to
    ''' Nothing clears only this ByVal copy, not the caller's variable.
    ''' </summary>
    Private Sub ReleaseCom(obj As Object)
        Try
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then
                Marshal.FinalReleaseComObject(obj)
            End If
        Catch
            ' ignore
        Finally
            obj = Nothing
        End Try
    End Sub
    Public Function Search_Table(Table名 As String) As Boolean
''--------------------------------------------------------------------------------------------------- 
'        <概要  > 	テーブル名指定されテーブルが　存在するか確認する   '*は省略を意味					
'        <引数IN >	①テーブル名							
'        <戻り値>	TRUE - FALSE	TRUEで存在ありFALSEで存在なし											
' Call  Search_Table(テーブル名)'存在しない場合FalseをかえしTRUE【指定されたテーブルは存在している】	
''--------------------------------------------------------------------------------------------------- 

        ' Names shorter than two characters are compared whole, as in DEL_table.
        Dim listType As String = If(Table名.Length >= 2, Table名.Substring(0, 2), Table名)
        ' The guard returns False with a message before any connection is opened.
        If listType = "MS" Or listType = "ms" Then
            MsgBox("システムテーブルは対象外")
            Return False
        End If

        Dim cat As ADOX.Catalog = Nothing
        Dim start As Integer = 0
        Try
            cat = New ADOX.Catalog()
            cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

            Dim iPos As Integer = Table名.Length
            ' With '*', the name is cut at the star and compared as a prefix: 'T1*' becomes 'T1'
            ' with iPos 2 and matches T100. Without '*', only an exact name match counts.
            If Table名.Contains("*") Then
                If InStr(Table名, "*") >= 2 Then
                    iPos = InStr(Table名, "*") - 1
                    Table名 = Microsoft.VisualBasic.Left(Table名, iPos)
                End If

                For start = 0 To cat.Tables.Count - 1
                    If Microsoft.VisualBasic.Left(cat.Tables(start).Name, iPos) = Table名 Then Return True
                Next
                Return False
            End If

            For start = 0 To cat.Tables.Count - 1
                If Table名 = cat.Tables(start).Name Then Return True
            Next
            Return False

        Catch ex As Exception
            ' A catalog error is shown and reported as False, the same result as an absent table.
            MsgBox("Search_Table エラー: " & ex.Message)
            Return False
        Finally
            ReleaseCom(cat)
        End Try
    End Function
    ''' <summary>
    ''' Runs the statements in list order inside one transaction, so they are committed together. On
    ''' the first failure the message is shown, everything already executed is rolled back, and no
    ''' exception reaches the caller. An empty list commits an empty transaction.
    ''' </summary>
    Public Sub Sqlcommands_Add(sqlCommands As List(Of String))
        Dim connection As OleDbConnection
        Dim command As OleDbCommand

        connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
        command = New OleDbCommand()

        ' コネクションオブジェクトの設定

        command.Connection = connection
        ' The command's Transaction must be the connection's pending transaction, since OleDb
        ' refuses to run a command on a connection with an open transaction otherwise.
        connection.Open()

        ' トランザクションの開始
        command.Transaction = connection.BeginTransaction

        Try
            ' SQL文の実行
            For i As Integer = 0 To sqlCommands.Count - 1
                command.CommandText = sqlCommands(i)
                command.ExecuteNonQuery()
            Next

            ' コミット
            command.Transaction.Commit()

        Catch ex As Exception
            ' ロールバック、エラー処理
            MessageBox.Show(ex.Message)
            command.Transaction.Rollback()

        Finally
            ' コネクションの解放
            connection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Executes one non-query statement against MyDB. On failure it shows the error together with
    ''' the SQL, then rethrows. The message box has its own Try so that a failure to display it
    ''' cannot replace the original exception.
    ''' </summary>
    Public Sub SQL実行(MySql As String)
        Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
            Using cm As New OleDbCommand(MySql, cn)
                cm.CommandType = CommandType.Text
                Try
                    cn.Open()
                    Dim rowsAffected As Integer = cm.ExecuteNonQuery()
                Catch ex As Exception
                    ' 通知またはユーザーへ表示
                    Try
                        MessageBox.Show("SQL実行エラー: " & ex.Message & vbCrLf & "SQL: " & MySql)
                    Catch
                    End Try
                    Throw
                End Try
            End Using
        End Using
    End Sub
End Module
