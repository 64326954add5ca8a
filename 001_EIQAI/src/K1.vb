' Holds the program-wide settings as module fields, locates the single Tera計算Data folder, and
' keeps two one-row settings tables in the Access database at MyDB. フォルダー確認 has to run first,
' since it sets MyDB and every connection string below is built from it. My_DATA11 carries the
' setter, analysis date, the two rank keys and five rank thresholds: My_DATA1テーブル作成 creates it
' with defaults only when it is absent, and My_DATA1読込 copies its first row into the module
' fields. My_DATA2 carries the extraction settings: My_DATA2作成 creates it empty, My_DATA2更新 writes
' its row, and My_DATA2読込 reads that row back into the same-named module fields.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text

Module K1
    Public 著作 As String = "著作権：brinerel veldetor 作成：2026/03/20"
    Public 画面Chk As Integer = 0
    ''' <summary>
    ''' Sized by upper bound, so it holds 165 values, indexes 0 to 164.
    ''' </summary>
    Public N(164) As Double
    'AI計算に利用
    'AI計算の固定値1,2
    Public レコードピッチChk1 As Integer = 0
    Public モデルレコード数Chk1 As Integer = 0
    Public レコードピッチChk2 As Integer = 0
    Public モデルレコード数Chk2 As Integer = 0

    Public モデル連番 As Integer
    Public ベースE数 As Integer
    Public ベースI数 As Integer
    Public ベースキー数 As Integer
    Public ベースPL数 As Integer
    Public 全計算回数 As Integer
    Public 計算条件 As Integer = 1

    Public seed1 As Integer = 12345
    Public seed2 As Integer = 22345
    Public Const EMin比率 As Double = 0.5, IMin比率 As Double = 0.5
    Public Const EMax比率 As Double = 1.5, IMax比率 As Double = 1.5
    Public Min出荷先数 As Integer
    Public Minアイテム数 As Integer
    Public Max出荷先数 As Integer
    Public Maxアイテム数 As Integer
    Public E計算範囲 As Integer
    Public I計算範囲 As Integer
    Public Eレコードピッチ1 As Double
    Public Iレコードピッチ1 As Double
    Public E計算回数1 As Integer
    Public I計算回数1 As Integer
    Public 全計算回数1 As Integer
    Public Eレコードピッチ2 As Double
    Public Iレコードピッチ2 As Double
    Public E計算回数2 As Integer
    Public I計算回数2 As Integer
    Public 全計算回数2 As Integer

    Public データ抽出区分 As String
    Public ETable As String
    Public ITable As String
    Public ランクキー As String
    Public キーLabel As String
    Public E採用判定値Chk As Integer = 0
    Public I採用判定値Chk As Integer = 0

    Public 進行連番 As Integer
    Public 作成Chk As String
    Public 計算E数 As Integer
    Public 計算I数 As Integer
    Public E採用判定値 As Double
    Public I採用判定値 As Double
    Public T250_進行レコードMax As Integer = 0
    Public TpChk1 As Integer = 0
    ''' <summary>
    ''' These five defaults, 50, 20, 15, 10 and 5, are repeated as literals in My_DATA1テーブル作成 for
    ''' ランクA1 to ランクD; the two sets are separate fields, and changing one does not change the other.
    ''' </summary>
    Public EIQ_A1ランク As Integer = 50
    Public EIQ_A2ランク As Integer = 20
    Public EIQ_Bランク As Integer = 15
    Public EIQ_Cランク As Integer = 10
    Public EIQ_Dランク As Integer = 5
    Public 比率Min値 As Double = 50
    Public 比率Max値 As Double = 150
    Public ピッチMin値 As Double = 1
    Public ピッチMax値 As Double = 20
    Public ピッチ既定値 As Double = 5.9
    Public 継続計算可能Chk As Boolean = True
    Public 初期化完了フラグ As Boolean = False

    Public VellerelDB As String
    Public MyDB As String
    Public ShippingExcel As String
    Public ShippingSheet As String
    Public MyTable As String
    Public MyExcel As String
    Public Mysheet As String
    Public MySQL As String
    Public MyDgv As DataGridView
    '-------------------------------------------------------------------
    '   スプラッシュ　検索、テーブル別　一括処理   Chk関連　利用
    '-------------------------------------------------------------------
    Public T200_Chk, 出荷データ_Chk, T230_ケースバラ全集計_Chk As Integer
    'フォルダー
    Public Tera計算DataPath As String
    Public SoftDataPath As String

    Public 設定者 As String
    Public DB名 As String
    Public エクセル名 As String
    Public エクセルシート名 As String
    Public テーブル名 As String
    Public ランク設定対象 As String
    Public ケース出荷ランクキー As String
    Public バラ出荷ランクキー As String
    Public 分析日 As String
    Public ランク記号 As String

    Public Sub フォルダー確認()
        ' Each drive from A to F that holds a Tera計算Data folder adds one to 数 and overwrites the
        ' path, so with exactly one hit the path is that drive's folder.
        Dim 数 As Integer = 0
        'Tera計算Data　ドライブ、フォルダーのチェック
        If System.IO.Directory.Exists("A:\Tera計算Data") Then
            Tera計算DataPath = "A:\Tera計算Data"
            数 += 1
        End If
        If System.IO.Directory.Exists("B:\Tera計算Data") Then
            Tera計算DataPath = "B:\Tera計算Data"
            数 += 1
        End If
        If System.IO.Directory.Exists("C:\Tera計算Data") Then
            Tera計算DataPath = "C:\Tera計算Data"
            数 += 1
        End If
        If System.IO.Directory.Exists("D:\Tera計算Data") Then
            Tera計算DataPath = "D:\Tera計算Data"
            数 += 1
        End If
        If System.IO.Directory.Exists("E:\Tera計算Data") Then
            Tera計算DataPath = "E:\Tera計算Data"
            数 += 1
        End If
        If System.IO.Directory.Exists("F:\Tera計算Data") Then
            Tera計算DataPath = "F:\Tera計算Data"
            数 += 1
        End If
        ' End stops the whole program right after the message, both here and in the duplicate case
        ' below, so when this method returns the path is set and unique. Example: folders on C and
        ' D give 数 = 2, and the program exits.
        If 数 = 0 Then
            MsgBox("[Tera計算Data]フォルダーが存在しません,[Tera計算Data]を任意のドライブに複写")
            End
        End If
        If 数 >= 2 Then
            MsgBox("[Tera計算Data]フォルダーが複数存在、1つにしてください。終了します")
            End
        End If
        ' Every path derives from the one folder found; MyDB lies one level deeper, in the
        ' EIQ分析AI化 subfolder that EIQ分析AI化フォルダー作成 creates, and all connection strings in this
        ' module read it.
        VellerelDB = IO.Path.Combine(Tera計算DataPath, "Tera計算.accdb")
        MyDB = IO.Path.Combine(Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")
        ShippingExcel = IO.Path.Combine(Tera計算DataPath, "出荷データ.xlsx")
        ShippingSheet = "sheet1"
    End Sub

    Public Sub EIQ分析AI化フォルダー作成()
        Dim fso
        Dim path As String
        Dim folderName As String
        ' The FileSystemObject is created through COM and called late bound, so its methods are
        ' resolved only at run time.
        fso = CreateObject("Scripting.FileSystemObject")
        folderName = "EIQ分析AI化"
        '作成先確認
        path = Tera計算DataPath
        '目的フォルダー確認作成
        If Strings.Right(path, 1) <> "\" Then
            path = IO.Path.Combine(path, folderName)
        Else
            path = path & folderName
        End If
        ' An existing folder is left alone, with no message.
        If fso.FolderExists(path) = False Then
            '作成先存在
            'フォルダー作成処理
            On Error Resume Next
            fso.CreateFolder(path)
            If Err.Number = 0 Then
                MsgBox("「" & folderName & "」フォルダを作成しました。", vbInformation)
            Else
                MsgBox("フォルダ作成に失敗しました。パスが正しいか確認してください。", vbCritical)
            End If
            On Error GoTo 0
        End If
        fso = Nothing
    End Sub

    '--------------------------------------------------------------------------------------------------
    '   My_DATA1を作成　テーブル作成、読込み　作成、更新、読込み
    '--------------------------------------------------------------------------------------------------
    Public Sub My_DATA1テーブル作成()
        Try
            '--- 判定処理用接続文字列（ACE OLEDB）
            Dim acConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB

            '--- My_DATA11の存在を確認し「存在すればそのまま終了」
            Using acConn As New OleDbConnection(acConnectionString)
                acConn.Open()
                Dim dTable As DataTable = acConn.GetSchema("Tables")

                ' Scans the schema's table list for a user table named my_data11, comparing names
                ' case-insensitively; a match returns at once and keeps the stored row, and the
                ' Using block still closes the connection.
                For Each row As DataRow In dTable.Rows
                    ' Accessのテーブルスキーマ判定（小文字 'my_data11'）
                    If row("TABLE_TYPE").ToString.ToUpper() = "TABLE" AndAlso
                   row("TABLE_NAME").ToString.ToLower() = "my_data11" Then
                        Exit Sub  ' 存在すればテーブル作成不要
                    End If
                Next
            End Using

            '--- My_DATA11がなければ作成
            Dim MyTable As String = "Vellerel"
            ケース出荷ランクキー = "Cケ"
            バラ出荷ランクキー = "B行"
            ランクA1 = 50
            ランクA2 = 20
            ランクB = 15
            ランクC = 10
            ランクD = 5

            ' Builds a SELECT ... INTO that creates My_DATA11 holding a single row of literals:
            ' text values go between double quotes, numbers go through CStr, and 設定者 takes the
            ' local MyTable value, which hides the module field of that name. The default rank
            ' values also stay in the module fields after this returns.
            Dim 組み立てSQL As New System.Text.StringBuilder
            組み立てSQL.Append("SELECT ")
            組み立てSQL.Append("""" & MyTable & """ As 設定者,")
            組み立てSQL.Append("""" & 分析日 & """ As 分析日,")
            組み立てSQL.Append("""" & ケース出荷ランクキー & """ As ケース出荷ランクキー,")
            組み立てSQL.Append("""" & バラ出荷ランクキー & """ As バラ出荷ランクキー,")
            組み立てSQL.Append(CStr(ランクA1) & " As ランクA1,")
            組み立てSQL.Append(CStr(ランクA2) & " As ランクA2,")
            組み立てSQL.Append(CStr(ランクB) & " As ランクB,")
            組み立てSQL.Append(CStr(ランクC) & " As ランクC,")
            組み立てSQL.Append(CStr(ランクD) & " As ランクD ")
            組み立てSQL.Append("INTO My_DATA11;")

            ' The statement runs through AccessDbManager.SQL実行, not through the connection opened
            ' above, which was closed when its Using block ended.
            AccessDbManager.SQL実行(組み立てSQL.ToString())


        Catch ex As Exception
            ' Errors from either the check or the create are shown only as a message; the caller
            ' carries on as if the table exists.
            MsgBox("My_DATA1テーブル作成でエラー: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the first row of My_DATA11. An empty table makes Rows(0) throw. There is no
    ''' handler here, so the error reaches the caller after the connection is closed.
    ''' </summary>
    Public Sub My_DATA1読込()
        Dim AccessCn As New OleDbConnection
        Dim temp As String = ""
        'MyDB接続文字列

        temp = temp & "Provider=Microsoft.ACE.OLEDB.12.0;"
        temp = temp & "Data Source=" & MyDB
        AccessCn.ConnectionString = temp
        'MyDB接続
        AccessCn.Open()
        ' Open is outside the Try, so a failed open throws straight to the caller without running
        ' the Finally.
        Try
            'My_DATA11データ読込
            Dim dt As New DataTable
            Dim cmd As New OleDbCommand("SELECT My_DATA11.* FROM My_DATA11;", AccessCn)
            Dim adapter As New OleDbDataAdapter(cmd)
            ' The rank fields are Doubles assigned from each column's text form, so Visual Basic
            ' converts the text back to a number; text that does not convert throws.
            adapter.Fill(dt)
            設定者 = dt.Rows(0)("設定者").ToString
            ケース出荷ランクキー = dt.Rows(0)("ケース出荷ランクキー").ToString
            バラ出荷ランクキー = dt.Rows(0)("バラ出荷ランクキー").ToString
            分析日 = dt.Rows(0)("分析日").ToString
            ランクA1 = dt.Rows(0)("ランクA1").ToString
            ランクA2 = dt.Rows(0)("ランクA2").ToString
            ランクB = dt.Rows(0)("ランクB").ToString
            ランクC = dt.Rows(0)("ランクC").ToString
            ランクD = dt.Rows(0)("ランクD").ToString
        Finally
            AccessCn.Close()
            AccessCn.Dispose()
        End Try
    End Sub
    '--------------------------------------------------------------------------------------------
    '　My_DATA2テーブル作成、On_DATA2更新、My_DATA2読込み
    '--------------------------------------------------------------------------------------------
    Public Sub My_DATA2作成()
        ' AccessDbManager.DEL_table gets the pattern My_DATA2* before CREATE TABLE runs; the new
        ' table starts without rows, and My_DATA2更新 inserts its first one.
        AccessDbManager.DEL_table("My_DATA2*")
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using connection As New OleDbConnection(connectionString)
            Try
                connection.Open()
                ' Eleven columns, five TEXT(30) then six INTEGER, in the same order that
                ' My_DATA2更新 lists its columns and binds its parameters.
                Dim query As String = "CREATE TABLE My_DATA2 ([データ抽出区分] TEXT(30), [ETable] TEXT(30), [ITable] TEXT(30), [ランクキー] TEXT(30), " &
                                      "[キーLabel] TEXT(30), [ベースE数] INTEGER, [Min出荷先数] INTEGER, [Max出荷先数] INTEGER, [ベースI数] INTEGER, " &
                                      "[Minアイテム数] INTEGER, [Maxアイテム数] INTEGER)"
                Using command As New OleDbCommand(query, connection)
                    command.ExecuteNonQuery()
                    Console.WriteLine("テーブル 'My_DATA2' を作成しました。")
                End Using
            Catch ex As Exception
                ' A failure is shown in a message box; the caller is not told that the table was
                ' not created.
                MsgBox("My_DATA2作成エラー: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The parameters carry the same names as the module fields, so inside this method they refer
    ''' to the arguments, and the module fields are left unchanged.
    ''' </summary>
    Public Sub My_DATA2更新(データ抽出区分 As String, ETable As String, ITable As String, ランクキー As String,
                        キーLabel As String, ベースE数 As Integer, Min出荷先数 As Integer,
                        Max出荷先数 As Integer, ベースI数 As Integer, Minアイテム数 As Integer,
                        Maxアイテム数 As Integer)
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using connection As New OleDbConnection(connectionString)
            Try
                connection.Open()
                Dim countQuery As String = "SELECT COUNT(*) FROM My_DATA2"
                Dim recordCount As Integer

                Using countCommand As New OleDbCommand(countQuery, connection)
                    recordCount = Convert.ToInt32(countCommand.ExecuteScalar())
                End Using

                Dim query As String
                ' An empty table gets an INSERT; any other count gets an UPDATE with no WHERE,
                ' which rewrites every row. Example: count 0 inserts and reports 1 row; count 1
                ' updates that row and reports 1; the table never grows past one row through this
                ' method.
                If recordCount = 0 Then
                    '--- レコードが存在しない場合、INSERT文を使用
                    query = "INSERT INTO My_DATA2 ([データ抽出区分], [ETable], [ITable], [ランクキー], [キーLabel], " &
                            "[ベースE数], [Min出荷先数], [Max出荷先数], [ベースI数], [Minアイテム数], [Maxアイテム数]) " &
                            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Else
                    '--- レコードが存在する場合、UPDATE文を使用
                    query = "UPDATE My_DATA2 SET [データ抽出区分] = ?, [ETable] = ?, [ITable] = ?, [ランクキー] = ?, " &
                            "[キーLabel] = ?, [ベースE数] = ?, [Min出荷先数] = ?, [Max出荷先数] = ?, " &
                            "[ベースI数] = ?, [Minアイテム数] = ?, [Maxアイテム数] = ?"
                End If

                ' OleDb binds ? placeholders by position and ignores the @p names, so the order of
                ' these calls must follow the column order in both the INSERT and the UPDATE.
                Using command As New OleDbCommand(query, connection)
                    command.Parameters.AddWithValue("@p1", データ抽出区分)
                    command.Parameters.AddWithValue("@p2", ETable)
                    command.Parameters.AddWithValue("@p3", ITable)
                    command.Parameters.AddWithValue("@p4", ランクキー)
                    command.Parameters.AddWithValue("@p5", キーLabel)
                    command.Parameters.AddWithValue("@p6", ベースE数)
                    command.Parameters.AddWithValue("@p7", Min出荷先数)
                    command.Parameters.AddWithValue("@p8", Max出荷先数)
                    command.Parameters.AddWithValue("@p9", ベースI数)
                    command.Parameters.AddWithValue("@p10", Minアイテム数)
                    command.Parameters.AddWithValue("@p11", Maxアイテム数)

                    Dim rowsAffected As Integer = command.ExecuteNonQuery()
                    Console.WriteLine($"{rowsAffected} 件のデータを保存（更新/追加）しました。")
                End Using
            Catch ex As Exception
                ' A missing My_DATA2 table makes the COUNT fail. That case ends here with a
                ' message box.
                MsgBox("保存エラー: " & ex.Message)
            End Try
        End Using
    End Sub

    Public Sub My_DATA2読込()
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using connection As New OleDbConnection(connectionString)
            Try
                connection.Open()
                Dim query As String = "SELECT * FROM My_DATA2"

                Using command As New OleDbCommand(query, connection)
                    Using reader As OleDbDataReader = command.ExecuteReader()
                        ' Only the first row is read; with no rows, every module field keeps its
                        ' earlier value. Text columns turn DBNull into an empty string.
                        If reader.Read() Then
                            データ抽出区分 = If(IsDBNull(reader("データ抽出区分")), "", reader("データ抽出区分").ToString())
                            ETable = If(IsDBNull(reader("ETable")), "", reader("ETable").ToString())
                            ITable = If(IsDBNull(reader("ITable")), "", reader("ITable").ToString())
                            ランクキー = If(IsDBNull(reader("ランクキー")), "", reader("ランクキー").ToString())
                            キーLabel = If(IsDBNull(reader("キーLabel")), "", reader("キーLabel").ToString())
                            ベースE数 = Convert.ToInt32(reader("ベースE数"))
                            ' Convert.ToInt32 has no DBNull guard, unlike the text columns; a null
                            ' number throws, and fields already assigned above keep their new
                            ' values while the rest keep their old ones.
                            Min出荷先数 = Convert.ToInt32(reader("Min出荷先数"))
                            Max出荷先数 = Convert.ToInt32(reader("Max出荷先数"))
                            ベースI数 = Convert.ToInt32(reader("ベースI数"))
                            Minアイテム数 = Convert.ToInt32(reader("Minアイテム数"))
                            Maxアイテム数 = Convert.ToInt32(reader("Maxアイテム数"))
                            Console.WriteLine("読込成功")
                        Else
                            Console.WriteLine("データが存在しません。")
                        End If
                    End Using
                End Using
            Catch ex As Exception
                ' Any failure, a missing table included, ends here as a message, and the caller is
                ' not told.
                MsgBox("読込エラー: " & ex.Message)
            End Try
        End Using
    End Sub


    '----------------------------------------------------------------------------------------
    '        Cn　：SqlConnection
    '----------------------------------------------------------------------------------------
    Public Property Cn As SqlClient.SqlConnection

    'モデル作成　スプラッシュ
    Public ランクA1 As Double
    ''' <summary>
    ''' ランクA1 to ランクD receive the literal defaults in My_DATA1テーブル作成 or the stored values in
    ''' My_DATA1読込.
    ''' </summary>
    Public ランクA2 As Double
    Public ランクB As Double
    Public ランクC As Double
    Public ランクD As Double
    Public ABC_ARunk As Double
    Public ABC_BRunk As Double
    Public ABC_CRunk As Double

    Public SK As String
    Public koumoku As String
    Public CRK As String
    Public BRK As String
    Public CRK記号 As String
    Public BRK記号 As String
    Public RA1 As Integer
    Public RA2 As Integer
    Public RB As Integer
    Public RC As Integer
    Public RD As Integer

    Friend WithEvents E4_機械学習Bt As Button
End Module
