Imports System.IO
Imports PrineVan

Public Class PrineVanTests

    <Fact>
    Public Sub Starts_and_says_no_model_was_found()
        NewWorkDir()
        Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化", "Models"))
        Dim f = Show(Of PrineVanFrom)()
        Assert.Equal("モデル: ファイルが見つかりません", f.モデル状態Lb.Text)
    End Sub

    <Fact>
    Public Sub Without_the_data_folder_it_says_so_and_ends()
        NewWorkDir(withDataFolder:=False)
        Using p = Process.Start(New ProcessStartInfo("mono", """" & Program("PrineVan.exe") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            AssertEndsAfterMessage(p, "PrineVan")
        End Using
    End Sub

End Class
