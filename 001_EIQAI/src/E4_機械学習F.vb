' Trains and runs regression models that estimate shipment metrics from two inputs, the number of
' shipping destinations and the number of items. Training reads データモデル.csv under
' Tera計算DataPath\EIQ分析AI化 and fits one SDCA regression per name in 出力フィールド名リスト. Each model is
' saved as Models\<name>.zip and also kept in trainedModels under the same name. Loading rebuilds
' that dictionary from the zip file names, so training or loading must run before prediction.
' Prediction checks the inputs against ranges derived from row counts in an .accdb database,
' scores every model, shows the results in a two-column grid, and export writes that grid to
' 予測結果.csv.
Imports System.IO
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports Microsoft.ML.Trainers
Imports System.Data.OleDb

Public Class E4_機械学習F

    ' ML.NET用のコンテキスト
    Private mlContext As MLContext
    ''' <summary>
    ''' Keyed by output field name, which is also the zip file name without extension. Training or
    ''' loading fills it, prediction reads it, and any key missing at prediction time shows as a
    ''' blank value.
    ''' </summary>
    Private trainedModels As Dictionary(Of String, ITransformer)
    ''' <summary>
    ''' Assigned only in Load, so every method that touches the Models folder depends on Load having
    ''' got past this line.
    ''' </summary>
    Private modelFolder As String

    ' 出力フィールド名リスト（予測対象）
    Private 出力フィールド名リスト As List(Of String)

    ''' <summary>
    ''' Builds the shared state the buttons rely on: the ML context, the model folder and the output
    ''' name list. It then fills the two range labels from the database counts.
    ''' </summary>
    Private Sub E4_機械学習F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.著作L.Text = 著作

        ' The designer also raises Load, so this stops it from touching files or the database at
        ' design time.
        If Me.DesignMode Then Exit Sub

        フォルダー確認()

        Try
            ' A fixed seed makes the trainer's random choices repeatable, so training again on the
            ' same CSV gives the same models.
            mlContext = New MLContext(0)
            modelFolder = Path.Combine(Tera計算DataPath, "EIQ分析AI化", "Models")
            trainedModels = New Dictionary(Of String, ITransformer)()

            ' Creating the folder up front lets the later Directory.GetFiles calls in training and
            ' loading run without a missing-folder exception.
            If Not Directory.Exists(modelFolder) Then
                Directory.CreateDirectory(modelFolder)
            End If

            ' 出力フィールド名リストの初期化
            出力フィールド名リスト初期化()

            ' 出荷先数・アイテム数の入力範囲表示
            更新出荷先数入力範囲表示()
            更新アイテム数入力範囲表示()

        Catch ex As Exception
            ' A failure here can leave mlContext, trainedModels or the output list unset, and
            ' later button actions then fail inside their own Try blocks.
            MsgBox($"初期化エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Each button handler only delegates to the matching private method, which does its own error
    ''' handling and user messages.
    ''' </summary>
    Private Sub データ読込Bt_Click(sender As Object, e As EventArgs) Handles データモデル読込Bt.Click
        データモデル読込()
    End Sub

    Private Sub 機械学習実行Bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 機械学習実行Bt.Click
        機械学習実行()
    End Sub

    Private Sub 学習済モデル読込Bt_Click(sender As Object, e As EventArgs) Handles 学習済モデル読込Bt.Click
        学習済モデル読込()
    End Sub

    Private Sub 予測実行Bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 予測実行Bt.Click
        予測実行()
    End Sub

    Private Sub 結果エクスポートBt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 結果エクスポートBt.Click
        結果エクスポート()
    End Sub

    Private Sub 閉じるBt_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles 閉じるBt.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' 出力フィールド名リストの初期化
    ''' </summary>
    Private Sub 出力フィールド名リスト初期化()
        ' CSVフィールド定義に基づいた出力フィールドリスト
        出力フィールド名リスト = New List(Of String) From {
            "バラ数量", "行数", "E1", "E2", "E3", "E4", "E5",
            "I1", "I2", "I3", "I4", "I5"
        }

        ' 行数01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"行数{i:D2}")
        Next

        ' バラ数01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"バラ数{i:D2}")
        Next

        ' ケース01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"ケース{i:D2}")
        Next

        ' PL01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"PL{i:D2}")
        Next

        ' 容積01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"容積{i:D2}")
        Next

        ' 重量01~25を追加
        For i As Integer = 1 To 25
            出力フィールド名リスト.Add($"重量{i:D2}")
        Next
    End Sub

    ''' <summary>
    ''' データモデル.csv の読み込み（フォルダー・CSVファイル確認）
    ''' </summary>
    Private Sub データモデル読込()
        Try
            ' Training reads the CSV from this same path. This method only counts rows and keeps
            ' nothing, so training reloads the file itself.
            Dim modelDataPath As String = Path.Combine(Tera計算DataPath, "EIQ分析AI化", "データモデル.csv")

            ' CSVファイルの存在確認
            If Not File.Exists(modelDataPath) Then
                MsgBox("データモデル.csvが見つかりません。" & vbCrLf &
                       "先にE2_モデルデータ設定でデータをエクスポートしてください。",
                       MsgBoxStyle.Exclamation, "ファイル未検出")
                Exit Sub
            End If

            ' CSV読込テスト（データ件数カウント）
            Dim dataView As IDataView = mlContext.Data.LoadFromTextFile(Of ModelData)(
                modelDataPath, separatorChar:=","c, hasHeader:=True)
            ' LoadFromTextFile only sets up a reader, and enumerating with Count is what actually
            ' reads every row against ModelData's 165 column mapping.
            Dim dataCount = mlContext.Data.CreateEnumerable(Of ModelData)(dataView, reuseRowObject:=False).Count()
            データ件数Lb.Text = $"データ件数: {dataCount:N0} 件"

            MsgBox($"データモデル.csvを読み込みました。{vbCrLf}データ件数: {dataCount:N0} 件",
                   MsgBoxStyle.Information, "読込完了")

        Catch ex As Exception
            MsgBox($"データ読込エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' 機械学習 実行（モデル化）
    ''' </summary>
    Private Sub 機械学習実行()
        Try
            ' Training rebuilds the IDataView from disk, so edits made to the CSV after the read
            ' button are picked up.
            Dim modelDataPath As String = Path.Combine(Tera計算DataPath, "EIQ分析AI化", "データモデル.csv")

            If Not File.Exists(modelDataPath) Then
                MsgBox("データモデル.csvが見つかりません。", MsgBoxStyle.Exclamation, "ファイル未検出")
                Exit Sub
            End If

            ' 既存学習済モデルの存在確認（起動前チェック用フォルダー・ファイル）
            Try
                ' Any zip already in the folder triggers the prompt. Answering No leaves both the
                ' files and trainedModels as they were, and an error during this check is ignored
                ' so training goes ahead.
                If Directory.Exists(modelFolder) Then
                    Dim zipFiles = Directory.GetFiles(modelFolder, "*.zip")
                    If zipFiles.Length > 0 Then
                        Dim ans = MsgBox($"既に学習済モデルが存在（PrineVanソフト起動可能）。再学習しますか？{vbCrLf}{vbCrLf}※ はい を選ぶと既存モデルは上書きされます。",
                                           MsgBoxStyle.Question + MsgBoxStyle.YesNo,
                                           "再学習確認")
                        If ans = MsgBoxResult.No Then
                            学習状態Lb.Text = "学習済モデル有り"
                            Exit Sub
                        End If
                    End If
                End If
            Catch ex As Exception
                ' 確認中の例外は無視して学習を続行
            End Try

            Dim result = MsgBox($"機械学習を開始します。{vbCrLf}データ量によっては時間がかかる場合があります。{vbCrLf}{vbCrLf}よろしいですか？",
                               MsgBoxStyle.Question + MsgBoxStyle.YesNo,
                               "機械学習実行確認")
            If result = MsgBoxResult.No Then Exit Sub

            学習状態Lb.Text = "学習中..."
            ' Training runs on the UI thread, and DoEvents lets the label repaint before the long
            ' loop starts. It also lets other button clicks be handled while training is running.
            Application.DoEvents()

            ' データの読み込み
            Dim dataView As IDataView = mlContext.Data.LoadFromTextFile(Of ModelData)(
                modelDataPath, separatorChar:=","c, hasHeader:=True)

            ' 各出力フィールドに対して個別モデルを作成
            trainedModels.Clear()
            ' Counts the labels whose fit or save threw an exception. Because trainedModels is
            ' cleared first, successes plus failures equals the list size, 162.
            Dim 失敗数 As Integer = 0

            ' One model is built for each name in 出力フィールド名リスト: 12 fixed names plus 6 groups of 25,
            ' 162 in all. Each name is used as labelColumnName and must equal a ModelData field.
            ' Otherwise Fit throws for that name, its earlier zip is deleted, and it is reported
            ' after the loop.
            For Each outputField In 出力フィールド名リスト
                ' A new pipeline is built per label because the trainer is bound to one label
                ' column. The min-max scaling is fitted on the training data and saved inside the
                ' zip, so prediction applies the same scaling to raw inputs.
                Try
                    ' パイプラインの構築（入力: 出荷先数, アイテム数 -> 出力: 指定フィールド）
                    Dim pipeline = mlContext.Transforms.Concatenate("Features", "出荷先数", "アイテム数") _
                        .Append(mlContext.Transforms.NormalizeMinMax("Features")) _
                        .Append(mlContext.Regression.Trainers.Sdca(labelColumnName:=outputField, featureColumnName:="Features"))

                    ' モデルの学習
                    Dim trainedModel = pipeline.Fit(dataView)
                    ' The zip name becomes the dictionary key when models are loaded back, so
                    ' output names must stay valid file names.
                    Dim modelPath As String = Path.Combine(modelFolder, $"{outputField}.zip")

                    ' 学習済みモデルのシリアライズ（保存）
                    mlContext.Model.Save(trainedModel, dataView.Schema, modelPath)

                    ' モデルを登録
                    trainedModels(outputField) = trainedModel

                    学習状態Lb.Text = $"学習中... {trainedModels.Count}/{出力フィールド名リスト.Count}"
                    ' Shows progress as models done out of the total, for example 40/162, and
                    ' repaints through DoEvents after each model.
                    Application.DoEvents()

                Catch ex As Exception
                    ' 個別フィールドのエラーは記録して続行
                    失敗数 += 1
                    ' File.Delete does not throw when the file is absent, so this also runs for
                    ' labels that never had a zip.
                    File.Delete(Path.Combine(modelFolder, $"{outputField}.zip"))
                End Try
            Next

            学習状態Lb.Text = $"学習完了 ({trainedModels.Count} モデル)"
            If 失敗数 > 0 Then
                MsgBox($"{失敗数} 個のフィールドの学習に失敗しました。{vbCrLf}{trainedModels.Count} 個のモデルを保存しました。",
                       MsgBoxStyle.Exclamation, "学習エラー")
            Else
                MsgBox($"機械学習が完了、PrineVanソフト使用可。{vbCrLf}{trainedModels.Count} 個のモデルを保存しました。",
                       MsgBoxStyle.Information, "学習完了")
            End If

        Catch ex As Exception
            学習状態Lb.Text = "学習エラー"
            ' Catches failures outside the per-label loop, such as a CSV that cannot be loaded,
            ' and shows the stack trace along with the message.
            MsgBox($"機械学習エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' 学習済モデルの読み込み
    ''' </summary>
    Private Sub 学習済モデル読込()
        Try
            ' Clearing first means that, when the folder has no zips, trainedModels stays empty
            ' and prediction refuses to run, instead of using models from an earlier training.
            trainedModels.Clear()
            ' Every zip in the folder becomes a model, keyed by its file name, whether or not
            ' training produced it.
            Dim modelFiles = Directory.GetFiles(modelFolder, "*.zip")

            If modelFiles.Length = 0 Then
                MsgBox("学習済モデルが見つかりません。" & vbCrLf &
                       "先に機械学習を実行してください。",
                       MsgBoxStyle.Exclamation, "モデル未検出")
                Exit Sub
            End If

            For Each modelFile In modelFiles
                Try
                    Dim modelVer As DataViewSchema = Nothing
                    ' modelVer receives the input schema stored with the model and is not used
                    ' afterwards.
                    Dim trainedModel As ITransformer = mlContext.Model.Load(modelFile, modelVer)

                    Dim fieldName As String = Path.GetFileNameWithoutExtension(modelFile)
                    ' A later file with the same name would overwrite the key. Within one folder
                    ' names are unique, so there is one entry per readable file.
                    trainedModels(fieldName) = trainedModel
                Catch ex As Exception
                    ' 個別読込エラーは無視
                End Try
            Next

            ' Unreadable zips are skipped silently, so the count shown can be lower than the
            ' number of files.
            Label1.Text = "読込済み"
            学習状態Lb.Text = $"モデル読込済 ({trainedModels.Count} モデル)"
            MsgBox($"{trainedModels.Count} 個のモデルを読み込みました。",
                   MsgBoxStyle.Information, "読込完了")

        Catch ex As Exception
            MsgBox($"モデル読込エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' 予測実行
    ''' </summary>
    Private Sub 予測実行()
        Try
            ' Nothing is possible only when Load failed before creating the dictionary. Zero means
            ' no model was trained or loaded.
            If trainedModels Is Nothing OrElse trainedModels.Count = 0 Then
                MsgBox("モデルが読み込まれていません。" & vbCrLf &
                       "先に機械学習を実行するか、学習済モデルを読み込んでください。",
                       MsgBoxStyle.Exclamation, "モデル未読込")
                Exit Sub
            End If

            ' 入力値の取得と検証
            Dim 出荷先数値 As Single
            ' TryParse follows the current culture and accepts decimals and negative numbers. Only
            ' the range check below limits the value.
            If Not Single.TryParse(出荷先数Tb.Text, 出荷先数値) Then
                MsgBox("出荷先数に有効な数値を入力してください。",
                       MsgBoxStyle.Exclamation, "入力エラー")
                Exit Sub
            End If

            ' 出荷先数の範囲検証
            Dim 出荷先数の最小 As Integer = GetT160出荷先数()
            ' A count of 0, from an empty table or any database error in GetT160出荷先数, skips the
            ' range check entirely. Example: 7 rows gives Floor(3.5)=3 to Ceiling(10.5)=11,
            ' inclusive, the same bounds the label shows.
            If 出荷先数の最小 > 0 Then
                Dim 最小値 As Single = CSng(Math.Floor(出荷先数の最小 * 0.5))
                Dim 最大値 As Single = CSng(Math.Ceiling(出荷先数の最小 * 1.5))
                If 出荷先数値 < 最小値 OrElse 出荷先数値 > 最大値 Then
                    MsgBox($"出荷先数は範囲内で入力してください。{vbCrLf}" &
                           $"許容範囲: {最小値:N0} ～ {最大値:N0}",
                           MsgBoxStyle.Exclamation, "入力エラー")
                    Exit Sub
                End If
            End If

            Dim アイテム数値 As Single
            If Not Single.TryParse(アイテム数Tb.Text, アイテム数値) Then
                MsgBox("アイテム数に有効な数値を入力してください。",
                       MsgBoxStyle.Exclamation, "入力エラー")
                Exit Sub
            End If

            ' アイテム数の範囲検証
            Dim アイテム数の最小 As Integer = GetT160アイテム数()
            ' Same rule for items. Example: 25 rows gives Floor(12.5)=12 to Ceiling(37.5)=38. When
            ' the count is 0 any parsed number is accepted.
            If アイテム数の最小 > 0 Then
                Dim 最小値 As Single = CSng(Math.Floor(アイテム数の最小 * 0.5))
                Dim 最大値 As Single = CSng(Math.Ceiling(アイテム数の最小 * 1.5))
                If アイテム数値 < 最小値 OrElse アイテム数値 > 最大値 Then
                    MsgBox($"アイテム数は範囲内で入力してください。{vbCrLf}" &
                           $"許容範囲: {最小値:N0} ～ {最大値:N0}",
                           MsgBoxStyle.Exclamation, "入力エラー")
                    Exit Sub
                End If
            End If

            ' 入力データの作成
            Dim inputData = New InputData With {
                .出荷先数 = 出荷先数値,
                .アイテム数 = アイテム数値
            }

            ' 全モデルで予測
            Dim predictions As New Dictionary(Of String, Single)()

            ' A prediction engine is created per model on every click, so one prediction builds as
            ' many engines as there are models. A model that throws is skipped and its field stays
            ' blank in the grid.
            For Each kvp In trainedModels
                Try
                    Dim outputField = kvp.Key
                    Dim model = kvp.Value

                    ' 個別モデルの予測エンジン作成
                    Dim singlePredictionEngine = mlContext.Model.CreatePredictionEngine(Of InputData, SinglePrediction)(model)

                    ' 予測実行
                    Dim predResult = singlePredictionEngine.Predict(inputData)

                    ' Score値を格納
                    predictions(outputField) = predResult.Score

                Catch ex As Exception
                    ' 個別モデルの予測エラーは無視
                End Try
            Next

            ' 結果表示
            予測結果表示(predictions, 出荷先数値, アイテム数値)

            ' This message appears even when every model failed, since failed models only leave
            ' blank rows.
            MsgBox("予測が完了しました。", MsgBoxStyle.Information, "予測完了")

        Catch ex As Exception
            MsgBox($"予測エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as 予測実行 but has no range checks against the table counts, so any
    ''' parseable numbers reach the models.
    ''' </summary>
    Private Sub 予測実行1()
        Try
            If trainedModels Is Nothing OrElse trainedModels.Count = 0 Then
                MsgBox("モデルが読み込まれていません。" & vbCrLf &
                       "先に機械学習を実行するか、学習済モデルを読み込んでください。",
                       MsgBoxStyle.Exclamation, "モデル未読込")
                Exit Sub
            End If

            Dim 出荷先数値 As Single
            If Not Single.TryParse(出荷先数Tb.Text, 出荷先数値) Then
                MsgBox("出荷先数に有効な数値を入力してください。",
                       MsgBoxStyle.Exclamation, "入力エラー")
                Exit Sub
            End If

            Dim アイテム数値 As Single
            If Not Single.TryParse(アイテム数Tb.Text, アイテム数値) Then
                MsgBox("アイテム数に有効な数値を入力してください。",
                       MsgBoxStyle.Exclamation, "入力エラー")
                Exit Sub
            End If

            Dim inputData = New InputData With {
            .出荷先数 = 出荷先数値,
            .アイテム数 = アイテム数値
        }

            Dim predictions As New Dictionary(Of String, Single)()

            For Each kvp In trainedModels
                Try
                    Dim outputField = kvp.Key
                    Dim model = kvp.Value

                    Dim singlePredictionEngine = mlContext.Model.CreatePredictionEngine(Of InputData, SinglePrediction)(model)
                    Dim predResult = singlePredictionEngine.Predict(inputData)
                    predictions(outputField) = predResult.Score
                Catch ex As Exception
                End Try
            Next

            予測結果表示(predictions, 出荷先数値, アイテム数値)
            MsgBox("予測が完了しました。", MsgBoxStyle.Information, "予測完了")

        Catch ex As Exception
            MsgBox($"予測エラー: {ex.Message}{vbCrLf}{ex.StackTrace}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' 予測結果の列名リスト取得
    ''' </summary>
    Private Function 予測結果列名リスト取得() As List(Of String)
        ' Sets the row order of the result grid: three input rows first, then the outputs in the
        ' same order used for training.
        Dim 列名リスト As New List(Of String) From {"モデル連番", "出荷先数", "アイテム数"}
        列名リスト.AddRange(出力フィールド名リスト)
        Return 列名リスト
    End Function

    ''' <summary>
    ''' 予測結果の表示
    ''' </summary>
    Private Sub 予測結果表示(predictions As Dictionary(Of String, Single), 出荷先数値 As Single, アイテム数値 As Single)
        ' The table is transposed, with one row per field name and two string columns, so the
        ' export writes two columns whatever the number of models.
        Dim dt As New DataTable()
        Dim 列名リスト As List(Of String) = 予測結果列名リスト取得()

        dt.Columns.Add("項目", GetType(String))
        dt.Columns.Add("予測値", GetType(String))

        For Each 列名 In 列名リスト
            ' モデル連番 has no single-prediction value, so its row is left blank.
            If 列名 = "モデル連番" Then
                dt.Rows.Add(列名, "")
            ElseIf 列名 = "出荷先数" Then
                ' N0 rounds and groups digits. For example, 12.6 shows as 13 and 1234 as 1,234.
                dt.Rows.Add(列名, 出荷先数値.ToString("N0"))
            ElseIf 列名 = "アイテム数" Then
                dt.Rows.Add(列名, アイテム数値.ToString("N0"))
            Else
                If predictions.ContainsKey(列名) Then
                    ' N2 gives two decimals with grouping, for example 1234.567 becomes 1,234.57.
                    ' The comma this adds is why export passes values through EscapeCSVField.
                    dt.Rows.Add(列名, predictions(列名).ToString("N2"))
                Else
                    dt.Rows.Add(列名, "")
                End If
            End If
        Next

        ' Export later reads this DataSource back, so the grid must stay bound to a DataTable.
        E4予測結果Dgv.DataSource = dt
        E4予測結果Dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        E4予測結果Dgv.Visible = True
    End Sub

    ''' <summary>
    ''' 結果のCSVエクスポート
    ''' </summary>
    Private Sub 結果エクスポート()
        Try
            ' DataSource is Nothing until the first prediction in this form session, so nothing
            ' can be exported before then.
            If E4予測結果Dgv.DataSource Is Nothing OrElse E4予測結果Dgv.Rows.Count = 0 Then
                MsgBox("エクスポートする予測結果がありません。", MsgBoxStyle.Exclamation, "データなし")
                Exit Sub
            End If

            Dim exportPath As String = Path.Combine(Tera計算DataPath, "EIQ分析AI化", "予測結果.csv")

            ' Only a DataTable source can be exported. Any other source stops here with a message.
            Dim dt As DataTable = TryCast(E4予測結果Dgv.DataSource, DataTable)
            If dt Is Nothing Then
                MsgBox("予測結果の形式が不正です。", MsgBoxStyle.Exclamation, "データなし")
                Exit Sub
            End If

            ' False overwrites the file. Encoding.UTF8 writes a byte order mark, so the Japanese
            ' column names and field names are marked as UTF-8.
            Using sw As StreamWriter = New StreamWriter(exportPath, False, System.Text.Encoding.UTF8)
                ' ヘッダー行（列名）を出力
                Dim headerLine As New List(Of String)
                ' With the table from 予測結果表示, the header is 項目,予測値.
                For Each column As DataColumn In dt.Columns
                    headerLine.Add(EscapeCSVField(column.ColumnName))
                Next
                sw.WriteLine(String.Join(",", headerLine))

                ' データ行（値）を出力
                For Each row As DataRow In dt.Rows
                    Dim dataLine As New List(Of String)
                    For Each column As DataColumn In dt.Columns
                        ' DBNull and Nothing both become an empty field, so EscapeCSVField never
                        ' receives Nothing from data rows.
                        Dim value As String = If(row(column) IsNot Nothing AndAlso Not IsDBNull(row(column)), row(column).ToString(), "")
                        dataLine.Add(EscapeCSVField(value))
                    Next
                    sw.WriteLine(String.Join(",", dataLine))
                Next
            End Using

            MsgBox($"予測結果をエクスポートしました。{vbCrLf}保存先: {exportPath}",
                   MsgBoxStyle.Information, "エクスポート完了")

        Catch ex As Exception
            MsgBox($"エクスポートエラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' CSV フィールドのエスケープ処理
    ''' </summary>
    Private Function EscapeCSVField([field] As String) As String
        ' Empty input comes back unchanged, so blank predictions export as empty fields.
        If String.IsNullOrEmpty([field]) Then
            Return [field]
        End If
        ' Quoting applies only when needed. For example, 1,234.57 becomes "1,234.57", and a"b
        ' becomes "a""b" with embedded quotes doubled.
        If [field].Contains(",") OrElse [field].Contains("""") OrElse [field].Contains(vbCr) OrElse [field].Contains(vbLf) Then
            Return """" & [field].Replace("""", """""") & """"
        End If
        Return [field]
    End Function

    ''' <summary>
    ''' T160出荷先数集計の登録数（レコード数）を取得
    ''' </summary>
    Private Function GetT160出荷先数() As Integer
        ' Returns the row count of T160_全出荷E集計, which is the centre of the allowed destination
        ' range. Any failure, such as a missing file, a missing provider or a missing table,
        ' returns 0, and callers treat 0 as no range.
        Try
            Dim dbPath As String = IO.Path.Combine(Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")
            Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"

            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Using cmd As New OleDbCommand("SELECT COUNT(*) FROM [T160_全出荷E集計]", cn)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        Return Convert.ToInt32(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' エラーが発生した場合は0を返す
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' T160アイテム数集計の登録数（レコード数）を取得
    ''' </summary>
    Private Function GetT160アイテム数() As Integer
        ' Same as GetT160出荷先数 but counts rows of T160_全出荷I集計, which sets the item range.
        Try
            Dim dbPath As String = IO.Path.Combine(Tera計算DataPath, "EIQ分析AI化", "EIQ_AIモデル.accdb")
            Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={dbPath};"

            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                Using cmd As New OleDbCommand("SELECT COUNT(*) FROM [T160_全出荷I集計]", cn)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        Return Convert.ToInt32(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' エラーが発生した場合は0を返す
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' 出荷先数の入力範囲ラベルを更新表示
    ''' </summary>
    Private Sub 更新出荷先数入力範囲表示()
        ' Uses the same 0.5x and 1.5x bounds as the check in 予測実行, so the label and the validation
        ' agree. The database is queried again here, separately from that check.
        Try
            Dim 出荷先数の総数 As Integer = GetT160出荷先数()
            If 出荷先数の総数 > 0 Then
                ' T160の登録数の0.5～1.5倍を表示
                Dim 最小値 As Integer = CInt(Math.Floor(出荷先数の総数 * 0.5))
                Dim 最大値 As Integer = CInt(Math.Ceiling(出荷先数の総数 * 1.5))
                出荷先数の入力範囲L.Text = $"入力範囲: {最小値:N0} ～ {最大値:N0}"
            Else
                出荷先数の入力範囲L.Text = "出荷先データなし"
            End If
        Catch ex As Exception
            出荷先数の入力範囲L.Text = "範囲不明"
        End Try
    End Sub

    ''' <summary>
    ''' アイテム数の入力範囲ラベルを更新表示
    ''' </summary>
    Private Sub 更新アイテム数入力範囲表示()
        Try
            Dim アイテム数の総数 As Integer = GetT160アイテム数()
            If アイテム数の総数 > 0 Then
                ' T160の登録数の0.5～1.5倍を表示
                Dim 最小値 As Integer = CInt(Math.Floor(アイテム数の総数 * 0.5))
                Dim 最大値 As Integer = CInt(Math.Ceiling(アイテム数の総数 * 1.5))
                アイテム数の入力範囲L.Text = $"入力範囲: {最小値:N0} ～ {最大値:N0}"
            Else
                アイテム数の入力範囲L.Text = "アイテムデータなし"
            End If
        Catch ex As Exception
            アイテム数の入力範囲L.Text = "範囲不明"
        End Try
    End Sub

    ' ML.NET用のデータモデルクラス
    Public Class ModelData
        ''' <summary>
        ''' Columns 0 to 164 follow the CSV order. Each output field name here must exactly match
        ''' its entry in 出力フィールド名リスト, because the trainer looks up its label column by that name.
        ''' </summary>
        <LoadColumn(0)>
        Public モデル連番 As Single

        ''' <summary>
        ''' This and アイテム数 are the only feature columns. モデル連番 is loaded but the pipeline does not
        ''' read it.
        ''' </summary>
        <LoadColumn(1)>
        Public 出荷先数 As Single

        <LoadColumn(2)>
        Public アイテム数 As Single

        ''' <summary>
        ''' This is the first of the 162 label columns trained one model each, ending at 重量25 in
        ''' column 164.
        ''' </summary>
        <LoadColumn(3)>
        Public バラ数量 As Single

        <LoadColumn(4)>
        Public 行数 As Single

        <LoadColumn(5)>
        Public E1 As Single

        <LoadColumn(6)>
        Public E2 As Single

        <LoadColumn(7)>
        Public E3 As Single

        <LoadColumn(8)>
        Public E4 As Single

        <LoadColumn(9)>
        Public E5 As Single

        <LoadColumn(10)>
        Public I1 As Single

        <LoadColumn(11)>
        Public I2 As Single

        <LoadColumn(12)>
        Public I3 As Single

        <LoadColumn(13)>
        Public I4 As Single

        <LoadColumn(14)>
        Public I5 As Single

        ' 行数01～行数25（フィールド15～39）
        <LoadColumn(15)>
        Public 行数01 As Single

        <LoadColumn(16)>
        Public 行数02 As Single

        <LoadColumn(17)>
        Public 行数03 As Single

        <LoadColumn(18)>
        Public 行数04 As Single

        <LoadColumn(19)>
        Public 行数05 As Single

        <LoadColumn(20)>
        Public 行数06 As Single

        <LoadColumn(21)>
        Public 行数07 As Single

        <LoadColumn(22)>
        Public 行数08 As Single

        <LoadColumn(23)>
        Public 行数09 As Single

        <LoadColumn(24)>
        Public 行数10 As Single

        <LoadColumn(25)>
        Public 行数11 As Single

        <LoadColumn(26)>
        Public 行数12 As Single

        <LoadColumn(27)>
        Public 行数13 As Single

        <LoadColumn(28)>
        Public 行数14 As Single

        <LoadColumn(29)>
        Public 行数15 As Single

        <LoadColumn(30)>
        Public 行数16 As Single

        <LoadColumn(31)>
        Public 行数17 As Single

        <LoadColumn(32)>
        Public 行数18 As Single

        <LoadColumn(33)>
        Public 行数19 As Single

        <LoadColumn(34)>
        Public 行数20 As Single

        <LoadColumn(35)>
        Public 行数21 As Single

        <LoadColumn(36)>
        Public 行数22 As Single

        <LoadColumn(37)>
        Public 行数23 As Single

        <LoadColumn(38)>
        Public 行数24 As Single

        <LoadColumn(39)>
        Public 行数25 As Single

        ' バラ数01～バラ数25（フィールド40～64）
        <LoadColumn(40)>
        Public バラ数01 As Single

        <LoadColumn(41)>
        Public バラ数02 As Single

        <LoadColumn(42)>
        Public バラ数03 As Single

        <LoadColumn(43)>
        Public バラ数04 As Single

        <LoadColumn(44)>
        Public バラ数05 As Single

        <LoadColumn(45)>
        Public バラ数06 As Single

        <LoadColumn(46)>
        Public バラ数07 As Single

        <LoadColumn(47)>
        Public バラ数08 As Single

        <LoadColumn(48)>
        Public バラ数09 As Single

        <LoadColumn(49)>
        Public バラ数10 As Single

        <LoadColumn(50)>
        Public バラ数11 As Single

        <LoadColumn(51)>
        Public バラ数12 As Single

        <LoadColumn(52)>
        Public バラ数13 As Single

        <LoadColumn(53)>
        Public バラ数14 As Single

        <LoadColumn(54)>
        Public バラ数15 As Single

        <LoadColumn(55)>
        Public バラ数16 As Single

        <LoadColumn(56)>
        Public バラ数17 As Single

        <LoadColumn(57)>
        Public バラ数18 As Single

        <LoadColumn(58)>
        Public バラ数19 As Single

        <LoadColumn(59)>
        Public バラ数20 As Single

        <LoadColumn(60)>
        Public バラ数21 As Single

        <LoadColumn(61)>
        Public バラ数22 As Single

        <LoadColumn(62)>
        Public バラ数23 As Single

        <LoadColumn(63)>
        Public バラ数24 As Single

        <LoadColumn(64)>
        Public バラ数25 As Single

        ' ケース01～ケース25（フィールド65～89）
        <LoadColumn(65)>
        Public ケース01 As Single

        <LoadColumn(66)>
        Public ケース02 As Single

        <LoadColumn(67)>
        Public ケース03 As Single

        <LoadColumn(68)>
        Public ケース04 As Single

        <LoadColumn(69)>
        Public ケース05 As Single

        <LoadColumn(70)>
        Public ケース06 As Single

        <LoadColumn(71)>
        Public ケース07 As Single

        <LoadColumn(72)>
        Public ケース08 As Single

        <LoadColumn(73)>
        Public ケース09 As Single

        <LoadColumn(74)>
        Public ケース10 As Single

        <LoadColumn(75)>
        Public ケース11 As Single

        <LoadColumn(76)>
        Public ケース12 As Single

        <LoadColumn(77)>
        Public ケース13 As Single

        <LoadColumn(78)>
        Public ケース14 As Single

        <LoadColumn(79)>
        Public ケース15 As Single

        <LoadColumn(80)>
        Public ケース16 As Single

        <LoadColumn(81)>
        Public ケース17 As Single

        <LoadColumn(82)>
        Public ケース18 As Single

        <LoadColumn(83)>
        Public ケース19 As Single

        <LoadColumn(84)>
        Public ケース20 As Single

        <LoadColumn(85)>
        Public ケース21 As Single

        <LoadColumn(86)>
        Public ケース22 As Single

        <LoadColumn(87)>
        Public ケース23 As Single

        <LoadColumn(88)>
        Public ケース24 As Single

        <LoadColumn(89)>
        Public ケース25 As Single

        ' PL01～PL25（フィールド90～114）
        <LoadColumn(90)>
        Public PL01 As Single

        <LoadColumn(91)>
        Public PL02 As Single

        <LoadColumn(92)>
        Public PL03 As Single

        <LoadColumn(93)>
        Public PL04 As Single

        <LoadColumn(94)>
        Public PL05 As Single

        <LoadColumn(95)>
        Public PL06 As Single

        <LoadColumn(96)>
        Public PL07 As Single

        <LoadColumn(97)>
        Public PL08 As Single

        <LoadColumn(98)>
        Public PL09 As Single

        <LoadColumn(99)>
        Public PL10 As Single

        <LoadColumn(100)>
        Public PL11 As Single

        <LoadColumn(101)>
        Public PL12 As Single

        <LoadColumn(102)>
        Public PL13 As Single

        <LoadColumn(103)>
        Public PL14 As Single

        <LoadColumn(104)>
        Public PL15 As Single

        <LoadColumn(105)>
        Public PL16 As Single

        <LoadColumn(106)>
        Public PL17 As Single

        <LoadColumn(107)>
        Public PL18 As Single

        <LoadColumn(108)>
        Public PL19 As Single

        <LoadColumn(109)>
        Public PL20 As Single

        <LoadColumn(110)>
        Public PL21 As Single

        <LoadColumn(111)>
        Public PL22 As Single

        <LoadColumn(112)>
        Public PL23 As Single

        <LoadColumn(113)>
        Public PL24 As Single

        <LoadColumn(114)>
        Public PL25 As Single

        ' 容積01～容積25（フィールド115～139）
        <LoadColumn(115)>
        Public 容積01 As Single

        <LoadColumn(116)>
        Public 容積02 As Single

        <LoadColumn(117)>
        Public 容積03 As Single

        <LoadColumn(118)>
        Public 容積04 As Single

        <LoadColumn(119)>
        Public 容積05 As Single

        <LoadColumn(120)>
        Public 容積06 As Single

        <LoadColumn(121)>
        Public 容積07 As Single

        <LoadColumn(122)>
        Public 容積08 As Single

        <LoadColumn(123)>
        Public 容積09 As Single

        <LoadColumn(124)>
        Public 容積10 As Single

        <LoadColumn(125)>
        Public 容積11 As Single

        <LoadColumn(126)>
        Public 容積12 As Single

        <LoadColumn(127)>
        Public 容積13 As Single

        <LoadColumn(128)>
        Public 容積14 As Single

        <LoadColumn(129)>
        Public 容積15 As Single

        <LoadColumn(130)>
        Public 容積16 As Single

        <LoadColumn(131)>
        Public 容積17 As Single

        <LoadColumn(132)>
        Public 容積18 As Single

        <LoadColumn(133)>
        Public 容積19 As Single

        <LoadColumn(134)>
        Public 容積20 As Single

        <LoadColumn(135)>
        Public 容積21 As Single

        <LoadColumn(136)>
        Public 容積22 As Single

        <LoadColumn(137)>
        Public 容積23 As Single

        <LoadColumn(138)>
        Public 容積24 As Single

        <LoadColumn(139)>
        Public 容積25 As Single

        ' 重量01～重量25（フィールド140～164）
        <LoadColumn(140)>
        Public 重量01 As Single

        <LoadColumn(141)>
        Public 重量02 As Single

        <LoadColumn(142)>
        Public 重量03 As Single

        <LoadColumn(143)>
        Public 重量04 As Single

        <LoadColumn(144)>
        Public 重量05 As Single

        <LoadColumn(145)>
        Public 重量06 As Single

        <LoadColumn(146)>
        Public 重量07 As Single

        <LoadColumn(147)>
        Public 重量08 As Single

        <LoadColumn(148)>
        Public 重量09 As Single

        <LoadColumn(149)>
        Public 重量10 As Single

        <LoadColumn(150)>
        Public 重量11 As Single

        <LoadColumn(151)>
        Public 重量12 As Single

        <LoadColumn(152)>
        Public 重量13 As Single

        <LoadColumn(153)>
        Public 重量14 As Single

        <LoadColumn(154)>
        Public 重量15 As Single

        <LoadColumn(155)>
        Public 重量16 As Single

        <LoadColumn(156)>
        Public 重量17 As Single

        <LoadColumn(157)>
        Public 重量18 As Single

        <LoadColumn(158)>
        Public 重量19 As Single

        <LoadColumn(159)>
        Public 重量20 As Single

        <LoadColumn(160)>
        Public 重量21 As Single

        <LoadColumn(161)>
        Public 重量22 As Single

        <LoadColumn(162)>
        Public 重量23 As Single

        <LoadColumn(163)>
        Public 重量24 As Single

        ''' <summary>
        ''' The last CSV column. Rows are read through column 164, so the file needs at least 165
        ''' columns for every label to be filled.
        ''' </summary>
        <LoadColumn(164)>
        Public 重量25 As Single
    End Class

    ' 入力データクラス（予測用）
    Public Class InputData
        ''' <summary>
        ''' The names and the Single type must match ModelData's feature columns, because the saved
        ''' pipeline finds its inputs by column name.
        ''' </summary>
        Public 出荷先数 As Single
        Public アイテム数 As Single
    End Class

    ' 予測結果クラス（単一フィールド用）
    Public Class SinglePrediction
        ''' <summary>
        ''' Maps the regression trainer's Score output column, which holds the predicted value for
        ''' the model's single label.
        ''' </summary>
        <ColumnName("Score")>
        Public Score As Single
    End Class
End Class
