' Shared state and setup routines for the EIQ analysis, kept as public module-level fields that
' other code reads and writes instead of passing values around. フォルダー確認 must run first, because it
' sets Tera計算DataPath and MyDB, which every other routine here builds on. EIQ分析AI化フォルダー作成 then
' makes sure the subfolder that holds the Access database exists. The settings table My_DATA11 is
' created once with default rank values and read back into the rank fields. My_DATA2 is dropped
' and recreated empty, kept to a single row by the update routine, and read back into the E/I
' range fields.
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.DataTable
Imports System.Text
Imports System.IO
Imports System.Reflection.Emit
Imports Microsoft.Office.Interop
Imports PrineVan.AccessDbManager
Imports Microsoft.ML
Imports Microsoft.ML.Data

Module EiqAnalysisState

    Public 著作 As String = "著作権：見本ラボ 山田花子 作成：2026/03/20"

    ''' <summary>
    ''' Declared with upper bound 164, so the array has 165 elements, indexed 0 to 164.
    ''' </summary>
    Public ScratchValues(164) As Double
    Public レコードピッチChk1 As Integer = 0
    Public モデルレコード数Chk1 As Integer = 0
    Public レコードピッチChk2 As Integer = 0
    Public モデルレコード数Chk2 As Integer = 0

    Public モデル連番 As Integer
    Public ベースE数 As Integer
    Public ベースI数 As Integer
    Public ベースキー数 As Integer      'E数xI数
    Public ベースPL数 As Integer        'kEIQ行数にある基礎数：E数*I数

    Public 計算条件 As Integer = 1
    Public 全計算回数 As Integer        '基礎比率単位数
    Public Const EMin比率 As Double = 0.5   '第1段計算用
    Public Const IMin比率 As Double = 0.5   '第1段計算用
    Public Const EMax比率 As Double = 1.5   '第1段計算用
    Public Const IMax比率 As Double = 1.5   '第1段計算用
    Public Min出荷先数 As Integer           '第2段計算用
    Public Minアイテム数 As Integer         '第2段計算用
    Public Max出荷先数 As Integer           '第2段計算用
    Public Maxアイテム数 As Integer         '第2段計算用
    Public E計算範囲 As Integer
    Public I計算範囲 As Integer
    Public Eレコードピッチ1 As Double   '第1段計算用
    Public Iレコードピッチ1 As Double   '第1段計算用
    Public E計算回数1 As Integer      '第1段計算用
    Public I計算回数1 As Integer      '第1段計算用
    Public 全計算回数1 As Integer     '第1段計算用
    Public Eレコードピッチ2 As Double   '第2段計算用
    Public Iレコードピッチ2 As Double   '第2段計算用
    Public E計算回数2 As Integer      '第2段計算用
    Public I計算回数2 As Integer      '第2段計算用
    Public 全計算回数2 As Integer     '第2段計算用

    Public seed1 As Integer = 12345
    Public seed2 As Integer = 22345

    Public 進行連番 As Integer

    Public 作成Chk As String
    Public 計算E数 As Integer
    Public 計算I数 As Integer

    Public E採用判定値Chk As Integer = 0
    Public I採用判定値Chk As Integer = 0
    Public E採用判定値 As Double
    Public I採用判定値 As Double

    Public T250_進行レコードMax As Integer = 0
    Public TpChk1 As Integer = 0

    Public VellerelDB As String
    Public MyDB As String
    Public ShippingExcel As String
    Public ShippingSheet As String
    Public MyTable As String
    Public MyExcel As String
    Public Mysheet As String
    Public MySQL As String
    Public MyDgv As DataGridView
    Public T200_Chk As Integer
    Public 出荷データ_Chk As Integer
    Public T230_ケースバラ全集計_Chk As Integer
    Public Tera計算DataPath As String      '[Tera計算Data]フォルダーパス
    Public SoftDataPath As String        '[Tera計算Data]/[EIQ分析AI化]用フォルダーパス
    Public Dat保存Path As String

    Public Property Cn As SqlConnection

    Public 設定者 As String
    Public DB名 As String
    Public エクセル名 As String
    Public エクセルシート名 As String
    Public テーブル名 As String

    Public 継続計算可能Chk As Boolean = True
    Public ランク設定対象 As String
    Public ケース出荷ランクキー As String
    Public バラ出荷ランクキー As String
    Public 分析日 As String

    ''' <summary>
    ''' These defaults (50, 20, 15, 10, 5) are the same values My_DATA1テーブル作成 writes into ランクA1 to
    ''' ランクD when it creates the settings table.
    ''' </summary>
    Public EIQ_A1ランク As Integer = 50
    Public EIQ_A2ランク As Integer = 20
    Public EIQ_Bランク As Integer = 15
    Public EIQ_Cランク As Integer = 10
    Public EIQ_Dランク As Integer = 5
    Public ランク記号 As String
    Public ランクA1 As Double
    Public ランクA2 As Double
    Public ランクB As Double
    Public ランクC As Double
    Public ランクD As Double
    Public ABC_ARunk As Double
    Public ABC_BRunk As Double
    Public ABC_CRunk As Double
    'クエリ・他計算でも参照する変数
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
    Public 比率Min値 As Double = 50
    Public 比率Max値 As Double = 150
    Public ピッチMin値 As Double = 1
    Public ピッチMax値 As Double = 20
    Public ピッチ既定値 As Double = 5.9
    Public 初期化完了フラグ As Boolean = False

    Friend WithEvents E4_機械学習Bt As Button


    ''' <summary>
    ''' Probes drives A: to F: for a root-level Tera計算Data folder. Each hit overwrites
    ''' Tera計算DataPath and increments Number, so the path is only used when exactly one drive
    ''' matched. For example, folders on C: and E: give Number = 2 and the application stops.
    ''' </summary>
    Public Sub フォルダー確認()
        ' フォルダーの存在を確認します
        ' 指定されたパスが存在するかをチェックします。
        Dim Number As Integer = 0
        If System.IO.Directory.Exists("A:\Tera計算Data") Then
            Tera計算DataPath = "A:\Tera計算Data"
            Number = Number + 1
        End If
        If System.IO.Directory.Exists("B:\Tera計算Data") Then
            Tera計算DataPath = "B:\Tera計算Data"
            Number = Number + 1
        End If
        If System.IO.Directory.Exists("C:\Tera計算Data") Then
            Tera計算DataPath = "C:\Tera計算Data"
            Number = Number + 1
        End If
        If System.IO.Directory.Exists("D:\Tera計算Data") Then
            Tera計算DataPath = "D:\Tera計算Data"
            Number = Number + 1
        End If
        If System.IO.Directory.Exists("E:\Tera計算Data") Then
            Tera計算DataPath = "E:\Tera計算Data"
            Number = Number + 1
        End If
        If System.IO.Directory.Exists("F:\Tera計算Data") Then
            Tera計算DataPath = "F:\Tera計算Data"
            Number = Number + 1
        End If
        ' End terminates the whole application immediately after the message, so callers never
        ' continue with an unset path.
        If Number = 0 Then
            MsgBox("[Tera計算Data]フォルダーが存在しません,[Tera計算Data]を任意のドライブに複写")
            End
        ElseIf Number >= 2 Then
            MsgBox("[Tera計算Data]フォルダーが複数存在、1つにしてください。終了します")
            End
        End If
        '【Tera計算Data】フォルダー直下
        Dat保存Path = Path.Combine(Tera計算DataPath, "EIQ分析AI化")
        ' The database lives inside the EIQ分析AI化 subfolder, so it can exist there only after
        ' EIQ分析AI化フォルダー作成 has created that folder.
        MyDB = Path.Combine(Dat保存Path, "EIQ_AIモデル.accdb")
        ShippingExcel = Path.Combine(Tera計算DataPath, "出荷データ.xlsx")
        ShippingSheet = "sheet1"
    End Sub
    ''' <summary>
    ''' Depends on フォルダー確認 having set Tera計算DataPath. The folder is made through a late-bound
    ''' Scripting.FileSystemObject rather than System.IO.
    ''' </summary>
    Public Sub EIQ分析AI化フォルダー作成()
        Dim folderPath As String = Tera計算DataPath
        Dim myFolderName As String = "EIQ分析AI化"
        Dim strCreate As String

        ' パスの末尾が \ であれば連結、そうでなければ補完して連結
        If Right(folderPath, 1) <> "\" Then
            ' Example: "C:\Tera計算Data" becomes "C:\Tera計算Data\EIQ分析AI化". A trailing backslash is
            ' not doubled, because the else branch joins the two parts directly.
            strCreate = folderPath & "\" & myFolderName
        Else
            strCreate = folderPath & myFolderName
        End If

        ' 既存確認
        Dim fso As Object = CreateObject("Scripting.FileSystemObject")
        ' An existing folder is left as is, with no message, so repeated calls are harmless.
        If fso.FolderExists(strCreate) Then
            ' 既に存在する場合は何もしない（必要ならメッセージエラーを表示可能）
        Else
            ' Resume Next confines any CreateFolder failure to Err.Number, which picks the
            ' message. On Error GoTo 0 below restores normal error handling before the method
            ' continues.
            On Error Resume Next
            fso.CreateFolder(strCreate)
            If Err.Number = 0 Then
                MsgBox("「" & myFolderName & "」フォルダを作成しました。", vbInformation)
            Else
                MsgBox("フォルダ作成に失敗しました。パスが正しいか確認してください。", vbCritical)
            End If
            On Error GoTo 0
        End If

        fso = Nothing
    End Sub

    ''' <summary>
    ''' Creates the rank settings table only if it is missing. If a table named my_data11 exists in
    ''' any letter case, the method returns at once, so saved settings are never overwritten.
    ''' Otherwise it resets the module rank fields to defaults and writes them as a one-row table.
    ''' </summary>
    Sub My_DATA1テーブル作成()
        Dim MyCn As String
        Dim 設定者名 As String
        'テーブル[My_DATA11]が存在するかを確認して、
        '未作成なら[My_DATA11]をエクス作成する
        '存在する場合はエクスは実行しない
        Dim TableName As String
        Dim createTableSQL As StringBuilder
        Try
            'テーブル存在確認
            MyCn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
            ' This local Cn shadows the module-level Cn property inside the Using block. Exit Sub
            ' inside the block still disposes the connection.
            Using Cn As New OleDb.OleDbConnection(MyCn)
                Cn.Open()
                Dim dt As DataTable = Cn.GetSchema("Tables")
                For Each row As DataRow In dt.Rows
                    ' Filtering on TABLE_TYPE = "TABLE" skips system tables and views that the OLE
                    ' DB schema also lists.
                    If row("TABLE_TYPE").ToString().ToUpper() = "TABLE" Then
                        TableName = row("TABLE_NAME").ToString().ToLower()
                        If TableName = "my_data11" Then
                            Exit Sub
                        End If
                    End If
                Next
            End Using
            'テーブル未作成の場合は以下を実行する。
            'ABC分類設定フォーム項目をセットする[My_DATA11]テーブル
            設定者名 = "Vellerel"
            ケース出荷ランクキー = "Cケ"       'ランクの集計で識別記号になる
            バラ出荷ランクキー = "B行"
            ランクA1 = 50
            ランクA2 = 20
            ランクB = 15
            ランクC = 10
            ランクD = 5
            Rem "My_DATA11" テーブルを作成するSQL文
            createTableSQL = New StringBuilder()
            ' "SELECT "で始まる行
            createTableSQL.Append("SELECT ")
            ' Text values are wrapped in double quotes, which Access SQL accepts as string
            ' literals. 分析日 is whatever the module field currently holds.
            createTableSQL.Append("""" & 設定者名 & """" & " As 設定者,")                             '設定者
            createTableSQL.Append("""" & 分析日 & """" & " As 分析日,")                            '分析日
            createTableSQL.Append("""" & ケース出荷ランクキー & """" & " As ケース出荷ランクキー,")    '集計キー名
            createTableSQL.Append("""" & バラ出荷ランクキー & """" & " As バラ出荷ランクキー,")    '集計キー名
            ' Numbers are concatenated as literals, so ランクA1 = 50 produces "50 As ランクA1,".
            createTableSQL.Append(ランクA1 & " As ランクA1,")      'EIQ_A1ランク
            createTableSQL.Append(ランクA2 & " As ランクA2,")      'EIQ_A2ランク
            createTableSQL.Append(ランクB & " As ランクB,")      'EIQ_Bランク
            createTableSQL.Append(ランクC & " As ランクC,")      'EIQ_Cランク
            createTableSQL.Append(ランクD & " As ランクD ")      'EIQ_Dランク
            ' SELECT ... INTO with no FROM clause makes Access create My_DATA11 and insert exactly
            ' one row built from the literals above.
            createTableSQL.Append("INTO My_DATA11;")
            ' SQL文をデータベースで実行
            AccessDbManager.SQL実行(createTableSQL.ToString())
        Catch ex As Exception
            ' Any failure, including the schema read, is only shown in a message and not rethrown,
            ' so callers cannot tell whether the table exists.
            MsgBox("My_DATA1テーブル作成でエラー: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first row of My_DATA11 into the module fields. conn.Open() runs before the Try,
    ''' so a failure to open skips the Finally and goes straight to the caller.
    ''' </summary>
    Sub My_DATA1読込()
        Dim conn As New OleDbConnection()
        Dim cmd As OleDbCommand
        Dim connectionString As String = ""
        connectionString &= "Provider=Microsoft.ACE.OLEDB.12.0;"
        connectionString &= "Data Source=" & MyDB
        conn.ConnectionString = connectionString
        conn.Open()                                                   'データベースとの接続を開く
        Try
            Dim dt As DataTable = New DataTable
            Dim da As OleDbDataAdapter
            cmd = New OleDbCommand("SELECT My_DATA11.* FROM My_DATA11;", conn)     'SQL文を送信コマンドに設定する
            da = New OleDbDataAdapter(cmd)
            ' Only the first row is read. An empty table makes Rows(0) throw, and there is no handler
            ' here, so the exception reaches the caller after Finally closes the connection.
            da.Fill(dt)
            設定者 = dt.Rows(0)("設定者").ToString                         '設定者
            ケース出荷ランクキー = dt.Rows(0)("ケース出荷ランクキー").ToString       '集計キー名
            バラ出荷ランクキー = dt.Rows(0)("バラ出荷ランクキー").ToString       '集計キー名
            分析日 = dt.Rows(0)("分析日").ToString                         '分析日
            ランクA1 = dt.Rows(0)("ランクA1").ToString                     'EIQ_A1ランク
            ランクA2 = dt.Rows(0)("ランクA2").ToString                     'EIQ_A2ランク
            ランクB = dt.Rows(0)("ランクB").ToString                       'EIQ_Bランク
            ランクC = dt.Rows(0)("ランクC").ToString                       'EIQ_Cランク
            ランクD = dt.Rows(0)("ランクD").ToString                       'EIQ_Dランク
        Finally
            ' Runs even when Fill or the Rows(0) access throws, so the connection is released
            ' before the exception leaves.
            conn.Close()                                                   '切断する
            conn.Dispose()                                                 'リソースをクリーンアップする
        End Try
    End Sub

    ''' <summary>
    ''' Dropping before CREATE TABLE is required, because CREATE TABLE fails when My_DATA2 already
    ''' exists. The result is always an empty table. The six INTEGER columns are in the same order
    ''' that My_DATA2更新 binds its parameters.
    ''' </summary>
    Sub My_DATA2作成()
        ' 既存のテーブルを削除（存在しない場合はエラーを無視）
        AccessDbManager.DEL_table("My_DATA2*")

        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using conn As New OleDbConnection(connectionString)
            Try
                conn.Open()

                ' テーブル作成 SQL
                Dim sql As String =
                "CREATE TABLE My_DATA2 (" &
                "[ベースE数] INTEGER, " &
                "[Min出荷先数] INTEGER, " &
                "[Max出荷先数] INTEGER, " &
                "[ベースI数] INTEGER, " &
                "[Minアイテム数] INTEGER, " &
                "[Maxアイテム数] INTEGER" &
                ")"

                ' Console.WriteLine output is visible only when a console is attached; the user
                ' sees nothing on success.
                Using cmd As New OleDbCommand(sql, conn)
                    cmd.ExecuteNonQuery()
                    Console.WriteLine("テーブル 'My_DATA2' を作成しました。")
                End Using

            Catch ex As Exception
                MsgBox("My_DATA2作成エラー: " & ex.Message)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Saves the six E/I range values while keeping My_DATA2 to at most one row. The parameters
    ''' share names with the module fields and shadow them, so the arguments are written and the
    ''' globals are not touched.
    ''' </summary>
    Sub My_DATA2更新(ByVal ベースE数 As Integer, ByVal Min出荷先数 As Integer, ByVal Max出荷先数 As Integer, ByVal ベースI数 As Integer, ByVal Minアイテム数 As Integer, ByVal Maxアイテム数 As Integer)
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using conn As New OleDbConnection(connectionString)
            Try
                conn.Open()

                ' 1. 現在のレコード数を数える
                Dim countSql As String = "SELECT COUNT(*) FROM My_DATA2"
                Dim currentCount As Integer

                Using cmd As New OleDbCommand(countSql, conn)
                    currentCount = Convert.ToInt32(cmd.ExecuteScalar())
                End Using

                ' 2. 更新か追加かを判定
                Dim sql As String
                ' Example: the first call on an empty table inserts one row. Every later call
                ' updates, and because the UPDATE has no WHERE clause, it rewrites all rows.
                If currentCount = 0 Then
                    ' 行がない場合：追加
                    sql = "INSERT INTO My_DATA2 ([ベースE数], [Min出荷先数], [Max出荷先数], [ベースI数], [Minアイテム数], [Maxアイテム数]) " &
                      "VALUES (?, ?, ?, ?, ?, ?)"

                Else
                    ' 行がある場合：更新
                    sql = "UPDATE My_DATA2 SET " &
                      "[ベースE数] = ?, [Min出荷先数] = ?, [Max出荷先数] = ?, " &
                      "[ベースI数] = ?, [Minアイテム数] = ?, [Maxアイテム数] = ?"
                End If

                ' 3. SQL 実行
                Using cmd As New OleDbCommand(sql, conn)
                    ' OleDb binds parameters by position to the ? markers and ignores the names,
                    ' so these six lines must stay in the column order used by both SQL texts.
                    cmd.Parameters.AddWithValue("@p1", ベースE数)
                    cmd.Parameters.AddWithValue("@p2", Min出荷先数)
                    cmd.Parameters.AddWithValue("@p3", Max出荷先数)
                    cmd.Parameters.AddWithValue("@p4", ベースI数)
                    cmd.Parameters.AddWithValue("@p5", Minアイテム数)
                    cmd.Parameters.AddWithValue("@p6", Maxアイテム数)

                    ' ExecuteNonQuery returns the number of affected rows, normally 1 for the
                    ' single-row table.
                    Dim result As Integer = cmd.ExecuteNonQuery()
                    Console.WriteLine(String.Format("{0} 件のデータを保存（更新/追加）しました。", result))
                End Using

            Catch ex As Exception
                MsgBox("保存エラー: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Loads the first My_DATA2 row into the module fields of the same names. With no parameters
    ''' here, the names refer to the globals.
    ''' </summary>
    Sub My_DATA2読込()
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        Using conn As New OleDbConnection(connectionString)
            Try
                conn.Open()

                Dim sql As String = "SELECT * FROM My_DATA2"

                Using cmd As New OleDbCommand(sql, conn)
                    Using r As OleDbDataReader = cmd.ExecuteReader()
                        ' On an empty table the fields keep their previous values and only a
                        ' console line is written.
                        If r.Read() Then
                            ベースE数 = Convert.ToInt32(r("ベースE数"))
                            Min出荷先数 = Convert.ToInt32(r("Min出荷先数"))
                            Max出荷先数 = Convert.ToInt32(r("Max出荷先数"))
                            ベースI数 = Convert.ToInt32(r("ベースI数"))
                            Minアイテム数 = Convert.ToInt32(r("Minアイテム数"))
                            Maxアイテム数 = Convert.ToInt32(r("Maxアイテム数"))

                            Console.WriteLine("読込成功")

                        Else
                            Console.WriteLine("データが存在しません。")
                        End If
                    End Using
                End Using

            Catch ex As Exception
                MsgBox("読込エラー: " & ex.Message)
            End Try
        End Using
    End Sub

End Module
