' Stand-in for the maker's pmautomapping library (clsSync), which is not available here.
' Only the members the program calls, written from the callers. A sync file is a zip holding
' <table>.xml: a DataSet (with schema) of the main table's rows and their detail rows.
Imports System.IO
Imports System.Data.OleDb

Namespace Global.pmautomapping

    Public Class clsSync

        Private Shared Function Bare(ByVal t As String) As String
            Return t.Trim().Trim("["c, "]"c).ToLower()
        End Function

        ' Backslashes made local; as on Windows, a name that exists here in another case (PMS-IE for pms-ie) is taken as it is.
        Private Shared Function Norm(ByVal p As String) As String
            p = p.Replace("\"c, Path.DirectorySeparatorChar)
            Dim dir = Path.GetDirectoryName(p), name = Path.GetFileName(p)
            If String.IsNullOrEmpty(dir) OrElse File.Exists(p) OrElse Directory.Exists(p) Then Return p
            dir = Norm(dir)
            If Directory.Exists(dir) Then name = If(Directory.GetFileSystemEntries(dir).Select(Function(x) Path.GetFileName(x)).FirstOrDefault(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase)), name)
            Return Path.Combine(dir, name)
        End Function

        Private Shared Function Conn() As OleDbConnection
            Dim cs = Global.PMS_IE.common.con.ConnectionString
            If String.IsNullOrEmpty(cs) Then cs = Global.PMS_IE.common.ADOStrcnn
            Return New OleDbConnection(cs)
        End Function

        Private Shared Function Fill(ByVal sql As String, ByVal name As String, Optional ByVal cn As OleDbConnection = Nothing) As DataTable
            Dim dt As New DataTable(name)
            Using da As New OleDbDataAdapter(sql, If(cn, Conn()))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ' The service the caller's window talks to: tmsWebSync for TMS/HMS, pmsSync otherwise; at WSURL once validation has set it.
        Private Shared Function Service() As Object
            Dim ws As System.Web.Services.Protocols.SoapHttpClientProtocol
            If Global.PMS_IE.common.exeType = "TMS" OrElse Global.PMS_IE.common.exeType = "HMS" Then
                ws = New Global.PMS_IE.tmsWebSync.tmpWebSync
            Else
                ws = New Global.PMS_IE.pmsSync.pmsWebService
            End If
            If Global.PMS_IE.common.WSURL.StartsWith("http") Then ws.Url = Global.PMS_IE.common.WSURL
            ws.Timeout = -1
            Return ws
        End Function

        Public Shared Function ReadSyncFile(ByVal bytes As Byte()) As DataSet
            Dim ds As New DataSet
            Using zip = Ionic.Zip.ZipFile.Read(New MemoryStream(bytes))
                Dim ms As New MemoryStream
                zip.Entries.First().Extract(ms)
                ms.Position = 0
                ds.ReadXml(ms, XmlReadMode.ReadSchema)
            End Using
            Return ds
        End Function

        ' Rows of tableM (only the codes in codeList and rows passing filter, when given) and their rows of tableDe, zipped into folder\<table>.zip. "OK" when there were rows.
        Public Function dmCreateCsvFileToUpload_WEB(ByVal tableM As String, ByVal tableDe As String, ByVal pkField As String, ByVal folder As String, ByVal codeList As String, ByVal filter As String, ByVal customFields As Boolean, ByVal forDownload As Boolean) As String
            Try
                Dim where As New List(Of String)
                If codeList <> "" Then where.Add("[" & pkField & "] in (" & codeList & ")")
                If filter <> "" Then where.Add("(" & filter & ")")
                Dim ds As New DataSet("sync")
                Using cn = Conn()
                    Dim main = Fill("select * from [" & Bare(tableM) & "]" & If(where.Count > 0, " where " & String.Join(" and ", where), ""), Bare(tableM), cn)
                    If main.Rows.Count = 0 Then Return "NO RECORD"
                    ds.Tables.Add(main)
                    If tableDe <> "" Then
                        Dim det = Fill("select * from [" & Bare(tableDe) & "]", Bare(tableDe), cn)
                        If det.Columns.Contains(pkField) Then
                            Dim keys As New HashSet(Of String)(main.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(pkField).ToString)))
                            For Each r In det.Select().Where(Function(x) Not keys.Contains(x(pkField).ToString))
                                det.Rows.Remove(r)
                            Next
                        End If
                        ds.Tables.Add(det)
                    End If
                End Using
                For Each t As DataTable In ds.Tables
                    For Each c As DataColumn In t.Columns
                        If c.DataType Is GetType(Date) Then c.DateTimeMode = DataSetDateTime.Unspecified
                    Next
                Next
                folder = Norm(folder)
                Directory.CreateDirectory(folder)
                Dim xml As New MemoryStream
                ds.WriteXml(xml, XmlWriteMode.WriteSchema)
                Dim zipPath = Path.Combine(folder, Bare(tableM) & ".zip")
                If File.Exists(zipPath) Then File.Delete(zipPath)
                Using zip As New Ionic.Zip.ZipFile
                    zip.AddEntry(Bare(tableM) & ".xml", xml.ToArray())
                    zip.Save(zipPath)
                End Using
                Return "OK"
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ' Sends the file made by dmCreateCsvFileToUpload_WEB (<table>.zip beside the named file, else the named file) through the upload method; on "OK" the codes are recorded as uploaded.
        Public Function dmUploaCSVFILEToWeb(ByVal filePath As String, ByVal tableM As String, ByVal tableDe As String, ByVal pkField As String) As String
            Try
                filePath = Norm(filePath)
                Dim made = Path.Combine(Path.GetDirectoryName(filePath), Bare(tableM) & ".zip")
                If File.Exists(made) Then filePath = made
                If Not File.Exists(filePath) Then Return "NO FILE"
                Dim bytes = File.ReadAllBytes(filePath)
                Dim answer As String = Service().dmUploadCsvFileToWeb(tableM, tableDe, pkField, bytes, Global.PMS_IE.common.licno)
                If answer = "OK" Then
                    Dim main = ReadSyncFile(bytes).Tables(0)
                    AddCodes(Bare(tableM) & ".xml", main.Rows.Cast(Of DataRow).Select(Function(r) r(pkField).ToString))
                End If
                Return answer
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ' Keeps the downloaded file in download\<table>.zip and applies it to the local tables.
        Public Function dmDownloadCsvFileToWnd(ByVal tableM As String, ByVal tableDe As String, ByVal pkField As String, ByVal fileBytes As Byte()) As String
            If fileBytes Is Nothing OrElse fileBytes.Length = 0 Then Return "NO RECORD"
            Dim folder = Path.Combine(Application.StartupPath, "download")
            Directory.CreateDirectory(folder)
            File.WriteAllBytes(Path.Combine(folder, Bare(tableM) & ".zip"), fileBytes)
            Return dmPrepareDataFromCsvToExecuteOnWND(pkField, tableM, tableDe, "")
        End Function

        ' Applies download\<table>.zip to the local tables: the rows of each key (only billNo when given) replace the local ones, detail rows too.
        Public Function dmPrepareDataFromCsvToExecuteOnWND(ByVal pkField As String, ByVal tableM As String, ByVal tableDe As String, ByVal billNo As String) As String
            Dim fl = Path.Combine(Application.StartupPath, "download", Bare(tableM) & ".zip")
            If Not File.Exists(fl) Then Return "NO FILE"
            Dim ds = ReadSyncFile(File.ReadAllBytes(fl))
            Using cn = Conn()
                cn.Open()
                Dim tabs = ds.Tables.Cast(Of DataTable).Where(Function(t) t.Columns.Contains(pkField)).ToList()
                Dim locals = tabs.Select(Function(t) Fill("select * from [" & t.TableName & "] where 1=0", t.TableName, cn)).ToList()
                Dim tr = cn.BeginTransaction()
                Try
                    Dim keys = ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(pkField)).Where(Function(k) billNo = "" OrElse k.ToString = billNo).Distinct().ToList()
                    For i = 0 To tabs.Count - 1
                        Dim t = tabs(i), local = locals(i)
                        Dim cols = t.Columns.Cast(Of DataColumn).Where(Function(c) local.Columns.Contains(c.ColumnName)).ToList()
                        For Each k In keys
                            Dim del As New OleDbCommand("delete from [" & t.TableName & "] where [" & pkField & "] = ?", cn, tr)
                            del.Parameters.AddWithValue("@k", k)
                            del.ExecuteNonQuery()
                        Next
                        Dim ins = "insert into [" & t.TableName & "] (" & String.Join(",", cols.Select(Function(c) "[" & c.ColumnName & "]")) & ") values (" & String.Join(",", cols.Select(Function(c) "?")) & ")"
                        For Each r As DataRow In t.Rows
                            If Not keys.Any(Function(k) k.ToString = r(pkField).ToString) Then Continue For
                            Dim cmd As New OleDbCommand(ins, cn, tr)
                            For Each c In cols
                                cmd.Parameters.AddWithValue("@" & c.ColumnName, r(c))
                            Next
                            cmd.ExecuteNonQuery()
                        Next
                    Next
                    tr.Commit()
                    Return "OK"
                Catch ex As Exception
                    tr.Rollback()
                    Return ex.Message
                End Try
            End Using
        End Function

        ' Highest local key of the table on that day (dtValue is MM/dd/yyyy) for the branch; "0" when none.
        Public Function dmGetLastRecord_WND(ByVal tableName As String, ByVal pkField As String, ByVal dtField As String, ByVal dtValue As String, ByVal branchNo As Integer, ByVal licNo As String, ByVal isChalan As Boolean) As String
            Dim day = Date.ParseExact(dtValue, "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
            Dim sql = "select max([" & pkField & "]) from [" & Bare(tableName) & "] where [" & dtField & "] >= ? and [" & dtField & "] < ?"
            Using cn = Conn()
                cn.Open()
                For Each byBranch In {True, False}
                    Try
                        Dim cmd As New OleDbCommand(sql & If(byBranch, " and [branchno] = ?", ""), cn)
                        cmd.Parameters.AddWithValue("@d1", day)
                        cmd.Parameters.AddWithValue("@d2", day.AddDays(1))
                        If byBranch Then cmd.Parameters.AddWithValue("@b", branchNo)
                        Dim v = cmd.ExecuteScalar()
                        Return If(v Is Nothing OrElse IsDBNull(v) OrElse v.ToString = "", "0", v.ToString)
                    Catch ex As Exception
                        ' No branchno column in this table: ask again without it.
                    End Try
                Next
            End Using
            Return "0"
        End Function

        Public Function dmReturnDataTable(ByVal sql As String, ByVal tableName As String, ByVal cn As OleDbConnection) As DataTable
            Return Fill(sql, tableName, cn)
        End Function

        ' The local lists of codes already uploaded (PMS-IE\WebSync\<table>.xml) and of codes whose images were pushed (<table>_img.xml), comma-joined.
        Public Function dmReturnUploadedCodeListFromXml(ByVal tableName As String) As String
            Return String.Join(",", ReadCodes(Bare(tableName) & ".xml"))
        End Function

        Public Function dmReturnUploadedCodeListFromXml_PrdImg(ByVal tableName As String) As String
            Return String.Join(",", ReadCodes(Bare(tableName) & "_img.xml"))
        End Function

        Public Sub dmCreateXmlFileForUploadedPrdImages(ByVal tableName As String, ByVal codes As List(Of String))
            AddCodes(Bare(tableName) & "_img.xml", codes)
        End Sub

        Private Shared Function CodeFile(ByVal name As String) As String
            Return Path.Combine(Application.StartupPath, "PMS-IE", "WebSync", name)
        End Function

        Private Shared Function ReadCodes(ByVal name As String) As List(Of String)
            Dim dt As New DataTable("code")
            dt.Columns.Add("code")
            If File.Exists(CodeFile(name)) Then dt.ReadXml(CodeFile(name))
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToList()
        End Function

        Private Shared Sub AddCodes(ByVal name As String, ByVal codes As IEnumerable(Of String))
            Dim all = ReadCodes(name).Union(codes).ToList()
            Dim dt As New DataTable("code")
            dt.Columns.Add("code")
            For Each c In all
                dt.Rows.Add(c)
            Next
            Directory.CreateDirectory(Path.GetDirectoryName(CodeFile(name)))
            dt.WriteXml(CodeFile(name), XmlWriteMode.WriteSchema)
        End Sub

        ' Stock goes up whole: file, upload, then applied on the server.
        Public Function dmUploadStockWEB() As String
            Dim folder = Path.Combine(Application.StartupPath, "upload")
            Dim answer = dmCreateCsvFileToUpload_WEB("stock", "", "pno1", folder, "", "", False, False)
            If answer <> "OK" Then Return answer
            answer = dmUploaCSVFILEToWeb(Path.Combine(folder, "stock.zip"), "stock", "", "pno1")
            If answer <> "OK" Then Return answer
            Return Service().dmPrepareDataFromCsvToExecuteOnWEB("pno1", "stock", "", Global.PMS_IE.common.licno)
        End Function

        ' Order-app orders and money receipts waiting on the server (GET <base>/app/download?licno=..&kind=orders|money,
        ' answered with <files><file name="..">base64</file></files>, each file given out once) into PMS-IE\App\Download(\money).
        Public Function dmAutoDownloadRecordXMLAPP(ByVal licno As String) As String
            Return DownloadApp(licno, "orders", "")
        End Function

        Public Function dmAutoDownloadRecordXMLAPP_Money(ByVal licno As String) As String
            Return DownloadApp(licno, "money", "money")
        End Function

        Private Function DownloadApp(ByVal licno As String, ByVal kind As String, ByVal subFolder As String) As String
            Try
                Dim baseUrl = Global.PMS_IE.common.urlStr
                If baseUrl = "" Then baseUrl = New Uri(Global.PMS_IE.My.MySettings.Default.PMS_IE_DORROLIN_pmsWebService).GetLeftPart(UriPartial.Authority)
                Dim answer As String
                Using wc As New System.Net.WebClient
                    answer = wc.DownloadString(baseUrl.TrimEnd("/"c) & "/app/download?licno=" & Uri.EscapeDataString(licno) & "&kind=" & kind)
                End Using
                Dim root As String = New Global.PMS_IE.clsOrderIE().dmCheckFileCreationPath()
                If root.Trim = "" Then root = Application.StartupPath
                Dim folder = Path.Combine(root, "PMS-IE", "App", "Download", subFolder)
                Directory.CreateDirectory(folder)
                Dim files = XElement.Parse(answer).Elements("file").ToList()
                For Each f In files
                    File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(f.@name)), Convert.FromBase64String(f.Value))
                Next
                Return If(files.Count > 0, "OK", "NO RECORD")
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function
    End Class
End Namespace
