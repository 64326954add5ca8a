' Runs a one-click preprocessing sequence on an Access model database. The button handler first
' creates the database and imports Excel data. It then copies a fixed list of tables from
' Tera計算.accdb into the model database, deletes rows whose キー is 0, and calls two more
' AccessDbManager steps, updating a memo box after each stage. Tables are copied by a bulk import
' through one Access automation instance. Any table that fails falls back to テーブルアタッチ, which first
' tries a per-table import and then a SELECT INTO copy.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

Public Class E1B_データ前処理F
    Private Sub E1B_データ前処理F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        著作L.Text = K1.著作
        K1.フォルダー確認()
    End Sub
    Private Sub テーブルアタッチBt_Click(sender As Object, e As EventArgs) Handles テーブルアタッチBt.Click

        メモ1Tb.Text = "Access新規作成..."
        メモ1Tb.BackColor = Color.LightYellow
        ' Refresh repaints the form so the status text appears while the synchronous work that
        ' follows blocks the UI thread.
        Me.Refresh()

        AccessDbManager.Db新規作成(K1.MyDB)

        'Excelデータのインポート　T100_Data
        AccessDbManager.ImportExcelToAccess(K1.MyDB, "T100_Data", K1.ShippingExcel, K1.ShippingSheet)

        メモ1Tb.Text = "Db新規作成 出荷データインポート 完了"
        メモ1Tb.BackColor = Color.LightYellow
        Me.Refresh()

        ' テーブルアタッチとキー=0行の削除
        Dim tables As String() = {
            "My_DATA1",
            "T110_区分換算",
            "T150_B単位出荷E集計",
            "T150_B単位出荷I集計",
            "T150_C単位出荷E集計",
            "T150_C単位出荷I集計",
            "T160_全出荷E集計",
            "T160_全出荷I集計",
            "T180_EIQランク",
            "T200"
        }
        テーブルアタッチ複数(tables)

        ' Every listed table gets a DELETE of rows where キー is 0. A table without that column
        ' throws, and the inner Catch skips it, so the outer handler sees errors such as a failed
        ' connection open.
        Try
            Dim dbPath02 As String = Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")
            Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath02};"
            Using conn As New OleDbConnection(connectionString)
                conn.Open()
                For Each tblName As String In tables
                    Try
                        Using cmd As New OleDbCommand($"DELETE FROM [{tblName}] WHERE [キー]=0", conn)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch
                        ' キーカラムが無いテーブルはスキップ
                    End Try
                Next
                conn.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("キー=0行の削除に失敗しました: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning here skips the random-number and judgement steps and leaves memo boxes 2
            ' to 5 unchanged, so the form shows how far the sequence got.
            Return
        End Try

        メモ2Tb.Text = "テーブルアタッチ 完了"
        メモ2Tb.BackColor = Color.LightYellow
        Me.Refresh()

        メモ3Tb.Text = "乱数追加（6テーブル）を開始します..."

        AccessDbManager.乱数追加()

        メモ3Tb.Text = "乱数追加（6テーブル）完了"
        メモ3Tb.BackColor = Color.LightYellow
        Me.Refresh()

        '　 T150_B単位出荷E集計 Tera計算,T160_全出荷E集計 Tera計算　判定を追加
        AccessDbManager.T150_T160に判定を追加()

        メモ4Tb.Text = "T150_T160に判定を追加 完了"
        メモ4Tb.BackColor = Color.LightYellow
        Me.Refresh()


        メモ5Tb.Text = "E1B_データ前処理完了、 閉じて,メニューに戻る"
        メモ5Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()
        Return
    End Sub


    Private Sub E1B_閉じるBt_Click(sender As Object, e As EventArgs) Handles E1B_閉じるBt.Click
        Close()
    End Sub

    ''' <summary>
    ''' Copies each named table from Tera計算.accdb into the model database. It uses a single Access
    ''' automation instance opened on the target, so Access starts once for the whole list.
    ''' </summary>
    Private Sub テーブルアタッチ複数(tables As IEnumerable(Of String))
        Dim sourceDbPath As String = Path.Combine(K1.Tera計算DataPath, "Tera計算.accdb")
        Dim targetDbPath As String = Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")

        Dim accApp As Microsoft.Office.Interop.Access.Application = Nothing

        Try
            accApp = New Microsoft.Office.Interop.Access.Application()

            accApp.OpenCurrentDatabase(targetDbPath)

            For Each tableName In tables
                Try
                    Try
                        ' Any existing table of that name is deleted first so the import can reuse
                        ' the same name. A missing table throws here and is ignored.
                        accApp.DoCmd.DeleteObject(
                        Microsoft.Office.Interop.Access.AcObjectType.acTable,
                        tableName)
                    Catch
                    End Try

                    ' A failed import does not stop the loop. テーブルアタッチ is tried for that table,
                    ' and its errors are swallowed, so every table in the list is attempted once
                    ' the target opens.
                    accApp.DoCmd.TransferDatabase(
                    Microsoft.Office.Interop.Access.AcDataTransferType.acImport,
                    "Microsoft Access",
                    sourceDbPath,
                    Microsoft.Office.Interop.Access.AcObjectType.acTable,
                    tableName,
                    tableName)
                Catch IE As Exception
                    ' インポート失敗時はリンクにフォールバック
                    Try
                        テーブルアタッチ(tableName)
                    Catch ex2 As Exception
                    End Try
                End Try

            Next
        Catch ex As Exception
            MessageBox.Show("Access 一括アタッチエラー: " & ex.Message,
                        "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup also runs after an outer error. The database is closed and Access is quit
            ' with save-all, ignoring failures, and the COM reference is released last.
            If accApp IsNot Nothing Then
                Try
                    accApp.CloseCurrentDatabase()
                    CType(accApp, Microsoft.Office.Interop.Access._Application).Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
                Catch
                End Try
                System.Runtime.InteropServices.Marshal.ReleaseComObject(accApp)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fallback copy of one table after both files are found. It drops the target table over OLE
    ''' DB, then tries テーブルアタッチ1, and runs SELECT INTO only if that throws. Errors are shown in a
    ''' message box and are not rethrown.
    ''' </summary>
    Private Sub テーブルアタッチ(tableName As String)

        Dim sourceDbPath As String = Path.Combine(K1.Tera計算DataPath, "Tera計算.accdb")
        Dim targetDbPath As String = Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")

        If Not File.Exists(sourceDbPath) Then
            MessageBox.Show("ソースDBが見つかりません: " & sourceDbPath, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If Not File.Exists(targetDbPath) Then
            MessageBox.Show("ターゲットDBが見つかりません: " & targetDbPath, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={targetDbPath};"

        Using conn As New OleDbConnection(connectionString)
            Try
                conn.Open()
                Try
                    Using cmd As New OleDbCommand($"DROP TABLE [{tableName}]", conn)
                        cmd.ExecuteNonQuery()
                    End Using
                Catch
                End Try
                Dim success As Boolean = False
                Try
                    テーブルアタッチ1(tableName)
                    success = True
                Catch ex0 As Exception
                End Try
                If Not success Then
                    ' For tableName T200 this becomes SELECT * INTO [T200] FROM [T200] IN '<source
                    ' path>', which creates a new table in the target from the source file's table
                    ' of the same name.
                    Dim sql As String = $"SELECT * INTO [{tableName}] FROM [{tableName}] IN '{sourceDbPath}'"
                    Using cmd As New OleDbCommand(sql, conn)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show("テーブルコピー失敗: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Imports one table with its own Access instance. Errors are shown in a message box here and
    ''' rethrown, so the caller falls back to its OLE DB copy.
    ''' </summary>
    Private Sub テーブルアタッチ1(tableName As String)

        Dim sourceDbPath As String = Path.Combine(K1.Tera計算DataPath, "Tera計算.accdb")
        Dim targetDbPath As String = Path.Combine(K1.Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")

        Dim accApp As New Microsoft.Office.Interop.Access.Application()

        Try
            accApp.OpenCurrentDatabase(targetDbPath)

            accApp.DoCmd.TransferDatabase(
            Microsoft.Office.Interop.Access.AcDataTransferType.acImport,
            "Microsoft Access",
            sourceDbPath,
            Microsoft.Office.Interop.Access.AcObjectType.acTable,
            tableName,
            tableName
        )

        Catch ex As Exception
            MessageBox.Show("エラーが発生しました: " & ex.Message, "エラー")
            Throw
        Finally
            Try
                accApp.CloseCurrentDatabase()
            Catch
            End Try
            ' Unlike CloseCurrentDatabase, Quit and ReleaseComObject have no guard, so an
            ' exception from them reaches the caller.
            CType(accApp, Microsoft.Office.Interop.Access._Application).Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(accApp)
        End Try

    End Sub

End Class
