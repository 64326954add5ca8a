' Stand-ins for ADODB, ADOX, JRO, DAO (compaction) and Scripting.FileSystemObject: the members the
' program calls, over the Access engine stand-in (AceEngine). Each class carries the ProgId that
' the program's CreateObject names.
Imports System.IO
Imports System.Runtime.InteropServices
Imports AccessStandIn
Imports Mono.Data.Sqlite

Namespace ADODB

    <ProgId("ADODB.Connection")>
    Public Class Connection
        Friend Db As SqliteConnection
        Public Property ConnectionString As String

        Public Sub Open(Optional connectionString As String = Nothing)
            If connectionString IsNot Nothing Then Me.ConnectionString = connectionString
            Db = AceEngine.Open(Me.ConnectionString)
        End Sub

        Public Function Execute(commandText As String) As Object
            AceEngine.Execute(Db, Nothing, commandText)
            ' Execute always gives Nothing here, where ADO returns a Recordset for the command.
            Return Nothing
        End Function

        ''' <summary>1 (adStateOpen) while open, else 0.</summary>
        Public ReadOnly Property State As Integer
            Get
                Return If(Db Is Nothing, 0, 1)
            End Get
        End Property

        Public Sub Close()
            Db.Dispose()
            Db = Nothing
        End Sub
    End Class

End Namespace

Namespace ADOX

    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        Private path As String
        Private tableList As Named(Of Table)

        ''' <summary>A connection string or an open ADODB.Connection.</summary>
        Public Property ActiveConnection As Object
            Get
                ' The getter gives the database file path, not the value that was set, whereas
                ' ADOX gives back an ADODB Connection.
                Return path
            End Get
            Set(value As Object)
                Dim cs = If(TypeOf value Is ADODB.Connection, DirectCast(value, ADODB.Connection).ConnectionString, CStr(value))
                path = AceEngine.DataSource(cs)
                AceEngine.OpenFile(path).Dispose()
                tableList = Nothing
            End Set
        End Property

        Public Function Create(connectionString As String) As Object
            AceEngine.CreateDatabase(AceEngine.DataSource(connectionString))
            ActiveConnection = connectionString
            Return Nothing
        End Function

        Public ReadOnly Property Tables As Named(Of Table)
            Get
                If tableList Is Nothing Then
                    Using cn = AceEngine.OpenFile(path)
                        tableList = New Named(Of Table)(AceEngine.ObjectNames(cn, "TABLE").Select(Function(n) New Table(path, n)), Function(t) t.Name)
                    End Using
                End If
                Return tableList
            End Get
        End Property

        Public ReadOnly Property Views As List(Of View)
            Get
                Using cn = AceEngine.OpenFile(path)
                    Return AceEngine.ObjectNames(cn, "VIEW").Select(Function(n) New View With {.Name = n}).ToList()
                End Using
            End Get
        End Property
    End Class

    ''' <summary>A collection indexed by position or by name.</summary>
    Public Class Named(Of T)
        Protected ReadOnly items As List(Of T)
        Private ReadOnly nameOf_ As Func(Of T, String)

        Friend Sub New(items As IEnumerable(Of T), nameOf_ As Func(Of T, String))
            Me.items = items.ToList()
            Me.nameOf_ = nameOf_
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As T
            Get
                If TypeOf index Is String Then
                    Dim found = items.FindIndex(Function(x) String.Equals(nameOf_(x), CStr(index), StringComparison.OrdinalIgnoreCase))
                    If found < 0 Then Throw New COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                    Return items(found)
                End If
                ' An ordinal out of range raises ArgumentOutOfRangeException here, where ADO
                ' raises the same item-not-found error as for an unknown name.
                Return items(CInt(index))
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly path As String
        Public ReadOnly Property Name As String

        Friend Sub New(path As String, name As String)
            Me.path = path
            Me.Name = name
        End Sub

        Public ReadOnly Property Columns As Named(Of Column)
            Get
                Using cn = AceEngine.OpenFile(path)
                    Return New Named(Of Column)(AceEngine.Columns(cn, Name).Select(Function(c) New Column(path, Name, c.Key)), Function(c) c.Name)
                End Using
            End Get
        End Property

        ''' <summary>Every table here is a local one: it links to no other database.</summary>
        Public ReadOnly Property Properties As Properties
            Get
                Return New Properties({New [Property]("Jet OLEDB:Create Link", False),
                                       New [Property]("Jet OLEDB:Link Datasource", ""),
                                       New [Property]("Jet OLEDB:Remote Table Name", "")})
            End Get
        End Property
    End Class

    Public Class Column
        Private ReadOnly path As String, table As String
        Private current As String

        Friend Sub New(path As String, table As String, name As String)
            Me.path = path : Me.table = table : current = name
        End Sub

        ''' <summary>Setting the name renames the column.</summary>
        Public Property Name As String
            Get
                Return current
            End Get
            Set(value As String)
                Using cn = AceEngine.OpenFile(path)
                    AceEngine.Execute(cn, Nothing, $"ALTER TABLE {AceEngine.Quote(table)} RENAME COLUMN {AceEngine.Quote(current)} TO {AceEngine.Quote(value)}")
                End Using
                current = value
            End Set
        End Property
    End Class

    Public Class Properties
        Inherits Named(Of [Property])
        Friend Sub New(items As IEnumerable(Of [Property]))
            MyBase.New(items, Function(p) p.Name)
        End Sub
    End Class

    Public Class [Property]
        Public ReadOnly Property Name As String
        Public Property Value As Object
        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class View
        Public Property Name As String
    End Class

End Namespace

Namespace JRO

    <ProgId("JRO.JetEngine")>
    Public Class JetEngine
        ''' <summary>Writes a compacted copy of the source database to the target; both are connection strings.</summary>
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            AceEngine.CompactDatabase(AceEngine.DataSource(SourceConnection), AceEngine.DataSource(Destconnection))
        End Sub
    End Class

End Namespace

Namespace DAO

    <ProgId("DAO.DBEngine.120")>
    Public Class DBEngine
        ''' <summary>Writes a compacted copy of the source database file to the target file.</summary>
        Public Sub CompactDatabase(SrcName As String, DstName As String)
            AceEngine.CompactDatabase(SrcName, DstName)
        End Sub
    End Class

End Namespace

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function FolderExists(folderSpec As String) As Boolean
            Return Directory.Exists(folderSpec)
        End Function

        Public Function CreateFolder(path As String) As Object
            If Directory.Exists(path) Then Throw New IOException("File already exists")
            Return Directory.CreateDirectory(path)
        End Function
    End Class

End Namespace
