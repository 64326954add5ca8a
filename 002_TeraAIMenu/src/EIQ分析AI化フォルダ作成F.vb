' Rebuilds an EIQ分析AI化 working folder under the data root that K1 finds when the form loads. The
' folder-create button deletes any existing folder of that name, recreates it with 計算結果 and Models
' subfolders, and then copies 出荷データ.xlsx from the data root if the radio button is checked. The
' three memo boxes are cleared first and then filled step by step, so they show which steps have
' finished.
Imports System.IO

Public Class EIQ分析AI化フォルダ作成F
    Private Sub EIQ分析AI化フォルダ作成F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        著作L.Text = 著作
        ' This must run before フォルダ作成, because フォルダ作成 builds every path from Tera計算DataPath; if
        ' zero or several data folders exist, the program ends here.
        Tera計算Data確認()
        注Lb1.Text = ""
        注Lb2.Text = ""
    End Sub

    Private Sub フォルダ作成Bt_Click(sender As Object, e As EventArgs) Handles フォルダ作成Bt.Click
        フォルダ作成()
    End Sub

    Private Sub Tera計算の出荷データ使用Rb_CheckedChanged(sender As Object, e As EventArgs) Handles Tera計算の出荷データ使用Rb.CheckedChanged
        If Tera計算の出荷データ使用Rb.Checked = True Then
            注Lb1.Text = ""
            注Lb2.Text = ""
        Else
            注Lb1.Text = "注：ユーザー保有出荷データを使用する場合は、ユーザーがソフト起動前に"
            注Lb2.Text = "ユーザーが手動でEIQ分析AI化フォルダにコピーしてください"
        End If
    End Sub

    Private Sub フォルダ作成()
        メモ1Tb.Text = ""
        メモ2Tb.Text = ""
        メモ3Tb.Text = ""
        Dim basePath As String = Tera計算DataPath
        Dim targetFolder As String = "EIQ分析AI化"
        Dim folderPath1 As String = Path.Combine(basePath, targetFolder)

        ' 1. 階層ごと作成（既存なら削除して作り直し）
        Try
            If Directory.Exists(folderPath1) Then
                ' The recursive delete discards everything inside the folder, including any
                ' shipment file that was copied in earlier, so a manual copy only survives if it
                ' is made after this rebuild.
                Directory.Delete(folderPath1, True) ' 既存の場合は削除
                Console.WriteLine("既存のフォルダを削除しました。")
            End If

            Directory.CreateDirectory(folderPath1)
            メモ1Tb.Text = "EIQ分析AI化フォルダーを新規作成 完了"

            ' 2. 特定のフォルダ構造を作成 (計算結果, Models)
            ' 作成したいフォルダ
            Dim folderName1 As String = "計算結果"
            Dim fullPath1 As String = Path.Combine(folderPath1, folderName1)

            Directory.CreateDirectory(fullPath1)
            メモ2Tb.Text = "計算結果フォルダー・Modelsフォルダーを新規作成"

            Dim folderName2 As String = "Models"
            Dim fullPath2 As String = Path.Combine(folderPath1, folderName2)

            Directory.CreateDirectory(fullPath2)


            'EIQ分析AI化フォルダに入れるファイル名
            Dim fileNameToMove As String = "出荷データ.xlsx"

            ' 元のファイルパスと複写先のファイルパスを作成
            Dim sourceFilePath As String = Path.Combine(basePath, fileNameToMove)
            Dim destinationFilePath As String = Path.Combine(folderPath1, fileNameToMove)
            ' When unchecked, nothing is copied and the user must place the file in the folder;
            ' the message box says so.
            If Tera計算の出荷データ使用Rb.Checked = True Then
                ' ファイルの複写
                If File.Exists(sourceFilePath) Then
                    File.Copy(sourceFilePath, destinationFilePath, True) ' 複写
                    メモ3Tb.Text = "出荷データ.xlsxファイルを複写しました。"

                Else
                    ' A missing source only writes to the console, so memo 3 stays empty and no
                    ' error is shown.
                    Console.WriteLine("エラー：元ファイル（出荷データ.xlsx）が見つかりません。")
                End If
            Else
                MsgBox("出荷データはコピーしてません。ユーザーがコピーして下さい")
            End If


        Catch ex As Exception
            ' Any failure stops the remaining steps and is shown in a message box; the memo boxes
            ' already filled show how far the rebuild got.
            MsgBox($"エラーが発生しました: {ex.Message}")
        End Try

    End Sub

    Private Sub EIQAI_Menu閉じるBt_Click(sender As Object, e As EventArgs) Handles EIQAI_Menu閉じるBt.Click
        Me.Close()
    End Sub
End Class
