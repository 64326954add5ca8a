' Stand-in for Microsoft Access automation (Microsoft.Office.Interop.Access), which Linux does not
' have: the members the program calls, over the Access engine stand-in (AceEngine). Spreadsheets
' are read with ExcelDataReader.
Imports System.IO
Imports System.Runtime.InteropServices
Imports AccessStandIn
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Access

    Public Enum AcQuitOption
        acQuitSaveAll = 1
    End Enum

    Public Enum AcObjectType
        acTable = 0
    End Enum

    Public Enum AcDataTransferType
        acImport = 0
    End Enum

    Public Enum AcSpreadSheetType
        acSpreadsheetTypeExcel12Xml = 10
    End Enum

    Public Interface _Application
        Sub Quit(Optional [Option] As AcQuitOption = AcQuitOption.acQuitSaveAll)
    End Interface

    <ProgId("Access.Application")>
    Public Class Application
        Implements _Application
        Friend Path As String

        Public ReadOnly Property DoCmd As New DoCmd(Me)

        ''' <summary>
        ''' Exclusive and bstrPassword are ignored here, while Access honors both.
        ''' </summary>
        Public Sub OpenCurrentDatabase(filepath As String, Optional Exclusive As Boolean = False, Optional bstrPassword As String = "")
            AceEngine.OpenFile(filepath).Dispose()
            Path = filepath
        End Sub

        Public Sub CloseCurrentDatabase()
            Path = Nothing
        End Sub

        Public ReadOnly Property CurrentProject As CurrentProject
            Get
                Return New CurrentProject With {.Name = IO.Path.GetFileName(Path)}
            End Get
        End Property

        ''' <summary>
        ''' Option is ignored and only the remembered path is cleared, while Access saves by the
        ''' option and closes.
        ''' </summary>
        Public Sub Quit(Optional [Option] As AcQuitOption = AcQuitOption.acQuitSaveAll) Implements _Application.Quit
            Path = Nothing
        End Sub
    End Class

    Public Class CurrentProject
        Public Property Name As String
    End Class

    Public Class DoCmd
        Private ReadOnly app As Application

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        ''' <summary>Deletes a table of the current database; a missing one is an error, as in Access.</summary>
        Public Sub DeleteObject(ObjectType As AcObjectType, ObjectName As String)
            ' ObjectType is ignored, so this always drops a table, whereas Access deletes whatever
            ' kind of object is named.
            Using cn = AceEngine.OpenFile(app.Path)
                If Not AceEngine.ObjectNames(cn, "TABLE").Contains(ObjectName) Then
                    Throw New COMException($"The Microsoft Access database engine could not find the object '{ObjectName}'.")
                End If
                AceEngine.Execute(cn, Nothing, $"DROP TABLE {AceEngine.Quote(ObjectName)}")
            End Using
        End Sub

        ''' <summary>
        ''' Imports the first worksheet into a new table: the first row names the fields, a column
        ''' whose cells are all numbers becomes Double and any other Text.
        ''' </summary>
        Public Sub TransferSpreadsheet(Optional TransferType As AcDataTransferType = AcDataTransferType.acImport,
                                       Optional SpreadsheetType As AcSpreadSheetType = AcSpreadSheetType.acSpreadsheetTypeExcel12Xml,
                                       Optional TableName As Object = Nothing, Optional FileName As Object = Nothing,
                                       Optional HasFieldNames As Object = Nothing, Optional Range As Object = Nothing,
                                       Optional UseOA As Object = Nothing)
            ' TransferType, SpreadsheetType, HasFieldNames, Range and UseOA are ignored: the first
            ' row always names the fields, while Access treats it as data unless HasFieldNames is
            ' True.
            Dim rows As New List(Of Object())
            Using stream = File.Open(CStr(FileName), FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                  reader = ExcelReaderFactory.CreateOpenXmlReader(stream)
                While reader.Read()
                    rows.Add(Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetValue(i)).ToArray())
                End While
            End Using
            Dim names = rows(0).Select(Function(v, i) If(v Is Nothing, "フィールド" & (i + 1), v.ToString())).ToList()
            Dim data = rows.Skip(1).Where(Function(r) r.Any(Function(v) v IsNot Nothing)).ToList()
            Dim types = names.Select(Function(n, i) If(data.All(Function(r) i >= r.Length OrElse r(i) Is Nothing OrElse TypeOf r(i) Is Double), "DOUBLE", "TEXT(255)")).ToList()
            Using cn = AceEngine.OpenFile(app.Path), tx = cn.BeginTransaction()
                AceEngine.Execute(cn, tx, $"CREATE TABLE {AceEngine.Quote(CStr(TableName))} ({String.Join(", ", names.Select(Function(n, i) AceEngine.Quote(n) & " " & types(i)))})")
                Dim insert = $"INSERT INTO {AceEngine.Quote(CStr(TableName))} VALUES ({String.Join(", ", names.Select(Function(n) "?"))})"
                For Each r In data
                    AceEngine.Execute(cn, tx, insert, names.Select(Function(n, i) If(i < r.Length AndAlso r(i) IsNot Nothing, If(types(i) = "DOUBLE", r(i), Convert.ToString(r(i))), DBNull.Value)).ToList())
                Next
                tx.Commit()
            End Using
        End Sub

        ''' <summary>Copies a table, its columns with their types and its rows, from another database file.</summary>
        Public Sub TransferDatabase(Optional TransferType As AcDataTransferType = AcDataTransferType.acImport,
                                    Optional DatabaseType As Object = Nothing, Optional DatabaseName As Object = Nothing,
                                    Optional ObjectType As AcObjectType = AcObjectType.acTable, Optional Source As Object = Nothing,
                                    Optional Destination As Object = Nothing, Optional StructureOnly As Object = Nothing,
                                    Optional StoreLogin As Object = Nothing)
            ' DatabaseType, ObjectType and StructureOnly are ignored, so rows are always copied,
            ' while Access copies only the table's design when StructureOnly is True.
            If Not File.Exists(CStr(DatabaseName)) Then Throw New COMException($"Could not find file '{DatabaseName}'.")
            Using cn = AceEngine.OpenFile(app.Path)
                AceEngine.Execute(cn, Nothing, "ATTACH DATABASE ? AS __src", {CObj(CStr(DatabaseName))})
                Try
                    Dim cols = AceEngine.Columns(cn, CStr(Source), "__src")
                    If cols.Count = 0 Then Throw New COMException($"The Microsoft Access database engine could not find the object '{Source}'.")
                    AceEngine.Execute(cn, Nothing, $"CREATE TABLE {AceEngine.Quote(CStr(Destination))} ({String.Join(", ", cols.Select(Function(c) AceEngine.Quote(c.Key) & " " & c.Value))})")
                    AceEngine.Execute(cn, Nothing, $"INSERT INTO {AceEngine.Quote(CStr(Destination))} SELECT * FROM __src.{AceEngine.Quote(CStr(Source))}")
                Finally
                    AceEngine.Execute(cn, Nothing, "DETACH DATABASE __src")
                End Try
            End Using
        End Sub
    End Class

End Namespace
