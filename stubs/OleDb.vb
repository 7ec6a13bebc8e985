' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException): Access databases are SQLite files
' opened through Mono.Data.Sqlite (SQL turned from Jet's dialect by JetSql); Excel workbooks are read with ExcelDataReader.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Empty = 0 : SmallInt = 2 : [Integer] = 3 : [Single] = 4 : [Double] = 5 : Currency = 6 : [Date] = 7 : BSTR = 8
        IDispatch = 9 : [Error] = 10 : [Boolean] = 11 : [Variant] = 12 : IUnknown = 13 : [Decimal] = 14 : TinyInt = 16
        UnsignedTinyInt = 17 : UnsignedSmallInt = 18 : UnsignedInt = 19 : BigInt = 20 : UnsignedBigInt = 21 : Filetime = 64
        Guid = 72 : Binary = 128 : [Char] = 129 : WChar = 130 : Numeric = 131 : DBDate = 133 : DBTime = 134 : DBTimeStamp = 135
        PropVariant = 138 : VarNumeric = 139 : VarChar = 200 : LongVarChar = 201 : VarWChar = 202 : LongVarWChar = 203
        VarBinary = 204 : LongVarBinary = 205
    End Enum

    Public Class OleDbException
        Inherits DbException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable
        Private _cs As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Friend Db As SqliteConnection
        Friend Book As DataSet
        Friend Tx As OleDbTransaction

        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            _cs = If(connectionString, "")
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                _cs = If(value, "")
            End Set
        End Property
        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Global.JetEngine.JetSql.ConnValue(_cs, "Data Source")
            End Get
        End Property
        Public ReadOnly Property Provider As String
            Get
                Return Global.JetEngine.JetSql.ConnValue(_cs, "Provider")
            End Get
        End Property
        ''' <summary>
        ''' This stub returns a fixed string, even while the connection is closed. System.Data.OleDb
        ''' reports the provider's version and throws InvalidOperationException when the connection
        ''' is not open.
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "04.00.0000"
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property
        Friend ReadOnly Property IsExcel As Boolean
            Get
                Return Global.JetEngine.JetSql.ConnValue(_cs, "Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                    Regex.IsMatch(DataSource, "\.xls[xmb]?$", RegexOptions.IgnoreCase)
            End Get
        End Property

        Public Overrides Sub Open()
            If _state = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed.")
            If IsExcel Then
                Dim path = Global.JetEngine.JetSql.FilePath(_cs)
                If Not IO.File.Exists(path) Then Throw New OleDbException("Could not find file '" & DataSource & "'.")
                Book = Global.JetEngine.JetSql.ReadWorkbook(path, Not Regex.IsMatch(_cs, "HDR\s*=\s*No", RegexOptions.IgnoreCase))
            Else
                Db = Global.JetEngine.JetSql.OpenDb(_cs)
            End If
            _state = ConnectionState.Open
        End Sub

        Public Overrides Sub Close()
            If Tx IsNot Nothing Then Tx.Rollback()
            If Db IsNot Nothing Then Global.JetEngine.JetSql.CloseDb(Db) : Db = Nothing
            Book = Nothing
            _state = ConnectionState.Closed
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' This stub has an empty body, so it does nothing and never throws. System.Data.OleDb asks
        ''' the provider to switch databases and throws when the connection is not open.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(databaseName As String)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function
        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return CType(BeginDbTransaction(isolationLevel), OleDbTransaction)
        End Function
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' The isolationLevel argument is ignored, and the new transaction always reports
            ' ReadCommitted. System.Data.OleDb passes the requested level to the provider.
            If _state <> ConnectionState.Open OrElse Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            If Tx IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            Tx = New OleDbTransaction(Me)
            Return Tx
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function
        ''' <summary>
        ''' The collectionName argument is ignored, so every call returns the Tables collection.
        ''' System.Data.OleDb returns the collection that was named and throws on an unknown name.
        ''' The Tables table here has only these four columns, fewer than the real one. Restriction
        ''' values also match without regard to case.
        ''' </summary>
        Public Overrides Function GetSchema(collectionName As String, restrictionValues() As String) As DataTable
            Dim dt As New DataTable("Tables")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(c)
            Next
            If Book IsNot Nothing Then
                For Each t As DataTable In Book.Tables
                    dt.Rows.Add(Nothing, Nothing, t.TableName, "TABLE")
                Next
            ElseIf Db IsNot Nothing Then
                Using c = Db.CreateCommand()
                    c.CommandText = "select name, type from sqlite_master where type in ('table','view') and name not like 'sqlite%' order by name"
                    Using r = c.ExecuteReader()
                        While r.Read()
                            dt.Rows.Add(Nothing, Nothing, r.GetString(0), If(r.GetString(1) = "view", "VIEW", "TABLE"))
                        End While
                    End Using
                End Using
            End If
            If restrictionValues IsNot Nothing Then
                For k = 0 To Math.Min(3, restrictionValues.Length - 1)
                    Dim want = restrictionValues(k), col = dt.Columns(k).ColumnName
                    If want IsNot Nothing Then
                        For Each row In dt.Select().Where(Function(x) Not String.Equals(Convert.ToString(x(col)), want, StringComparison.OrdinalIgnoreCase))
                            dt.Rows.Remove(row)
                        Next
                    End If
                Next
            End If
            Return dt
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(_cs)
        End Function

        ' Rows of a query on this connection (used by OleDbCommand and ADODB).
        Friend Function Run(sql As String, values As IList(Of Object), ByRef affected As Integer, wantRows As Boolean) As DataTable
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            Try
                If Book IsNot Nothing Then
                    Dim m = Regex.Match(sql, "\bfrom\s+(\[([^\]]+)\]|`([^`]+)`|(\S+))", RegexOptions.IgnoreCase)
                    Dim name = (m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value).Trim("'"c)
                    For Each t As DataTable In Book.Tables
                        If String.Equals(t.TableName, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(t.TableName, name & "$", StringComparison.OrdinalIgnoreCase) Then
                            affected = -1
                            Return t.Copy()
                        End If
                    Next
                    Throw New OleDbException("The Microsoft Access database engine could not find the object '" & name & "'.")
                End If
                If wantRows AndAlso Global.JetEngine.JetSql.IsSelect(sql) Then
                    affected = -1
                    Return Global.JetEngine.JetSql.Query(Db, Nothing, sql, values)
                End If
                affected = Global.JetEngine.JetSql.Exec(Db, Nothing, sql, values)
                Return Nothing
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

    ' A transaction is a SQLite savepoint on the file's shared connection.
    Public Class OleDbTransaction
        Inherits DbTransaction
        Private Shared _seq As Integer
        Private ReadOnly _con As OleDbConnection
        Private _name As String
        Friend Sub New(con As OleDbConnection)
            _con = con : _seq += 1 : _name = "oledbtx" & _seq
            Sp("SAVEPOINT " & _name)
        End Sub
        Private Sub Sp(sql As String)
            Using c = _con.Db.CreateCommand()
                c.CommandText = sql
                c.ExecuteNonQuery()
            End Using
        End Sub
        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return _con
            End Get
        End Property
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _con
            End Get
        End Property
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property
        Public Overrides Sub Commit()
            Finish("RELEASE " & _name)
        End Sub
        Public Overrides Sub Rollback()
            Finish("ROLLBACK TO " & _name & "; RELEASE " & _name)
        End Sub
        Private Sub Finish(sql As String)
            If _name Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Try
                Sp(sql)
            Catch ex As SqliteException   ' already ended by an outer savepoint of another connection on the file
            End Try
            _name = Nothing
            If _con.Tx Is Me Then _con.Tx = Nothing
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _name IsNot Nothing Then Rollback()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class OleDbParameter
        Inherits DbParameter
        Private _type As OleDbType = OleDbType.VarWChar
        Private _value As Object
        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            ParameterName = name : Me.Value = value
        End Sub
        Public Sub New(name As String, dataType As OleDbType, Optional size As Integer = 0, Optional sourceColumn As String = Nothing)
            ParameterName = name : _type = dataType : Me.Size = size : Me.SourceColumn = sourceColumn
        End Sub
        Public Property OleDbType As OleDbType
            Get
                Return _type
            End Get
            Set(v As OleDbType)
                _type = v
            End Set
        End Property
        ''' <summary>
        ''' In this stub, DbType and OleDbType are separate values, and setting one leaves the other
        ''' as it was. In System.Data.OleDb, setting either one updates the other.
        ''' </summary>
        Public Overrides Property DbType As DbType
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v
            End Set
        End Property
        Public Overrides Sub ResetDbType()
            _type = OleDbType.VarWChar
        End Sub
        ' The value as the declared OleDbType makes it (the provider converts, e.g. "12" for an Integer parameter).
        Friend Function Converted() As Object
            Dim v = _value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                Select Case _type
                    Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.TinyInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                        If TypeOf v Is String Then Return CLng(Math.Round(CDbl(v)))
                    Case OleDbType.Double, OleDbType.Single, OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric
                        If TypeOf v Is String Then Return CDbl(v)
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp
                        If TypeOf v Is String Then Return CDate(v)
                    Case OleDbType.Boolean
                        Return CBool(v)
                    Case OleDbType.VarChar, OleDbType.VarWChar, OleDbType.Char, OleDbType.WChar, OleDbType.LongVarChar, OleDbType.LongVarWChar, OleDbType.BSTR
                        If Not TypeOf v Is Date Then Return Convert.ToString(v)
                End Select
            Catch ex As Exception
                Throw New OleDbException("Data type mismatch in criteria expression.", ex)
            End Try
            Return v
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly _list As New List(Of OleDbParameter)

        Public Overloads Function Add(p As OleDbParameter) As OleDbParameter
            _list.Add(p) : Return p
        End Function
        ''' <summary>
        ''' Nothing is checked before the parameter is added. A Nothing value or a parameter already
        ''' held by another collection is simply stored. System.Data.OleDb throws
        ''' ArgumentNullException or ArgumentException in those cases.
        ''' </summary>
        Public Overloads Overrides Function Add(value As Object) As Integer
            _list.Add(CType(value, OleDbParameter)) : Return _list.Count - 1
        End Function
        Public Overloads Function Add(name As String, type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, type))
        End Function
        Public Overloads Function Add(name As String, type As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(name, type, size))
        End Function
        Public Overloads Function Add(name As String, type As OleDbType, size As Integer, sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(name, type, size, sourceColumn))
        End Function
        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each v In values : Add(v) : Next
        End Sub
        Public Overrides Sub Clear()
            _list.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return _list.Contains(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(_list, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public Overrides Function GetEnumerator() As IEnumerator
            Return _list.GetEnumerator()
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return _list.IndexOf(TryCast(value, OleDbParameter))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            _list.Insert(index, CType(value, OleDbParameter))
        End Sub
        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides Sub Remove(value As Object)
            _list.Remove(TryCast(value, OleDbParameter))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            _list.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            _list.RemoveAt(IndexOf(parameterName))
        End Sub
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _list
            End Get
        End Property
        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _list(index)
            End Get
            Set(v As OleDbParameter)
                _list(index) = v
            End Set
        End Property
        ''' <summary>
        ''' An unknown name makes IndexOf return -1, so List raises ArgumentOutOfRangeException.
        ''' System.Data.OleDb throws IndexOutOfRangeException for a name the collection does not
        ''' contain.
        ''' </summary>
        Default Public Shadows Property Item(name As String) As OleDbParameter
            Get
                Return _list(IndexOf(name))
            End Get
            Set(v As OleDbParameter)
                _list(IndexOf(name)) = v
            End Set
        End Property
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _list(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _list(IndexOf(parameterName))
        End Function
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _list(index) = CType(value, OleDbParameter)
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _list(IndexOf(parameterName)) = CType(value, OleDbParameter)
        End Sub
        Friend Function Values() As List(Of Object)
            Return _list.Select(Function(p) p.Converted()).ToList()
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable
        Private _con As OleDbConnection
        Private _tx As OleDbTransaction
        Private ReadOnly _pars As New OleDbParameterCollection

        Public Sub New()
        End Sub
        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText : _con = connection
        End Sub
        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            CommandText = cmdText : _con = connection : _tx = transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' CommandTimeout is stored but never read, so no command is ever cut off.
        ''' System.Data.OleDb passes the timeout to the provider.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Public Shadows Property Connection As OleDbConnection
            Get
                Return _con
            End Get
            Set(v As OleDbConnection)
                _con = v
            End Set
        End Property
        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _con
            End Get
            Set(v As DbConnection)
                _con = CType(v, OleDbConnection)
            End Set
        End Property
        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _tx
            End Get
            Set(v As OleDbTransaction)
                _tx = v
            End Set
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _tx
            End Get
            Set(v As DbTransaction)
                _tx = CType(v, OleDbTransaction)
            End Set
        End Property
        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _pars
            End Get
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _pars
            End Get
        End Property
        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function
        Public Overrides Sub Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub

        Private Function Sql() As String
            If _con Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If _con.Tx IsNot Nothing AndAlso _tx Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires the command to have a transaction when the connection assigned to the command is in a pending local transaction. The Transaction property of the command has not been initialized.")
            If CommandType = CommandType.TableDirect Then Return "select * from [" & CommandText & "]"
            Return CommandText
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim n As Integer
            _con.Run(Sql(), _pars.Values(), n, False)
            Return n
        End Function
        Public Overrides Function ExecuteScalar() As Object
            Dim n As Integer
            Dim dt = _con.Run(Sql(), _pars.Values(), n, True)
            If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse dt.Columns.Count = 0 Then Return Nothing
            Return dt.Rows(0)(0)
        End Function
        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function
        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim n As Integer
            Dim dt = _con.Run(Sql(), _pars.Values(), n, True)
            Return New OleDbDataReader(If(dt, New DataTable), n, If((behavior And CommandBehavior.CloseConnection) <> 0, _con, Nothing))
        End Function
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c As New OleDbCommand(CommandText, _con, _tx) With {.CommandType = CommandType, .CommandTimeout = CommandTimeout}
            For Each p As OleDbParameter In _pars
                c.Parameters.Add(New OleDbParameter(p.ParameterName, p.OleDbType, p.Size, p.SourceColumn) With {.Value = p.Value})
            Next
            Return c
        End Function
    End Class

    ' Rows are read whole when the command runs, so the database is free while the reader is open.
    Public Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly _dt As DataTable
        Private ReadOnly _r As DataTableReader
        Private ReadOnly _affected As Integer
        Private ReadOnly _closeCon As OleDbConnection
        Friend Sub New(dt As DataTable, affected As Integer, closeCon As OleDbConnection)
            _dt = dt : _r = dt.CreateDataReader() : _affected = affected : _closeCon = closeCon
        End Sub
        Public Overrides Sub Close()
            _r.Close()
            If _closeCon IsNot Nothing Then _closeCon.Close()
        End Sub
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _dt.Columns.Count
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _dt.Rows.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _r.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return _r.GetValue(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return _r.GetValue(GetOrdinal(name))
            End Get
        End Property
        Public Overrides Function Read() As Boolean
            Return _r.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return False
        End Function
        Public Overrides Function GetBoolean(i As Integer) As Boolean
            Return Convert.ToBoolean(_r.GetValue(i))
        End Function
        Public Overrides Function GetByte(i As Integer) As Byte
            Return Convert.ToByte(_r.GetValue(i))
        End Function
        Public Overrides Function GetBytes(i As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetBytes(i, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(i As Integer) As Char
            Return Convert.ToChar(_r.GetValue(i))
        End Function
        Public Overrides Function GetChars(i As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _r.GetChars(i, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(i As Integer) As String
            Return _dt.Columns(i).DataType.Name
        End Function
        Public Overrides Function GetDateTime(i As Integer) As Date
            Return Convert.ToDateTime(_r.GetValue(i))
        End Function
        Public Overrides Function GetDecimal(i As Integer) As Decimal
            Return Convert.ToDecimal(_r.GetValue(i))
        End Function
        Public Overrides Function GetDouble(i As Integer) As Double
            Return Convert.ToDouble(_r.GetValue(i))
        End Function
        Public Overrides Function GetFieldType(i As Integer) As Type
            Return _dt.Columns(i).DataType
        End Function
        Public Overrides Function GetFloat(i As Integer) As Single
            Return Convert.ToSingle(_r.GetValue(i))
        End Function
        Public Overrides Function GetGuid(i As Integer) As Guid
            Return _r.GetGuid(i)
        End Function
        Public Overrides Function GetInt16(i As Integer) As Short
            Return Convert.ToInt16(_r.GetValue(i))
        End Function
        Public Overrides Function GetInt32(i As Integer) As Integer
            Return Convert.ToInt32(_r.GetValue(i))
        End Function
        Public Overrides Function GetInt64(i As Integer) As Long
            Return Convert.ToInt64(_r.GetValue(i))
        End Function
        Public Overrides Function GetName(i As Integer) As String
            Return _dt.Columns(i).ColumnName
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = _dt.Columns.IndexOf(name)
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Return _r.GetSchemaTable()
        End Function
        Public Overrides Function GetString(i As Integer) As String
            Return Convert.ToString(_r.GetValue(i))
        End Function
        Public Overrides Function GetValue(i As Integer) As Object
            Return _r.GetValue(i)
        End Function
        Public Overrides Function GetValues(values() As Object) As Integer
            Return _r.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(i As Integer) As Boolean
            Return _r.IsDBNull(i)
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter
        Public Sub New()
        End Sub
        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub
        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub
        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(v As OleDbCommand)
                MyBase.SelectCommand = v
            End Set
        End Property
    End Class

    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder
        Public Sub New()
            QuotePrefix = "[" : QuoteSuffix = "]"
        End Sub
        Public Sub New(adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub
        ''' <summary>
        ''' This stub has an empty body, so generated parameters keep their default VarWChar type.
        ''' System.Data.OleDb sets the parameter's OleDbType and related details from the schema
        ''' row.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub
        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function
        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return parameterName
        End Function
        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function
        ''' <summary>
        ''' This stub has an empty body, so no RowUpdating handler is attached. An adapter's Update
        ''' therefore gets no commands generated on demand. Commands must be taken from
        ''' GetInsertCommand, GetUpdateCommand or GetDeleteCommand and assigned to the adapter
        ''' first. System.Data.OleDb hooks the adapter's RowUpdating event for this.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
        End Sub
    End Class
End Namespace
