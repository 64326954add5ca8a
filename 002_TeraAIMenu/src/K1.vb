''' <summary>
''' Finds the one drive from A: to F: that holds a Tera計算Data folder and stores its path in
''' Tera計算DataPath for the forms to build paths on. Matches are counted, and the whole program ends
''' when there are none or more than one.
''' </summary>
Module K1
    Public 著作 As String = "著作権：サンプル工房 山田太郎 作成：2026/04/08"
    Public Tera計算DataPath As String

    Public Sub Tera計算Data確認()
        Dim Cnt As Integer = 0
        ' Each match overwrites the path, so with several matches the last drive checked would
        ' win, but the count check below ends the program first.
        If System.IO.Directory.Exists("A:\Tera計算Data") Then
            Tera計算DataPath = "A:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If System.IO.Directory.Exists("B:\Tera計算Data") Then
            Tera計算DataPath = "B:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If System.IO.Directory.Exists("C:\Tera計算Data") Then
            Tera計算DataPath = "C:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If System.IO.Directory.Exists("D:\Tera計算Data") Then
            Tera計算DataPath = "D:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If System.IO.Directory.Exists("E:\Tera計算Data") Then
            Tera計算DataPath = "E:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If System.IO.Directory.Exists("F:\Tera計算Data") Then
            Tera計算DataPath = "F:\Tera計算Data"
            Cnt = Cnt + 1
        End If
        If Cnt = 0 Then
            MsgBox("dataディレクトリが存在しません,[Tera計算Data]を任意のドライブに複写")
            End
        End If
        If Cnt >= 2 Then
            MsgBox("dataディレクトリが複数存在します")
            End
        End If
    End Sub

End Module
