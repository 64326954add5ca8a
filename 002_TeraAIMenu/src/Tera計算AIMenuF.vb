' A launcher menu whose buttons each create and show another form (folder creation, the E0_MenuF
' menu, PrineVanFrom) and whose link labels open web pages through the shell. The close button
' closes every open form and then ends the process. Every handler wraps its work in Try/Catch and
' reports a failure in an error message box instead of letting the exception escape the event.
Imports EIQ_AIモデル作成
Imports PrineVan


Public Class Tera計算AIMenuF

    ' フォーム読み込み時に著作権情報を表示する
    Private Sub Tera計算AIMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 著作権表示用のモジュールを呼び出す
        著作L.Text = K1.著作
    End Sub

    ' フォルダ作成ボタンのクリックイベント
    Private Sub フォルダ作成Bt_Click(sender As Object, e As EventArgs) Handles フォルダ作成Bt.Click
        Try
            ' A new instance is created on every click and not kept, so repeated clicks open
            ' additional windows.
            Dim frm As New EIQ分析AI化フォルダ作成F()
            frm.Show()
            ' Raises the new window above this menu in case it opens behind it.
            frm.BringToFront()
        Catch ex As Exception
            MessageBox.Show("EIQ_AIモデル作成フォームを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' EIQ_AIモデル作成ボタンのクリックイベント
    Private Sub EIQ_AIモデル作成Bt_Click(sender As Object, e As EventArgs) Handles EIQ_AIモデル作成Bt.Click
        Try
            ' Same pattern as the folder button: a fresh, untracked instance per click.
            Dim frm As New E0_MenuF()
            frm.Show()
            frm.BringToFront()
        Catch ex As Exception
            MessageBox.Show("EIQ_AIモデル作成フォームを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ' PrineVanボタンのクリックイベント
    Private Sub PrineVanBt_Click(sender As Object, e As EventArgs) Handles PrineVanBt.Click
        Try
            Dim frm As New PrineVanFrom()
            frm.Show()
            frm.BringToFront()
        Catch ex As Exception
            MessageBox.Show("PrineVanフォームを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ' リンクラベルのクリックイベント
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' UseShellExecute must be True to open a URL; on .NET Core and later it defaults to
            ' False and Process.Start would throw here.
            Dim startInfo As New ProcessStartInfo("https://manual.example/") With {
                .UseShellExecute = True
            }
            Process.Start(startInfo)
            ' Marked visited only after Process.Start succeeds, since an exception skips this
            ' line.
            LinkLabel1.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show("リンクを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' リンクラベルのクリックイベント
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Dim startInfo As New ProcessStartInfo("https://manual.example/model_creation_jp.html") With {
                .UseShellExecute = True
            }
            Process.Start(startInfo)
            LinkLabel2.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show("リンクを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' リンクラベルのクリックイベント
    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            Dim startInfo As New ProcessStartInfo("https://manual.example/calculation_jp.html") With {
                .UseShellExecute = True
            }
            Process.Start(startInfo)
            LinkLabel3.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show("リンクを開けませんでした: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' アプリケーション終了時の処理
    Private Sub EIQAI_Menu閉じるBt_Click(sender As Object, e As EventArgs) Handles EIQAI_Menu閉じるBt.Click
        Try
            ' 開いているフォームを安全に閉じる
            If Application.OpenForms.Count > 0 Then
                ' フォームコレクションのコピーを作成して安全に反復処理
                Dim formCount As Integer = Application.OpenForms.Count
                ' VB array bounds are inclusive, so three open forms give forms(2), holding
                ' indices 0 to 2.
                Dim forms(formCount - 1) As Form

                ' Snapshot first because closing a form removes it from Application.OpenForms,
                ' which would shift indexes during the loop.
                For i As Integer = 0 To formCount - 1
                    forms(i) = Application.OpenForms(i)
                Next

                ' コピーしたフォームを閉じる
                For Each frm As Form In forms
                    ' A per-form Try lets one failing Close skip only that form, so the rest still
                    ' close and Environment.Exit still runs.
                    Try
                        frm.Close()
                    Catch
                        ' 個別のフォーム閉じエラーは無視
                    End Try
                Next
            End If

            ' アプリケーション終了
            Environment.Exit(0)
        Catch ex As Exception
            ' Reached only if the snapshot or Environment.Exit throws, because failures from
            ' individual Close calls are swallowed above.
            MessageBox.Show("終了処理でエラーが発生しました: " & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
