' Stand-in server for the web services the program calls (DORROLIN, pmsSync and tmsWebSync SOAP 1.1
' document/literal services, namespace http://tempuri.org/) and for the order app's hand-over of orders.
' Written from the program's proxies and callers. Usage: mono PMSIEServer.exe [port] [storeDir]
' The store (a SQLite file plus folders of kept files) lives in storeDir and outlives a restart.
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports Mono.Data.Sqlite

Module Server
    ReadOnly Tns As XNamespace = "http://tempuri.org/"
    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Dim Store, BaseUrl As String
    ReadOnly Gate As New Object

    Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), 8085)
        Store = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "store")))
        Directory.CreateDirectory(Store)
        BaseUrl = "http://127.0.0.1:" & port
        Dim l As New HttpListener
        l.Prefixes.Add(BaseUrl & "/")
        l.Start()
        Console.WriteLine("PMSIE stand-in server on " & BaseUrl & ", store " & Store)
        Do
            Dim ctx = l.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Handle(ctx))
        Loop
    End Sub

    Sub Handle(ctx As HttpListenerContext)
        Dim status = 200, mime = "text/xml; charset=utf-8", text As String
        Try
            SyncLock Gate
                Dim p = ctx.Request.Url.AbsolutePath.ToLower()
                If p.StartsWith("/app/") Then
                    text = App(ctx.Request, p.Substring(5))
                ElseIf ctx.Request.HttpMethod = "POST" Then
                    text = SoapCall(ctx.Request)
                Else
                    mime = "text/plain" : text = "PMSIE stand-in server" & vbLf
                End If
            End SyncLock
        Catch ex As Exception
            status = 500
            text = New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", New XElement(Soap + "Fault",
                New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message), New XElement("detail"))))).ToString()
        End Try
        Console.WriteLine("{0} {1} {2} {3} -> {4}", Now.ToString("HH:mm:ss"), ctx.Request.HttpMethod, ctx.Request.Url.PathAndQuery, ctx.Request.Headers("SOAPAction"), status)
        Dim b = Encoding.UTF8.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = mime
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    ' ---- order app: POST /app/orders|money?licno=..[&name=..] keeps an XML file; GET /app/download?licno=..&kind=orders|money gives each once.
    Function App(req As HttpListenerRequest, what As String) As String
        Dim lic = Safe(If(req.QueryString("licno"), ""))
        If req.HttpMethod = "POST" AndAlso (what = "orders" OrElse what = "money") Then
            Dim body = New StreamReader(req.InputStream, Encoding.UTF8).ReadToEnd()
            XDocument.Parse(body)
            Dim name = Safe(If(req.QueryString("name"), what.Substring(0, 3).ToUpper() & Now.ToString("yyyyMMddHHmmssfff") & ".xml"))
            Dim dir = Folder("app", lic, what, "pending")
            File.WriteAllText(Path.Combine(dir, name), body)
            Return "OK"
        ElseIf what = "download" Then
            Dim kind = If(req.QueryString("kind") = "money", "money", "orders")
            Dim files As New XElement("files")
            For Each f In Directory.GetFiles(Folder("app", lic, kind, "pending")).OrderBy(Function(x) x)
                files.Add(New XElement("file", New XAttribute("name", Path.GetFileName(f)), Convert.ToBase64String(File.ReadAllBytes(f))))
                Dim target = Path.Combine(Folder("app", lic, kind, "given"), Path.GetFileName(f))
                If File.Exists(target) Then File.Delete(target)
                File.Move(f, target)
            Next
            Return files.ToString()
        End If
        Throw New Exception("Unknown app request " & what)
    End Function

    ' ---- SOAP: dispatch on the SOAPAction header (else the body element), parameters by name.
    Function SoapCall(req As HttpListenerRequest) As String
        Dim doc = XDocument.Load(req.InputStream)
        Dim callEl = doc.Root.Elements().First(Function(e) e.Name.LocalName = "Body").Elements().First()
        Dim action = If(req.Headers("SOAPAction"), "").Trim(""""c)
        Dim name = If(action <> "", action.Substring(action.LastIndexOf("/"c) + 1), callEl.Name.LocalName)
        Dim P = Function(n As String) If(callEl.Elements().FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, n, StringComparison.OrdinalIgnoreCase))?.Value, "")
        Dim L = Function(n As String) callEl.Elements().Where(Function(e) String.Equals(e.Name.LocalName, n, StringComparison.OrdinalIgnoreCase)).Elements().Select(Function(e) e.Value).ToList()
        Dim result As Object
        Select Case name
            Case "asWSCheckServices" : result = "NOT ALLOWED"
            Case "asReturnValues"
                ' Value 1 is the licence answer: always refused, never the licence number itself.
                result = Select1(P("ValNo"), "REFUSED:" & P("LicNo"), BaseUrl)
            Case "dmUploadXMLFileToWeb"
                File.WriteAllBytes(Path.Combine(Folder("xml", Safe(P("LicNo"))), Safe(P("FileName"))), Convert.FromBase64String(P("fileByte")))
                result = "OK"
            Case "dmUploadCsvFileToWeb"
                File.WriteAllBytes(UploadFile(P("licNo"), P("_TableM")), Convert.FromBase64String(P("fileByte")))
                result = "OK"
            Case "dmPrepareDataFromCsvToExecuteOnWEB", "dmPrepareDataFromCsvToExecuteOnWEB_G02122015"
                result = Apply(P("LicNo"), P("_tableMain"), P("_pkcol"))
            Case "dmDownloadCSVFILeToWnd" : result = Download(P("licno"), P("tableM"), P("tableD"), P("PkFl"))
            Case "dmGetLastUploadedRecord"
                result = LastRecord(P("licNo"), P("tableName"), P("pkField"), P("DtFld"), P("dtValue"), P("branchno"))
            Case "dmGetimagePath" : result = Folder("images", Safe(P("licno")))
            Case "dmGetProductImagesFromWindow"
                File.WriteAllBytes(Path.Combine(Folder("images", Safe(P("licno"))), Safe(P("imgName"))), Convert.FromBase64String(P("imgData")))
                result = True
            Case "dmUpdateImagePath_Web"
                Exec("create table if not exists productimage (licno text, pno1 text, imgpath text, primary key (licno, pno1))")
                For Each item In L("lst")
                    Dim parts = item.Split("|"c)
                    Exec("insert or replace into productimage values (@p0, @p1, @p2)", P("licNo"), parts(0), If(parts.Length > 1, parts(1), ""))
                Next
                result = "OK"
            Case "dmExecuteQueryString" : result = RunStatements(P("queryString").Split("|"c))
            Case "dmExecuteQueryStringFosStock_List" : result = RunStatements(L("lst"))
            Case Else : Throw New Exception("Method " & name & " is not served by the stand-in server")
        End Select
        Dim res As New XElement(Tns + (name & "Result"))
        If TypeOf result Is Byte() Then
            res.Value = Convert.ToBase64String(result)
        ElseIf TypeOf result Is Boolean Then
            res.Value = If(result, "true", "false")
        Else
            res.Value = CStr(result)
        End If
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName),
            New XElement(Soap + "Body", New XElement(Tns + (name & "Response"), res))).ToString(SaveOptions.DisableFormatting)
    End Function

    Function Select1(n As String, one As String, three As String) As String
        Return If(n = "1", one, If(n = "3", three, ""))
    End Function

    ' ---- store
    Function Safe(s As String) As String
        For Each c In Path.GetInvalidFileNameChars().Concat({"["c, "]"c})
            s = s.Replace(c, "_"c)
        Next
        Return If(s = "" OrElse s.Trim("."c) = "", "_", s)
    End Function

    Function Folder(ParamArray parts As String()) As String
        Dim d = Path.Combine({Store}.Concat(parts).ToArray())
        Directory.CreateDirectory(d)
        Return d
    End Function

    Function Bare(t As String) As String
        Return t.Trim().Trim("["c, "]"c).ToLower()
    End Function

    Function Q(n As String) As String
        Return """" & n.Replace("""", """""") & """"
    End Function

    Function UploadFile(lic As String, table As String) As String
        Return Path.Combine(Folder("uploads", Safe(lic)), Safe(Bare(table)) & ".zip")
    End Function

    Function Db() As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & Path.Combine(Store, "store.db") & ";Version=3")
        c.Open()
        Return c
    End Function

    Function Exec(sql As String, ParamArray vals As Object()) As Integer
        Using c = Db(), cmd = Cmd0(c, sql, vals)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Function Cmd0(c As SqliteConnection, sql As String, vals As Object()) As SqliteCommand
        Dim cmd = c.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To vals.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, vals(i))
        Next
        Return cmd
    End Function

    Function Columns(c As SqliteConnection, table As String) As List(Of String)
        Dim cols As New List(Of String)
        Using cmd = Cmd0(c, "pragma table_info(" & Q(table) & ")", {}), r = cmd.ExecuteReader()
            While r.Read()
                cols.Add(r("name").ToString().ToLower())
            End While
        End Using
        Return cols
    End Function

    Function Store0(v As Object) As Object
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        Return v
    End Function

    ' The last upload of the table (a zip of a DataSet: main rows and their detail rows) into the store:
    ' the uploaded keys' rows of both tables are replaced by the uploaded ones.
    Function Apply(lic As String, table As String, pk As String) As String
        Dim fl = UploadFile(lic, table)
        If Not File.Exists(fl) Then Return "NO FILE"
        Dim ds As New DataSet
        Using z As New ZipArchive(File.OpenRead(fl)), s = z.Entries(0).Open()
            ds.ReadXml(s, XmlReadMode.ReadSchema)
        End Using
        Dim keys = ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) Store0(r(pk))).Distinct().ToList()
        Using c = Db(), tr = c.BeginTransaction()
            For Each t As DataTable In ds.Tables
                Dim name = Bare(t.TableName)
                t.WriteXmlSchema(Path.Combine(Folder("schema"), Safe(name) & ".xsd"))
                Cmd0(c, "create table if not exists " & Q(name) & " (licno text)", {}).ExecuteNonQuery()
                Dim have = Columns(c, name)
                For Each col As DataColumn In t.Columns
                    If have.Contains(col.ColumnName.ToLower()) Then Continue For
                    Dim typ = Type.GetTypeCode(col.DataType)
                    Dim sqlType = If(typ = TypeCode.Boolean OrElse (typ >= TypeCode.SByte AndAlso typ <= TypeCode.UInt64), "integer",
                                  If(typ >= TypeCode.Single AndAlso typ <= TypeCode.Decimal, "real", "text"))
                    Cmd0(c, "alter table " & Q(name) & " add column " & Q(col.ColumnName) & " " & sqlType, {}).ExecuteNonQuery()
                Next
                If t.Columns.Contains(pk) Then
                    For Each k In keys
                        Cmd0(c, "delete from " & Q(name) & " where licno = @p0 and " & Q(pk) & " = @p1", {lic, k}).ExecuteNonQuery()
                    Next
                End If
                Dim cols = t.Columns.Cast(Of DataColumn).ToList()
                Dim ins = "insert into " & Q(name) & " (licno" & String.Concat(cols.Select(Function(x) ", " & Q(x.ColumnName))) & ") values (@p0" & String.Concat(cols.Select(Function(x, i) ", @p" & (i + 1))) & ")"
                For Each r As DataRow In t.Rows
                    Cmd0(c, ins, {CObj(lic)}.Concat(cols.Select(Function(x) Store0(r(x)))).ToArray()).ExecuteNonQuery()
                Next
            Next
            tr.Commit()
        End Using
        Return "OK"
    End Function

    ' The stored rows of the table (of that licence when one is given) and their detail rows, in the upload's form.
    Function Download(lic As String, table As String, detail As String, pk As String) As Byte()
        Dim ds As New DataSet("sync")
        Using c = Db()
            For Each t In {Bare(table), Bare(detail)}
                Dim xsd = Path.Combine(Store, "schema", Safe(t) & ".xsd")
                If t = "" OrElse Not File.Exists(xsd) Then Continue For
                Dim dt As New DataTable
                dt.ReadXmlSchema(xsd)
                Using cmd = Cmd0(c, "select * from " & Q(t) & If(lic <> "", " where licno = @p0", ""), {lic}), r = cmd.ExecuteReader()
                    While r.Read()
                        Dim row = dt.NewRow()
                        For Each col As DataColumn In dt.Columns
                            Dim v = r(col.ColumnName)
                            If Not IsDBNull(v) Then row(col) = If(col.DataType Is GetType(Date), Date.Parse(v.ToString()), Convert.ChangeType(v, col.DataType))
                        Next
                        dt.Rows.Add(row)
                    End While
                End Using
                ds.Tables.Add(dt)
            Next
        End Using
        If ds.Tables.Count = 0 Then Return New Byte() {}
        Dim ms As New MemoryStream
        Using z As New ZipArchive(ms, ZipArchiveMode.Create, True), s = z.CreateEntry(Bare(table) & ".xml").Open()
            ds.WriteXml(s, XmlWriteMode.WriteSchema)
        End Using
        Return ms.ToArray()
    End Function

    ' Highest key stored for the table, licence, day (yyyy/MM/dd) and branch (when the table has branchno); "0" when none.
    Function LastRecord(lic As String, table As String, pk As String, dtFld As String, day As String, branch As String) As String
        Dim d = Date.ParseExact(day, {"yyyy/MM/dd", "yyyy-MM-dd", "MM/dd/yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)
        Using c = Db()
            Dim cols = Columns(c, Bare(table))
            If Not cols.Contains(pk.ToLower()) OrElse Not cols.Contains(dtFld.ToLower()) Then Return "0"
            Dim sql = "select max(" & Q(pk) & ") from " & Q(Bare(table)) & " where licno = @p0 and substr(" & Q(dtFld) & ", 1, 10) = @p1"
            If cols.Contains("branchno") Then sql &= " and branchno = @p2"
            Dim v = Cmd0(c, sql, {lic, d.ToString("yyyy-MM-dd"), branch}).ExecuteScalar()
            Return If(v Is Nothing OrElse IsDBNull(v), "0", v.ToString())
        End Using
    End Function

    ' Entries "code-----statement[-----statement]" (or bare statements) run on the store one by one; "OK" or the errors.
    Function RunStatements(entries As IEnumerable(Of String)) As String
        Dim errs As New List(Of String)
        Using c = Db()
            For Each e In entries.Where(Function(x) x.Trim() <> "")
                Dim parts = e.Split({"-----"}, StringSplitOptions.None)
                For Each st In If(parts.Length > 1, parts.Skip(1), parts)
                    Try
                        Cmd0(c, st, {}).ExecuteNonQuery()
                    Catch ex As Exception
                        errs.Add(ex.Message)
                    End Try
                Next
            Next
        End Using
        Return If(errs.Count = 0, "OK", String.Join("; ", errs))
    End Function
End Module
