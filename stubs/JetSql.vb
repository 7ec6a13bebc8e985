' Stand-in for the Microsoft Access database engine (Jet/ACE) behind System.Data.OleDb, ADODB and DAO:
' turns Jet SQL as the program writes it into SQLite SQL, registers the Access functions the queries call,
' and reads values back typed by the column's declared type (DATETIME, YESNO, LONG, DOUBLE, CURRENCY ...).
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.JetEngine
Friend Module JetSql
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly DateCache As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)
    Private Registered As Boolean
    Private ReadOnly StrFuncs As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"str", "ltrim", "rtrim", "trim", "ucase", "lcase", "mid", "left", "right", "format", "cstr", "jleft", "jright"}
    Public Const DateFmt As String = "yyyy-MM-dd HH:mm:ss"

    Public Function ConnValue(cs As String, key As String) As String
        For Each part In (If(cs, "")).Split(";"c)
            Dim i = part.IndexOf("="c)
            If i > 0 AndAlso String.Equals(part.Substring(0, i).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return part.Substring(i + 1).Trim().Trim(""""c)
        Next
        Return ""
    End Function

    Public Function FilePath(cs As String) As String
        Return ConnValue(cs, "Data Source").Replace("\"c, "/"c)
    End Function

    ' One SQLite connection per file, shared by every open wrapper on it (Access lets separate connections
    ' write side by side; separate SQLite connections would wait on each other's transactions).
    Private ReadOnly Pool As New Dictionary(Of String, SqliteConnection)(StringComparer.Ordinal)
    Private ReadOnly Refs As New Dictionary(Of SqliteConnection, Integer)

    Public Function OpenDb(cs As String) As SqliteConnection
        If Not Registered Then
            Registered = True
            For Each ft As Type In GetType(JetSql).Assembly.GetTypes()
                If ft.IsSubclassOf(GetType(SqliteFunction)) AndAlso ft.Namespace = GetType(JetFn).Namespace AndAlso ft.Name.StartsWith("JetFn") Then SqliteFunction.RegisterFunction(ft)
            Next
        End If
        Dim path = FilePath(cs)
        If Not IO.File.Exists(path) Then Throw New Global.System.Data.OleDb.OleDbException("Could not find file '" & ConnValue(cs, "Data Source") & "'.")
        path = IO.Path.GetFullPath(path)
        SyncLock Pool
            Dim con As SqliteConnection = Nothing
            ' Because each file has one shared SQLite connection, a transaction begun through one
            ' wrapper also covers commands sent through every other wrapper on the same file,
            ' whereas separate Access connections keep separate transactions.
            If Not Pool.TryGetValue(path, con) Then
                con = New SqliteConnection("Data Source=" & path & ";Version=3")
                con.Open()
                Pool(path) = con : Refs(con) = 0
            End If
            Refs(con) += 1
            Return con
        End SyncLock
    End Function

    Public Sub CloseDb(con As SqliteConnection)
        SyncLock Pool
            Refs(con) -= 1
            If Refs(con) > 0 Then Return
            Refs.Remove(con)
            For Each k In Pool.Where(Function(kv) kv.Value Is con).Select(Function(kv) kv.Key).ToList() : Pool.Remove(k) : Next
        End SyncLock
        con.Close() : con.Dispose()
    End Sub

    ' Names of the date/time columns of every table of the file (the translator converts literals beside them).
    Public Function DateCols(con As SqliteConnection, Optional reload As Boolean = False) As HashSet(Of String)
        Dim key = con.DataSource & "|" & con.ConnectionString
        Dim hs As HashSet(Of String) = Nothing
        If Not reload AndAlso DateCache.TryGetValue(key, hs) Then Return hs
        hs = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim tables As New List(Of String)
        Using c = con.CreateCommand()
            c.CommandText = "select name from sqlite_master where type in ('table','view')"
            Using r = c.ExecuteReader()
                While r.Read() : tables.Add(r.GetString(0)) : End While
            End Using
            For Each t In tables
                c.CommandText = "pragma table_info([" & t & "])"
                Using r = c.ExecuteReader()
                    While r.Read()
                        If IsDateType(Convert.ToString(r("type"))) Then hs.Add(Convert.ToString(r("name")))
                    End While
                End Using
            Next
        End Using
        DateCache(key) = hs
        Return hs
    End Function

    Private Function IsDateType(t As String) As Boolean
        t = t.ToUpperInvariant()
        Return t.StartsWith("DATE") OrElse t.StartsWith("TIME")
    End Function

    ' Date written as text by the program (dd/MM/yyyy first, as the machine's locale) -> Date.
    Public Function ParseLocalDate(s As String, ByRef d As Date, Optional monthFirst As Boolean = False) As Boolean
        s = s.Trim()
        If s.Length < 6 OrElse Not Char.IsDigit(s(0)) Then Return False
        Dim dm = If(monthFirst, New String() {"M/d/yyyy", "M-d-yyyy", "M/d/yy"}, New String() {"d/M/yyyy", "d-M-yyyy", "d.M.yyyy", "d/M/yy"})
        Dim fm As New List(Of String)
        For Each f In dm.Concat(New String() {"yyyy/M/d", "yyyy-M-d", "d-MMM-yyyy", "d MMM yyyy", "d-MMM-yy", "d/MMM/yyyy"})
            fm.Add(f) : fm.Add(f & " H:mm:ss") : fm.Add(f & " H:mm") : fm.Add(f & " h:mm:ss tt") : fm.Add(f & " h:mm tt") : fm.Add(f & "THH:mm:ss")
        Next
        If Date.TryParseExact(s, fm.ToArray(), Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
        ' A time alone is a time on Access's day zero.
        If Date.TryParseExact(s, {"H:mm:ss", "H:mm", "h:mm:ss tt", "h:mm tt"}, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then d = New Date(1899, 12, 30).Add(d.TimeOfDay) : Return True
        If monthFirst Then Return ParseLocalDate(s, d, False)
        Return False
    End Function

    ' Value as SQLite should store it: dates as 'yyyy-MM-dd HH:mm:ss', Yes/No as -1/0.
    Public Function ToDb(v As Object, Optional isDate As Boolean = False) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        ' Dates are stored as text to the whole second, so any fraction of a second is dropped,
        ' while Access keeps a date as a Double.
        If TypeOf v Is Date Then Return CDate(v).ToString(DateFmt, Inv)
        If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
        ' Currency and Decimal values are stored as Double here, so they are no longer exact,
        ' unlike Access's Currency, which is a fixed-point type with four decimal places.
        If TypeOf v Is Decimal Then Return CDbl(v)
        If TypeOf v Is Char Then Return v.ToString()
        If isDate AndAlso TypeOf v Is String Then
            Dim d As Date
            If ParseLocalDate(CStr(v), d) Then Return d.ToString(DateFmt, Inv)
        End If
        If v.GetType().IsEnum Then Return Convert.ToInt64(v)
        Return v
    End Function

    Private Function Quote(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Public Class Translated
        Public Sql As String
        Public ParamIndex As New List(Of Integer)   ' placeholder k -> index of the value in the caller's list
        Public ParamIsDate As New List(Of Boolean)
    End Class

    ' Jet SQL -> SQLite SQL. Placeholders (? and @name, a repeated @name being one parameter) become @p0, @p1 ...
    Public Function Translate(sql As String, dateCols As HashSet(Of String)) As Translated
        ' String literals pass through unchanged, so a Jet LIKE pattern keeps its * and ?
        ' wildcards, which SQLite's LIKE takes literally. Text compared with = stays
        ' case-sensitive in SQLite unless the column is declared NOCASE, whereas Jet compares text
        ' without regard to case.
        Dim res As New Translated
        Dim o As New StringBuilder(sql.Length + 16)
        Dim names As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim nParams = 0, n = sql.Length, i = 0
        Dim depth = 0
        Dim limits As New Dictionary(Of Integer, String)
        Dim openers As New Stack(Of String)
        Dim lastKind = "", lastWord = "", lastCloseStr = False
        Dim dState = 0, betweenMode = False          ' 1: after a date column, 2: expecting its value, 3: after BETWEEN's first value
        Dim insertCols As List(Of String) = Nothing, valuesDepth = -1, valueIdx = 0
        Dim m = Regex.Match(sql, "^\s*insert\s+into\s+[\[\]\w]+\s*\(([^)]*)\)\s*values\s*\(", RegexOptions.IgnoreCase)
        If m.Success Then insertCols = m.Groups(1).Value.Split(","c).Select(Function(x) x.Trim().Trim("["c, "]"c)).ToList()
        Dim inDateSlot = Function() As Boolean
                             If dState = 2 Then Return True
                             Return insertCols IsNot Nothing AndAlso depth = valuesDepth AndAlso valueIdx < insertCols.Count AndAlso dateCols.Contains(insertCols(valueIdx))
                         End Function
        Dim afterValue = Sub()
                             If dState = 2 AndAlso betweenMode Then dState = 3 Else dState = 0 : betweenMode = False
                         End Sub
        While i < n
            Dim ch = sql(i)
            If Char.IsWhiteSpace(ch) Then
                o.Append(ch) : i += 1 : Continue While
            End If
            If ch = "'"c OrElse ch = """"c Then
                Dim sb As New StringBuilder : Dim j = i + 1
                While j < n
                    If sql(j) = ch Then
                        If j + 1 < n AndAlso sql(j + 1) = ch Then sb.Append(ch) : j += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(sql(j)) : j += 1
                End While
                Dim s = sb.ToString(), d As Date
                If inDateSlot() AndAlso ParseLocalDate(s, d) Then s = d.ToString(DateFmt, Inv)
                o.Append(Quote(s)) : i = j + 1
                lastKind = "str" : afterValue() : Continue While
            End If
            If ch = "#"c Then
                Dim j = sql.IndexOf("#"c, i + 1), d As Date
                If j > i AndAlso ParseLocalDate(sql.Substring(i + 1, j - i - 1), d, True) Then
                    o.Append(Quote(d.ToString(DateFmt, Inv))) : i = j + 1
                    lastKind = "str" : afterValue() : Continue While
                End If
            End If
            If ch = "["c Then
                Dim j = sql.IndexOf("]"c, i)
                If j < 0 Then j = n - 1
                Dim name = sql.Substring(i + 1, j - i - 1)
                ' [path of the database].table names a table of that database: here, the open one.
                If j + 1 < n AndAlso sql(j + 1) = "."c AndAlso (name.Contains("\") OrElse name.Contains("/")) Then i = j + 2 : Continue While
                o.Append(sql, i, j - i + 1) : i = j + 1
                lastKind = "id" : lastWord = name
                dState = If(dateCols.Contains(name), 1, 0) : Continue While
            End If
            If ch = "?"c OrElse (ch = "@"c AndAlso i + 1 < n AndAlso (Char.IsLetterOrDigit(sql(i + 1)) OrElse sql(i + 1) = "_"c)) Then
                Dim idx As Integer
                If ch = "?"c Then
                    idx = nParams : nParams += 1 : i += 1
                Else
                    Dim j = i + 1
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    Dim nm = sql.Substring(i, j - i) : i = j
                    ' Here a repeated @name reuses the value of its first occurrence. OleDb with
                    ' Jet ignores parameter names and binds by position, so each occurrence there
                    ' takes the next value from the caller's list.
                    If Not names.TryGetValue(nm, idx) Then idx = nParams : nParams += 1 : names(nm) = idx
                End If
                o.Append("@p" & res.ParamIndex.Count)
                res.ParamIndex.Add(idx) : res.ParamIsDate.Add(inDateSlot())
                lastKind = "val" : afterValue() : Continue While
            End If
            If Char.IsLetter(ch) OrElse ch = "_"c Then
                Dim j = i
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c) : j += 1 : End While
                Dim w = sql.Substring(i, j - i), u = w.ToUpperInvariant()
                i = j
                Dim k = j
                While k < n AndAlso Char.IsWhiteSpace(sql(k)) : k += 1 : End While
                Dim nextCh = If(k < n, sql(k), ControlChars.NullChar)
                Select Case u
                    Case "TRUE" : o.Append("-1") : lastKind = "val" : afterValue() : Continue While
                    Case "FALSE" : o.Append("0") : lastKind = "val" : afterValue() : Continue While
                    Case "DISTINCTROW" : o.Append("DISTINCT") : Continue While
                    Case "MOD" : o.Append("%") : lastKind = "op" : Continue While
                    Case "TOP"
                        Dim mt = Regex.Match(sql.Substring(i), "^\s*(\d+)")
                        If mt.Success AndAlso (lastWord.ToUpperInvariant() = "SELECT" OrElse lastWord.ToUpperInvariant() = "DISTINCT") Then
                            ' LIMIT returns exactly that many rows, while Jet's TOP with ORDER BY
                            ' also returns every row tied with the last one.
                            limits(depth) = mt.Groups(1).Value : i += mt.Length : Continue While
                        End If
                    Case "DELETE"
                        If nextCh = "*"c Then o.Append(w) : i = k + 1 : lastWord = w : Continue While
                    Case "LEFT", "RIGHT"
                        If nextCh = "("c Then w = "j" & w.ToLowerInvariant()
                    Case "BETWEEN"
                        If dState = 1 Then dState = 2 : betweenMode = True
                        o.Append(w) : lastKind = "kw" : lastWord = w : Continue While
                    Case "AND"
                        If dState = 3 Then dState = 2 Else dState = 0
                        o.Append(w) : lastKind = "kw" : lastWord = w : Continue While
                    Case "VALUES"
                        If insertCols IsNot Nothing AndAlso valuesDepth < 0 Then valuesDepth = depth + 1
                End Select
                o.Append(w)
                If nextCh = "("c Then
                    lastKind = "fn"
                ElseIf Char.IsDigit(ch) Then
                    lastKind = "val"
                Else
                    lastKind = "id" : dState = If(dateCols.Contains(w), 1, 0) : betweenMode = False
                End If
                lastWord = w : Continue While
            End If
            If Char.IsDigit(ch) OrElse (ch = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim j = i
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                o.Append(sql, i, j - i) : i = j
                lastKind = "val" : afterValue() : Continue While
            End If
            Select Case ch
                Case "("c
                    openers.Push(If(lastKind = "fn", lastWord, "")) : depth += 1
                    o.Append(ch) : lastKind = "(" : i += 1 : Continue While
                Case ")"c
                    If limits.ContainsKey(depth) Then o.Append(" LIMIT " & limits(depth)) : limits.Remove(depth)
                    If depth = valuesDepth Then valuesDepth = -2
                    depth -= 1
                    Dim op = If(openers.Count > 0, openers.Pop(), "")
                    lastCloseStr = StrFuncs.Contains(op)
                    o.Append(ch) : lastKind = ")" : i += 1 : afterValue() : Continue While
                Case ","c
                    If depth = valuesDepth Then valueIdx += 1
                    dState = 0 : o.Append(ch) : lastKind = "," : i += 1 : Continue While
                Case "&"c
                    ' SQLite's || gives NULL when either side is NULL, while Jet's & treats a Null
                    ' operand as an empty string.
                    o.Append("||") : lastKind = "op" : i += 1 : Continue While
                Case "+"c
                    Dim k = i + 1
                    While k < n AndAlso Char.IsWhiteSpace(sql(k)) : k += 1 : End While
                    Dim nw = Regex.Match(sql.Substring(k), "^(\w+)\s*\(")
                    Dim strish = lastKind = "str" OrElse (lastKind = ")" AndAlso lastCloseStr) OrElse (k < n AndAlso (sql(k) = "'"c OrElse sql(k) = """"c)) OrElse (nw.Success AndAlso StrFuncs.Contains(nw.Groups(1).Value))
                    o.Append(If(strish, "||", "+")) : lastKind = "op" : i += 1 : Continue While
                Case "="c, "<"c, ">"c
                    If dState = 1 Then dState = 2
                    o.Append(ch) : lastKind = "op" : i += 1 : Continue While
            End Select
            o.Append(ch) : i += 1 : lastKind = "op"
        End While
        If limits.ContainsKey(0) Then
            Dim s = o.ToString().TrimEnd()
            Dim semi = s.EndsWith(";")
            res.Sql = s.TrimEnd(";"c) & " LIMIT " & limits(0) & If(semi, ";", "")
        Else
            res.Sql = o.ToString()
        End If
        Return res
    End Function

    ' A SQLite command for Jet SQL with the caller's parameter values in order.
    Public Function Prepare(con As SqliteConnection, tx As SqliteTransaction, sql As String, values As IList(Of Object)) As SqliteCommand
        If Regex.IsMatch(sql, "^\s*(create|alter|drop)\s", RegexOptions.IgnoreCase) Then DateCols(con, True)
        Dim t = Translate(sql, DateCols(con))
        Dim cmd = con.CreateCommand()
        cmd.CommandText = t.Sql
        If tx IsNot Nothing Then cmd.Transaction = tx
        For k = 0 To t.ParamIndex.Count - 1
            Dim idx = t.ParamIndex(k)
            If values Is Nothing OrElse idx >= values.Count Then Throw New Global.System.Data.OleDb.OleDbException("No value given for one or more required parameters.")
            cmd.Parameters.Add(New SqliteParameter("@p" & k, ToDb(values(idx), t.ParamIsDate(k))))
        Next
        Return cmd
    End Function

    Public Function Exec(con As SqliteConnection, tx As SqliteTransaction, sql As String, values As IList(Of Object)) As Integer
        Using cmd = Prepare(con, tx, sql, values)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function IsSelect(sql As String) As Boolean
        Return Regex.IsMatch(sql, "^[\s(]*(select|transform|pragma)\b", RegexOptions.IgnoreCase)
    End Function

    ' Runs a query and returns its rows typed as Access gives them.
    Public Function Query(con As SqliteConnection, tx As SqliteTransaction, sql As String, values As IList(Of Object)) As DataTable
        Using cmd = Prepare(con, tx, sql, values)
            Using r = cmd.ExecuteReader()
                Return ReadTable(r)
            End Using
        End Using
    End Function

    Private Function TypeOfDecl(decl As String) As Type
        Dim u = Regex.Replace(If(decl, "").ToUpperInvariant(), "\(.*", "").Trim()
        Select Case u
            Case "" : Return Nothing
            Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return GetType(Date)
            Case "YESNO", "BIT", "BOOLEAN", "BOOL", "LOGICAL" : Return GetType(Boolean)
            Case "COUNTER", "AUTOINCREMENT", "LONG", "INTEGER", "INT", "LONGINTEGER" : Return GetType(Integer)
            Case "SHORT", "SMALLINT" : Return GetType(Short)
            Case "BYTE", "TINYINT" : Return GetType(Byte)
            Case "DOUBLE", "FLOAT", "REAL", "NUMBER", "NUMERIC" : Return GetType(Double)
            Case "SINGLE" : Return GetType(Single)
            Case "CURRENCY", "MONEY", "DECIMAL" : Return GetType(Decimal)
            Case "BLOB", "BINARY", "VARBINARY", "IMAGE", "OLEOBJECT" : Return GetType(Byte())
            Case Else : Return GetType(String)
        End Select
    End Function

    Private Function RawValue(r As SqliteDataReader, i As Integer) As Object
        If r.IsDBNull(i) Then Return DBNull.Value
        Try
            Return r.GetValue(i)
        Catch
            Return r.GetString(i)
        End Try
    End Function

    Public Function ConvertTo(v As Object, t As Type) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull OrElse t Is Nothing OrElse v.GetType() Is t Then Return If(v, DBNull.Value)
        Try
            If t Is GetType(Date) Then
                If TypeOf v Is String Then
                    Dim d As Date
                    If Date.TryParseExact(CStr(v), DateFmt, Inv, DateTimeStyles.None, d) OrElse ParseLocalDate(CStr(v), d) Then Return d
                    Return DBNull.Value
                End If
                If TypeOf v Is Double OrElse TypeOf v Is Long Then Return Date.FromOADate(CDbl(v))
            End If
            If t Is GetType(Boolean) Then
                If TypeOf v Is String Then Return CBool(v)
                Return Convert.ToDouble(v) <> 0
            End If
            If t Is GetType(String) Then
                If TypeOf v Is Date Then Return CDate(v).ToString(DateFmt, Inv)
                Return Convert.ToString(v, Inv)
            End If
            If t Is GetType(Byte()) Then Return v
            If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return DBNull.Value
            Return Convert.ChangeType(v, t, Inv)
        Catch
            Return v
        End Try
    End Function

    ' Reads every row, giving each column the type Access would: by declared type, else by the values seen.
    Public Function ReadTable(r As SqliteDataReader) As DataTable
        Dim dt As New DataTable
        Dim n = r.FieldCount
        Dim types(n - 1) As Type
        Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim exprs = 0
        For i = 0 To n - 1
            types(i) = TypeOfDecl(r.GetDataTypeName(i))
            Dim nm = r.GetName(i)
            If nm = "" OrElse nm.IndexOfAny("()+-*/|'".ToCharArray()) >= 0 Then nm = "Expr" & (1000 + exprs) : exprs += 1   ' an unnamed expression, named as Jet names it
            Dim k = 1, baseNm = nm
            While names.Contains(nm) : nm = baseNm & k : k += 1 : End While
            names.Add(nm)
            dt.Columns.Add(nm, If(types(i), GetType(Object)))
        Next
        Dim rows As New List(Of Object())
        While r.Read()
            Dim vals(n - 1) As Object
            For i = 0 To n - 1
                vals(i) = ConvertTo(RawValue(r, i), types(i))
            Next
            rows.Add(vals)
        End While
        For i = 0 To n - 1
            If types(i) Is Nothing Then
                Dim t = GuessType(rows, i)
                dt.Columns(i).DataType = t
                For Each vals In rows : vals(i) = ConvertTo(vals(i), t) : Next
            End If
        Next
        dt.BeginLoadData()
        For Each vals In rows : dt.Rows.Add(vals) : Next
        dt.EndLoadData()
        dt.AcceptChanges()
        Return dt
    End Function

    Private Function GuessType(rows As List(Of Object()), i As Integer) As Type
        Dim allInt = True, allNum = True, allDate = True, any = False
        For Each vals In rows
            Dim v = vals(i)
            If TypeOf v Is DBNull Then Continue For
            any = True
            If Not (TypeOf v Is Long OrElse TypeOf v Is Integer) OrElse CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then allInt = False
            If Not (TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal) Then allNum = False
            If Not (TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")) Then allDate = False
        Next
        If Not any Then Return GetType(String)
        If allInt Then Return GetType(Integer)
        If allNum Then Return GetType(Double)
        If allDate Then Return GetType(Date)
        Return GetType(String)
    End Function

    ' Columns and declared types of a table (for writing a Recordset back).
    Public Function TableInfo(con As SqliteConnection, table As String) As DataTable
        Using c = con.CreateCommand()
            c.CommandText = "pragma table_info([" & table & "])"
            Using r = c.ExecuteReader()
                Dim dt As New DataTable
                dt.Load(r)
                Return dt
            End Using
        End Using
    End Function

    ' An Excel workbook as Jet's Excel driver shows it: one table per sheet ("Sheet1$"), first row as names when HDR=Yes.
    Public Function ReadWorkbook(path As String, hdr As Boolean) As DataSet
        ' Column types are chosen from every row, and a column becomes Double or Date only when
        ' all its values are of that kind, else String. Jet's Excel driver instead samples a few
        ' leading rows and takes the majority type.
        Dim ds As New DataSet
        Using st = IO.File.Open(path.Replace("\"c, "/"c), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Using xr = Global.ExcelDataReader.ExcelReaderFactory.CreateReader(st)
                Do
                    Dim rows As New List(Of Object())
                    Dim w = 0
                    While xr.Read()
                        Dim vals(xr.FieldCount - 1) As Object
                        xr.GetValues(vals)
                        rows.Add(vals) : w = Math.Max(w, vals.Length)
                    End While
                    Dim dt As New DataTable(xr.Name & "$")
                    Dim first = If(hdr AndAlso rows.Count > 0, rows(0), Nothing)
                    If first IsNot Nothing Then rows.RemoveAt(0)
                    For c = 0 To w - 1
                        Dim nm = If(first IsNot Nothing AndAlso c < first.Length AndAlso first(c) IsNot Nothing, Convert.ToString(first(c)).Trim(), "")
                        If nm = "" Then nm = "F" & (c + 1)
                        Dim b = nm, k = 1
                        While dt.Columns.Contains(nm) : nm = b & k : k += 1 : End While
                        Dim allNum = True, allDate = True, any = False
                        For Each rv In rows
                            Dim v = If(c < rv.Length, rv(c), Nothing)
                            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                            any = True
                            If Not (TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal) Then allNum = False
                            If Not TypeOf v Is Date Then allDate = False
                        Next
                        dt.Columns.Add(nm, If(any AndAlso allNum, GetType(Double), If(any AndAlso allDate, GetType(Date), GetType(String))))
                    Next
                    For Each rv In rows
                        If rv.All(Function(v) v Is Nothing OrElse TypeOf v Is DBNull OrElse Convert.ToString(v) = "") Then Continue For
                        Dim nr = dt.NewRow()
                        For c = 0 To rv.Length - 1
                            If rv(c) IsNot Nothing Then nr(c) = If(dt.Columns(c).DataType Is GetType(String), Convert.ToString(rv(c)), rv(c))
                        Next
                        dt.Rows.Add(nr)
                    Next
                    dt.AcceptChanges()
                    ds.Tables.Add(dt)
                Loop While xr.NextResult()
            End Using
        End Using
        Return ds
    End Function
End Module

' Access functions the program's queries call, registered with SQLite (class name JetFn<name>).
Public MustInherit Class JetFn
    Inherits SqliteFunction
    Protected Shared Function S(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function
    Protected Shared Function Nul(a As Object()) As Boolean
        Return a.Length = 0 OrElse a(0) Is Nothing OrElse TypeOf a(0) Is DBNull
    End Function
End Class
<SqliteFunction(Name:="val", Arguments:=1, FuncType:=FunctionType.Scalar)> Public Class JetFnVal : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), Conversion.Val(S(a(0))))
    End Function
End Class
<SqliteFunction(Name:="str", Arguments:=1, FuncType:=FunctionType.Scalar)> Public Class JetFnStr : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        ' A string that is not a number gives Str(0) here, where Access raises a type-mismatch
        ' error.
        Return If(Nul(a), CObj(DBNull.Value), Conversion.Str(Conversion.Val(S(a(0)))))
    End Function
End Class
<SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)> Public Class JetFnLen : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), S(a(0)).Length)
    End Function
End Class
<SqliteFunction(Name:="ucase", Arguments:=1, FuncType:=FunctionType.Scalar)> Public Class JetFnUcase : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), S(a(0)).ToUpper())
    End Function
End Class
<SqliteFunction(Name:="lcase", Arguments:=1, FuncType:=FunctionType.Scalar)> Public Class JetFnLcase : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), S(a(0)).ToLower())
    End Function
End Class
<SqliteFunction(Name:="jleft", Arguments:=2, FuncType:=FunctionType.Scalar)> Public Class JetFnLeft : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), Strings.Left(S(a(0)), CInt(Conversion.Val(S(a(1))))))
    End Function
End Class
<SqliteFunction(Name:="jright", Arguments:=2, FuncType:=FunctionType.Scalar)> Public Class JetFnRight : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        Return If(Nul(a), CObj(DBNull.Value), Strings.Right(S(a(0)), CInt(Conversion.Val(S(a(1))))))
    End Function
End Class
<SqliteFunction(Name:="mid", Arguments:=-1, FuncType:=FunctionType.Scalar)> Public Class JetFnMid : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        If Nul(a) Then Return DBNull.Value
        If a.Length > 2 Then Return Strings.Mid(S(a(0)), CInt(Conversion.Val(S(a(1)))), CInt(Conversion.Val(S(a(2)))))
        Return Strings.Mid(S(a(0)), CInt(Conversion.Val(S(a(1)))))
    End Function
End Class
<SqliteFunction(Name:="format", Arguments:=-1, FuncType:=FunctionType.Scalar)> Public Class JetFnFormat : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        If Nul(a) Then Return DBNull.Value
        Dim v = a(0)
        If TypeOf v Is String Then
            Dim d As Date
            If Date.TryParseExact(CStr(v), JetSql.DateFmt, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then v = d
        End If
        Return Strings.Format(v, If(a.Length > 1, S(a(1)), ""))
    End Function
End Class
<SqliteFunction(Name:="date", Arguments:=0, FuncType:=FunctionType.Scalar)> Public Class JetFnDate : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        ' Returned as text with a midnight time, not as a date value. SQLite arithmetic such as
        ' Date() - 7 therefore works on the leading number of the text, while in Access it gives
        ' the date seven days earlier.
        Return Date.Today.ToString(JetSql.DateFmt, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
<SqliteFunction(Name:="now", Arguments:=0, FuncType:=FunctionType.Scalar)> Public Class JetFnNow : Inherits JetFn
    Public Overrides Function Invoke(a() As Object) As Object
        ' Likewise returned as text, not as the date value Access's Now() gives, so date
        ' arithmetic on it in SQL does not behave as in Access.
        Return Date.Now.ToString(JetSql.DateFmt, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
<SqliteFunction(Name:="last", Arguments:=1, FuncType:=FunctionType.Aggregate)> Public Class JetFnLast : Inherits JetFn
    Public Overrides Sub [Step](a() As Object, stepNumber As Integer, ByRef contextData As Object)
        contextData = New Object() {a(0)}
    End Sub
    Public Overrides Function Final(contextData As Object) As Object
        Return If(contextData Is Nothing, DBNull.Value, CType(contextData, Object())(0))
    End Function
End Class
End Namespace
