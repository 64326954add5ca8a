Imports System.IO
Imports EIQ_AIモデル作成

''' <summary>
''' Builds, through EIQAI's own forms, what the model jobs start from: E1A's model database, E2's
''' grid, E3's データモデル.csv and E4's trained models. Built once, then copied into each test's
''' working directory.
''' </summary>
Public Module ModelChain

    Private template As String

    ''' <summary>A fresh working directory holding the model database and データモデル.csv, and the trained models if asked.</summary>
    Public Sub NewWorkDirWithModelData(Optional withModels As Boolean = False)
        If template Is Nothing Then
            NewWorkDir()
            WriteShipments(Path.Combine(DataFolder, "出荷データ.xlsx"))
            Directory.CreateDirectory(Path.Combine(DataFolder, "EIQ分析AI化", "Models"))
            Click(Show(Of E1A_データ前処理F)().出荷データから作成開始Bt)
            ' SDCA needs some tens of model rows to converge in a few passes: a 10 x 10 grid.
            Dim e2 = Show(Of E2_モデルデータ設定F)()
            OnUi(Sub()
                     e2.E計算回数1Tb.Text = "10"
                     e2.I計算回数1Tb.Text = "10"
                 End Sub)
            Click(e2.計算条件1再計算Bt)
            Click(e2.モデルデータ初期化Bt)
            Click(Show(Of E3_モデルデータ作成F)().E3_モデルデータ作成実行Bt)
            template = Environment.CurrentDirectory
        End If
        Dim models = Path.Combine(template, "C:\Tera計算Data", "EIQ分析AI化", "Models")
        If withModels AndAlso Directory.GetFiles(models).Length = 0 Then
            Environment.CurrentDirectory = template
            Click(Show(Of E4_機械学習F)().機械学習実行Bt)
        End If
        NewWorkDir(withDataFolder:=False)
        CopyFolder(Path.Combine(template, "C:\Tera計算Data"), DataFolder)
        If Not withModels Then Array.ForEach(Directory.GetFiles(Path.Combine(DataFolder, "EIQ分析AI化", "Models")), AddressOf File.Delete)
    End Sub

    Private Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

End Module
