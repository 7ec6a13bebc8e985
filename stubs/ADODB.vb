' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects): Connection, Recordset, Fields, Command
' and the enums the program uses, on the same SQLite-backed Access engine as the System.Data.OleDb stand-in.
' A Recordset holds its rows in a DataTable; AddNew/Update/Delete write back to the table of the SELECT's FROM.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.OleDb

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1 : adOpenForwardOnly = 0 : adOpenKeyset = 1 : adOpenDynamic = 2 : adOpenStatic = 3
    End Enum
    Public Enum LockTypeEnum
        adLockUnspecified = -1 : adLockReadOnly = 1 : adLockPessimistic = 2 : adLockOptimistic = 3 : adLockBatchOptimistic = 4
    End Enum
    Public Enum CursorLocationEnum
        adUseNone = 1 : adUseServer = 2 : adUseClient = 3 : adUseClientBatch = 3
    End Enum
    Public Enum AffectEnum
        adAffectCurrent = 1 : adAffectGroup = 2 : adAffectAll = 3 : adAffectAllChapters = 4
    End Enum
    Public Enum StringFormatEnum
        adClipString = 2
    End Enum
    Public Enum ObjectStateEnum
        adStateClosed = 0 : adStateOpen = 1 : adStateConnecting = 2 : adStateExecuting = 4 : adStateFetching = 8
    End Enum
    Public Enum CommandTypeEnum
        adCmdUnspecified = -1 : adCmdUnknown = 8 : adCmdText = 1 : adCmdTable = 2 : adCmdStoredProc = 4 : adCmdFile = 256 : adCmdTableDirect = 512
    End Enum
    Public Enum ExecuteOptionEnum
        adOptionUnspecified = -1 : adAsyncExecute = 16 : adAsyncFetch = 32 : adAsyncFetchNonBlocking = 64 : adExecuteNoRecords = 128
    End Enum
    Public Enum FilterGroupEnum
        adFilterNone = 0 : adFilterPendingRecords = 1 : adFilterAffectedRecords = 2 : adFilterFetchedRecords = 3 : adFilterConflictingRecords = 5
    End Enum
    Public Enum ParameterDirectionEnum
        adParamUnknown = 0 : adParamInput = 1 : adParamOutput = 2 : adParamInputOutput = 3 : adParamReturnValue = 4
    End Enum
    Public Enum DataTypeEnum
        adEmpty = 0 : adSmallInt = 2 : adInteger = 3 : adSingle = 4 : adDouble = 5 : adCurrency = 6 : adDate = 7 : adBSTR = 8
        adBoolean = 11 : adVariant = 12 : adDecimal = 14 : adTinyInt = 16 : adUnsignedTinyInt = 17 : adBigInt = 20
        adGUID = 72 : adBinary = 128 : adChar = 129 : adWChar = 130 : adNumeric = 131 : adDBDate = 133 : adDBTimeStamp = 135
        adVarChar = 200 : adLongVarChar = 201 : adVarWChar = 202 : adLongVarWChar = 203 : adVarBinary = 204 : adLongVarBinary = 205
    End Enum

    Public Class Connection
        Friend Con As OleDbConnection
        Public Property ConnectionString As String = ""
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CommandTimeout As Integer = 30

        Public ReadOnly Property State As Integer
            Get
                Return If(Con IsNot Nothing AndAlso Con.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        ''' <summary>
        ''' UserID, Password and Options are ignored here; in ADODB the first two are used to log
        ''' on, so credentials must be in the connection string.
        ''' </summary>
        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim c As New OleDbConnection(Me.ConnectionString)
            c.Open()
            Con = c
        End Sub

        Public Sub Close()
            If Con Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Con.Close() : Con = Nothing
        End Sub

        Friend Function Open_() As OleDbConnection
            If Con Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Return Con
        End Function

        ''' <summary>
        ''' Options is ignored, so adCmdTable or adExecuteNoRecords change nothing here. Whether the
        ''' text is a query is decided only by JetSql.IsSelect.
        ''' </summary>
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            If Global.JetEngine.JetSql.IsSelect(CommandText) Then
                rs.Open(CommandText, Me, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                RecordsAffected = 0
            Else
                Dim n As Integer
                Open_().Run(CommandText, Nothing, n, False)
                RecordsAffected = n
            End If
            Return rs
        End Function

    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _col As DataColumn
        Friend Sub New(rs As Recordset, col As DataColumn)
            _rs = rs : _col = col
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return _col.ColumnName
            End Get
        End Property
        Public Property Value As Object
            Get
                Dim r = _rs.CurrentRow()
                Return r(_col)
            End Get
            Set(v As Object)
                _rs.SetValue(_col, v)
            End Set
        End Property
        Public ReadOnly Property Type As DataTypeEnum
            Get
                Select Case System.Type.GetTypeCode(_col.DataType)
                    Case TypeCode.Int16 : Return DataTypeEnum.adSmallInt
                    Case TypeCode.Int32 : Return DataTypeEnum.adInteger
                    Case TypeCode.Int64 : Return DataTypeEnum.adBigInt
                    Case TypeCode.Byte : Return DataTypeEnum.adUnsignedTinyInt
                    Case TypeCode.Single : Return DataTypeEnum.adSingle
                    Case TypeCode.Double : Return DataTypeEnum.adDouble
                    Case TypeCode.Decimal : Return DataTypeEnum.adCurrency
                    Case TypeCode.DateTime : Return DataTypeEnum.adDate
                    Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
                    Case TypeCode.String : Return DataTypeEnum.adVarWChar
                    Case Else : Return If(_col.DataType Is GetType(Byte()), DataTypeEnum.adLongVarBinary, DataTypeEnum.adVariant)
                End Select
            End Get
        End Property
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly _rs As Recordset
        Friend Sub New(rs As Recordset)
            _rs = rs
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return If(_rs.Table Is Nothing, 0, _rs.Table.Columns.Count)
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If _rs.Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Dim c As DataColumn = Nothing
                If TypeOf Index Is String Then
                    Dim k = _rs.Table.Columns.IndexOf(CStr(Index))
                    If k < 0 Then
                        Dim nm = CStr(Index)   ' "table.col" or "[col]"
                        k = _rs.Table.Columns.IndexOf(nm.Substring(nm.LastIndexOf("."c) + 1).Trim("["c, "]"c))
                    End If
                    If k >= 0 Then c = _rs.Table.Columns(k)
                Else
                    Dim k = CInt(Index)
                    If k >= 0 AndAlso k < _rs.Table.Columns.Count Then c = _rs.Table.Columns(k)
                End If
                If c Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                Return New Field(_rs, c)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String = ""
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Parameters
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Parameter)
        Public Sub Append(p As Object)
            List.Add(CType(p, Parameter))
        End Sub
        Public Sub Delete(Index As Object)
            List.Remove(Item(Index))
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Parameter
            Get
                ' A name that is not in the list throws InvalidOperationException from First here;
                ' ADODB raises its "item cannot be found" error instead.
                If TypeOf Index Is String Then Return List.First(Function(p) String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return List(CInt(Index))
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New Parameters
        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function
        ''' <summary>
        ''' Only each parameter's Value is passed, in list order. Name, Type, Size and Direction are
        ''' ignored, so output and return-value parameters are never filled in, unlike ADODB.
        ''' </summary>
        Friend Function Values() As List(Of Object)
            Return Parameters.List.Select(Function(p) p.Value).ToList()
        End Function
        ''' <summary>
        ''' The Parameters and Options arguments and CommandType are ignored here; ADODB takes
        ''' values from the Parameters array and can run a stored procedure or a table by name. Only
        ''' the text and the Parameters collection are used.
        ''' </summary>
        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional Parameters As Object = Nothing, Optional Options As Integer = -1) As Recordset
            If ActiveConnection Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation.")
            Dim rs As New Recordset
            If Global.JetEngine.JetSql.IsSelect(CommandText) Then
                rs.Open(Me, Nothing, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            Else
                Dim n As Integer
                ActiveConnection.Open_().Run(CommandText, Values(), n, False)
                RecordsAffected = n
            End If
            Return rs
        End Function
    End Class

    Public Class Recordset
        Friend Table As DataTable
        Private _rows As New List(Of DataRow)
        Private _pos As Integer
        Private _con As Connection
        Private _base As String
        Private _filter As Object = 0
        Private _sort As String = ""
        Private _adding As DataRow
        Private ReadOnly _fields As Fields
        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property LockType As LockTypeEnum = LockTypeEnum.adLockReadOnly
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property Source As Object = ""

        Public Sub New()
            _fields = New Fields(Me)
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return _fields(Index)
            End Get
        End Property
        Public ReadOnly Property State As Integer
            Get
                Return If(Table Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property
        Public Property ActiveConnection As Object
            Get
                Return _con
            End Get
            Set(v As Object)
                If TypeOf v Is String Then
                    _con = New Connection : _con.Open(CStr(v))
                Else
                    _con = CType(v, Connection)
                End If
            End Set
        End Property

        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            If Table IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If Source Is Nothing Then Source = Me.Source
            Dim values As List(Of Object) = Nothing
            Dim sql As String
            If TypeOf Source Is Command Then
                Dim cmd = CType(Source, Command)
                sql = cmd.CommandText : values = cmd.Values()
                If ActiveConnection Is Nothing Then ActiveConnection = cmd.ActiveConnection
            Else
                sql = Convert.ToString(Source)
            End If
            If ActiveConnection IsNot Nothing Then Me.ActiveConnection = ActiveConnection
            If _con Is Nothing Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            If Options = CommandTypeEnum.adCmdTable OrElse Options = CommandTypeEnum.adCmdTableDirect OrElse Regex.IsMatch(sql, "^\s*\[?[\w$]+\]?\s*$") Then sql = "select * from [" & sql.Trim().Trim("["c, "]"c) & "]"
            Me.Source = sql
            If CursorType <> CursorTypeEnum.adOpenUnspecified Then Me.CursorType = CursorType
            If LockType <> LockTypeEnum.adLockUnspecified Then Me.LockType = LockType
            If _con.CursorLocation = CursorLocationEnum.adUseClient Then CursorLocation = CursorLocationEnum.adUseClient
            If CursorLocation = CursorLocationEnum.adUseClient Then Me.CursorType = CursorTypeEnum.adOpenStatic
            Dim n As Integer
            Dim dt = _con.Open_().Run(sql, values, n, True)
            If dt Is Nothing Then Return      ' an action query leaves the recordset closed
            Table = dt
            Dim m = Regex.Match(sql, "\bfrom\s+\(*\s*(\[[^\]]+\]|[\w$]+)", RegexOptions.IgnoreCase)
            _base = If(m.Success, m.Groups(1).Value.Trim("["c, "]"c), Nothing)
            _filter = 0 : _sort = ""
            Rebuild()
        End Sub

        Public Sub Close()
            If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Table = Nothing : _rows.Clear() : _adding = Nothing
        End Sub


        ' Rows in view after Filter and Sort; the cursor goes to the first.
        Private Sub Rebuild()
            Dim v As New DataView(Table)
            Dim f = TryCast(_filter, String)
            If Not String.IsNullOrEmpty(f) Then
                Try
                    v.RowFilter = f
                Catch
                    ' A filter that DataView rejects is retried once with the "table." prefixes
                    ' removed; ADODB raises an error for a filter it cannot use.
                    v.RowFilter = Regex.Replace(f, "\b\w+\.(?=[A-Za-z_\[])", "")
                End Try
            End If
            If _sort <> "" Then v.Sort = _sort
            _rows = v.Cast(Of DataRowView)().Select(Function(x) x.Row).ToList()
            _pos = 0
        End Sub

        Friend Function CurrentRow() As DataRow
            If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            If _adding IsNot Nothing Then Return _adding
            If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return _rows(_pos)
        End Function

        Friend Sub SetValue(col As DataColumn, v As Object)
            Dim r = CurrentRow()
            If v Is Nothing Then v = DBNull.Value
            If Not TypeOf v Is DBNull AndAlso col.DataType IsNot v.GetType() AndAlso col.DataType IsNot GetType(Object) Then
                If col.DataType Is GetType(String) Then
                    v = Convert.ToString(v)
                ElseIf col.DataType Is GetType(Date) Then
                    v = CDate(v)
                ElseIf col.DataType Is GetType(Boolean) Then
                    v = CBool(v)
                ElseIf TypeOf v Is String AndAlso CStr(v).Trim() = "" Then
                    v = DBNull.Value
                Else
                    v = Convert.ChangeType(v, col.DataType, CultureInfo.CurrentCulture)
                End If
            End If
            r(col) = v
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Return _adding Is Nothing AndAlso _pos >= _rows.Count
            End Get
        End Property
        Public ReadOnly Property BOF As Boolean
            Get
                If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                Return _adding Is Nothing AndAlso (_pos < 0 OrElse _rows.Count = 0)
            End Get
        End Property
        Public ReadOnly Property RecordCount As Integer
            Get
                If Table Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
                If CursorType = CursorTypeEnum.adOpenForwardOnly OrElse CursorType = CursorTypeEnum.adOpenDynamic Then Return -1
                Return _rows.Count
            End Get
        End Property

        Public Sub MoveFirst()
            Flush() : _pos = 0
        End Sub
        Public Sub MoveLast()
            Flush() : _pos = _rows.Count - 1
            If _rows.Count = 0 Then _pos = 0
        End Sub
        Public Sub MoveNext()
            Flush()
            If _pos >= _rows.Count Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            _pos += 1
        End Sub

        Public Property Filter As Object
            Get
                Return _filter
            End Get
            Set(v As Object)
                Flush()
                ' A FilterGroupEnum value other than 0 is stored, but Rebuild uses only string
                ' filters, so for example adFilterPendingRecords still shows all rows, unlike
                ' ADODB.
                _filter = If(v Is Nothing OrElse (Not TypeOf v Is String AndAlso CInt(v) = 0), CObj(0), v)
                If Table IsNot Nothing Then Rebuild()
            End Set
        End Property
        Public Property Sort As String
            Get
                Return _sort
            End Get
            Set(v As String)
                _sort = If(v, "")
                If Table IsNot Nothing Then Rebuild()
            End Set
        End Property

        ' The rows in view (after Filter and Sort), e.g. for binding a grid.

        Public Function GetString(Optional StringFormat As StringFormatEnum = StringFormatEnum.adClipString, Optional NumRows As Integer = -1, Optional ColumnDelimeter As String = "", Optional RowDelimeter As String = "", Optional NullExpr As String = "") As String
            If ColumnDelimeter = "" Then ColumnDelimeter = vbTab
            If RowDelimeter = "" Then RowDelimeter = vbCr
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Dim sb As New StringBuilder
            Dim k = 0
            While _pos < _rows.Count AndAlso (NumRows < 0 OrElse k < NumRows)
                Dim r = _rows(_pos)
                For c = 0 To Table.Columns.Count - 1
                    If c > 0 Then sb.Append(ColumnDelimeter)
                    sb.Append(If(TypeOf r(c) Is DBNull, NullExpr, CStr(r(c))))
                Next
                sb.Append(RowDelimeter)
                _pos += 1 : k += 1
            End While
            Return sb.ToString()
        End Function

        Public Sub AddNew(Optional FieldList As Object = Nothing, Optional Values As Object = Nothing)
            Flush()
            _adding = Table.NewRow()
            If FieldList IsNot Nothing Then Update(FieldList, Values)
        End Sub

        Public Sub CancelUpdate()
            If _adding IsNot Nothing Then
                _adding = Nothing
            ElseIf _pos >= 0 AndAlso _pos < _rows.Count Then
                _rows(_pos).RejectChanges()
            End If
        End Sub

        ''' <summary>
        ''' Changes are written to the base table at once and LockType is never checked, so even an
        ''' adLockReadOnly recordset accepts edits here; ADODB refuses to update a read-only
        ''' recordset.
        ''' </summary>
        Public Sub Update(Optional Fields As Object = Nothing, Optional Values As Object = Nothing)
            If Fields IsNot Nothing Then
                If TypeOf Fields Is Array Then
                    Dim fa = CType(Fields, Array), va = CType(Values, Array)
                    For i = 0 To fa.Length - 1 : _fields(fa.GetValue(i)).Value = va.GetValue(i) : Next
                Else
                    _fields(Fields).Value = Values
                End If
            End If
            Flush()
        End Sub

        Public Sub UpdateBatch(Optional AffectRecords As AffectEnum = AffectEnum.adAffectAll)
            ' The argument is ignored, and only the current row's pending change is written. With
            ' ADODB batch updating, edits to many rows are kept and sent together here; in this
            ' stub each row has already been written as the cursor left it.
            Flush()
        End Sub

        Public Sub Delete(Optional AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            If _adding IsNot Nothing Then _adding = Nothing : Return
            Dim r = CurrentRow()
            Dim n As Integer
            Dim vals As New List(Of Object)
            Dim sql = "delete from [" & BaseTable() & "] where rowid = (select rowid from [" & _base & "] where " & Match(r, vals) & " limit 1)"
            _con.Open_().Run(sql, vals, n, False)
            ' The deleted row leaves the list, so the next row takes the current position and a
            ' following MoveNext skips it. In ADODB the deleted record stays current until the
            ' cursor moves. AffectRecords is ignored.
            _rows.RemoveAt(_pos)
            r.Delete()
        End Sub

        Private Function BaseTable() As String
            If _base Is Nothing Then Throw New InvalidOperationException("Current Recordset does not support updating.")
            Return _base
        End Function

        ' Columns of the result that belong to the base table, with their declared types.
        Private Function BaseCols() As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In Global.JetEngine.JetSql.TableInfo(_con.Open_().Db, BaseTable()).Rows
                Dim nm = CStr(r("name"))
                If Table.Columns.Contains(nm) Then d(nm) = Convert.ToString(r("type")) & If(Convert.ToInt32(r("pk")) > 0, "|pk", "")
            Next
            Return d
        End Function

        Private Function Match(r As DataRow, vals As List(Of Object)) As String
            Dim cols = BaseCols()
            Dim pk = cols.Where(Function(kv) kv.Value.EndsWith("|pk")).Select(Function(kv) kv.Key).ToList()
            Dim use = If(pk.Count > 0, pk, cols.Keys.ToList())
            Dim parts As New List(Of String)
            Dim ver = If(r.HasVersion(DataRowVersion.Original), DataRowVersion.Original, DataRowVersion.Current)
            For Each c In use
                Dim v = r(c, ver)
                If TypeOf v Is DBNull Then
                    parts.Add("[" & c & "] is null")
                ElseIf TypeOf v Is Double OrElse TypeOf v Is Single Then
                    parts.Add("abs([" & c & "] - ?) < 0.000001") : vals.Add(v)
                Else
                    parts.Add("[" & c & "] = ?") : vals.Add(v)
                End If
            Next
            Return String.Join(" and ", parts)
        End Function

        ' Writes a pending AddNew or edit of the current row to the base table.
        Private Sub Flush()
            If Table Is Nothing Then Return
            Dim n As Integer
            If _adding IsNot Nothing Then
                Dim r = _adding
                Dim cols = BaseCols()
                Dim names As New List(Of String), vals As New List(Of Object)
                For Each c In cols.Keys
                    If Not TypeOf r(c) Is DBNull Then names.Add("[" & c & "]") : vals.Add(r(c))
                Next
                Dim sql = If(names.Count = 0, "insert into [" & _base & "] default values", "insert into [" & _base & "] (" & String.Join(",", names) & ") values (" & String.Join(",", names.Select(Function(x) "?")) & ")")
                Dim con = _con.Open_()
                con.Run(sql, vals, n, False)
                For Each kv In cols
                    Dim ty = kv.Value.ToUpperInvariant()
                    If ty.EndsWith("|PK") AndAlso (ty.StartsWith("INTEGER") OrElse ty.StartsWith("COUNTER")) AndAlso TypeOf r(kv.Key) Is DBNull Then
                        r(kv.Key) = Global.JetEngine.JetSql.ConvertTo(con.Run("select last_insert_rowid()", Nothing, n, True).Rows(0)(0), Table.Columns(kv.Key).DataType)
                    End If
                Next
                _adding = Nothing
                Table.Rows.Add(r) : r.AcceptChanges()
                _rows.Add(r) : _pos = _rows.Count - 1
                Return
            End If
            If _pos < 0 OrElse _pos >= _rows.Count Then Return
            Dim row = _rows(_pos)
            If row.RowState <> DataRowState.Modified Then Return
            Dim sets As New List(Of String), sv As New List(Of Object)
            For Each c In BaseCols().Keys
                If Not Equals(row(c, DataRowVersion.Original), row(c, DataRowVersion.Current)) Then sets.Add("[" & c & "] = ?") : sv.Add(row(c))
            Next
            If sets.Count > 0 Then
                Dim where = Match(row, sv)
                _con.Open_().Run("update [" & _base & "] set " & String.Join(", ", sets) & " where rowid = (select rowid from [" & _base & "] where " & where & " limit 1)", sv, n, False)
            End If
            row.AcceptChanges()
        End Sub
    End Class
End Namespace
