' Stand-in for Finisar.SQLite (the ADO.NET provider for SQLite 3 files): connection, command, reader,
' adapter, command builder and transaction, handed on to Mono.Data.Sqlite. Members the program calls only.
Imports System.Data.Common
Imports M = Mono.Data.Sqlite

Namespace Global.Finisar.SQLite
    Public Class SQLiteConnection
        Implements IDisposable
        Friend ReadOnly Inner As New M.SqliteConnection()
        Private _cs As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Finisar form "Data Source=f.db;Version=3;New=False;Compress=True": the file must exist unless New=True.
        Public Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(ByVal value As String)
                _cs = value
                Dim b As New DbConnectionStringBuilder()
                b.ConnectionString = value
                ' Only Data Source and New are read from the Finisar string, and any other key,
                ' such as Compress, is dropped without effect.
                Dim file = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), "")
                Dim isNew = b.ContainsKey("New") AndAlso CStr(b("New")).Trim().ToLower() = "true"
                Dim m As New DbConnectionStringBuilder()
                m("Data Source") = LocalPath(file)
                m("Version") = 3
                If Not isNew Then m("FailIfMissing") = "True"
                Inner.ConnectionString = m.ConnectionString
            End Set
        End Property

        ' The program writes Windows paths; find the file the way Windows would (backslashes, any case).
        Friend Shared Function LocalPath(ByVal p As String) As String
            ' Finisar uses the path as given. Off Windows, this stub turns backslashes into
            ' slashes. Each segment not found as written is swapped for the first entry in its
            ' folder whose name matches ignoring case. A segment with no such match is kept as
            ' written.
            If IO.Path.DirectorySeparatorChar = "\"c OrElse p = "" Then Return p
            Dim parts = p.Replace("\"c, "/"c).Split("/"c)
            Dim cur = If(parts(0) = "", "/", parts(0))
            For i = 1 To parts.Length - 1
                Dim part = parts(i)
                If part = "" Then Continue For
                Dim nxt = IO.Path.Combine(cur, part)
                If Not IO.File.Exists(nxt) AndAlso Not IO.Directory.Exists(nxt) AndAlso IO.Directory.Exists(cur) Then
                    Dim hit = IO.Directory.GetFileSystemEntries(cur).FirstOrDefault(Function(e) String.Equals(IO.Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase))
                    If hit IsNot Nothing Then nxt = hit
                End If
                cur = nxt
            Next
            Return cur
        End Function

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As SQLiteTransaction
            Return New SQLiteTransaction(Inner.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteTransaction
        Implements IDisposable
        Friend ReadOnly Inner As M.SqliteTransaction

        Friend Sub New(ByVal t As M.SqliteTransaction)
            Inner = t
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteCommand
        Inherits DbCommand
        Friend ReadOnly Inner As M.SqliteCommand
        Private _con As SQLiteConnection

        Public Sub New()
            Inner = New M.SqliteCommand()
        End Sub

        Public Sub New(ByVal commandText As String, Optional ByVal connection As SQLiteConnection = Nothing)
            Inner = New M.SqliteCommand(commandText)
            Me.Connection = connection
        End Sub

        Private Sub New(ByVal cmd As M.SqliteCommand)
            Inner = cmd
        End Sub

        Friend Shared Function Wrap(ByVal cmd As M.SqliteCommand, ByVal connection As SQLiteConnection) As SQLiteCommand
            Return New SQLiteCommand(cmd) With {._con = connection}
        End Function

        Public Shadows Property Connection As SQLiteConnection
            Get
                Return _con
            End Get
            Set(ByVal value As SQLiteConnection)
                _con = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Shadows Function ExecuteReader() As SQLiteDataReader
            Return New SQLiteDataReader(Inner.ExecuteReader())
        End Function

        Public Overrides Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Inner.Connection
            End Get
            Set(ByVal value As DbConnection)
                Inner.Connection = CType(value, M.SqliteConnection)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Inner.Transaction
            End Get
            Set(ByVal value As DbTransaction)
                Inner.Transaction = CType(value, M.SqliteTransaction)
            End Set
        End Property

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Inner.Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return Inner.ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function
    End Class

    Public Class SQLiteDataReader
        Implements IDisposable
        Private ReadOnly _r As M.SqliteDataReader

        Friend Sub New(ByVal r As M.SqliteDataReader)
            _r = r
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _r(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return _r(i)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return _r.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return _r.Read()
        End Function

        Public Sub Close()
            _r.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _r.Dispose()
        End Sub
    End Class

    Public Class SQLiteDataAdapter
        Friend ReadOnly Inner As M.SqliteDataAdapter

        Public Sub New()
            Inner = New M.SqliteDataAdapter()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SQLiteConnection)
            Inner = New M.SqliteDataAdapter(commandText, connection.Inner)
            SelectCommand = SQLiteCommand.Wrap(Inner.SelectCommand, connection)
        End Sub

        Public ReadOnly Property SelectCommand As SQLiteCommand

        Public Property AcceptChangesDuringFill As Boolean
            Get
                Return Inner.AcceptChangesDuringFill
            End Get
            Set(ByVal value As Boolean)
                Inner.AcceptChangesDuringFill = value
            End Set
        End Property

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Inner.Fill(dataTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Inner.Fill(dataSet)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Inner.Update(dataTable)
        End Function
    End Class

    ' Makes the INSERT/UPDATE/DELETE commands of an adapter from its SELECT.
    Public Class SQLiteCommandBuilder
        Private ReadOnly _b As M.SqliteCommandBuilder

        Public Sub New(ByVal adapter As SQLiteDataAdapter)
            _b = New M.SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class
End Namespace
