' Startup menu for building the shipment-analysis AI model. On load it checks the working folders,
' compacts the main database and reports whether EIQ_AIモデル.accdb already holds a T200 table. Each
' step of the workflow opens in its own form from a button, and the link labels open portal pages
' in the browser. The T200 check reads the file under K1.Tera計算DataPath, so the folder checks run
' before it.
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class E0_MenuF

    Private Sub E0_MenuF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '　タイトルバーの表示とメニュー
        著作L.Text = K1.著作         '　各プロジェクト毎にK1に記載 
        ' Folder checks run before the AI-analysis folder is created, because T200テーブル確認 later
        ' builds its path beneath the same data root.
        K1.フォルダー確認()          '　Tera計算DATAフォルダーと配下のフォルダーを確認
        K1.EIQ分析AI化フォルダー作成() '　EIQ分析AI化フォルダー作成
        '-----------------------------------------------------------------------
        'Data Fileの最適化
        Dim 最適化サイズMB As Integer = 300
        ' 300 is passed as the size in MB together with K1.MyDB; whether compaction actually
        ' happens is decided inside Access最適化.
        AccessDbManager.Access最適化(K1.MyDB, 最適化サイズMB)
        'EIQ_AIモデル.accdb T200テーブルの状況確認
        T200テーブル確認()
    End Sub

    Private Sub E1A_データ前処理Bt_Click(sender As Object, e As EventArgs) Handles E1A_データ前処理Bt.Click
        ' Each click builds a new non-modal form, so repeated clicks open several independent
        ' windows while the menu stays usable.
        Dim newF As New E1A_データ前処理F
        newF.Show()
    End Sub

    Private Sub E1B_データ前処理Bt_Click(sender As Object, e As EventArgs) Handles E1B_データ前処理Bt.Click
        Dim newF As New E1B_データ前処理F
        newF.Show()
    End Sub

    Private Sub E2_モデルデータ設定Bt_Click(sender As Object, e As EventArgs) Handles E2_モデルデータ設定Bt.Click
        Dim newF As New E2_モデルデータ設定F
        newF.Show()
    End Sub

    Private Sub E3_モデルデータ作成Bt_Click(sender As Object, e As EventArgs) Handles E3_モデルデータ作成Bt.Click
        Dim newF As New E3_モデルデータ作成F
        newF.Show()
    End Sub

    Private Sub 機械学習確認Bt_Click(sender As Object, e As EventArgs) Handles E4_機械学習及び確認Bt.Click
        Dim newF As New E4_機械学習F
        newF.Show()
    End Sub

    Private Sub 閉じるBt_Click(sender As Object, e As EventArgs) Handles Menu閉じるBt.Click
        '　終了
        Application.Exit()
    End Sub

    Private Sub Tera計算EIQ_AI統合ポータルLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Tera計算EIQ_AI統合ポータルLink.LinkClicked
        ' UseShellExecute must be True for a URL to open in the default browser on .NET, where it
        ' defaults to False.
        Tera計算EIQ_AI統合ポータルLink.LinkVisited = True
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("https://portal.example/") With {.UseShellExecute = True})
    End Sub

    Private Sub EIQ_AIモデル作成Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles EIQ_AIモデル作成Link.LinkClicked
        EIQ_AIモデル作成Link.LinkVisited = True
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("https://portal.example/model_creation.html") With {.UseShellExecute = True})
    End Sub

    Private Sub PrineVanLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles PrineVanLink.LinkClicked
        PrineVanLink.LinkVisited = True
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("https://portal.example/calculation_ai.html") With {.UseShellExecute = True})
    End Sub
    'T200テーブル確認
    Private Sub T200テーブル確認()
        '　Menu起動時の　EIQ_AIモデル.accdbの状況　を表示する
        '　T200の存在確認　有→内部の「出荷データから作成」或いは「Tera計算.accdbにアタッチ」　　無→作成の準備未設定
        '　表示事例　T200存在→内部の「出荷データ」から作成　　T200無し→ 作成の準備未設定　、通常有り得ない
        'OLEDB接続でテーブル一覧取得
        Dim dbPath As String = IO.Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")
        Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"

        ' ファイル存在確認
        If Not System.IO.File.Exists(dbPath) Then
            Me.Accdbの状況Tb.Text = "EIQ_AIモデル.accdb が存在しません。＝＝＞モデル作成のための前処理から実行してください。"
            Exit Sub
        End If

        Try
            Using connection As OleDb.OleDbConnection = New OleDb.OleDbConnection(connectionString)
                connection.Open()

                ' テーブル一覧を取得
                Dim tables As DataTable = connection.GetSchema("Tables")

                ' T200テーブルの存在確認と種類確認
                Dim t200Exists As Boolean = False
                Dim t200Type As String = ""

                ' The schema rows are searched by exact, case-sensitive name, stopping at the
                ' first T200 found.
                For Each row As DataRow In tables.Rows
                    If row("TABLE_NAME").ToString() = "T200" Then
                        t200Exists = True
                        t200Type = row("TABLE_TYPE").ToString()
                        ' TABLE_TYPEで作成方法を判定
                        Exit For
                    End If
                Next

                ' 結果表示
                If t200Exists Then
                    ' レコード数取得
                    Dim countSql As String = "SELECT COUNT(*) FROM T200"
                    Using cmd As OleDbCommand = New OleDbCommand(countSql, connection)
                        ' The count also runs on a linked T200, so if its source cannot be read
                        ' the exception lands in the Catch below and replaces the status text.
                        Dim recordCount As Integer = Convert.ToInt32(cmd.ExecuteScalar())

                        ' テーブルの種類を判定
                        Dim tableTypeMessage As String = ""
                        ' Only a type of exactly "LINK" or one containing "LINKED" counts as
                        ' attached; any other value, for example "TABLE", is reported as built
                        ' from shipment data.
                        If t200Type = "LINK" OrElse t200Type.Contains("LINKED") Then
                            tableTypeMessage = "「Tera計算.accdbにアタッチ」で作成されてる。"
                        Else
                            tableTypeMessage = "「出荷データ」から作成されてる。"
                        End If

                        Me.Accdbの状況Tb.Text = $"T200テーブルが存在します。 「モデル作成のための前処理」の必要は無い。{vbCrLf}" &
                                              $"種類: {tableTypeMessage}" &
                                              $"レコード数: {recordCount}{vbCrLf}" &
                                              $"出荷データや計算ルールの変更なければ、「2.AIモデルデータ設定」へ進む。"
                    End Using
                Else
                    Me.Accdbの状況Tb.Text = "T200テーブルが存在しません。「AIモデルデータ作成」の準備が出来てません" & vbCrLf &
                                          "「出荷データから作成」または「Tera計算.accdbにアタッチ」を実行してください。"
                End If
            End Using

        Catch ex As Exception
            ' Any failure while opening, reading the schema or counting is shown in the status box
            ' instead of stopping the menu's load.
            Me.Accdbの状況Tb.Text = $"データベース確認エラー: {ex.Message}"
        End Try
    End Sub
End Class
