Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Runtime.InteropServices
Imports ADODB

''' <summary>
''' All members are module-level and keep no fields of their own. What they share is K1.MyDB, used
''' as the Data Source of most connections, K1.MySQL, reused to hold statement text, and the tables
''' that one step writes and the next step reads.
''' </summary>
Module AccessDbManager

    ''' <summary>
    ''' Access データベースを新規作成する
    ''' </summary>
    Public Sub Db新規作成(Mydb As String)
        ' 引数 Mydb は必須（空文字や未設定はエラー）
        If String.IsNullOrWhiteSpace(Mydb) Then
            ' A whitespace-only path is refused here, before any process is ended or any file is
            ' touched.
            Throw New ArgumentException("Mydb に有効なパスを指定してください。", NameOf(Mydb))
        End If

        ' COM オブジェクト変数の宣言
        Dim colCat As Object

        Try
            '----------------------------------------
            ' 既存ファイルの削除を再試行付きで行う
            '----------------------------------------
            If File.Exists(Mydb) Then
                ' Access アプリケーションが開いているとファイル削除できないため
                ' 開いている MSACCESS プロセスを終了させ、見つからなければ Try で回避
                Try
                    ' Every running MSACCESS process is ended, not only the one that may hold
                    ' Mydb, so unsaved work in any open Access window is lost.
                    Dim accessProcesses = System.Diagnostics.Process.GetProcessesByName("MSACCESS")
                    For Each proc In accessProcesses
                        Try
                            proc.Kill()
                            ' Waits at most 2 seconds per process, so one that will not exit
                            ' cannot stall the loop for long.
                            proc.WaitForExit(2000)
                        Catch
                            ' 個別の kill 失敗は無視して続行
                        End Try
                    Next
                Catch
                    ' プロセス取得に失敗しても無視して続行
                End Try

                ' GC を少し実行してハンドルを残している可能性のある COM/ADO オブジェクトを解放する試み
                For i = 1 To 2
                    ' Two collect-and-finalize passes let finalizers of unreachable COM wrappers
                    ' run, which can release file handles still held through them.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Next

                ' ロックファイル(.laccdb)がある場合は削除を試みる
                Dim lockFile As String = Path.ChangeExtension(Mydb, ".laccdb")
                If File.Exists(lockFile) Then
                    Try
                        File.Delete(lockFile)
                    Catch
                        ' 削除できなければ無視して後続の処理でリトライ
                    End Try
                End If

                ' 少し待機してからリトライ付きで対象ファイルの削除を試す
                Threading.Thread.Sleep(1000)
                ' After the one-second pause, up to five attempts follow one second apart, so a
                ' locked file gets about five more seconds before the method gives up.
                Dim deleted As Boolean = False
                For attempt = 1 To 5
                    Try
                        ' Only IOException is retried; any other exception, such as an
                        ' access-denied error, leaves the loop at once and reaches the caller
                        ' through the outer rethrow.
                        File.Delete(Mydb)
                        deleted = True
                        Exit For
                    Catch ioEx As IOException
                        If attempt < 5 Then
                            Threading.Thread.Sleep(1000)
                            GC.Collect()
                            GC.WaitForPendingFinalizers()
                        Else
                            ' On the fifth failure the original IOException is kept as
                            ' InnerException, so the caller still sees the system message behind
                            ' the checklist.
                            Throw New IOException($"データベースファイルを削除できません。{vbCrLf}" &
                                                 $"パス: {Mydb}{vbCrLf}" &
                                                 $"以下を確認してください:{vbCrLf}" &
                                                 $"1. Accessアプリケーションが開いていないか{vbCrLf}" &
                                                 $"2. エクスプローラーでファイルを開いていないか{vbCrLf}" &
                                                 $"3. 他のプログラムがファイルを使用していないか{vbCrLf}" &
                                                 $"元のエラー: {ioEx.Message}", ioEx)
                        End If
                    End Try
                Next
            End If

            '----------------------------------------
            ' Access データベース作成用 COM オブジェクト生成
            '----------------------------------------
            colCat = CreateObject("ADOX.Catalog")

            Try
                ' Access データベースの作成処理
                ' ※ Create はプロバイダー文字列を指定して新規 DB を作成するメソッド
                '    既に DB が存在しないこと（上で削除した）を前提とする
                Dim provider = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={Mydb};"
                ' ADOX Catalog.Create is reached through CallByName because colCat is typed As
                ' Object; the ACE 12.0 provider string chooses the engine that writes the new
                ' file.
                CallByName(colCat, "Create", CallType.Method, provider)
            Finally
                ' COM オブジェクトの解放（リソースリーク防止）
                '----------------------------------------
                If colCat IsNot Nothing Then
                    Marshal.ReleaseComObject(colCat)
                    colCat = Nothing
                End If
            End Try
        Catch ex As Exception
            ' 例外発生時でもここで再スロー（呼び出し元で対処）
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Compacts MyDB into a temporary copy and swaps it in, but only once the file reaches Saizu
    ''' megabytes. A missing or smaller file returns with nothing done, and any failure is shown in
    ''' a message box rather than thrown.
    ''' </summary>
    Public Sub Access最適化(MyDB As String, Saizu As Integer)
        If Not File.Exists(MyDB) Then Return

        Dim fileInfo As New FileInfo(MyDB)
        ' Saizu is in megabytes: Saizu = 100 gives 100 × 1024 × 1024 = 104,857,600 bytes, so a 90
        ' MB file returns here. The 1024L literals make the product a Long, so large sizes do not
        ' overflow Integer.
        If fileInfo.Length < (Saizu * 1024L * 1024L) Then Return

        ' The compacted copy is written next to MyDB with .tmp appended, e.g. data.accdb.tmp, so
        ' the final Move stays in the same folder.
        Dim tempDb = MyDB & ".tmp"
        Try
            Dim compactDone As Boolean = False

            ' まず JRO.JetEngine の CompactDatabase を試す
            Dim jro As Object = Nothing
            Try
                ' JRO.JetEngine is tried first. CompactDatabase is called through reflection
                ' because the object is late bound, with the source and destination connection
                ' strings as its two arguments.
                jro = CreateObject("JRO.JetEngine")
                Dim conn As Object() = {"Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB,
                                         "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & tempDb}
                jro.GetType().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, jro, conn)
                compactDone = True
            Catch
                ' JRO が使えない環境では無視して次を試す
            Finally
                ' The JRO object is released in Finally whether CreateObject, the compaction or
                ' nothing failed, and release errors are ignored.
                If jro IsNot Nothing Then
                    Try
                        Marshal.ReleaseComObject(jro)
                    Catch
                    End Try
                    jro = Nothing
                End If
            End Try

            ' JRO が失敗したか環境で利用できない場合、DAO.DBEngine.120 を試す
            If Not compactDone Then
                Try
                    ' DAO.DBEngine.120 takes plain file paths rather than connection strings,
                    ' which is why args differs from conn above.
                    Dim dao As Object = CreateObject("DAO.DBEngine.120")
                    Dim args As Object() = {MyDB, tempDb}
                    dao.GetType().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, dao, args)
                    ' compactDone is set before the release, and a release failure is caught by
                    ' the inner Try, so it cannot turn a finished compaction into a failure.
                    compactDone = True
                    ' 解放
                    Try
                        Marshal.ReleaseComObject(dao)
                    Catch
                    End Try
                    dao = Nothing
                Catch
                    ' DAO も使えない場合は処理を失敗とする
                End Try
            End If

            ' Reaching here with compactDone False means both engines failed; the thrown message
            ' goes to the Catch below and is shown to the user.
            If Not compactDone Then
                Throw New Exception("データベースの最適化に失敗しました。JRO/DAO コンポーネントが利用できないか、プロバイダのビット数が一致していない可能性があります。")
            End If

            ' The original is deleted only after a compact has succeeded. If Delete fails because
            ' the file is in use, the Catch removes the .tmp copy and MyDB stays as it was.
            ' Between Delete and Move, the database exists only as the .tmp file, so the Catch
            ' keeps it when MyDB is already gone.
            File.Delete(MyDB)
            File.Move(tempDb, MyDB)

        Catch ex As Exception
            If File.Exists(tempDb) AndAlso File.Exists(MyDB) Then File.Delete(tempDb)
            ' Errors are shown rather than thrown, so the caller sees the same silent return for a
            ' failed compaction as for a skipped one.
            MsgBox("Access最適化エラー: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' テーブル「T160_全出荷E集計」の「判定」列を「E判定」へリネームする
    ''' </summary>
    Public Sub Rename判定ToE判定()
        Dim tableName As String = "T160_全出荷E集計"
        ' An unset path stops with a message before any COM object is created.
        If String.IsNullOrWhiteSpace(K1.MyDB) Then
            MsgBox("DBパス未設定のため列名変更を中止します。")
            Return
        End If

        Dim colCat As ADOX.Catalog = Nothing
        Try
                colCat = New ADOX.Catalog()
                ' Assigning a connection string to ActiveConnection makes ADOX open its own
                ' connection to K1.MyDB; that connection lives with the catalog, which is released
                ' in Finally.
                colCat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

                ' 大文字小文字を無視してテーブル検索
                Dim targetTable As ADOX.Table = Nothing
                For i = 0 To colCat.Tables.Count - 1
                    ' The table name comparison is OrdinalIgnoreCase, so a table stored as
                    ' t160_全出荷e集計 is still found.
                    If String.Equals(colCat.Tables(i).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                        targetTable = colCat.Tables(i)
                        Exit For
                    End If
                Next
                If targetTable Is Nothing Then
                    MsgBox($"テーブル '{tableName}' が見つかりません。")
                    Return
                End If

                ' 既に E判定 があれば何もしない
                Dim hasOld As Boolean = False, hasNew As Boolean = False
                For c = 0 To targetTable.Columns.Count - 1
                    Dim name = targetTable.Columns(c).Name
                    If String.Equals(name, "判定", StringComparison.OrdinalIgnoreCase) Then hasOld = True
                    If String.Equals(name, "E判定", StringComparison.OrdinalIgnoreCase) Then hasNew = True
                Next

                ' An existing E判定 ends the call silently even when 判定 is also present, so repeated
                ' calls leave the table unchanged.
                If hasNew Then
                    Return
                End If

                If hasOld Then
                    Try
                        ' Setting Name on the ADOX column renames it in place and keeps its data;
                        ' the Return exits through Finally, which still releases the catalog.
                        targetTable.Columns("判定").Name = "E判定"
                        MsgBox("列名を '判定' -> 'E判定' に変更しました。")
                        Return
                    Catch ex As Exception
                        ' ADOX によるリネームに失敗した場合は ALTER/UPDATE で対応
                    End Try
                Else
                    MsgBox("列 '判定' が見つかりません。")
                    Return
                End If

                ' フォールバック: ALTER TABLE / UPDATE で移行
                Try
                    ' The fallback opens a separate OleDb connection while the ADOX catalog is
                    ' still held. Its three statements run without a transaction, so a failure
                    ' after ADD COLUMN leaves both 判定 and E判定 in the table.
                    Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")
                        cn.Open()
                        ' The new column is always TEXT(10), whatever type 判定 had.
                        Using cmdAdd As New OleDb.OleDbCommand($"ALTER TABLE [{tableName}] ADD COLUMN [E判定] TEXT(10)", cn)
                            cmdAdd.ExecuteNonQuery()
                        End Using
                        Using cmdUpd As New OleDb.OleDbCommand($"UPDATE [{tableName}] SET [E判定] = [判定]", cn)
                            cmdUpd.ExecuteNonQuery()
                        End Using
                        ' Dropping last means the values already sit in E判定 by the time 判定
                        ' disappears.
                        Using cmdDrop As New OleDb.OleDbCommand($"ALTER TABLE [{tableName}] DROP COLUMN [判定]", cn)
                            cmdDrop.ExecuteNonQuery()
                        End Using
                        cn.Close()
                    End Using
                    MsgBox("フォールバックにより '判定' を 'E判定' に移行しました。")
                Catch ex2 As Exception
                    MsgBox("列名変更に失敗しました: " & ex2.Message)
                End Try

            Catch ex As Exception
                MsgBox("Rename 判定 -> E判定 エラー: " & ex.Message)
            Finally
                ' ReleaseCom runs on every path, including each early Return above.
                ReleaseCom(colCat)
            End Try
    End Sub

    ''' <summary>
    ''' テーブル「T160_全出荷I集計」の「判定」列を「I判定」へリネームする
    ''' </summary>
    Public Sub Rename判定ToI判定()
        ' Same steps as Rename判定ToE判定, applied to T160_全出荷I集計 and the column I判定.
        Dim tableName As String = "T160_全出荷I集計"
        If String.IsNullOrWhiteSpace(K1.MyDB) Then
            MsgBox("DBパス未設定のため列名変更を中止します。")
            Return
        End If

        Dim colCat As ADOX.Catalog = Nothing
        Try
                colCat = New ADOX.Catalog()
                colCat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

                ' 大文字小文字を無視してテーブル検索
                Dim targetTable As ADOX.Table = Nothing
                For i = 0 To colCat.Tables.Count - 1
                    If String.Equals(colCat.Tables(i).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                        targetTable = colCat.Tables(i)
                        Exit For
                    End If
                Next
                If targetTable Is Nothing Then
                    MsgBox($"テーブル '{tableName}' が見つかりません。")
                    Return
                End If

                ' 既に I判定 があれば何もしない
                Dim hasOld As Boolean = False, hasNew As Boolean = False
                For c = 0 To targetTable.Columns.Count - 1
                    Dim name = targetTable.Columns(c).Name
                    If String.Equals(name, "判定", StringComparison.OrdinalIgnoreCase) Then hasOld = True
                    If String.Equals(name, "I判定", StringComparison.OrdinalIgnoreCase) Then hasNew = True
                Next

                ' An existing I判定 ends the call with no message, so repeated calls leave the table
                ' unchanged.
                If hasNew Then
                    Return
                End If

                If hasOld Then
                    Try
                        targetTable.Columns("判定").Name = "I判定"
                        MsgBox("列名を '判定' -> 'I判定' に変更しました。")
                        Return
                    Catch ex As Exception
                        ' ADOX によるリネームに失敗した場合は ALTER/UPDATE で対応
                    End Try
                Else
                    MsgBox("列 '判定' が見つかりません。")
                    Return
                End If

                ' フォールバック: ALTER TABLE / UPDATE で移行
                Try
                    ' Reached only when the ADOX rename threw; the data is moved by add, copy and
                    ' drop on a new connection, outside any transaction.
                    Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")
                        cn.Open()
                        Using cmdAdd As New OleDb.OleDbCommand($"ALTER TABLE [{tableName}] ADD COLUMN [I判定] TEXT(10)", cn)
                            cmdAdd.ExecuteNonQuery()
                        End Using
                        Using cmdUpd As New OleDb.OleDbCommand($"UPDATE [{tableName}] SET [I判定] = [判定]", cn)
                            cmdUpd.ExecuteNonQuery()
                        End Using
                        Using cmdDrop As New OleDb.OleDbCommand($"ALTER TABLE [{tableName}] DROP COLUMN [判定]", cn)
                            cmdDrop.ExecuteNonQuery()
                        End Using
                        cn.Close()
                    End Using
                    MsgBox("フォールバックにより '判定' を 'I判定' に移行しました。")
                Catch ex2 As Exception
                    MsgBox("列名変更に失敗しました: " & ex2.Message)
                End Try

            Catch ex As Exception
                MsgBox("Rename 判定 -> I判定 エラー: " & ex.Message)
            Finally
                ReleaseCom(colCat)
            End Try
    End Sub

    ''' <summary>
    ''' Quits a running Access instance, saving all objects, only when its current project name
    ''' equals MyDB1; when no instance is registered the COMException is ignored.
    ''' </summary>
    Public Sub Access閉じる(MyDB1 As String)
        Dim AccessDBName As String = MyDB1 ' 終了対象の Access データベース名
        Dim oAccess As Microsoft.Office.Interop.Access.Application = Nothing
        Try
            ' GetActiveObject returns the Access instance registered in the running object table,
            ' so with several Access windows open only that one is checked.
            oAccess = DirectCast(Marshal.GetActiveObject("Access.Application"), Microsoft.Office.Interop.Access.Application)
            ' The test is plain string equality against CurrentProject.Name, so MyDB1 has to be
            ' given in that same form; any other text leaves Access running.
            If oAccess.CurrentProject.Name = AccessDBName Then
                CType(oAccess, Microsoft.Office.Interop.Access._Application).Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
                Console.WriteLine($"{AccessDBName} を終了しました。")
            End If
        Catch ex As COMException
            ' Access が起動していない場合
        Finally
            ' The wrapper is released after Quit; if GetActiveObject failed, oAccess is still
            ' Nothing and nothing is released.
            If oAccess IsNot Nothing Then Marshal.ReleaseComObject(oAccess)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new Access instance, opens MyDB in it and quits with save-all, so Access itself
    ''' opens and closes the database once.
    ''' </summary>
    Public Sub Access接続を確実に閉じる(MyDB As String)
        ' Collecting first lets pending finalizers release COM wrappers that may still hold the
        ' file before Access opens it.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Dim oAccess As Microsoft.Office.Interop.Access.Application = CreateObject("Access.Application")
        Try
            ' An open failure is only written to the console; Quit and release still run in
            ' Finally.
            oAccess.OpenCurrentDatabase(MyDB)
        Catch ex As Exception
            Console.WriteLine("実行エラー: " & ex.Message)
        Finally
            CType(oAccess, Microsoft.Office.Interop.Access._Application).Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            Marshal.ReleaseComObject(oAccess)
        End Try
    End Sub

    ''' <summary>
    ''' 指定されたデータベースファイルに指定されたテーブルに新しい列を追加します。
    ''' </summary>
    ''' <param name="dbPath">データベースファイルのパス</param>
    ''' <param name="テーブル名">列を追加するテーブルの名前</param>
    ''' <param name="列名">追加する列の名前</param>
    ''' <param name="データ型">追加する列のデータ型（例: "string", "double", "integer"）</param>
    Public Sub 列を追加(dbPath As String, テーブル名 As String, 列名 As String, データ型 As String)
        ' Table and column names are placed in square brackets, so names containing spaces still
        ' parse; the type text comes from GetSqlDataType.
        Dim connStr As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"
        ' GetSqlDataType runs outside the Try, so a Nothing type raises its exception straight to
        ' the caller instead of the message box.
        Dim aceType As String = GetSqlDataType(データ型)
        Dim sql As String = $"ALTER TABLE [{テーブル名}] ADD COLUMN [{列名}] {aceType}"

        Using conn As New OleDb.OleDbConnection(connStr)
            Try
                conn.Open()
                Using cmd As New OleDb.OleDbCommand(sql, conn)
                    cmd.ExecuteNonQuery()
                End Using
                ' Success goes to the console and failure to a message box; the caller gets no
                ' result either way.
                Console.WriteLine("列が正常に追加されました。")
            Catch ex As Exception
                MsgBox("エラーが発生しました: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' データ型を文字列から適切な SQL データ型（Access 用）へ変換します。
    ''' </summary>
    ''' <param name="dataType">変換したいデータ型（例: "string", "double", "integer"）</param>
    Private Function GetSqlDataType(dataType As String) As String
        ' The input is lowered first, so "Double" and "DOUBLE" both map to DOUBLE. Japanese labels
        ' have no case and match as written, and any unlisted word, e.g. "currency", becomes
        ' VARCHAR(255).
        Select Case dataType.ToLower()
            ' LONGTEXT gives an Access long-text column rather than one limited to 255 characters.
            Case "string", "文字型", "テキスト" : Return "LONGTEXT"
            Case "double", "数値", "実数" : Return "DOUBLE"
            Case "integer", "整数" : Return "INTEGER"
            Case "date", "日付" : Return "DATETIME"
            ' YESNO is the Access Yes/No column type, which holds Boolean values.
            Case "boolean", "真偽値" : Return "YESNO"
            Case Else : Return "VARCHAR(255)" ' デフォルト
        End Select
    End Function

    ''' <summary>
    ''' Excelの指定シートを「選択クエリ」と同じ内容でテーブルにインポート（AcSpreadSheetType.acSpreadsheetTypeExcel12Xml）
    ''' </summary>
    ''' <param name="MyDB">Accessデータベースのパス</param>
    ''' <param name="MyTable">インポート先のテーブル名</param>
    ''' <param name="MyExcel">Excelファイル名（例: "PowerBIDB.xlsx"）</param>
    ''' <param name="MySheet">インポート元のシート名（例: "スケジューラリミット"）</param>
    Public Function ImportExcelToAccess(MyDB As String, MyTable As String, MyExcel As String, MySheet As String) As Boolean
        ' Replaces MyTable with the content of the workbook MyExcel through a separate Access
        ' instance. Errors are shown in a message box and return False. Quit and release run in
        ' Finally even after a failure.
        Dim oAccess As Microsoft.Office.Interop.Access.Application
        ' The instance is created before the Try, so a CreateObject failure reaches the caller
        ' instead of the message box, and no Quit runs for it.
        oAccess = CreateObject("Access.Application")

        Try
            oAccess.OpenCurrentDatabase(MyDB)

            ' 既存テーブル削除（存在しない場合は無視）
            Try
                ' Any error from DeleteObject is swallowed, so a missing table and one that could
                ' not be deleted look the same at this point.
                oAccess.DoCmd.DeleteObject(Microsoft.Office.Interop.Access.AcObjectType.acTable, MyTable)
            Catch
            End Try

            ' テーブル作成＋データインポート（選択クエリと同じ構造） 
            oAccess.DoCmd.TransferSpreadsheet(
                 Microsoft.Office.Interop.Access.AcDataTransferType.acImport,
                 Microsoft.Office.Interop.Access.AcSpreadSheetType.acSpreadsheetTypeExcel12Xml,
                 tableName:=MyTable,
                 filename:=MyExcel,
                 HasFieldNames:=True,
                 Range:=System.Reflection.Missing.Value,
                 UseOA:=System.Reflection.Missing.Value)

            Console.WriteLine($"テーブル [{MyTable}] の作成とインポートが完了しました。")
            ' Return True inside the Try still passes through Finally, so Access has quit before
            ' the caller sees the result.
            Return True

        Catch ex As Exception
            Console.WriteLine("実行エラー: " & ex.Message)
            MsgBox("実行エラー: " & ex.Message)
            Return False

        Finally
            ' Quit and release run on both paths; an error raised here would replace the Boolean
            ' result with an exception.
            oAccess.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            Marshal.ReleaseComObject(oAccess)
        End Try
    End Function

    ''' <summary>
    ''' Drops every view (stored select query) whose name starts with Query名, up to the first "*".
    ''' As in DEL_table, a name without "*" still acts as a prefix. Exceptions here are not caught,
    ''' but the catalog and the connection are released first.
    ''' </summary>
    Public Sub DEL_Query(Query名 As String)

        Dim Retu As Integer = 0   '削除ループ用
        ' Matches are stored from index 1; the array grows when more than 50 views match.
        Dim Cols(50) As String '削除するViewを格納
        Dim j As Integer       '一時的に使用
        Dim Lenght As Integer  'Queryの抽出文字数
        ' The connection opens before the Try, so an open failure throws before Finally is in
        ' place and leaves nothing to release.
        Dim cn As ADODB.Connection = CreateObject("ADODB.Connection") ' 正しい型を使用
        cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"
        cn.Open()

        Dim cat As ADOX.Catalog
        ' The catalog uses the already open ADODB connection, so enumeration and the DROP VIEW
        ' statements share one session.
        cat = CreateObject("ADOX.Catalog")
        cat.ActiveConnection = cn
        Dim v As ADOX.View
        j = 0

        Lenght = Query名.Length
        ' InStr is 1-based: "Q100*" gives 5, so Lenght becomes 4 and Query名 becomes "Q100". A "*"
        ' in the first position gives 1, which fails the > 1 test, so the pattern is then matched
        ' with its "*" as written.
        If InStr(Query名, "*") > 1 Then
            Lenght = InStr(Query名, "*") - 1
            Query名 = Microsoft.VisualBasic.Left(Query名, Lenght)
        End If

        Try
            '削除する 「Query」を　配列に格納
            For Each v In cat.Views
                ' Left returns the whole name when it is shorter than Lenght, so a view name
                ' shorter than the prefix never matches.
                If Microsoft.VisualBasic.Left(v.Name, Lenght) = Query名 Then
                    j = j + 1
                    ' Once j passes 50, ReDim Preserve grows the array one slot at a time and
                    ' keeps the names already stored.
                    If j > UBound(Cols) Then ReDim Preserve Cols(j)
                    Cols(j) = v.Name
                End If
            Next

            '選択した全ての、「Query」を削除
            For Retu = 1 To j
                ' Names are collected first and dropped afterwards, so the Views collection is not
                ' changed while it is being enumerated.
                cn.Execute("DROP VIEW " & Cols(Retu))

            Next Retu

        Finally
            '　終了処理
            If cat IsNot Nothing Then
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(cat)
                Catch
                End Try
                cat = Nothing
            End If

            ' 接続を閉じる
            cn.Close()
            If cn IsNot Nothing Then
                Try
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(cn)
                Catch
                End Try
                cn = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Drops every table whose name starts with the text before the first "*", or with the whole
    ''' Table名 when it has no "*". Nothing returns at once, and errors are shown rather than thrown.
    ''' </summary>
    Public Sub DEL_table(Table名 As String)

        Dim conn As ADODB.Connection = Nothing ' 正しい型を使用
        Dim cat As ADOX.Catalog = Nothing
        If Table名 Is Nothing Then
            Exit Sub
        End If

        ' Names shorter than two characters are compared whole, so a one-character name passes
        ' this check.
        Dim firstnametable = If(Table名.Length >= 2, Table名.Substring(0, 2), Table名)

        Select Case firstnametable
            ' Only the two spellings "MS" and "ms" are refused here.
            Case "MS", "ms"
                MsgBox("システムテーブルは削除不可")
                Exit Sub
            Case Else
                ' 続行
        End Select

        Try
            conn = New ADODB.Connection()
            conn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")

            cat = New ADOX.Catalog()
            cat.ActiveConnection = conn

            ' ワイルドカードがある場合は IndexOf で安全に抽出
            Dim wildcardIndex As Integer = If(Table名.Contains("*"), Table名.IndexOf("*"), Table名.Length)
            Dim prefix As String = Table名.Substring(0, wildcardIndex)

            ' 全テーブルから一致するものを削除
            For i = cat.Tables.Count - 1 To 0 Step -1
                Dim tableName As String = cat.Tables(i).Name
                ' StartsWith with a single string argument is case-sensitive, so "t350" does not
                ' match a table named "T350_計算対象".
                If tableName.StartsWith(prefix) Then
                    ' The first failing DROP jumps to the Catch, so matching tables later in the
                    ' walk are left in place.
                    conn.Execute("DROP TABLE [" & tableName & "]")
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("DEL_table エラー: " & ex.Message)
        Finally
            ' 切断を最優先で確実に実行
            Try
                If conn IsNot Nothing AndAlso conn.State = 1 Then ' 1 = adStateOpen
                    conn.Close()
                End If
            Catch
            End Try

            ' COM オブジェクトの解放
            ReleaseCom(cat)
            ReleaseCom(conn)

            ' GC を呼び出してロックを解除
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try

    End Sub

    ''' <summary>
    ''' FinalReleaseComObject drops every reference count on the wrapper, so the caller must not use
    ''' the object afterwards; Nothing and non-COM objects are ignored.
    ''' </summary>
    Private Sub ReleaseCom(obj As Object)
        Try
            If obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(obj)
            End If
        Catch
            ' 解放失敗は無視
        Finally
            ' obj is a ByVal parameter, so clearing it does not clear the caller's variable.
            obj = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a table named exactly Table名 exists, or, when Table名 contains "*", when
    ''' some table name begins with the text before it. Errors show a message and return False.
    ''' </summary>
    Public Function Search_Table(Table名 As String) As Boolean
        Dim cat As ADOX.Catalog = Nothing ' COM オブジェクトを解放するために使用

        ' Substring(0, 2) runs before the Try, so Table名 must have at least two characters.
        Dim firstnametable As String = Table名.Substring(0, 2)

        Select Case firstnametable
            Case "MS", "ms"
                MsgBox("システムテーブルは対象外")
                Return False
            Case Else
                ' 続行
        End Select

        Try

            cat = New ADOX.Catalog()
            cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

            Dim i As Integer = 0
            Dim lenghtname As Integer = Table名.Length
            Dim hasWildcard As Boolean = Table名.Contains("*")
            If hasWildcard Then
                ' "T160*" gives InStr 5, so lenghtname becomes 4 and the prefix "T160" is compared
                ' with the first four characters of each name. A leading "*" fails the > 1 test
                ' and is compared as written.
                If InStr(Table名, "*") > 1 Then
                    lenghtname = InStr(Table名, "*") - 1
                    Table名 = Microsoft.VisualBasic.Left(Table名, lenghtname)
                End If
                For i = 0 To cat.Tables.Count - 1
                    If Microsoft.VisualBasic.Left(cat.Tables(i).Name, lenghtname) = Table名 Then
                        ' Return inside the Try still runs Finally, so the catalog is released on
                        ' every path.
                        Return True
                    End If
                Next i
            End If
            ' Exact matching uses the = operator on strings, so its case rule follows the
            ' project's Option Compare setting.
            If Not hasWildcard Then
                For i = 0 To cat.Tables.Count - 1
                    If Table名 = cat.Tables(i).Name Then
                        Return True
                    End If
                Next i
            End If
            Return False

        Catch ex As Exception
            MsgBox("Search_Table エラー: " & ex.Message)
            Return False
        Finally
            ' COM オブジェクトの解放
            ReleaseCom(cat)
        End Try
    End Function

    ''' <summary>
    ''' Runs every statement in sqlCommands in one transaction: all commit together, or on the first
    ''' error the message is shown and everything rolls back. The exception is not passed on.
    ''' </summary>
    Public Sub Sqlcommands_Add(sqlCommands As List(Of String))
        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()

        cmd.Connection = con
        con.Open()

        ' The transaction is set on the command because OleDb refuses to execute a command on a
        ' connection with a pending local transaction unless the command carries that transaction.
        cmd.Transaction = con.BeginTransaction()
        Try
            Dim i As Integer
            ' An empty list commits an empty transaction and changes nothing.
            For i = 0 To sqlCommands.Count - 1
                cmd.CommandText = sqlCommands(i)
                cmd.ExecuteNonQuery()
            Next
            cmd.Transaction.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cmd.Transaction.Rollback()
        Finally
            ' Close runs on both paths, after either Commit or Rollback.
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs one statement against K1.MyDB. On failure it shows the SQL text and rethrows, so a
    ''' caller of SQL実行 stops at the first failing statement unless it catches.
    ''' </summary>
    Public Sub SQL実行(MySql As String)
        ' OleDbConnectionとOleDbCommandは使用後に必ずDispose（破棄）する必要があるため、Using文を使用
        Using con As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")
            Using cmd As New OleDb.OleDbCommand(MySql, con)
                cmd.CommandType = CommandType.Text

                Try
                    con.Open()
                    Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' The message box sits in its own Try, so a failure to show it cannot hide the
                    ' original error that Throw passes on.
                    Try
                        MessageBox.Show("SQL実行エラー: " & ex.Message & vbCrLf & "SQL: " & MySql)
                    Catch
                    End Try
                    ' Throw without an argument keeps the original stack trace.
                    Throw
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Adds a DOUBLE 乱数 column to each existing one of the six summary tables and fills it with
    ''' Random.NextDouble values, which are 0 or more and below 1. Linked tables are resolved to
    ''' their source file and remote name, so the column is added and filled in the underlying
    ''' table. A failure skips the rest of that table. Failures while adding the column, and errors
    ''' on single rows, are swallowed; any other failure is shown in a message box.
    ''' </summary>
    Public Sub 乱数追加()

        Dim countAdded As Integer = 0

        ' Both passes below handle these six tables in this order; names missing from the database
        ' are skipped through Search_Table.
        Dim targetTables() As String = {
        "T150_B単位出荷E集計",
        "T150_B単位出荷I集計",
        "T150_C単位出荷E集計",
        "T150_C単位出荷I集計",
        "T160_全出荷E集計",
        "T160_全出荷I集計"
    }

        ' An unset path stops before any connection or catalog is opened.
        If String.IsNullOrWhiteSpace(K1.MyDB) Then
            MsgBox("DBパスが未設定のため乱数追加を中止します。")
            Exit Sub
        End If

        Dim cat As ADOX.Catalog = Nothing
        Dim tableName As String
        Try
            cat = New ADOX.Catalog()
            ' This catalog is read in the first pass only, to find link properties; it is released
            ' in the outer Finally.
            cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

            For Each tableName In targetTables
                ' テーブルの存在は Search_Table で確認し、存在しなければスキップ
                If Not Search_Table(tableName) Then
                Else
                    countAdded += 1

                    Try
                        ' 実テーブルが属するデータベース（接続先）を決定する。
                        ' リンクテーブルの場合は ADOX の Tables(...).Properties で
                        ' "Jet OLEDB:Link Datasource" / "Jet OLEDB:Remote Table Name" を参照する。
                        Dim usedDb As String = K1.MyDB
                        Dim usedTable As String = tableName
                        Dim lnkFound As Boolean = False

                        ' Catalog を使ってテーブル情報を確認（lnkFound フラグを設定）
                        For idx As Integer = 0 To cat.Tables.Count - 1
                            If String.Equals(cat.Tables(idx).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                                Try
                                    Dim props As ADOX.Properties = cat.Tables(idx).Properties
                                    ' If the link flag is True but either link property cannot be
                                    ' read, that value keeps its default: K1.MyDB for the file,
                                    ' the local name for the table.
                                    If props(CObj("Jet OLEDB:Create Link")) IsNot Nothing AndAlso CBool(props(CObj("Jet OLEDB:Create Link")).Value) Then
                                        lnkFound = True
                                        Try
                                            usedDb = props(CObj("Jet OLEDB:Link Datasource")).Value.ToString()
                                        Catch
                                        End Try
                                        Try
                                            usedTable = props(CObj("Jet OLEDB:Remote Table Name")).Value.ToString()
                                        Catch
                                        End Try
                                    End If
                                Catch
                                End Try
                                ' The loop stops at the first case-insensitive name match; an
                                ' error while reading properties leaves both defaults in place.
                                Exit For
                            End If
                        Next

                        ' ここから接続先 usedDb に対して列の存在確認・追加を行う
                        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & usedDb & ";")
                            cn.Open()

                            Dim hasRandom As Boolean = False
                            ' WHERE 1=0 with CommandBehavior.SchemaOnly returns only the column
                            ' list, so no rows are read to check for 乱数.
                            Using checkRandom As New OleDb.OleDbCommand($"SELECT * FROM [{usedTable}] WHERE 1=0", cn)
                                Using checkReader As OleDb.OleDbDataReader = checkRandom.ExecuteReader(CommandBehavior.SchemaOnly)
                                    Dim dt As DataTable = checkReader.GetSchemaTable()
                                    If dt IsNot Nothing Then
                                        For Each row As DataRow In dt.Rows
                                            If String.Equals(row("ColumnName").ToString(), "乱数", StringComparison.OrdinalIgnoreCase) Then
                                                hasRandom = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End Using
                            End Using

                            If Not hasRandom Then
                                Try
                                    ' If ADD fails, Continue For moves to the next table name;
                                    ' leaving the Using block still disposes cn.
                                    Dim alter As New OleDb.OleDbCommand($"ALTER TABLE [{usedTable}] ADD COLUMN 乱数 DOUBLE", cn)
                                    alter.ExecuteNonQuery()
                                Catch ex As Exception
                                    ' 並行で追加される可能性がある場合はスキップ
                                    Continue For
                                End Try
                            End If

                            cn.Close()
                        End Using

                    Catch ex As Exception
                    End Try
                End If
            Next

            ' --- 2) 更新 ---
            Dim seed As Integer = 123456
            ' A fixed seed makes the sequence of NextDouble values the same on every call, so the
            ' same tables with the same row order receive the same values.
            Dim rng As New Random(seed)

            For Each tableName In targetTables
                If Not Search_Table(tableName) Then
                Else
                    ' Each table gets a fresh catalog, released right after its link properties
                    ' are read.
                    Dim cat2 As ADOX.Catalog
                    cat2 = New ADOX.Catalog()
                    cat2.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

                    ' テーブルがリンクかどうかを調べ、リンク先を接続先決定に使用
                    Dim usedDb As String = K1.MyDB
                    Dim usedTable As String = tableName
                    For idx As Integer = 0 To cat2.Tables.Count - 1
                        If String.Equals(cat2.Tables(idx).Name, tableName, StringComparison.OrdinalIgnoreCase) Then
                            Try
                                Dim props As ADOX.Properties = cat2.Tables(idx).Properties
                                If props(CObj("Jet OLEDB:Create Link")) IsNot Nothing AndAlso CBool(props(CObj("Jet OLEDB:Create Link")).Value) Then
                                    Try
                                        usedDb = props(CObj("Jet OLEDB:Link Datasource")).Value.ToString()
                                    Catch
                                    End Try
                                    Try
                                        usedTable = props(CObj("Jet OLEDB:Remote Table Name")).Value.ToString()
                                    Catch
                                    End Try
                                End If
                            Catch
                            End Try
                            Exit For
                        End If
                    Next
                    Marshal.ReleaseComObject(cat2)

                    ' 列の存在は usedDb / usedTable を参照して判定し、更新も usedDb で行う
                    Try
                        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & usedDb & ";")
                            cn.Open()

                            ' The three flags record which key columns exist; their presence alone
                            ' decides which UPDATE a row can use.
                            Dim hasShukkanjun As Boolean = False
                            Dim hasSf7 As Boolean = False
                            Dim hasShohin As Boolean = False

                            Using checkCmd As New OleDb.OleDbCommand($"SELECT * FROM [{usedTable}] WHERE 1=0", cn)
                                Using reader As OleDb.OleDbDataReader = checkCmd.ExecuteReader(CommandBehavior.SchemaOnly)
                                    Dim dt As DataTable = reader.GetSchemaTable()
                                    If dt IsNot Nothing Then
                                        For Each row As DataRow In dt.Rows
                                            Dim colName As String = row("ColumnName").ToString()
                                            If String.Equals(colName, "順位", StringComparison.OrdinalIgnoreCase) Then
                                                hasShukkanjun = True
                                            End If
                                            If String.Equals(colName, "出荷先", StringComparison.OrdinalIgnoreCase) Then
                                                hasSf7 = True
                                            End If
                                            If String.Equals(colName, "アイテム", StringComparison.OrdinalIgnoreCase) Then
                                                hasShohin = True
                                            End If
                                        Next
                                    End If
                                End Using
                            End Using

                            ' 更新可能な列がすべて無ければスキップ
                            If Not (hasShukkanjun OrElse hasSf7 OrElse hasShohin) Then
                                ' A table with none of 順位, 出荷先 or アイテム keeps an unfilled 乱数
                                ' column, and Continue For moves to the next table name.
                                Continue For
                            End If

                            ' 必要なカラムを一度だけ取得して、1行ずつ更新する（Dictionary を利用して名前ベースで取得）
                            ' 取得カラムは乱数生成に必要なキー列のみに絞る（存在するもの）。
                            Dim selectCols As New List(Of String)()
                            If hasShukkanjun Then selectCols.Add("[順位]")
                            If hasSf7 Then selectCols.Add("[出荷先]")
                            If hasShohin Then selectCols.Add("[アイテム]")

                            ' Only existing key columns are selected; e.g. with 出荷先 and アイテム
                            ' present the query becomes SELECT [出荷先], [アイテム] FROM [table].
                            Dim selectSql As String = "SELECT " & String.Join(", ", selectCols.ToArray()) & " FROM [" & usedTable & "]"
                            Dim rows As New List(Of Dictionary(Of String, Object))()
                            Using selectCmd As New OleDb.OleDbCommand(selectSql, cn)
                                Using reader As OleDb.OleDbDataReader = selectCmd.ExecuteReader()
                                    While reader.Read()
                                        Dim rowDict As New Dictionary(Of String, Object)()
                                        For i As Integer = 0 To reader.FieldCount - 1
                                            ' Each row is copied into a dictionary keyed by column
                                            ' name, so the reader is closed before any UPDATE runs
                                            ' on the same connection.
                                            rowDict(reader.GetName(i)) = reader(i)
                                        Next
                                        rows.Add(rowDict)
                                    End While
                                End Using
                            End Using

                            ' An empty table is skipped and its 乱数 column stays empty.
                            If rows.Count = 0 Then
                                Continue For
                            End If

                            ' パラメータ付き更新コマンドを作る
                            Dim cmdNumericRandom As OleDb.OleDbCommand
                            Dim cmdTextRandomSf7 As OleDb.OleDbCommand
                            Dim cmdTextRandomShohin As OleDb.OleDbCommand
                            ' Each UPDATE matches by key value, not by row, so all rows sharing a
                            ' key end with the same value, the one drawn for the last of them.
                            cmdNumericRandom = New OleDb.OleDbCommand($"UPDATE [{usedTable}] SET 乱数 = ? WHERE [順位] = ?", cn)
                            ' OleDb parameters are positional: the first fills the new 乱数, the
                            ' second the key in the WHERE clause, in the order of the "?" marks.
                            cmdNumericRandom.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.Double))
                            cmdNumericRandom.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.Integer))
                            cmdTextRandomSf7 = New OleDb.OleDbCommand($"UPDATE [{usedTable}] SET 乱数 = ? WHERE [出荷先] = ?", cn)
                            cmdTextRandomSf7.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.Double))
                            cmdTextRandomSf7.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 255))
                            cmdTextRandomShohin = New OleDb.OleDbCommand($"UPDATE [{usedTable}] SET 乱数 = ? WHERE [アイテム] = ?", cn)
                            cmdTextRandomShohin.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.Double))
                            cmdTextRandomShohin.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 255))

                            ' トランザクションで一括処理
                            Dim tx As OleDb.OleDbTransaction = cn.BeginTransaction()
                            cmdNumericRandom.Transaction = tx
                            cmdTextRandomSf7.Transaction = tx
                            cmdTextRandomShohin.Transaction = tx
                            Try
                                For Each rowDict In rows
                                    ' A value is drawn for every row, even one that ends with no
                                    ' usable key, so skipped rows still advance the sequence.
                                    Dim r As Double = rng.NextDouble()

                                    ' The key is chosen per row in the order 順位, 出荷先, アイテム: a row
                                    ' whose 順位 is null falls back to 出荷先, then to アイテム, and a row
                                    ' null in all three gets no update.
                                    If hasShukkanjun AndAlso rowDict.ContainsKey("順位") AndAlso Not IsDBNull(rowDict("順位")) Then
                                        Try
                                            cmdNumericRandom.Parameters(0).Value = r
                                            ' Convert.ToInt32 rounds a fractional 順位 to the
                                            ' nearest even integer, e.g. 2.5 to 2; a row whose
                                            ' update fails is skipped without a message.
                                            cmdNumericRandom.Parameters(1).Value = Convert.ToInt32(rowDict("順位"))
                                            Dim re As Integer = cmdNumericRandom.ExecuteNonQuery()
                                        Catch
                                        End Try

                                    ElseIf hasSf7 AndAlso rowDict.ContainsKey("出荷先") AndAlso Not IsDBNull(rowDict("出荷先")) Then
                                        Try
                                            cmdTextRandomSf7.Parameters(0).Value = r
                                            cmdTextRandomSf7.Parameters(1).Value = rowDict("出荷先").ToString()
                                            Dim re As Integer = cmdTextRandomSf7.ExecuteNonQuery()
                                        Catch
                                        End Try

                                    ElseIf hasShohin AndAlso rowDict.ContainsKey("アイテム") AndAlso Not IsDBNull(rowDict("アイテム")) Then
                                        Try
                                            cmdTextRandomShohin.Parameters(0).Value = r
                                            cmdTextRandomShohin.Parameters(1).Value = rowDict("アイテム").ToString()
                                            Dim re As Integer = cmdTextRandomShohin.ExecuteNonQuery()
                                        Catch
                                        End Try
                                    End If
                                Next
                                ' Commit follows the loop even when some rows failed, because
                                ' per-row errors were swallowed above.
                                tx.Commit()
                            Catch ex As Exception
                                ' The rethrow sends the error to the Catch around this table,
                                ' which shows it; the outer loop then moves on to the next table.
                                tx.Rollback()
                                Throw
                            Finally
                                cmdNumericRandom.Dispose()
                                cmdTextRandomSf7.Dispose()
                                cmdTextRandomShohin.Dispose()
                            End Try
                            cn.Close()
                        End Using
                    Catch ex As Exception
                        MsgBox("乱数追加エラー: " & ex.Message)
                    End Try

                End If

            Next

        Catch ex As Exception
            ' Reached only by errors outside the per-table Try blocks, such as a failing catalog
            ' connection; the remaining tables are then not handled.
            MsgBox("乱数追加エラー: " & ex.Message)
        Finally
            If cat IsNot Nothing Then Marshal.ReleaseComObject(cat)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a TEXT(10) judgement column to each existing one of the six summary tables, choosing
    ''' E判定, I判定 or 判定 from the table name; every failure is ignored.
    ''' </summary>
    Public Sub T150_T160に判定を追加()

        '------------------------------------------------------------------------
        ' 判定列を追加する対象テーブル一覧
        ' （存在しない/システムテーブルは Search_Table でスキップ）
        '------------------------------------------------------------------------
        Dim targetTables() As String = {
            "T150_B単位出荷E集計",
            "T150_B単位出荷I集計",
            "T150_C単位出荷E集計",
            "T150_C単位出荷I集計",
            "T160_全出荷E集計",
            "T160_全出荷I集計"
        }

        '------------------------------------------------------------------------
        ' DBパス未設定なら処理中止
        '------------------------------------------------------------------------
        If String.IsNullOrWhiteSpace(K1.MyDB) Then
            MsgBox("DBパスが未設定のため判定列追加を中止します。")
            Exit Sub
        End If

        '------------------------------------------------------------------------
        ' テーブル毎に判定列を追加
        ' テーブル名に応じ 判定/E判定/I判定 を選択し存在しなければ追加
        ' 追加・存在確認失敗は致命的でないため無視して継続
        '------------------------------------------------------------------------
        For Each Table名 In targetTables
            ' Search_Table opens its own catalog for each name; a table not found is skipped.
            If Not Search_Table(Table名) Then
                ' スキップ
            Else
                Try
                    ' テーブル内列確認用 OleDb 接続
                    Using cn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                        cn.Open()

                        ' 判定列決定
                        Dim ColumnName As String = "判定"
                        ' The E test runs first: "T150_B単位出荷E集計" contains "E集計" and gets E判定,
                        ' "T160_全出荷I集計" gets I判定. Each of the six listed names contains one of the
                        ' two, so the plain 判定 default is not reached for them.
                        If Table名.IndexOf("E集計", StringComparison.OrdinalIgnoreCase) >= 0 Then
                            ColumnName = "E判定"
                        ElseIf Table名.IndexOf("I集計", StringComparison.OrdinalIgnoreCase) >= 0 Then
                            ColumnName = "I判定"
                        End If

                        ' 既存列確認
                        Dim hasIsHantei As Boolean = False
                        ' The schema-only query reads the column list without rows, and the name
                        ' comparison ignores case.
                        Using checkCmd As New OleDb.OleDbCommand($"SELECT * FROM [{Table名}] WHERE 1=0", cn)
                            Using reader As OleDb.OleDbDataReader = checkCmd.ExecuteReader(CommandBehavior.SchemaOnly)
                                Dim dt As DataTable = reader.GetSchemaTable()
                                If dt IsNot Nothing Then
                                    For Each row As DataRow In dt.Rows
                                        If String.Equals(row("ColumnName").ToString(), ColumnName, StringComparison.OrdinalIgnoreCase) Then
                                            hasIsHantei = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End Using
                        End Using

                        ' 存在しなければ追加（失敗しても無視）
                        If Not hasIsHantei Then
                            Try
                                ' An ADD failure is swallowed, so a locked or read-only table is
                                ' left without the column and no message appears.
                                Using alter As New OleDb.OleDbCommand($"ALTER TABLE [{Table名}] ADD COLUMN [{ColumnName}] TEXT(10)", cn)
                                    alter.ExecuteNonQuery()
                                End Using
                            Catch ex As Exception
                            End Try
                        End If

                        cn.Close()
                    End Using
                Catch ex As Exception
                End Try
            End If


        Next

    End Sub

    ''' <summary>
    ''' Sets E判定 to Yes or No on every row of Table名 by comparing 乱数 with a threshold, and writes
    ''' ECHK to show which case was used. The table needs 乱数 and E判定 already, from 乱数追加 and from
    ''' T150_T160に判定を追加 or the Rename method.
    ''' </summary>
    Public Sub T160_全出荷E集計作成(Table名 As String, 計算条件 As Integer, 計算E数 As Integer, E採用判定値 As Double)

        Dim E採用判定値1 As Double
        Dim MySQL = ""

        '------------------------------------------------------------------------
        ' ECHK列を作成（既存なら無視）
        '------------------------------------------------------------------------
        Try
            Using tableConn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                tableConn.Open()
                Try
                    ' ECHK is created as TEXT(1) when missing; any ADD failure, including an
                    ' existing column, is ignored.
                    Using cmdAddColumn As New OleDb.OleDbCommand($"ALTER TABLE [{Table名}] ADD COLUMN [ECHK] TEXT(1)", tableConn)
                        cmdAddColumn.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既存列追加失敗は無視
                End Try
                tableConn.Close()
            End Using
        Catch
            ' DB接続失敗は無視
        End Try

        '------------------------------------------------------------------------
        ' E採用判定値から判定
        '------------------------------------------------------------------------
        If E採用判定値 > 1 Then
            ' A value above 1 means more than every row: 1.5 gives the threshold 0.5, rows whose
            ' 乱数 is at most 0.5 get Yes, and ECHK gets "*". T350_計算対象作成 handles such a run by
            ' building the A copy with the same reduced threshold.
            E採用判定値1 = E採用判定値 - 1
            ' The threshold is joined into the SQL text as a number; SQL実行 shows and rethrows any
            ' error.
            MySQL = "UPDATE [" & Table名 & "] SET [E判定] = IIf([乱数] <= " & E採用判定値1 & ", 'Yes', 'No')," & "[ECHK] = '*';"
        Else
            ' A value of 1 or below is used as is: 0.3 marks rows whose 乱数 is at most 0.3 as Yes,
            ' and since 乱数追加 writes values below 1, a value of 1 puts every written 乱数 under the
            ' threshold. ECHK is set to an empty string.
            E採用判定値1 = E採用判定値
            MySQL = "UPDATE [" & Table名 & "] SET [E判定] = IIf([乱数] <= " & E採用判定値1 & ", 'Yes', 'No')," & "[ECHK] = '';"
        End If
        SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Same steps as T160_全出荷E集計作成, for I判定 and ICHK.
    ''' </summary>
    Public Sub T160_全出荷I集計作成(Table名 As String, 計算条件 As Integer, 計算I数 As Integer, I採用判定値 As Double)

        Dim I採用判定値1 As Double
        Dim MySQL = ""

        '------------------------------------------------------------------------
        ' ICHK列を作成（既存なら無視）
        '------------------------------------------------------------------------
        Try
            Using tableConn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                tableConn.Open()
                Try
                    Using cmdAddColumn As New OleDb.OleDbCommand($"ALTER TABLE [{Table名}] ADD COLUMN [ICHK] TEXT(1)", tableConn)
                        cmdAddColumn.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既存列追加失敗は無視
                End Try
                tableConn.Close()
            End Using
        Catch
            ' DB接続失敗は無視
        End Try

        '------------------------------------------------------------------------
        ' I採用判定値から判定
        '------------------------------------------------------------------------
        If I採用判定値 > 1 Then
            ' e.g. 1.25 gives the threshold 0.25 and sets ICHK to "*".
            I採用判定値1 = I採用判定値 - 1
            MySQL = "UPDATE [" & Table名 & "] SET [I判定] = IIf([乱数] <= " & I採用判定値1 & ", 'Yes', 'No')," & "[ICHK] = '*';"
        Else
            I採用判定値1 = I採用判定値
            MySQL = "UPDATE [" & Table名 & "] SET [I判定] = IIf([乱数] <= " & I採用判定値1 & ", 'Yes', 'No')," & "[ICHK] = '';"
        End If
        SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Returns the names in requiredColumns that the table lacks, in their given order. An empty
    ''' table name or any error returns requiredColumns unchanged, so every name then counts as
    ''' missing.
    ''' </summary>
    Public Function GetMissingColumns(tableName As String, requiredColumns() As String) As String()

        If String.IsNullOrWhiteSpace(tableName) Then
            Return requiredColumns
        End If

        Try
            ' テーブル名のパラメータは使えないため、信頼できる入力に限定すること
            Using conn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";")
                conn.Open()
                Using cmd As New OleDb.OleDbCommand($"SELECT * FROM [{tableName}] WHERE 1=0", conn)
                    Using reader As OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                        Dim schema As System.Data.DataTable = reader.GetSchemaTable()
                        ' The set ignores case, so an entry "gpl" in requiredColumns is satisfied
                        ' by a column named "GPL".
                        Dim existing As New Generic.HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                        If schema IsNot Nothing Then
                            For Each row As System.Data.DataRow In schema.Rows
                                existing.Add(CStr(row("ColumnName")))
                            Next
                        End If

                        Dim missing As New Generic.List(Of String)
                        For Each col As String In requiredColumns
                            ' Entries are checked one by one, so a missing name listed twice
                            ' appears twice in the result.
                            If Not existing.Contains(col) Then missing.Add(col)
                        Next
                        Return missing.ToArray()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show("列チェックエラー: " & ex.Message)
            Return requiredColumns
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds T350_計算対象 for run 進行連番 from T200 and the judgement columns of the T160 tables. The
    ''' two thresholds choose one of four join plans, and a value above 1 adds copies of rows whose
    ''' 出荷先 or アイテム carries an 'A' suffix.
    ''' </summary>
    Public Sub T350_計算対象作成(進行連番 As Integer, E採用判定値 As Double, I採用判定値 As Double)

        ' 事前に関連する作成済みテーブルを削除
        DEL_table("T350*")

        ' テーブル作成（フィールド定義を一本化）
        K1.MySQL = "CREATE TABLE T350_計算対象 ("
        ' DEL_table("T350*") removes every table whose name starts with T350 before the CREATE, so
        ' CREATE TABLE does not fail on an existing table. GPLEランク and GPLIランク are created empty
        ' here and filled later by T360 and T370.
        K1.MySQL &= "進行連番 INTEGER, "
        K1.MySQL &= "GPLEランク TEXT(10), "
        K1.MySQL &= "GPLIランク TEXT(10), "
        K1.MySQL &= "行連番 INTEGER, "
        K1.MySQL &= "出荷先 TEXT(20), "
        K1.MySQL &= "アイテム TEXT(20), "
        K1.MySQL &= "G行 DOUBLE, "
        K1.MySQL &= "Gバ DOUBLE, "
        K1.MySQL &= "Gケ DOUBLE, "
        K1.MySQL &= "GPL DOUBLE, "
        K1.MySQL &= "G容 DOUBLE, "
        K1.MySQL &= "G重 DOUBLE)"
        SQL実行(K1.MySQL)

        ' 1. 採用判定率がすべて100以下なら
        If E採用判定値 <= 1 And I採用判定値 <= 1 Then
            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計 ON T200.アイテム = T160_全出荷I集計.アイテム "
            K1.MySQL &= "WHERE T160_全出荷E集計.E判定 = 'Yes' AND T160_全出荷I集計.I判定 = 'Yes';"
            SQL実行(K1.MySQL)
        End If

        ' 2. E採用判定値が100を超える場合のSQL
        If E採用判定値 > 1 And I採用判定値 <= 1 Then
            ' E above 1, e.g. 1.4, gives 0.4 as the threshold for the A copy of the E table.
            Dim E採用判定値1 As Double = E採用判定値 - 1
            T160_全出荷E集計A作成(E採用判定値1)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            ' The first insert adds, for each T200 row whose 出荷先 is Yes in the A copy and whose
            ' アイテム is Yes, a second row with 'A' appended to 出荷先, e.g. "S01" becomes "S01A", so
            ' T360 later ranks it as a separate destination.
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先 & 'A', T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計A ON T200.出荷先 = T160_全出荷E集計A.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計 ON T200.アイテム = T160_全出荷I集計.アイテム "
            K1.MySQL &= "WHERE T160_全出荷E集計A.E判定 = 'Yes' AND T160_全出荷I集計.I判定 = 'Yes';"
            SQL実行(K1.MySQL)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計 ON T200.アイテム = T160_全出荷I集計.アイテム "
            ' The second insert keeps every row whose アイテム is Yes without looking at E判定, so every
            ' destination appears once and those marked Yes in the A copy appear twice.
            K1.MySQL &= "WHERE T160_全出荷I集計.I判定 = 'Yes';"
            SQL実行(K1.MySQL)
        End If

        ' 3. I採用判定値が100を超える場合のSQL
        If E採用判定値 <= 1 And I採用判定値 > 1 Then
            Dim I採用判定値1 As Double = I採用判定値 - 1
            T160_全出荷I集計A作成(I採用判定値1)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム & 'A', T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計A ON T200.アイテム = T160_全出荷I集計A.アイテム "
            K1.MySQL &= "WHERE T160_全出荷I集計A.I判定 = 'Yes' AND T160_全出荷E集計.E判定 = 'Yes';"
            SQL実行(K1.MySQL)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計 ON T200.アイテム = T160_全出荷I集計.アイテム "
            K1.MySQL &= "WHERE T160_全出荷E集計.E判定 = 'Yes';"
            SQL実行(K1.MySQL)
        End If

        ' --- 追加: E採用判定値とI採用判定値が両方100を超える場合のSQL ---
        If E採用判定値 > 1 And I採用判定値 > 1 Then
            ' When both thresholds are above 1, both A copies are built before any insert runs.
            Dim I採用判定値1 As Double = I採用判定値 - 1
            T160_全出荷I集計A作成(I採用判定値1)

            Dim E採用判定値1 As Double = E採用判定値 - 1
            T160_全出荷E集計A作成(E採用判定値1)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム & 'A', T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計A ON T200.アイテム = T160_全出荷I集計A.アイテム "
            K1.MySQL &= "WHERE T160_全出荷I集計A.I判定 = 'Yes' AND T160_全出荷E集計.E判定 = 'Yes';"
            SQL実行(K1.MySQL)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先 & 'A', T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            K1.MySQL &= "FROM (T200 INNER JOIN T160_全出荷E集計A ON T200.出荷先 = T160_全出荷E集計A.出荷先) "
            K1.MySQL &= "INNER JOIN T160_全出荷I集計 ON T200.アイテム = T160_全出荷I集計.アイテム "
            K1.MySQL &= "WHERE T160_全出荷E集計A.E判定 = 'Yes' AND T160_全出荷I集計.I判定 = 'Yes';"
            SQL実行(K1.MySQL)

            K1.MySQL = "INSERT INTO T350_計算対象 (進行連番, 行連番, 出荷先, アイテム, G行, Gバ, Gケ, GPL, G容, G重) "
            K1.MySQL &= "SELECT " & 進行連番 & ", T200.行連番, T200.出荷先, T200.アイテム, T200.G行, T200.Gバ, T200.Gケ, T200.GPL, T200.G容, T200.G重 "
            ' The last insert copies every T200 row with no join or filter, so in this case each
            ' T200 row appears at least once.
            K1.MySQL &= "FROM T200;"
            SQL実行(K1.MySQL)

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds T160_全出荷E集計A as a copy of T160_全出荷E集計, judges its E判定 again against E採用判定値A and
    ''' sets ECHK to "*" on every row.
    ''' </summary>
    Public Sub T160_全出荷E集計A作成(E採用判定値A As Double)
        If Search_Table("T160_全出荷E集計A") Then
            ' DEL_table matches by prefix, so this also drops any table whose name starts with
            ' T160_全出荷E集計A.
            DEL_table("T160_全出荷E集計A")
        End If

        ' SELECT INTO copies columns and rows, including 乱数, so the A copy is judged on the same
        ' random values as the base table.
        K1.MySQL = "SELECT * INTO [T160_全出荷E集計A] FROM [T160_全出荷E集計]"
        SQL実行(K1.MySQL)

        ' e.g. E採用判定値A = 0.4 gives Yes to rows whose 乱数 is at most 0.4 and No to the rest.
        K1.MySQL = "UPDATE [T160_全出荷E集計A] SET [E判定] = IIf([乱数] <= " & E採用判定値A & ", 'Yes', 'No'), [ECHK] = '*';"
        SQL実行(K1.MySQL)

    End Sub

    Public Sub T160_全出荷I集計A作成(I採用判定値A As Double)
        If Search_Table("T160_全出荷I集計A") Then
            DEL_table("T160_全出荷I集計A")
        End If

        K1.MySQL = "SELECT * INTO [T160_全出荷I集計A] FROM [T160_全出荷I集計]"
        SQL実行(K1.MySQL)

        K1.MySQL = "UPDATE [T160_全出荷I集計A] SET [I判定] = IIf([乱数] <= " & I採用判定値A & ", 'Yes', 'No');"
        SQL実行(K1.MySQL)
    End Sub


    ''' <summary>
    ''' Groups T350_計算対象 by 出荷先 into T360_全出荷E集計, ranks each destination by its cumulative share of
    ''' GPL and copies the rank into T350_計算対象.GPLEランク. T350_計算対象 must be filled first; a zero or
    ''' unreadable total stops with a message before any rank is written.
    ''' </summary>
    Public Sub T360_Eランク付け()

        ' 既存生成テーブルを削除
        DEL_table("T360*")

        ' 出荷先ごとの合計GPLを集計テーブルに格納
        K1.MySQL = "SELECT 出荷先, Sum(GPL) AS GPL合計 INTO [T360_全出荷E集計] FROM T350_計算対象 GROUP BY 出荷先"
        ' DEL_table("T360*") above has removed the old table, so SELECT INTO can create it again.
        SQL実行(K1.MySQL)

        ' ランク列を追加（存在すれば例外を握り潰し）
        Try
            Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                conn.Open()
                ' SELECT INTO made the table with only 出荷先 and GPL合計, so the rank column is added
                ' here; a failure is ignored.
                Using addCmd As New OleDb.OleDbCommand("ALTER TABLE [T360_全出荷E集計] ADD COLUMN [GPLEランク] TEXT(10)", conn)
                    addCmd.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' 列既存
        End Try

        ' 接続文字列
        Dim connStr As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};"

        ' 全体GPL合計の取得
        Dim T360GPL合計 As Double = 0
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()
                ' This grand total is the divisor for every cumulative share below.
                Using cmd As New OleDb.OleDbCommand("SELECT Sum(GPL合計) FROM [T360_全出荷E集計]", conn)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        T360GPL合計 = Convert.ToDouble(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T400_ランク付け: GPL合計取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' Stopping on a zero total avoids a division by zero and leaves T350_計算対象 unchanged.
        If T360GPL合計 = 0 Then
            MsgBox("T400_ランク付け: T360_全出荷E集計 の GPL合計が 0 です。処理を中止します。")
            Exit Sub
        End If

        ' ランク境界値設定
        K1.EIQ_A1ランク = 50
        K1.EIQ_A2ランク = 20
        K1.EIQ_Bランク = 15
        K1.EIQ_Cランク = 10
        K1.EIQ_Dランク = 5

        ' The bounds are cumulative percentages: 50, 70, 85 and 95.
        Dim EランクA1終了 As Double = K1.EIQ_A1ランク
        Dim EランクA2終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク
        Dim EランクB終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク + K1.EIQ_Bランク
        Dim EランクC終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク + K1.EIQ_Bランク + K1.EIQ_Cランク
        Dim EランクD終了 As Double = 100

        ' ランク更新処理（連続GPL合計が累積率を超えたらランク変更）
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()

                Dim GPL合計 As Double = 0

                ' Sorting by GPL合計 descending gives the largest destinations the first ranks; ties
                ' come out in whatever order the engine returns them.
                Using cmdSelect As New OleDb.OleDbCommand("SELECT 出荷先, GPL合計 FROM [T360_全出荷E集計] ORDER BY GPL合計 DESC", conn)
                    Using reader As OleDb.OleDbDataReader = cmdSelect.ExecuteReader()
                        ' パラメータを一度だけ作る
                        Dim cmdUpdate As New OleDb.OleDbCommand("UPDATE [T360_全出荷E集計] SET [GPLEランク] = ? WHERE [出荷先] = ?", conn)
                        cmdUpdate.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 10))
                        ' The key parameter length 20 matches the TEXT(20) 出荷先 column of
                        ' T350_計算対象.
                        cmdUpdate.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 20))

                        While reader.Read()
                            Dim key As String = reader("出荷先").ToString()
                            Dim itemGPL As Double = If(IsDBNull(reader("GPL合計")), 0, Convert.ToDouble(reader("GPL合計")))
                            GPL合計 += itemGPL

                            ' The rank follows the running total including this row: with a total
                            ' of 100 and GPL合計 values 40, 25, 20, 10 and 5 the shares are 40, 65,
                            ' 85, 95 and 100, giving A1, A2, B, C and D. A share exactly on a
                            ' bound stays in the rank ending there, as 85 does in B.
                            Dim accumulatedRate As Double = (GPL合計 / T360GPL合計) * 100

                            Dim rank As String
                            If accumulatedRate <= EランクA1終了 Then
                                rank = "GPLE_A1"
                            ElseIf accumulatedRate <= EランクA2終了 Then
                                rank = "GPLE_A2"
                            ElseIf accumulatedRate <= EランクB終了 Then
                                rank = "GPLE_B"
                            ElseIf accumulatedRate <= EランクC終了 Then
                                rank = "GPLE_C"
                            Else
                                rank = "GPLE_D"
                            End If

                            cmdUpdate.Parameters(0).Value = rank
                            cmdUpdate.Parameters(1).Value = key
                            cmdUpdate.ExecuteNonQuery()
                        End While

                        cmdUpdate.Dispose()
                    End Using

                End Using

                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T400_ランク付け: ランク更新エラー: " & ex.Message)
            Exit Sub
        End Try

        ' 計算対象へランク情報を反映
        ' テーブルにランク列を追加（存在すればエラーを無視）
        Try
            Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                conn.Open()
                Try
                    ' T350_計算対象作成 already creates this column, so for its table the ADD fails and
                    ' is ignored; it only adds the column to a T350_計算対象 made another way.
                    Using addCmd As New OleDb.OleDbCommand("ALTER TABLE [T350_計算対象] ADD COLUMN [GPLEランク] TEXT(10)", conn)
                        addCmd.ExecuteNonQuery()
                    End Using
                Catch
                    ' 列既存
                End Try
            End Using
        Catch
            ' 接続エラー無視
        End Try

        ' The INNER JOIN writes a rank to every T350 row with a non-null 出荷先, because T360 was
        ' grouped from the same rows.
        K1.MySQL = "UPDATE [T350_計算対象] INNER JOIN [T360_全出荷E集計] ON [T350_計算対象].出荷先 = [T360_全出荷E集計].出荷先 SET [T350_計算対象].[GPLEランク] = [T360_全出荷E集計].[GPLEランク];"
        SQL実行(K1.MySQL)

    End Sub

    ''' <summary>
    ''' Same steps as T360_Eランク付け, grouped by アイテム into T370_全出荷I集計, with ranks GPLI_A1 to GPLI_D
    ''' written to T350_計算対象.GPLIランク.
    ''' </summary>
    Public Sub T370_Iランク付け()

        DEL_table("T370*")

        ' Suffixed items such as "X01A" from T350_計算対象作成 form their own groups and receive their
        ' own rank.
        K1.MySQL = "SELECT アイテム, Sum(GPL) AS GPL合計 INTO [T370_全出荷I集計] FROM T350_計算対象 GROUP BY アイテム"
        SQL実行(K1.MySQL)

        Try
            Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                conn.Open()
                Using addCmd As New OleDb.OleDbCommand("ALTER TABLE [T370_全出荷I集計] ADD COLUMN [GPLIランク] TEXT(10)", conn)
                    addCmd.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' 列既存
        End Try

        ' 接続文字列
        Dim connStr As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};"

        ' 全体GPL合計の取得
        Dim T370GPL合計 As Double = 0
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()
                Using cmd As New OleDb.OleDbCommand("SELECT Sum(GPL合計) FROM [T370_全出荷I集計]", conn)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        T370GPL合計 = Convert.ToDouble(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T370_Iランク付け: GPL合計取得エラー: " & ex.Message)
            Exit Sub
        End Try

        If T370GPL合計 = 0 Then
            MsgBox("T370_Iランク付け: T370_全出荷I集計 の GPL合計が 0 です。処理を中止します。")
            Exit Sub
        End If

        ' ランク境界値設定
        K1.EIQ_A1ランク = 50
        ' The same cumulative bounds as the E ranking are written back to K1 here.
        K1.EIQ_A2ランク = 20
        K1.EIQ_Bランク = 15
        K1.EIQ_Cランク = 10
        K1.EIQ_Dランク = 5

        Dim IランクA1終了 As Double = K1.EIQ_A1ランク
        Dim IランクA2終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク
        Dim IランクB終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク + K1.EIQ_Bランク
        Dim IランクC終了 As Double = K1.EIQ_A1ランク + K1.EIQ_A2ランク + K1.EIQ_Bランク + K1.EIQ_Cランク
        Dim IランクD終了 As Double = 100

        ' ランク更新処理
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()

                Dim GPL合計 As Double = 0

                Using cmdSelect As New OleDb.OleDbCommand("SELECT アイテム, GPL合計 FROM [T370_全出荷I集計] ORDER BY GPL合計 DESC", conn)
                    Using reader As OleDb.OleDbDataReader = cmdSelect.ExecuteReader()
                        ' パラメータを一度だけ作る
                        Dim cmdUpdate As New OleDb.OleDbCommand("UPDATE [T370_全出荷I集計] SET [GPLIランク] = ? WHERE [アイテム] = ?", conn)
                        cmdUpdate.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 10))
                        cmdUpdate.Parameters.Add(New OleDb.OleDbParameter("?", OleDb.OleDbType.VarChar, 20))

                        While reader.Read()
                            Dim key As String = reader("アイテム").ToString()
                            Dim itemGPL As Double = If(IsDBNull(reader("GPL合計")), 0, Convert.ToDouble(reader("GPL合計")))
                            GPL合計 += itemGPL

                            ' e.g. with a total of 200, an item whose running total reaches 150
                            ' has a share of 75 and gets GPLI_B.
                            Dim accumulatedRate As Double = (GPL合計 / T370GPL合計) * 100

                            Dim rank As String
                            If accumulatedRate <= IランクA1終了 Then
                                rank = "GPLI_A1"
                            ElseIf accumulatedRate <= IランクA2終了 Then
                                rank = "GPLI_A2"
                            ElseIf accumulatedRate <= IランクB終了 Then
                                rank = "GPLI_B"
                            ElseIf accumulatedRate <= IランクC終了 Then
                                rank = "GPLI_C"
                            Else
                                rank = "GPLI_D"
                            End If

                            cmdUpdate.Parameters(0).Value = rank
                            cmdUpdate.Parameters(1).Value = key
                            cmdUpdate.ExecuteNonQuery()
                        End While

                        cmdUpdate.Dispose()
                    End Using
                End Using

                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T370_Iランク付け: ランク更新エラー: " & ex.Message)
            Exit Sub
        End Try

        ' 既存列があれば無視してランク列を追加し、計算対象に反映
        Try
            Using conn As New OleDb.OleDbConnection($"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={K1.MyDB};")
                conn.Open()
                Try
                    Using addCmd As New OleDb.OleDbCommand("ALTER TABLE [T350_計算対象] ADD COLUMN [GPLIランク] TEXT(10)", conn)
                        addCmd.ExecuteNonQuery()
                    End Using
                Catch
                    ' 列既存
                End Try
            End Using
        Catch
            ' 接続エラー無視
        End Try

        ' Rows whose アイテム is null find no match and keep an empty GPLIランク.
        K1.MySQL = "UPDATE [T350_計算対象] INNER JOIN [T370_全出荷I集計] ON [T350_計算対象].アイテム = [T370_全出荷I集計].アイテム SET [T350_計算対象].[GPLIランク] = [T370_全出荷I集計].[GPLIランク];"
        SQL実行(K1.MySQL)

    End Sub

    ''' <summary>
    ''' Groups T350_計算対象 by the pair of ranks into the new table T400_ランク集計, after T360 and T370
    ''' have written those ranks.
    ''' </summary>
    Public Sub T400_ランク集計()
        '進行連番・ランク別の集計
        K1.MySQL = "SELECT T350_計算対象.進行連番, " _
        & "T350_計算対象.GPLEランク, " _
        & "T350_計算対象.GPLIランク, " _
        & "Count(T350_計算対象.行連番) AS 行数, " _
        & "Sum(T350_計算対象.G行) AS 出庫回数, " _
        & "Sum(T350_計算対象.Gバ) AS バラ数, " _
        & "Sum(T350_計算対象.Gケ) AS ケース数, " _
        & "Sum(T350_計算対象.GPL) AS PL数, " _
        & "Sum(T350_計算対象.G容) AS 容積, " _
        & "Sum(T350_計算対象.G重) AS 重量 " _
        & "FROM T350_計算対象 " _
        & "GROUP BY T350_計算対象.進行連番, " _
            & "T350_計算対象.GPLEランク, " _
            & "T350_計算対象.GPLIランク;"
        SQL実行(K1.MySQL)
        'Iランク別アイテム数
        K1.MySQL = "SELECT T370_全出荷I集計.GPLIランク, " _
        & "Count(T370_全出荷I集計.[アイテム]) AS アイテム数 " _
        & "FROM T370_全出荷I集計 " _
        & "GROUP BY T370_全出荷I集計.GPLIランク;"
        SQL実行(K1.MySQL)
        '行数・バラ数の合計
        K1.MySQL = "SELECT Count(T350_計算対象.行連番) AS 行数, " _
        & "Sum(T350_計算対象.Gバ) AS バラ数 " _
        & "FROM T350_計算対象;"
        SQL実行(K1.MySQL)

        ' SELECT INTO fails when T400_ランク集計 already exists, and SQL実行 then shows and rethrows;
        ' this method drops no old table. Rows with a null rank form groups of their own.
        K1.MySQL = "SELECT
                    T350_計算対象.GPLEランク,
                    T350_計算対象.GPLIランク,
                    Count(T350_計算対象.行連番) AS 行数,
                    Sum(T350_計算対象.G行) AS 出庫回数,
                    Sum(T350_計算対象.Gバ) AS Gバ,
                    Sum(T350_計算対象.Gケ) AS Gケ,
                    Sum(T350_計算対象.GPL) AS GPL,
                    Sum(T350_計算対象.G容) AS G容,
                    Sum(T350_計算対象.G重) AS G重
                INTO
                    T400_ランク集計
                FROM
                    T350_計算対象
                GROUP BY
                    T350_計算対象.GPLEランク,
                    T350_計算対象.GPLIランク;"
        SQL実行(K1.MySQL)
    End Sub

    ''' <summary>
    ''' Writes summary counts and the 5 × 5 rank matrices for run K1.進行連番 into the T500_データモデル row
    ''' whose モデル連番 equals that number. It reads T360_全出荷E集計, T370_全出荷I集計 and T800_計算対象. If any of
    ''' them is missing, the whole update stops at the first Catch.
    ''' </summary>
    Public Sub T500_データモデル更新改1()
        Dim connStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

        ' 進行連番（K1）を使用
        Dim targetId As Integer = K1.進行連番
        ' Zero means no run number is set; the method stops before reading anything.
        If targetId = 0 Then
            MsgBox("進行連番が設定されていません。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The maps turn rank names into 1 to 5; any other value, including the empty string used
        ' for a null rank, is left out of the sums.
        Dim eMap As New Dictionary(Of String, Integer) From {
            {"GPLE_A1", 1}, {"GPLE_A2", 2}, {"GPLE_B", 3}, {"GPLE_C", 4}, {"GPLE_D", 5}
        }
        Dim iMap As New Dictionary(Of String, Integer) From {
            {"GPLI_A1", 1}, {"GPLI_A2", 2}, {"GPLI_B", 3}, {"GPLI_C", 4}, {"GPLI_D", 5}
        }

        ' サマリ用
        Dim eSummary(5) As Double  ' 1-based
        ' The arrays run from 0 to 5 and 0 to 25 with slot 0 unused, so rank 1 and cell 1 sit at
        ' index 1.
        Dim iSummary(5) As Double  ' 1-based

        ' マトリクス（25個）
        Dim rowsCount(25) As Double
        ' Cells never touched stay 0, so rank pairs with no rows are written as 0 rather than left
        ' as they were.
        Dim bara(25) As Double
        Dim kase(25) As Double
        Dim pl(25) As Double
        Dim volume(25) As Double
        Dim weight(25) As Double

        ' スカラー
        Dim shukaSu As Double = 0
        Dim shoSu As Double = 0
        ' totalPL receives Count(行連番), which is written to the 行数 column below.
        Dim totalPL As Double = 0
        Dim totalBara As Double = 0

        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()

                ' 出荷先数カウント
                Using cmdE As New OleDb.OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", conn)
                    Dim resE = cmdE.ExecuteScalar()
                    If resE IsNot Nothing AndAlso Not IsDBNull(resE) Then
                        shukaSu = Convert.ToDouble(resE)
                    End If
                End Using

                ' アイテム数カウント
                Using cmdI As New OleDb.OleDbCommand("SELECT Count(*) FROM [T370_全出荷I集計]", conn)
                    Dim resI = cmdI.ExecuteScalar()
                    If resI IsNot Nothing AndAlso Not IsDBNull(resI) Then
                        shoSu = Convert.ToDouble(resI)
                    End If
                End Using

                ' 行数・総バラ（T800_計算対象）
                Using cmdRows As New OleDb.OleDbCommand("SELECT Count(行連番), Sum(Gバ) FROM [T800_計算対象]", conn)
                    Using rdr As OleDb.OleDbDataReader = cmdRows.ExecuteReader()
                        If rdr.Read() Then
                            ' Count returns 0 over no rows but Sum returns null, in which case
                            ' totalBara stays 0.
                            If Not IsDBNull(rdr(0)) Then totalPL = Convert.ToDouble(rdr(0))
                            If Not IsDBNull(rdr(1)) Then totalBara = Convert.ToDouble(rdr(1))
                        End If
                    End Using
                End Using

                ' Eランク別出荷先数（サマリ）
                Using cmdESum As New OleDb.OleDbCommand("SELECT GPLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY GPLEランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdESum.ExecuteReader()
                        While r.Read()
                            Dim keyE As String = If(IsDBNull(r(0)), "", r(0).ToString())
                            Dim cntE As Double = If(IsDBNull(r(1)), 0, Convert.ToDouble(r(1)))
                            If eMap.ContainsKey(keyE) Then eSummary(eMap(keyE)) = cntE
                        End While
                    End Using
                End Using

                ' Iランク別アイテム数（サマリ）
                Using cmdISum As New OleDb.OleDbCommand("SELECT GPLIランク, Count(アイテム) FROM [T370_全出荷I集計] GROUP BY GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdISum.ExecuteReader()
                        While r.Read()
                            Dim keyI As String = If(IsDBNull(r(0)), "", r(0).ToString())
                            Dim cntI As Double = If(IsDBNull(r(1)), 0, Convert.ToDouble(r(1)))
                            If iMap.ContainsKey(keyI) Then iSummary(iMap(keyI)) = cntI
                        End While
                    End Using
                End Using

                ' E×I マトリクス（行数、バラ、ケース、PL、容積、重量）
                Using cmdMatrix As New OleDb.OleDbCommand("SELECT GPLEランク, GPLIランク, Count(行連番) AS 行数, Sum(G行) AS 出庫回数, Sum(Gバ) AS バラ数, Sum(Gケ) AS ケース数, Sum(GPL) AS PL数, Sum(G容) AS 容積, Sum(G重) AS 重量 FROM [T800_計算対象] GROUP BY GPLEランク, GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdMatrix.ExecuteReader()
                        While r.Read()
                            Dim keyE As String = If(IsDBNull(r.Item("GPLEランク")), "", r.Item("GPLEランク").ToString())
                            Dim keyI As String = If(IsDBNull(r.Item("GPLIランク")), "", r.Item("GPLIランク").ToString())
                            ' Groups with an unknown or null rank are skipped by Continue While.
                            If Not eMap.ContainsKey(keyE) OrElse Not iMap.ContainsKey(keyI) Then Continue While
                            ' The cell index is (E − 1) × 5 + I: GPLE_B (3) with GPLI_A2 (2) gives
                            ' 2 × 5 + 2 = 12, written to 行数12, バラ数12 and so on; GPLE_A1 with
                            ' GPLI_A1 is 1 and GPLE_D with GPLI_D is 25.
                            Dim idx As Integer = (eMap(keyE) - 1) * 5 + iMap(keyI)
                            rowsCount(idx) = If(IsDBNull(r.Item("行数")), 0, Convert.ToDouble(r.Item("行数")))
                            bara(idx) = If(IsDBNull(r.Item("バラ数")), 0, Convert.ToDouble(r.Item("バラ数")))
                            kase(idx) = If(IsDBNull(r.Item("ケース数")), 0, Convert.ToDouble(r.Item("ケース数")))
                            pl(idx) = If(IsDBNull(r.Item("PL数")), 0, Convert.ToDouble(r.Item("PL数")))
                            volume(idx) = If(IsDBNull(r.Item("容積")), 0, Convert.ToDouble(r.Item("容積")))
                            weight(idx) = If(IsDBNull(r.Item("重量")), 0, Convert.ToDouble(r.Item("重量")))
                        End While
                    End Using
                End Using

                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T500_データモデル更新改: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' WHERE句で進行連番を参照（モデル連番=targetId）
        Dim where As String = " WHERE [モデル連番]=" & targetId

        ' UPDATE サマリ
        Try
            ' Values go into the SQL as text. If no T500 row has this モデル連番, every UPDATE changes
            ' nothing and raises no error.
            K1.MySQL = "UPDATE [T500_データモデル] SET 出荷先数=" & shukaSu & ", アイテム数=" & shoSu &
                ", バラ数量=" & totalBara & ", 行数=" & totalPL &
                ", E1=" & eSummary(1) & ", E2=" & eSummary(2) & ", E3=" & eSummary(3) & ", E4=" & eSummary(4) & ", E5=" & eSummary(5) &
                ", I1=" & iSummary(1) & ", I2=" & iSummary(2) & ", I3=" & iSummary(3) & ", I4=" & iSummary(4) & ", I5=" & iSummary(5) &
                where
            ' Each UPDATE is sent on its own with no transaction, so an error stops the rest while
            ' the statements already run stay written.
            SQL実行(K1.MySQL)

            ' 行数（行数01..25）
            Dim sb As New System.Text.StringBuilder()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                ' i.ToString("00") pads to two digits, so i = 7 builds "行数07=" followed by the
                ' value.
                sb.Append("行数" & i.ToString("00") & "=" & rowsCount(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' バラ数
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("バラ数" & i.ToString("00") & "=" & bara(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' ケース数
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("ケース" & i.ToString("00") & "=" & kase(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' PL数
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("PL" & i.ToString("00") & "=" & pl(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 容積
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("容積" & i.ToString("00") & "=" & volume(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 重量
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("重量" & i.ToString("00") & "=" & weight(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())
        Catch ex As Exception
            MsgBox("T500_データモデル更新改: UPDATE エラー: " & ex.Message)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Same as T500_データモデル更新改1, except that the run number comes from T800_計算対象.
    ''' </summary>
    Public Sub T500_データモデル更新()
        ' アクティブな進行番号を取得（T800_計算対象 に存在する最初の連番を使用）
        Dim connStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

        ' The run number is taken from T800_計算対象; a null result or no row leaves targetId at 0,
        ' and the method then ends with no message.
        Dim targetId As Integer = 0
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()
                ' ExecuteScalar returns the first column of the first row, so when several
                ' distinct numbers exist only the one the engine lists first is used.
                Using cmd As New OleDb.OleDbCommand("SELECT DISTINCT 進行連番 FROM T800_計算対象", conn)
                    Dim res = cmd.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then targetId = Convert.ToInt32(res)
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T500更新: 進行連番取得エラー: " & ex.Message)
            Exit Sub
        End Try

        If targetId = 0 Then Exit Sub

        ' 内部マップとサマリ配列
        Dim eMap As New Dictionary(Of String, Integer) From {{"GPLE_A1",1},{"GPLE_A2",2},{"GPLE_B",3},{"GPLE_C",4},{"GPLE_D",5}}
        Dim iMap As New Dictionary(Of String, Integer) From {{"GPLI_A1",1},{"GPLI_A2",2},{"GPLI_B",3},{"GPLI_C",4},{"GPLI_D",5}}

        Dim eSummary(5) As Double
        Dim iSummary(5) As Double
        Dim rowsCount(25) As Double
        Dim bara(25) As Double
        Dim kase(25) As Double
        Dim pl(25) As Double
        Dim volume(25) As Double
        Dim weight(25) As Double

        Dim shukaSu As Double = 0
        Dim shoSu As Double = 0
        Dim totalPL As Double = 0
        Dim totalBara As Double = 0

        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()

                ' Counts
                Using cmdE As New OleDb.OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", conn)
                    Dim r = cmdE.ExecuteScalar()
                    If r IsNot Nothing AndAlso Not IsDBNull(r) Then shukaSu = Convert.ToDouble(r)
                End Using
                Using cmdI As New OleDb.OleDbCommand("SELECT Count(*) FROM [T370_全出荷I集計]", conn)
                    Dim r = cmdI.ExecuteScalar()
                    If r IsNot Nothing AndAlso Not IsDBNull(r) Then shoSu = Convert.ToDouble(r)
                End Using

                ' Rows / totals from calculation target
                Using cmdRows As New OleDb.OleDbCommand("SELECT Count(行連番), Sum(Gバ) FROM [T800_計算対象]", conn)
                    Using rdr As OleDb.OleDbDataReader = cmdRows.ExecuteReader()
                        If rdr.Read() Then
                            If Not IsDBNull(rdr.GetValue(0)) Then totalPL = Convert.ToDouble(rdr.GetValue(0))
                            If Not IsDBNull(rdr.GetValue(1)) Then totalBara = Convert.ToDouble(rdr.GetValue(1))
                        End If
                    End Using
                End Using

                ' E summary
                Using cmdESum As New OleDb.OleDbCommand("SELECT GPLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY GPLEランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdESum.ExecuteReader()
                        While r.Read()
                            ' GetValue on a null rank returns DBNull, whose ToString is an empty
                            ' string, so a null rank fails the map check and is skipped.
                            Dim key As String = r.GetValue(0).ToString()
                            Dim cnt As Double = If(IsDBNull(r.GetValue(1)), 0, Convert.ToDouble(r.GetValue(1)))
                            If eMap.ContainsKey(key) Then eSummary(eMap(key)) = cnt
                        End While
                    End Using
                End Using

                ' I summary
                Using cmdISum As New OleDb.OleDbCommand("SELECT GPLIランク, Count(アイテム) FROM [T370_全出荷I集計] GROUP BY GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdISum.ExecuteReader()
                        While r.Read()
                            Dim key As String = r.GetValue(0).ToString()
                            Dim cnt As Double = If(IsDBNull(r.GetValue(1)), 0, Convert.ToDouble(r.GetValue(1)))
                            If iMap.ContainsKey(key) Then iSummary(iMap(key)) = cnt
                        End While
                    End Using
                End Using

                ' E x I matrix (rows, bara, case, pl, volume, weight)
                Using cmdMatrix As New OleDb.OleDbCommand("SELECT GPLEランク, GPLIランク, Count(行連番) AS 行数, Sum(G行) AS 出庫回数, Sum(Gバ) AS バラ数, Sum(Gケ) AS ケース数, Sum(GPL) AS PL数, Sum(G容) AS 容積, Sum(G重) AS 重量 FROM [T800_計算対象] GROUP BY GPLEランク, GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdMatrix.ExecuteReader()
                        While r.Read()
                            Dim eKey As String = If(IsDBNull(r("GPLEランク")), "", r("GPLEランク").ToString())
                            Dim iKey As String = If(IsDBNull(r("GPLIランク")), "", r("GPLIランク").ToString())
                            If Not eMap.ContainsKey(eKey) OrElse Not iMap.ContainsKey(iKey) Then Continue While
                            ' Same cell layout as in T500_データモデル更新改1, e.g. GPLE_C with GPLI_B
                            ' gives 3 × 5 + 2 = 17.
                            Dim idx As Integer = (eMap(eKey) - 1) * 5 + iMap(iKey)
                            rowsCount(idx) = If(IsDBNull(r("行数")), 0, Convert.ToDouble(r("行数")))
                            bara(idx) = If(IsDBNull(r("バラ数")), 0, Convert.ToDouble(r("バラ数")))
                            kase(idx) = If(IsDBNull(r("ケース数")), 0, Convert.ToDouble(r("ケース数")))
                            pl(idx) = If(IsDBNull(r("PL数")), 0, Convert.ToDouble(r("PL数")))
                            volume(idx) = If(IsDBNull(r("容積")), 0, Convert.ToDouble(r("容積")))
                            weight(idx) = If(IsDBNull(r("重量")), 0, Convert.ToDouble(r("重量")))
                        End While
                    End Using
                End Using

                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T500更新: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' WHERE句で対象行を参照
        Dim where As String = " WHERE [モデル連番]=" & targetId

        ' Update summary fields
        Try
            K1.MySQL = "UPDATE [T500_データモデル] SET 出荷先数=" & shukaSu & ", アイテム数=" & shoSu &
                ", バラ数量=" & totalBara & ", 行数=" & totalPL &
                ", E1=" & eSummary(1) & ", E2=" & eSummary(2) & ", E3=" & eSummary(3) & ", E4=" & eSummary(4) & ", E5=" & eSummary(5) &
                ", I1=" & iSummary(1) & ", I2=" & iSummary(2) & ", I3=" & iSummary(3) & ", I4=" & iSummary(4) & ", I5=" & iSummary(5) &
                where
            SQL実行(K1.MySQL)

            ' Update 25 vector sets using StringBuilder to avoid long string concatenations
            Dim sb As New System.Text.StringBuilder()

            ' 行数01..25
            sb.Append("UPDATE [T500_データモデル] SET ")
            ' The six blocks write 25 columns each, from 行数01 through 重量25, each block in its own
            ' UPDATE statement.
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("行数" & i.ToString("00") & "=" & rowsCount(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' バラ数01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("バラ数" & i.ToString("00") & "=" & bara(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' ケース01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("ケース" & i.ToString("00") & "=" & kase(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' PL01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("PL" & i.ToString("00") & "=" & pl(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 容積01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("容積" & i.ToString("00") & "=" & volume(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 重量01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("重量" & i.ToString("00") & "=" & weight(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())
        Catch ex As Exception
            MsgBox("T500更新: UPDATE エラー: " & ex.Message)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Same as T500_データモデル更新, except that the run number, the row count and the matrix come from
    ''' T350_計算対象 instead of T800_計算対象.
    ''' </summary>
    Public Sub T500_データモデル更新1()
        Dim connStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & K1.MyDB & ";"

        ' アクティブな進行番号を取得（T350_計算対象 に存在する最初の連番を使用）
        Dim targetId As Integer = 0
        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()
                ' T350_計算対象作成 writes one 進行連番 into every row it inserts, so the first value
                ' returned is the only one present.
                Using cmd As New OleDb.OleDbCommand("SELECT DISTINCT 進行連番 FROM T350_計算対象", conn)
                    Dim res = cmd.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then targetId = Convert.ToInt32(res)
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T500更新: 進行連番取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' An empty T350_計算対象 returns no value, so targetId stays 0 and the method ends silently.
        If targetId = 0 Then Exit Sub

        ' 内部マップとサマリ配列
        Dim eMap As New Dictionary(Of String, Integer) From {{"GPLE_A1", 1}, {"GPLE_A2", 2}, {"GPLE_B", 3}, {"GPLE_C", 4}, {"GPLE_D", 5}}
        Dim iMap As New Dictionary(Of String, Integer) From {{"GPLI_A1", 1}, {"GPLI_A2", 2}, {"GPLI_B", 3}, {"GPLI_C", 4}, {"GPLI_D", 5}}

        Dim eSummary(5) As Double
        Dim iSummary(5) As Double
        Dim rowsCount(25) As Double
        Dim bara(25) As Double
        Dim kase(25) As Double
        Dim pl(25) As Double
        Dim volume(25) As Double
        Dim weight(25) As Double

        Dim shukaSu As Double = 0
        Dim shoSu As Double = 0
        Dim totalPL As Double = 0
        Dim totalBara As Double = 0

        Try
            Using conn As New OleDb.OleDbConnection(connStr)
                conn.Open()

                ' Counts
                Using cmdE As New OleDb.OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", conn)
                    Dim r = cmdE.ExecuteScalar()
                    If r IsNot Nothing AndAlso Not IsDBNull(r) Then shukaSu = Convert.ToDouble(r)
                End Using
                Using cmdI As New OleDb.OleDbCommand("SELECT Count(*) FROM [T370_全出荷I集計]", conn)
                    Dim r = cmdI.ExecuteScalar()
                    If r IsNot Nothing AndAlso Not IsDBNull(r) Then shoSu = Convert.ToDouble(r)
                End Using

                ' Rows / totals from calculation target
                Using cmdRows As New OleDb.OleDbCommand("SELECT Count(行連番), Sum(Gバ) FROM [T350_計算対象]", conn)
                    Using rdr As OleDb.OleDbDataReader = cmdRows.ExecuteReader()
                        If rdr.Read() Then
                            ' Count(行連番) counts only rows whose 行連番 is not null.
                            If Not IsDBNull(rdr.GetValue(0)) Then totalPL = Convert.ToDouble(rdr.GetValue(0))
                            If Not IsDBNull(rdr.GetValue(1)) Then totalBara = Convert.ToDouble(rdr.GetValue(1))
                        End If
                    End Using
                End Using

                ' E summary
                Using cmdESum As New OleDb.OleDbCommand("SELECT GPLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY GPLEランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdESum.ExecuteReader()
                        While r.Read()
                            Dim key As String = r.GetValue(0).ToString()
                            Dim cnt As Double = If(IsDBNull(r.GetValue(1)), 0, Convert.ToDouble(r.GetValue(1)))
                            If eMap.ContainsKey(key) Then eSummary(eMap(key)) = cnt
                        End While
                    End Using
                End Using

                ' I summary
                Using cmdISum As New OleDb.OleDbCommand("SELECT GPLIランク, Count(アイテム) FROM [T370_全出荷I集計] GROUP BY GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdISum.ExecuteReader()
                        While r.Read()
                            Dim key As String = r.GetValue(0).ToString()
                            Dim cnt As Double = If(IsDBNull(r.GetValue(1)), 0, Convert.ToDouble(r.GetValue(1)))
                            If iMap.ContainsKey(key) Then iSummary(iMap(key)) = cnt
                        End While
                    End Using
                End Using

                ' E x I matrix (rows, bara, case, pl, volume, weight)
                Using cmdMatrix As New OleDb.OleDbCommand("SELECT GPLEランク, GPLIランク, Count(行連番) AS 行数, Sum(G行) AS 出庫回数, Sum(Gバ) AS バラ数, Sum(Gケ) AS ケース数, Sum(GPL) AS PL数, Sum(G容) AS 容積, Sum(G重) AS 重量 FROM [T350_計算対象] GROUP BY GPLEランク, GPLIランク", conn)
                    Using r As OleDb.OleDbDataReader = cmdMatrix.ExecuteReader()
                        While r.Read()
                            Dim eKey As String = If(IsDBNull(r("GPLEランク")), "", r("GPLEランク").ToString())
                            Dim iKey As String = If(IsDBNull(r("GPLIランク")), "", r("GPLIランク").ToString())
                            If Not eMap.ContainsKey(eKey) OrElse Not iMap.ContainsKey(iKey) Then Continue While
                            ' e.g. GPLE_A2 with GPLI_D gives (2 − 1) × 5 + 5 = 10, so its figures
                            ' land in 行数10, バラ数10 and the other columns numbered 10.
                            Dim idx As Integer = (eMap(eKey) - 1) * 5 + iMap(iKey)
                            rowsCount(idx) = If(IsDBNull(r("行数")), 0, Convert.ToDouble(r("行数")))
                            bara(idx) = If(IsDBNull(r("バラ数")), 0, Convert.ToDouble(r("バラ数")))
                            kase(idx) = If(IsDBNull(r("ケース数")), 0, Convert.ToDouble(r("ケース数")))
                            pl(idx) = If(IsDBNull(r("PL数")), 0, Convert.ToDouble(r("PL数")))
                            volume(idx) = If(IsDBNull(r("容積")), 0, Convert.ToDouble(r("容積")))
                            weight(idx) = If(IsDBNull(r("重量")), 0, Convert.ToDouble(r("重量")))
                        End While
                    End Using
                End Using

                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T500更新: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' WHERE句で対象行を参照
        Dim where As String = " WHERE [モデル連番]=" & targetId

        ' Update summary fields
        Try
            K1.MySQL = "UPDATE [T500_データモデル] SET 出荷先数=" & shukaSu & ", アイテム数=" & shoSu &
                ", バラ数量=" & totalBara & ", 行数=" & totalPL &
                ", E1=" & eSummary(1) & ", E2=" & eSummary(2) & ", E3=" & eSummary(3) & ", E4=" & eSummary(4) & ", E5=" & eSummary(5) &
                ", I1=" & iSummary(1) & ", I2=" & iSummary(2) & ", I3=" & iSummary(3) & ", I4=" & iSummary(4) & ", I5=" & iSummary(5) &
                where
            ' The summary update runs first; the six column blocks follow in the order 行数, バラ数,
            ' ケース, PL, 容積 and 重量.
            SQL実行(K1.MySQL)

            ' Update 25 vector sets using StringBuilder to avoid long string concatenations
            Dim sb As New System.Text.StringBuilder()

            ' 行数01..25
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("行数" & i.ToString("00") & "=" & rowsCount(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' バラ数01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("バラ数" & i.ToString("00") & "=" & bara(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' ケース01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("ケース" & i.ToString("00") & "=" & kase(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' PL01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("PL" & i.ToString("00") & "=" & pl(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 容積01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("容積" & i.ToString("00") & "=" & volume(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())

            ' 重量01..25
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i = 1 To 25
                If i > 1 Then sb.Append(", ")
                sb.Append("重量" & i.ToString("00") & "=" & weight(i))
            Next
            sb.Append(where)
            SQL実行(sb.ToString())
        Catch ex As Exception
            MsgBox("T500更新: UPDATE エラー: " & ex.Message)
            Exit Sub
        End Try

    End Sub

End Module
