Imports System.IO
Imports Tera計算AIMenu

Public Class MenuTests
    ''' <summary>
    ''' The menu's client size in the designer. ClickAt scales designer coordinates by the live
    ''' window size divided by this size.
    ''' </summary>
    Private Shared ReadOnly MenuSize As New Drawing.Size(1307, 842)

    <Fact>
    Public Sub Menu_shows_its_copyright_and_each_button_opens_its_form()
        NewWorkDir()
        Dim menu = Show(Of Tera計算AIMenuF)()
        Assert.StartsWith("著作権", menu.著作L.Text)
        ' Each click must open its form. The open forms are then listed by type name on the UI
        ' thread, which owns them.
        Click(menu.フォルダ作成Bt)
        Click(menu.EIQ_AIモデル作成Bt)
        Click(menu.PrineVanBt)
        Dim open As New List(Of String)
        OnUi(Sub() open.AddRange(Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name)))
        Assert.Contains("EIQ分析AI化フォルダ作成F", open)
        Assert.Contains("E0_MenuF", open)
        Assert.Contains("PrineVanFrom", open)
        Assert.DoesNotContain(Messages, Function(m) m.Contains("開けませんでした"))
    End Sub

    <Fact>
    Public Sub Folder_form_resets_EIQ分析AI化_and_copies_the_shipment_data()
        NewWorkDir()
        Dim folder = Path.Combine(DataFolder, "EIQ分析AI化")
        Directory.CreateDirectory(folder)
        ' old.txt shows whether creating the folder clears out the existing EIQ分析AI化 folder.
        File.WriteAllText(Path.Combine(folder, "old.txt"), "old")
        WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"), 3)
        Dim f = Show(Of EIQ分析AI化フォルダ作成F)()
        Assert.Contains("EIQ分析AI化", f.RichTextBox1.Text)
        Click(f.フォルダ作成Bt)
        Assert.False(File.Exists(Path.Combine(folder, "old.txt")))
        Assert.True(Directory.Exists(Path.Combine(folder, "計算結果")))
        Assert.True(Directory.Exists(Path.Combine(folder, "Models")))
        Assert.True(File.Exists(Path.Combine(folder, "出荷データ.xlsx")))
        Assert.Equal("出荷データ.xlsxファイルを複写しました。", f.メモ3Tb.Text)

        ' Choosing the user's own shipment data shows a note, and the next creation copies no
        ' workbook but raises a box instead.
        OnUi(Sub() f.RadioButton2ユーザー保有の出荷データ使用Rb.Checked = True)
        Assert.StartsWith("注：ユーザー保有出荷データ", f.注Lb1.Text)
        Click(f.フォルダ作成Bt)
        Assert.False(File.Exists(Path.Combine(folder, "出荷データ.xlsx")))
        Assert.Contains("出荷データはコピーしてません。ユーザーがコピーして下さい", Messages)
        OnUi(Sub() f.Tera計算の出荷データ使用Rb.Checked = True)
        Assert.Equal("", f.注Lb1.Text)
    End Sub

    <Fact>
    Public Sub 閉じる_closes_every_form_and_ends_the_program()
        NewWorkDir(withDataFolder:=False)
        Using p = StartProgram("TeraAIMenu.exe", "AIMenu$")
            ' This point is given in the menu's designer coordinates, as a position plus an
            ' offset.
            ClickAt("AIMenu$", MenuSize, 108 + 150, 773 + 20)
            Dim ended = p.WaitForExit(10000)
            ' A program that has not ended within ten seconds is killed so it cannot outlive the
            ' test; the assertion then fails.
            If Not ended Then p.Kill()
            Assert.True(ended)
        End Using
    End Sub

    <Fact>
    Public Sub Without_the_data_folder_the_folder_form_says_so_and_ends()
        NewWorkDir(withDataFolder:=False)
        Using p = StartProgram("TeraAIMenu.exe", "AIMenu$")
            ' This clicks a point given in designer coordinates. With no data folder present, the
            ' form must show a box titled TeraAIMenu and end the program once that box is
            ' answered.
            ClickAt("AIMenu$", MenuSize, 261 + 250, 182 + 45)
            AssertEndsAfterMessage(p, "TeraAIMenu")
        End Using
    End Sub

End Class
