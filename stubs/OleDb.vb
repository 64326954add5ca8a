' Stand-in for System.Data.OleDb, whose members all throw on Mono: the classes and members the
' program uses, handing on to the Access engine stand-in (AccessStandIn.AceEngine). Compiled into
' 001 and 003 as source, where it takes precedence over the framework's types of the same names.
Imports System.Data
Imports AccessStandIn
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Double] = 5
        [Integer] = 3
        VarChar = 200
    End Enum

    Public Class OleDbException
        Inherits Common.DbException
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Friend Db As SqliteConnection

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Db = Run(Function() AceEngine.Open(ConnectionString))
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Db.BeginTransaction())
        End Function

        ''' <summary>The "Tables" schema: TABLE_NAME with TABLE_TYPE "TABLE" or "VIEW".</summary>
        Public Function GetSchema(collectionName As String) As DataTable
            ' Whatever collection name is asked for, the table gets the Tables schema with only
            ' its first four columns; OLE DB returns each collection's own schema, and its Tables
            ' schema adds columns such as DESCRIPTION and DATE_CREATED.
            Dim dt As New DataTable(collectionName)
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(c, GetType(String))
            Next
            For Each type In {"TABLE", "VIEW"}
                For Each name In AceEngine.ObjectNames(Db, type)
                    dt.Rows.Add(Nothing, Nothing, name, type)
                Next
            Next
            Return dt
        End Function

        ''' <summary>Runs engine work, reporting its errors as OLE DB does.</summary>
        Friend Shared Function Run(Of T)(work As Func(Of T)) As T
            Try
                Return work()
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            Catch ex As IO.IOException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

    Public Class OleDbTransaction
        Implements IDisposable
        Friend ReadOnly Tx As SqliteTransaction

        Friend Sub New(tx As SqliteTransaction)
            Me.Tx = tx
        End Sub

        Public Sub Commit()
            Tx.Commit()
        End Sub

        Public Sub Rollback()
            Tx.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Tx.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
        Private ReadOnly type As OleDbType?   ' Nothing for AddWithValue: the value keeps its own type

        ''' <summary>
        ''' The size argument is dropped here, where OLE DB keeps it as the parameter's Size, the
        ''' most data it sends.
        ''' </summary>
        Public Sub New(name As String, type As OleDbType, Optional size As Integer = 0)
            ParameterName = name
            Me.type = type
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>The value converted to the parameter's type, as OLE DB binds it.</summary>
        Friend Function Bound() As Object
            If Value Is Nothing OrElse IsDBNull(Value) Then Return DBNull.Value
            Select Case type
                Case OleDbType.Double : Return CDbl(Value)
                Case OleDbType.Integer : Return CInt(Value)
                Case OleDbType.VarChar : Return CStr(Value)
            End Select
            Return Value
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Overloads Function Add(p As OleDbParameter) As OleDbParameter
            MyBase.Add(p)
            Return p
        End Function

        Public Overloads Function Add(name As String, type As OleDbType, Optional size As Integer = 0) As OleDbParameter
            Return Add(New OleDbParameter(name, type, size))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As OleDbParameter
            Get
                ' An unknown name gives Nothing here, where OLE DB throws
                ' IndexOutOfRangeException.
                Return Find(Function(p) p.ParameterName = name)
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        ''' <summary>
        ''' CommandType is kept but nothing reads it, so every command runs as text; OLE DB runs
        ''' StoredProcedure and TableDirect commands in their own way.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(commandText As String, connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Private Function Values() As List(Of Object)
            Return Parameters.Select(Function(p) p.Bound()).ToList()
        End Function

        Private ReadOnly Property Tx As SqliteTransaction
            Get
                Return If(Transaction Is Nothing, Nothing, Transaction.Tx)
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return OleDbConnection.Run(Function() AceEngine.Execute(Connection.Db, Tx, CommandText, Values()))
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Return OleDbConnection.Run(Function() New OleDbDataReader(AceEngine.Query(Connection.Db, Tx, CommandText, Values(), behavior)))
        End Function

        Public Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                Return If(r.Read(), r.GetValue(0), Nothing)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly r As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            r = reader
        End Sub

        Public Function Read() As Boolean
            Return OleDbConnection.Run(Function() r.Read())
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return r.FieldCount
            End Get
        End Property

        Public Function GetName(i As Integer) As String
            Return r.GetName(i)
        End Function

        Public Function GetValue(i As Integer) As Object
            Return AceEngine.JetValue(r.GetValue(i))
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return GetValue(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(r.GetOrdinal(name))
            End Get
        End Property

        ''' <summary>One row per column, with its ColumnName.</summary>
        Public Function GetSchemaTable() As DataTable
            Dim dt As New DataTable("SchemaTable")
            ' Only ColumnName and ColumnOrdinal are filled, where OLE DB's schema table also gives
            ' DataType, ColumnSize, AllowDBNull and more.
            dt.Columns.Add("ColumnName", GetType(String))
            dt.Columns.Add("ColumnOrdinal", GetType(Integer))
            For i = 0 To r.FieldCount - 1
                dt.Rows.Add(r.GetName(i), i)
            Next
            Return dt
        End Function

        Public Sub Close()
            r.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            r.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly command As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            command = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, connection As OleDbConnection)
            command = New OleDbCommand(selectCommandText, connection)
        End Sub

        ''' <summary>Fills the table; a column whose values share one type gets that type.</summary>
        Public Function Fill(dt As DataTable) As Integer
            Dim rows As New List(Of Object())
            Using r = command.ExecuteReader()
                For i = 0 To r.FieldCount - 1
                    If Not dt.Columns.Contains(r.GetName(i)) Then dt.Columns.Add(r.GetName(i))
                Next
                While r.Read()
                    rows.Add(Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetValue(i)).ToArray())
                End While
            End Using
            For Each col As DataColumn In dt.Columns
                ' Types come from the values read, not from the column definitions as in OLE DB: a
                ' column whose non-null values share one type gets that type, and a column of only
                ' nulls or of mixed types gets Object.
                Dim types = rows.Select(Function(v) v(col.Ordinal)).Where(Function(v) Not IsDBNull(v)).Select(Function(v) v.GetType()).Distinct().ToList()
                col.DataType = If(types.Count = 1, types(0), GetType(Object))
            Next
            For Each v In rows
                dt.Rows.Add(v)
            Next
            Return rows.Count
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
