' Shared by the test projects: a fresh working directory holding the data folder, a workbook
' writer for 出荷データ.xlsx, a UI thread for the forms, and an answerer for their message boxes.
Imports System.IO
Imports System.IO.Compression
Imports System.Threading
Imports Xunit
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

    Public ReadOnly Property DataFolder As String
        Get
            Return Path.Combine(Environment.CurrentDirectory, "C:\Tera計算Data")
        End Get
    End Property

    Public ReadOnly Property ModelDb As String
        Get
            Return Path.Combine(DataFolder, "EIQ分析AI化", "EIQ_AIモデル.accdb")
        End Get
    End Property

    ''' <summary>Makes a fresh temporary working directory holding an empty data folder.</summary>
    Public Function NewWorkDir(Optional withDataFolder As Boolean = True) As String
        Dim dir = Path.Combine(Path.GetTempPath(), "teraai-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        If withDataFolder Then Directory.CreateDirectory(DataFolder)
        OnUi(Sub()
                 For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                     f.Dispose()
                 Next
             End Sub)
        Messages.Clear()
        Answers.Clear()
        Return dir
    End Function

    ''' <summary>Writes a workbook with one sheet: a header row, then the rows.</summary>
    Public Sub WriteXlsx(file As String, rows As IEnumerable(Of Object()))
        Dim sheet As New Text.StringBuilder("<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
        For Each r In rows
            sheet.Append("<row>")
            For Each v In r
                If TypeOf v Is String Then
                    sheet.Append($"<c t=""inlineStr""><is><t>{Security.SecurityElement.Escape(CStr(v))}</t></is></c>")
                Else
                    sheet.Append($"<c><v>{Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)}</v></c>")
                End If
            Next
            sheet.Append("</row>")
        Next
        sheet.Append("</sheetData></worksheet>")
        Const rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", $"<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""{rel}/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", $"<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""{rel}""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", $"<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""{rel}/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", sheet.ToString()}}
        Using zip = ZipFile.Open(file, ZipArchiveMode.Create)
            For Each p In parts
                Using w As New StreamWriter(zip.CreateEntry(p.Key).Open())
                    w.Write(p.Value)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>A shipment workbook: rowCount lines over some tens of destinations and items.</summary>
    Public Sub WriteShipments(file As String, Optional rowCount As Integer = 300)
        Dim rnd As New Random(7)
        Dim rows As New List(Of Object()) From {New Object() {"行連番", "出荷先", "アイテム", "バラ数", "ケース入数", "PLケース積付数", "ケース容積", "ケース重量"}}
        For i = 1 To rowCount
            rows.Add({i, "D" & rnd.Next(1, 31).ToString("000"), "I" & rnd.Next(1, 41).ToString("000"), rnd.Next(1, 300), {6, 12, 24}(rnd.Next(3)), {20, 40}(rnd.Next(2)), 0.02, 8.5})
        Next
        WriteXlsx(file, rows)
    End Sub

    ''' <summary>Runs the first value of a query on a database file.</summary>
    Public Function Scalar(db As String, sql As String) As Object
        Using cn As New SqliteConnection("Data Source=" & db & ";Journal Mode=WAL"), cmd = cn.CreateCommand()
            cn.Open()
            cmd.CommandText = sql
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function Tables(db As String) As List(Of String)
        Dim names As New List(Of String)
        Using cn As New SqliteConnection("Data Source=" & db & ";Journal Mode=WAL"), cmd = cn.CreateCommand()
            cn.Open()
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type='table'"
            Using r = cmd.ExecuteReader()
                While r.Read() : names.Add(r.GetString(0)) : End While
            End Using
        End Using
        Return names
    End Function

    ' ------------------------------------------------------------------ forms and message boxes

    Private uiThread As Thread
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)

    ''' <summary>The texts of the message boxes shown so far, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answers the next message boxes get; OK (or Yes) when empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)

    ''' <summary>Runs the action on the one thread that holds every form, answering message boxes.</summary>
    Public Sub OnUi(action As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each a In work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                     AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                     timer.Start()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         timer.Dispose()
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                Messages.Add(CStr(text))
                Dim answer = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Dim buttons = CType(f.GetType().GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                If answer = DialogResult.OK AndAlso (buttons = MessageBoxButtons.YesNo OrElse buttons = MessageBoxButtons.YesNoCancel) Then answer = DialogResult.Yes
                f.DialogResult = answer
            End If
        Next
    End Sub

    ''' <summary>Creates and shows a form on the UI thread and lets it finish loading.</summary>
    Public Function Show(Of T As {Form, New})() As T
        Dim f As T = Nothing
        OnUi(Sub()
                 f = New T()
                 f.Show()
                 Application.DoEvents()
             End Sub)
        Return f
    End Function

    ''' <summary>Clicks a button as a user does and waits for its handler, message boxes answered.</summary>
    Public Sub Click(button As Button)
        OnUi(Sub()
                 button.PerformClick()
                 Application.DoEvents()
             End Sub)
    End Sub

End Module

Public Module ChildProcess

    ''' <summary>The path of a program built beside the tests.</summary>
    Public Function Program(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    Public Function Xdotool(args As String) As String
        Using p = Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>Starts a program under mono in the current directory and waits for a window whose title
    ''' fits the pattern (xdotool matches only ASCII in patterns).</summary>
    Public Function StartProgram(name As String, title As String) As Process
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & Program(name) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.NotEqual("", Xdotool($"search --sync --onlyvisible --name ""{title}"""))
        Thread.Sleep(1000)
        Return p
    End Function

    ''' <summary>Clicks at a point given in the designer's coordinates of a form of the designer's client size.</summary>
    Public Sub ClickAt(title As String, design As Drawing.Size, x As Integer, y As Integer)
        Dim window = Xdotool($"search --onlyvisible --name ""{title}""").Split(ChrW(10)).First()
        Dim size = Text.RegularExpressions.Regex.Match(Xdotool($"getwindowgeometry {window}"), "Geometry: (\d+)x(\d+)")
        Xdotool($"mousemove --window {window} {x * CInt(size.Groups(1).Value) \ design.Width} {y * CInt(size.Groups(2).Value) \ design.Height} click 1")
    End Sub

    ''' <summary>Asserts that the program shows a message box of that title and ends once it is answered.</summary>
    Public Sub AssertEndsAfterMessage(p As Process, messageTitle As String)
        Try
            Assert.NotEqual("", Xdotool($"search --sync --onlyvisible --name ""^{messageTitle}$"""))
            Assert.False(p.HasExited)
            Xdotool("key Return")
            Assert.True(p.WaitForExit(10000))
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub

End Module
