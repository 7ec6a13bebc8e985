Imports System.Data.OleDb
Imports System.IO


''' <summary>
''' Starts the application and holds the shared connections, settings and helper routines that the
''' forms use. Main calls dm_Load, which opens G_OleConn, and then runs frmMain. dmMainLoad splits
''' the command line into connection strings, a license number and a mode, opens con and G_Con on
''' the same string, and shows the form for that mode. dmValidateServices asks the web service for
''' license and URL data, then sets the allow flags and WSURL. GetValue and EnableDisableParameter
''' run on the shared con, so it must be open first; the other helpers take a connection argument,
''' and the two numbering functions reserve a number by inserting a row into table xxx.
''' </summary>
Module common
#Region "Global Variable"
    ''' <summary>
    ''' Set by dmValidateServices when the first service check returns "OK". It stays False when the
    ''' internet check fails.
    ''' </summary>
    Public allowApp As Boolean
    ''' <summary>
    ''' True only when the license text returned by the web service equals licno, ignoring case. It
    ''' is set together with ALLOWECOM.
    ''' </summary>
    Public allowSync As Boolean
    Public ALLOWECOM As Boolean
    Public ALLOWPMSIE As Boolean
    ''' <summary>
    ''' True when the second service check in dmValidateServices returns "OK".
    ''' </summary>
    Public ALLOWADAPP As Boolean
    ''' <summary>
    ''' Startup folder of the executable.
    ''' </summary>
    Public WArea As String = Application.StartupPath
    Public conX As New OleDbConnection
    ''' <summary>
    ''' Shared connection opened by dmMainLoad. GetValue, EnableDisableParameter and
    ''' dmValidateServices query it without opening it themselves.
    ''' </summary>
    Public con As New OleDbConnection

    ''' <summary>
    ''' Opened by dm_Load from ADOStrConnOle.
    ''' </summary>
    Public G_OleConn As New OleDbConnection
    Public G_OleConnExt As New OleDbConnection
    Public G_ConExt As New ADODB.Connection
    Public ConOldbStringExt As String = ""
    Public ConAdodbStringExt As String = ""
    Public ADOStrConnOle As String = ""
    Public ConOldbString As String = ""
    Public ConAdodbString As String = ""

    Public G_Con1 As New ADODB.Connection
    Public G_OleConn1 As New OleDbConnection
    ''' <summary>
    ''' Web-service address built from urlStr plus a path chosen by exeType. It is reset to empty at
    ''' the start of dmMainLoad and dmValidateServices.
    ''' </summary>
    Public WSURL As String = ""
    ''' <summary>
    ''' License number taken from the command-line segment that follows a mode token.
    ''' </summary>
    Public licno As String = ""
    Public fileExt As String
    ''' <summary>
    ''' Set when a command-line segment is "PI". It makes dmMainLoad show the purchase import form
    ''' instead of the mode form.
    ''' </summary>
    Public openPurImport As Boolean = False
    ''' <summary>
    ''' Copy of the connection string that dmMainLoad opened.
    ''' </summary>
    Public ADOStrcnn As String = ""
    Public ADOStrcnn2 As String = ""
    ''' <summary>
    ''' ADODB connection opened on the same string as con.
    ''' </summary>
    Public G_Con As New ADODB.Connection
    Friend cdt1, cdt2 As Date
    Dim fileName As String
    Dim constr As String
    ''' <summary>
    ''' License text returned by the web service, compared with licno to set allowSync and
    ''' ALLOWECOM.
    ''' </summary>
    Public strLic As String = ""
    ''' <summary>
    ''' Base URL returned by the web service. It is set only in dmValidateServices, so it stays
    ''' empty until that runs.
    ''' </summary>
    Public urlStr As String = ""
    ''' <summary>
    ''' Mode token (TMS, SMS, HMS, LHMS, PMS or any other value) that selects the start form and the
    ''' WSURL path.
    ''' </summary>
    Public exeType As String = ""
    ''' <summary>
    ''' Data source of con wrapped in square brackets.
    ''' </summary>
    Public DbFile As String
    ''' <summary>
    ''' Password placed into the default local database connection strings.
    ''' </summary>
    Public D_Pwd As String = ""
    Public LoginOperator As String = ""
    Public File11 As String
    ''' <summary>
    ''' Second connection string, taken from the "|PMS|" piece after the main one, or a default
    ''' local file.
    ''' </summary>
    Public ConStrUR As String = String.Empty
    ''' <summary>
    ''' Third connection string, filled only when the first segment has exactly three "|PMS|"
    ''' pieces, or a default local file.
    ''' </summary>
    Public ConStrWt As String = String.Empty
    ''' <summary>
    ''' Read from the company table at startup, or "1" when that read fails.
    ''' </summary>
    Public sectorId As String = String.Empty
#End Region
    ''' <summary>
    ''' dm_Load runs before the message loop. Application.Run then blocks until frmMain closes.
    ''' </summary>
    Public Sub Main()
        Call dm_Load()
        Application.Run(frmMain)
    End Sub
    ''' <summary>
    ''' Opens G_OleConn with ADOStrConnOle. Because of On Error Resume Next, a missing first
    ''' command-line argument or a failed open does not stop startup; G_OleConn is then simply left
    ''' unopened.
    ''' </summary>
    Public Sub dm_Load()
        On Error Resume Next
        Dim connStr As String
        connStr = My.Application.CommandLineArgs.Item(0)
        G_OleConn = New OleDbConnection(ADOStrConnOle)
        G_OleConn.Open()
    End Sub
    ''' <summary>
    ''' Returns the Location column of one PMSIE_FILESETTING row, chosen by a short code; for
    ''' example, "INVIMP" reads the row named INVOICE FILE IMPORT. An unknown code leaves the query
    ''' empty, so the fill fails; On Error Resume Next then keeps dt as the empty table and the
    ''' result is "". A DBNull Location also gives "" because the failed conversion is skipped.
    ''' </summary>
    Public Function dmGetFileSetting(ByVal setType As String, ByVal con As OleDb.OleDbConnection) As String
        On Error Resume Next
        Dim retVal As String = ""
        Dim fld As String = ""
        Dim dt As New DataTable
        If setType = "INVPATH" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='INVOICE FILE EXPORT'"

        ElseIf setType = "ORDPATH" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='ORDER FILE EXPORT'"

        ElseIf setType = "INVTYPE" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='InvoiceType'"

        ElseIf setType = "ORDTYPE" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='OrderType'"
        ElseIf setType = "INVFLAG" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='InvoiceTypeFlag'"

        ElseIf setType = "ORDFLAG" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='OrderTypeFlag'"
        ElseIf setType = "INVIMP" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='INVOICE FILE IMPORT'"
        ElseIf setType = "ORDIMP" Then
            fld = "select Location from PMSIE_FILESETTING where SettingName='ORDER FILE IMPORT'"
        End If
        dt = as_TableDataListInDataTable(fld, con)
        If dt.Rows.Count > 0 Then
            ' Only the first row is used when several rows share a setting name.
            retVal = dt.Rows(0).Item(0)
        End If
        Return retVal
    End Function
    Public Sub dmMainLoad()
        ' frmMain is hidden first so that only the form chosen below stays visible.
        frmMain.Hide()
        Application.DoEvents()
        Dim AutoSyncChk As Boolean = False
        Dim ObjModTransfer As New dm_ModCsvWindowSelection
        Dim conImport As New OleDbConnection
        Dim connStr As String = ""
        Dim typeStr As String = ""
        Dim partycode As Long = 0
        Dim partyname As String = String.Empty
        WSURL = ""
        ' The shell splits arguments on spaces, so they are joined back with single spaces. This
        ' restores connection strings that contain spaces.
        For i As Integer = 0 To My.Application.CommandLineArgs.Count - 1
            If connStr <> "" Then
                connStr = connStr + " " + My.Application.CommandLineArgs(i)
            Else
                connStr = My.Application.CommandLineArgs(i)
            End If
        Next
        ' Segments are separated by backticks. The first holds connection strings joined by
        ' "|PMS|"; the others hold the file type, mode tokens and license number.
        Dim arr() As String = connStr.Split(CChar("`"))
        Try
            If arr.Length > 1 Then
                ' The number of "|PMS|" pieces picks the layout. Two pieces give the main string
                ' and ConStrUR; three add ConStrWt; four give the main string, ConStrUR, a party
                ' name and a party code for purchase import. Any other count uses the whole first
                ' segment as the main string.
                Select Case Split(arr(0), "|PMS|").Length
                    Case 2
                        connStr = Split(arr(0), "|PMS|")(0)
                        ConStrUR = Split(arr(0), "|PMS|")(1)
                    Case 3
                        connStr = Split(arr(0), "|PMS|")(0)
                        ConStrUR = Split(arr(0), "|PMS|")(1)
                        ConStrWt = Split(arr(0), "|PMS|")(2)
                    Case 4
                        connStr = Split(arr(0), "|PMS|")(0)
                        ConStrUR = Split(arr(0), "|PMS|")(1)
                        partyname = Split(arr(0), "|PMS|")(2)
                        ' A non-numeric party code makes CLng throw. The Catch below then shows
                        ' the message, and the rest of the parsing is skipped.
                        partycode = CLng(Split(arr(0), "|PMS|")(3))
                    Case Else
                        connStr = arr(0)
                End Select
                ' The second segment also serves as the file type (INV or ORD) that is checked
                ' after the connection opens.
                typeStr = arr(1)

                ' Takes a first guess at the mode from the last segment when there are two or
                ' three segments. The token scan below can override it.
                If arr.Length = 2 Then exeType = arr(1) Else If arr.Length = 3 Then exeType = arr(2)
                conImport.ConnectionString = connStr
                ' Scans every segment for mode tokens. Example: "conn`TMS`L1" gives arr = {conn,
                ' "TMS", "L1"}; exeType starts as "L1", then the "TMS" segment sets exeType to
                ' "TMS" and licno to "L1". If S, TMS or SMS is the last segment, arr(idx + 1) is
                ' out of range, and the exception is caught and shown in a message box.
                For idx As Integer = 0 To arr.Length - 1
                    Select Case arr(idx).ToUpper
                        Case "S"
                            licno = arr(idx + 1)
                            AutoSyncChk = True
                        Case "TMS"
                            exeType = "TMS"
                            licno = arr(idx + 1)
                        Case "PMS"
                            exeType = "PMS"
                            ' PMS and LHMS always take the license from the third segment,
                            ' whatever their own position.
                            licno = arr(2)
                        Case "LHMS"
                            exeType = "LHMS"
                            licno = arr(2)
                        Case "SMS"
                            exeType = "SMS"
                            licno = arr(idx + 1)
                            ' SMS ends the scan, so any tokens after its license are ignored.
                            Exit For
                        Case "PI"
                            openPurImport = True

                    End Select
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' With no arguments at all the string is empty. Default local databases in the startup
        ' folder are then used, opened with D_Pwd.
        If connStr.Trim = "" Then
            connStr = String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0}\PMS1.accdb;Persist Security Info=False;Jet OLEDB:Database Password={1}", Application.StartupPath, D_Pwd)
            ConStrUR = String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0}\PMSUR1.accdb;Persist Security Info=False;Jet OLEDB:Database Password={1}", Application.StartupPath, D_Pwd)
            ConStrWt = String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0}\PMSWT1.accdb;Persist Security Info=False;Jet OLEDB:Database Password={1}", Application.StartupPath, D_Pwd)
        End If
        If connStr.Trim = "" Then
            Application.Exit()
        Else
            G_Con = New ADODB.Connection
            ' The same string is opened through both ADODB and OLE DB. A failure to open is not
            ' caught in this method.
            G_Con.Open(connStr)
            ADOStrcnn = connStr
            con = New OleDbConnection(connStr)
            ' con must be open before the GetValue call below, which runs on it.
            con.Open()
            Dim dataBaseName As String = Path.GetFileName(con.DataSource)
            DbFile = "[" & con.DataSource & "]"

            Try
                ' A missing column or a DBNull value makes GetValue throw, and sectorId then falls
                ' back to "1".
                sectorId = GetValue("sectorid", "company")
            Catch
                sectorId = 1
            End Try

            ' Creates the upload folder beside the executable when it does not exist.
            If Not Directory.Exists(Application.StartupPath + "\upload") Then
                Directory.CreateDirectory(Application.StartupPath + "\upload")
            End If
            If typeStr.Trim() <> "" Then
                If typeStr = "INV" Then
                    ' conImport is not opened here. The DataAdapter Fill inside dmGetFileSetting
                    ' opens and closes it on its own.
                    Dim invPath As String = dmGetFileSetting("INVIMP", conImport)
                    ObjModTransfer.DM_Fill_FileListInGrid(invPath, "INV", False)
                ElseIf typeStr = "ORD" Then
                    Dim ordPath As String = dmGetFileSetting("ORDIMP", conImport)
                    ObjModTransfer.DM_Fill_FileListInGrid(ordPath, "ORD", False)
                End If

            End If
            ' Purchase import mode uses the party name and code from a four-piece connection
            ' segment. Otherwise they stay empty and 0.
            If openPurImport Then
                frmPurchaseImport.txtParty.Text = partyname
                frmPurchaseImport.txtPcode.Text = partycode
                frmPurchaseImport.Show()
            Else
                tmsMain.MenuSMS.Visible = False
                tmsMain.MenuTMS.Visible = False
                tmsMain.MenuHMS.Visible = False
                ' Only SMS and HMS run the web-service check that fills urlStr. In other modes
                ' urlStr is still empty here, so WSURL holds only the path.
                If exeType = "SMS" Or exeType = "HMS" Then dmValidateServices(exeType)
                ' Default address. HMS keeps it, because its case sets no address of its own.
                WSURL = urlStr + "/pms/pmswebservice/tmswebsync.asmx"
                If exeType <> "" Then
                    Select Case exeType
                        Case "TMS"
                            WSURL = urlStr + "/pms/pmswebservice/tmswebsync.asmx"
                            ' Auto-sync mode (the "S" token) shows the tray icon with a 3000 ms
                            ' balloon and keeps the sync form out of the taskbar.
                            If AutoSyncChk Then
                                frmTmsSync.ni.Visible = True
                                frmTmsSync.ni.ShowBalloonTip(3000)
                                frmTmsSync.ShowInTaskbar = False
                            End If
                            frmTmsSync.Show()
                        Case "SMS"
                            WSURL = urlStr + "/pms/pmswebservice/pmswebservice.asmx"
                            frmSMS.Show()
                        Case "HMS"
                            tmsMain.IsMdiContainer = True
                            tmsMain.MenuHMS.Visible = True
                            tmsMain.Show()
                        Case "LHMS"
                            WSURL = urlStr + "/pms/pmswebservice.asmx"
                            frmLhmsDashBoard.Show()
                        ' PMS and any unrecognised mode open Form1.
                        Case Else
                            WSURL = urlStr + "/pms/pmswebservice.asmx"
                            Form1.Show()
                    End Select
                Else
                    WSURL = urlStr + "/pms/pmswebservice.asmx"
                    Form1.Show()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the first column of the first row for fldname from TableName, using the shared con,
    ''' which must already be open. The names go into the SQL unchanged. No rows gives Nothing; a
    ''' DBNull value cannot convert to String and throws to the caller.
    ''' </summary>
    Public Function GetValue(ByVal fldname As String, ByVal TableName As String) As String
        Dim RetVal As String = ""
        Dim sqlstr As String
        Dim ggcmd As New OleDbCommand
        sqlstr = "Select " & fldname & " from " & TableName
        ggcmd = New OleDbCommand(sqlstr, con)
        RetVal = ggcmd.ExecuteScalar
        Return (RetVal)
    End Function
    ''' <summary>
    ''' Works like the overload above but adds a where condition. condValue is inserted as given, so
    ''' text values must arrive already quoted, for example "'ABC'"; numbers can be passed bare.
    ''' </summary>
    Public Function GetValue(ByVal fldname As String, ByVal TableName As String, ByVal condFiled As String, ByVal condValue As String) As String
        Dim RetVal As String = ""
        Dim sqlstr As String
        Dim ggcmd As New OleDbCommand
        sqlstr = "Select " & fldname & " from " & TableName & " where " & condFiled & "=" & condValue
        ggcmd = New OleDbCommand(sqlstr, con)
        RetVal = ggcmd.ExecuteScalar
        Return (RetVal)
    End Function
    ''' <summary>
    ''' Finds the neighbouring key for record paging. "Up" returns the smallest ValueField whose
    ''' numeric value is above Value; any other kcode returns the largest below it. Example: keys 3,
    ''' 5 and 9 with Value "5" give 9 for "Up" and 3 otherwise.
    ''' </summary>
    Public Function AS_PageUpDown(ByVal kcode As String, ByVal TableName As String, ByVal ValueField As String, ByVal Value As String, ByVal connectionName As OleDbConnection) As Integer
        Dim RetVal As Integer = 0
        Dim sqlstr As String = ""
        Dim MyCommand As New OleDbCommand
        If kcode = "Up" Then
            sqlstr = "Select top 1 " & ValueField & " from " & TableName & " where val(" & ValueField & ")>" & Val(Value) & " order by " & ValueField & " asc"
        Else
            sqlstr = "Select top 1 " & ValueField & " from " & TableName & " where val(" & ValueField & ")<" & Val(Value) & " order by " & ValueField & " desc"
        End If
        MyCommand = New OleDbCommand(sqlstr, connectionName)
        ' IIf evaluates both branches, so the query runs twice. When no row matches, ExecuteScalar
        ' returns Nothing rather than DBNull, which still converts to 0, so 0 means there is no
        ' neighbour.
        RetVal = IIf(IsDBNull(MyCommand.ExecuteScalar), 0, MyCommand.ExecuteScalar)
        Return (RetVal)
    End Function
    ''' <summary>
    ''' For KeyPress handlers: Enter (character 13) is turned into Tab, so focus moves to the next
    ''' control. The function sets no return value, so it always returns 0.
    ''' </summary>
    Public Function KeyF(ByVal K As KeyPressEventArgs) As Integer
        On Error Resume Next
        If Asc(K.KeyChar) = 13 Then

            SendKeys.Send("{TAB}")
        End If
    End Function
    ''' <summary>
    ''' For KeyDown handlers: key code 38, the Up arrow, sends Shift+Tab to move focus back one
    ''' control.
    ''' </summary>
    Public Function Keyb(ByVal K As KeyEventArgs) As Integer
        On Error Resume Next
        If K.KeyCode = 38 Then
            SendKeys.Send("+{TAB}")
        End If
    End Function
    ''' <summary>
    ''' Fills a new DataTable from Query. Fill opens a closed connection and closes it again
    ''' afterwards, and leaves an open one open, so callers need not manage its state. Errors reach
    ''' the caller.
    ''' </summary>
    Public Function as_TableDataListInDataTable(ByVal Query As String, ByVal con As OleDbConnection) As DataTable
        Dim ggDadapter As New OleDbDataAdapter
        Dim dt As New DataTable
        ggDadapter = New OleDbDataAdapter(Query, con)
        ggDadapter.Fill(dt)
        ggDadapter.Dispose()
        Return dt
    End Function

    ''' <summary>
    ''' Reserves the next free number for a prefix. It starts at max(NoField) + 1, then probes table
    ''' xxx for Sno = TextToCheck &amp; number, stepping up until the key is unused; it then inserts
    ''' a reservation row and returns the number. Example: max 41 with "INV42" taken and "INV43"
    ''' free inserts Sno "INV43" with No "43" and returns "43". Any exception returns "", and con
    ''' must already be open.
    ''' </summary>
    Public Function as_NewNumberNoType(ByVal TabelName As String, ByVal NoField As String, ByVal TextToCheck As String, ByVal con As OleDbConnection) As String
        Try
            Dim Month As String = ""
            Dim Dat As Date
            Dat = Date.Today.Date
            Dim ctim As Date
            ' Only the time of day is kept, and this Date value carries it into the Time column.
            ctim = Format(Now(), "h:m:s")
            Dim TextToSearch As String = TextToCheck
            Dim RetVal As String = ""

            Dim Query As String = ""
            Dim MaxValueOfFieldNo As String = ""
            Dim CheckNo As String = ""
            Dim aDapter As New OleDbDataAdapter
            Dim cmdCheck As New OleDbCommand
            Dim objDr As OleDbDataReader

            Query = "Select max([" & NoField & "]) from [" & TabelName & "]"
            cmdCheck = New OleDbCommand(Query, con)

            ' An empty table gives DBNull, which is read as 0, so numbering starts at 1.
            MaxValueOfFieldNo = IIf(IsDBNull(cmdCheck.ExecuteScalar), 0, cmdCheck.ExecuteScalar)
            MaxValueOfFieldNo = (Val(MaxValueOfFieldNo) + 1).ToString
            cmdCheck.Dispose()
            'figure to get new number

            CheckNo = MaxValueOfFieldNo
            Do
                ' Quotes are doubled so that the SQL text literal stays valid.
                Query = "Select [No] from xxx where [sno]='" & Replace(TextToCheck & CheckNo, "'", "''") & "'"
                cmdCheck = New OleDbCommand(Query, con)
                objDr = cmdCheck.ExecuteReader
                If objDr.Read = False Then
                    Exit Do
                Else
                    CheckNo = (Val(CheckNo) + 1).ToString
                    objDr.Close()
                End If
            Loop
            ' The date is written as MM/dd/yyyy text, and CL is written as an empty string.
            Query = "Insert into xxx ([Sno],[Name],[No],[CL],[Date],[Time])values('" & Replace(TextToSearch & CheckNo.ToString, "'", "''") & "','" & Replace(TextToCheck, "'", "''") & "','" & CheckNo.ToString & "','" & Month & "','" & Format(Dat, "MM/dd/yyyy") & "','" & ctim & "')"
            cmdCheck = New OleDbCommand(Query, con)
            cmdCheck.ExecuteNonQuery()
            cmdCheck.Dispose()

            RetVal = CheckNo.ToString
            Return (RetVal)
        Catch ex As Exception
            Return ("")
        End Try
    End Function
    ''' <summary>
    ''' Inserts or updates the integer FieldValue1 for the name para in parameter2, and always
    ''' returns "". The name is matched after trimming. Errors from the read or the write are shown
    ''' in a message box rather than thrown. It runs on the shared con.
    ''' </summary>
    Public Function EnableDisableParameter(ByVal para As String, ByVal FieldValue1 As Integer) As String
        Dim MyCommand As New OleDbCommand
        Dim MyDataReader As OleDbDataReader = Nothing
        Dim Fieldvalue As Integer
        Dim Query As String = ""
        Dim noOfRec As Boolean = True
        Dim retstr As String = ""
        Query = "select FieldValue1 from parameter2 where FieldName1='" & Replace(para.Trim, "'", "''") & "'"
        MyCommand = New OleDbCommand(Query, con)
        Try
            MyDataReader = MyCommand.ExecuteReader
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' noOfRec turns False as soon as any row is read. That choice selects an update instead of
        ' an insert below.
        If MyDataReader.HasRows = True Then
            Do While MyDataReader.Read = True
                noOfRec = False
                Fieldvalue = MyDataReader("FieldValue1")
            Loop
        End If
        If noOfRec Then
            Query = "insert into parameter2 (FieldName1,FieldValue1) values ('" & Replace(para, "'", "''") & "'," & FieldValue1 & ")"
            MyCommand = New OleDbCommand(Query, con)
            Try
                MyCommand.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        If noOfRec = False Then
            Query = "update parameter2 set FieldValue1=" & FieldValue1 & " where FieldName1='" & Replace(para.Trim, "'", "''") & "'"
            MyCommand = New OleDbCommand(Query, con)
            Try
                MyCommand.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        Return retstr

    End Function

    ''' <summary>
    ''' Checks connectivity by opening a TCP connection to the InternetCheckHost setting, written as
    ''' "host:port". Any failure returns False, including a malformed setting, a refused connection
    ''' or an unknown host.
    ''' </summary>
    Public Function dmCheckInternet() As Boolean
        Try
            Dim TcpClient1 As New System.Net.Sockets.TcpClient(Split(My.Settings.InternetCheckHost, ":")(0), CInt(Split(My.Settings.InternetCheckHost, ":")(1)))
            TcpClient1.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the license with the web service and sets allowApp, ALLOWADAPP, allowSync, ALLOWECOM,
    ''' strLic, urlStr and WSURL. It then overwrites PMSIERRLOG.txt with a one-line summary. Without
    ''' internet it returns at once and leaves all of these unchanged.
    ''' </summary>
    Public Sub dmValidateServices(Optional ByVal SyncType As String = "")
        If dmCheckInternet() = False Then
            Exit Sub
        End If
        Dim asec As String = ""
        Dim grid As String = ""
        Dim AdminApp As String = ""
        Dim retvals As String = ""
        Dim UseIeMail As String
        Dim dtapp As New DataTable
        Dim dtldapp As New DataTable
        Try
            Dim p_WebService As New DORROLIN.pmsWebService
            Dim com As New dm_ModCsvWindowSelection
            WSURL = ""
            ' A value of -1 removes the client timeout, so a stalled service blocks this call.
            p_WebService.Timeout = -1 'Timeout.Infinite
            asec = "LICNO=" & licno
            UseIeMail = "select fieldvalue1 from parameter2 where FieldValue1 = 1 and FieldName1='USEIEMAIL'"
            ' Both service checks are skipped for TMS, so allowApp and ALLOWADAPP end up False in
            ' that mode.
            If SyncType <> "TMS" Then
                retvals = p_WebService.asWSCheckServices(9, licno, "", False)
            End If
            asec &= "App=" & retvals

            dtapp = New DataTable
            UseIeMail = "select fieldvalue1 from parameter2 where FieldValue1 = 1 and FieldName1='ALLOWECOM'"
            dtapp = as_TableDataListInDataTable(UseIeMail, con)

            ALLOWECOM = False

            strLic = p_WebService.asReturnValues(licno, 1, 1)
            urlStr = p_WebService.asReturnValues(licno, 1, 3)

            If SyncType <> "TMS" Then
                AdminApp = p_WebService.asWSCheckServices(11, licno, "", False)
            End If
            asec &= "Admin App=" & AdminApp
        Catch exp As Exception
            asec &= "Exception:" & exp.Message
        End Try
        ' If a web-service call threw, its message is in the log text. These flags are then
        ' computed from whatever values arrived before the failure.
        If retvals = "OK" Then allowApp = True Else allowApp = False
        If AdminApp = "OK" Then ALLOWADAPP = True Else ALLOWADAPP = False
        If UCase(strLic) = UCase(licno) Then
            allowSync = True
            ALLOWECOM = True
        Else
            allowSync = False
            ALLOWECOM = False
        End If

        If Not Directory.Exists(Application.StartupPath + "\upload") Then
            Directory.CreateDirectory(Application.StartupPath + "\upload")
        End If
        ' Repeats the address selection from dmMainLoad, since urlStr has just been filled.
        WSURL = urlStr + "/pms/pmswebservice/tmswebsync.asmx"
        If exeType <> "" Then
            Select Case exeType
                Case "TMS"
                    WSURL = urlStr + "/pms/pmswebservice/tmswebsync.asmx"
                Case "SMS"
                    WSURL = urlStr + "/pms/pmswebservice/pmswebservice.asmx"
                Case "HMS"
                Case "LHMS"
                    WSURL = urlStr + "/pms/pmswebservice.asmx"
                Case Else
                    WSURL = urlStr + "/pms/pmswebservice.asmx"
            End Select
        Else
            WSURL = urlStr + "/pms/pmswebservice.asmx"
        End If
        ' The False argument replaces the file, so only the latest check is kept.
        My.Computer.FileSystem.WriteAllText(Application.StartupPath + "\PMSIERRLOG.txt", Format(Now.Date, "dd-MM-yy hh:mm:ss") + asec + " URL:" + WSURL, False)

    End Sub
    ''' <summary>
    ''' Invoice version of as_NewNumberNoType with an optional series. The maximum uses
    ''' val(NoField), and when SeriesName is given only rows of that series count. Returns a list of
    ''' two items: the display number (series plus number) and the bare number. Example: TextToCheck
    ''' "SAL", series "A" and max 7 probe "SALA8"; if it is free, the code inserts Sno "SALA8" with
    ''' No "A8" and returns {"A8", "8"}. On an exception the list is returned as built so far.
    ''' </summary>
    Public Function as_NewIndexNumber_Invoice(ByVal TabelName As String, ByVal NoField As String, ByVal TextToCheck As String, ByVal g_Con As OleDbConnection, Optional ByVal csno As Long = 0, Optional ByVal SeriesName As String = "") As ArrayList
        Dim ValsNo As New ArrayList
        Try
            Dim Month As String = ""
            Dim Dat As Date
            Dat = Date.Today.Date
            Dim ctim As Date
            ctim = Format(Now(), "h:m:s")
            Dim TextToSearch As String = TextToCheck
            Dim RetVal As String = ""

            Dim Query As String = ""
            Dim MaxValueOfFieldNo As String = ""
            Dim CheckNo As String = ""
            Dim aDapter As New OleDbDataAdapter
            Dim cmdCheck As New OleDbCommand
            Dim objDr As OleDbDataReader

            If SeriesName <> "" Then
                Query = "Select max(val(" & NoField & ")) from " & TabelName & " where seriesname = '" & Replace(SeriesName, "'", "''") & "'"
            Else
                Query = "Select max(val(" & NoField & ")) from " & TabelName & ""
            End If
            ' g_Con must already be open for ExecuteScalar. Only the insert below goes through
            ' RunQuery, which opens the connection if needed.
            cmdCheck = New OleDbCommand(Query, g_Con)

            MaxValueOfFieldNo = IIf(IsDBNull(cmdCheck.ExecuteScalar), 0, cmdCheck.ExecuteScalar)
            MaxValueOfFieldNo = (Val(MaxValueOfFieldNo) + 1).ToString
            cmdCheck.Dispose()
            'figure to get new number
            CheckNo = MaxValueOfFieldNo
            Do
                If SeriesName <> "" Then
                    Query = "Select [No] from xxx where [sno]='" & Replace(TextToCheck & SeriesName & CheckNo.ToString, "'", "''") & "'"
                Else
                    Query = "Select [No] from xxx where [sno]='" & Replace(TextToCheck & CheckNo, "'", "''") & "'"
                End If
                cmdCheck = New OleDbCommand(Query, g_Con)
                objDr = cmdCheck.ExecuteReader
                If objDr.Read = False Then
                    Exit Do
                Else
                    CheckNo = (Val(CheckNo) + 1).ToString
                    objDr.Close()
                End If
            Loop
            ' This key matches the probe key in both branches, because an empty SeriesName adds
            ' nothing.
            Dim ssno As String = TextToSearch & SeriesName & CheckNo.ToString
            Dim InvNo As String = ""
            If SeriesName <> "" Then
                InvNo = SeriesName & CheckNo.ToString
            Else
                InvNo = CheckNo.ToString
            End If
            Query = "Insert into xxx ([Sno],[Name],[No],[CL],[Date],[Time])values('" & Replace(ssno, "'", "''") & "','" & Replace(TextToCheck, "'", "''") & "','" & Replace(InvNo, "'", "''") & "','" & Month & "','" & Format(Dat, "MM/dd/yyyy") & "','" & ctim & "')"
            ' RunQuery swallows errors, so the number is returned even if this insert failed.
            RunQuery(Query, g_Con)
            If SeriesName <> "" Then
                ValsNo.Add(SeriesName.Trim() & CheckNo.ToString().Trim())
            Else
                ValsNo.Add(CheckNo.ToString().Trim())
            End If

            ValsNo.Add(CheckNo.ToString().Trim())

            Return (ValsNo)
        Catch ex As Exception
            Return (ValsNo)
        End Try
    End Function
    ''' <summary>
    ''' Runs a non-query on dCon. It opens the connection first if it is closed and closes it
    ''' afterwards only in that case, so an already open connection stays open. Exceptions are
    ''' caught and not rethrown, so callers cannot tell that a statement failed.
    ''' </summary>
    Public Sub RunQuery(ByVal Query As String, ByVal dCon As OleDbConnection)
        Dim cmdPartyUpdate As New OleDbCommand
        Dim isDBClosed As Boolean = False
        If dCon.State() = ConnectionState.Closed Then
            dCon.Open()
            isDBClosed = True
        End If
        Try
            cmdPartyUpdate = New OleDbCommand(Query, dCon)
            cmdPartyUpdate.ExecuteNonQuery()
        Catch exp As Exception
            If isDBClosed Then
                dCon.Close()
            End If
        End Try
        If isDBClosed Then
            dCon.Close()
        End If
    End Sub
    ''' <summary>
    ''' Computes the ledger balance of party code acc from the company year start up to the day
    ''' before cdtt, with debits positive. It starts from the party opening balance, then adds party
    ''' or ledger-wide sums chosen by account type and code. Finally it applies the money, voucher,
    ''' journal, footer and mjournal detail sums. On Error Resume Next lets a failing query or
    ''' conversion pass, leaving that total at 0. An unknown party returns 0.
    ''' </summary>
    Public Function ReturnBalance(ByRef acc As Short, ByRef cdtt As Date, ByVal g_Condr As OleDbConnection) As Double
        On Error Resume Next
        Dim RetVal As Double
        Dim accQuert, accounttype As String
        Dim cdate1, cdate2 As Date
        Dim crtot, dcCurDrR, lsptot, cst, tdraopeng, drPartyadj, dst, sst, dcCurCrR, ost As Double
        Dim pst, pamtot, mfromtot, vfromtot, jtotot, dmjamtot, mtot, vtot, jfromtot, dramtot, cmjamtot As Double
        Dim drprodsp As New DataTable
        Dim drsales As New DataTable
        Dim drpSales As New DataTable
        Dim drPurch As New DataTable
        Dim drPurchr As New DataTable
        Dim drPurch2 As New DataTable
        Dim drPurchr2 As New DataTable
        Dim drPurchLc As New DataTable
        Dim drPurchrLc As New DataTable
        Dim drPurch3 As New DataTable
        Dim drCreditLc As New DataTable
        Dim drsalesLc As New DataTable
        Dim drpSalesLc As New DataTable
        Dim drmoneyRot As New DataTable
        Dim drmoneyRef As New DataTable
        Dim drvoucherRot As New DataTable
        Dim drvoucherRef As New DataTable
        Dim drjournalRot As New DataTable
        Dim drjournalRef As New DataTable
        Dim drmoneyRotLc As New DataTable
        Dim drmoneyRefLc As New DataTable
        Dim drjournalRotLc As New DataTable
        Dim drjournalRefLc As New DataTable
        Dim cmd As New OleDbDataAdapter
        Dim stot As Double = 0
        Dim dbtot As Double = 0
        Dim stot1 As Double = 0
        Dim dt As New DataTable
        Dim rows As Long = 0
        cmd = New OleDbDataAdapter("select * from Party where pcode = " & acc.ToString(), g_Condr)
        cmd.Fill(dt)
        cmd.Dispose()
        rows = dt.Rows.Count
        If rows = 0 Then
            Return RetVal
        Else
            accounttype = dt.Rows(0).Item("accounttype")
        End If
        ' One day before cdtt, so transactions dated cdtt itself are excluded.
        cdate2 = Date.FromOADate(cdtt.ToOADate - 1)
        accQuert = "select yearfrom from company"
        cdate1 = as_GetValue(accQuert, g_Condr)
        ' Dates go into the between clauses as yyyy/MM/dd text.
        Dim cdte1 As String = Format(cdate1, "yyyy/MM/dd").ToString
        Dim cdte2 As String = Format(cdate2, "yyyy/MM/dd").ToString
        ' Opening balance: for example, dropening 1000 and cropening 200 give 800.
        stot1 = dt.Rows(0).Item("dropening") - dt.Rows(0).Item("cropening")
        ' Code 4 adds the opening product stock, valued at purchase rate with free quantity
        ' included.
        If acc = 4 Then
            'Prod st value
            Dim TqueryP As String = "select sum((quantity+quantityfree) *purchaserate) as ss2 from prodstockopening "
            drprodsp.Clear()
            cmd = New OleDbDataAdapter(TqueryP, g_Condr)
            cmd.Fill(drprodsp)
            cmd.Dispose()
            If IsNumeric(drprodsp.Rows(0).Item("ss2")) Then
                stot1 = stot1 + Format(drprodsp.Rows(0).Item("ss2"), "#########0.00")

            End If
        End If
        ' At or before the year start the balance is just the opening.
        If cdate1 >= cdtt Then
            stot = stot1
            RetVal = stot
            Return RetVal
        End If
        ' Account types 1 and 2 get the party's own gross totals for sales, transfers, purchases,
        ' credit notes and debit notes.
        If dt.Rows(0).Item("accounttype") = 1 Or dt.Rows(0).Item("accounttype") = 2 Then

            Dim Query1 As String = "select sum(sale.gross) as billtot from sale where invdate between '" + cdte1 + "' and '" + cdte2 + "' and pcode = " + LTrim(Str(acc))
            cmd = New OleDbDataAdapter(Query1, g_Condr)
            cmd.Fill(drsales)
            cmd.Dispose()
            Dim Query12 As String = "select sum(transferout.gross) as billtot from transferout where invdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 and pcode = " + LTrim(Str(acc))
            cmd = New OleDbDataAdapter(Query12, g_Condr)
            cmd.Fill(drpSales)
            cmd.Dispose()

            Dim Query2 As String = "select sum(purchase.invamt) as purtot from purchase where sdate between '" + cdte1 + "' and '" + cdte2 + "' and pcode = " + LTrim(Str(acc))
            cmd = New OleDbDataAdapter(Query2, g_Condr)
            cmd.Fill(drPurch)
            cmd.Dispose()
            Dim Query3 As String = "select sum(transferin.invamt) as purtot from transferin where sdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 and pcode = " + LTrim(Str(acc))
            cmd = New OleDbDataAdapter(Query3, g_Condr)
            cmd.Fill(drPurchr)
            cmd.Dispose()
            Dim Query5 As String = "select sum(credit.gross) as purtot from credit where creditdate between '" + cdte1 + "' and '" + cdte2 + "' and pcode = " + LTrim(Str(acc)) + " and postinginaccount = 1"
            cmd = New OleDbDataAdapter(Query5, g_Condr)
            cmd.Fill(drPurch2)
            cmd.Dispose()
            Dim Query6 As String = "select sum(debit.gross) as purtot from debit where creditdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 and pcode = " + LTrim(Str(acc))
            cmd = New OleDbDataAdapter(Query6, g_Condr)
            cmd.Fill(drPurchr2)
            cmd.Dispose()

            ' An empty sum comes back as DBNull and counts as 0. Otherwise the format rounds the
            ' value to two decimals before it converts back to Double.
            If IsDBNull(drsales.Rows(0).Item("billtot")) Then
                dbtot = 0
            Else
                dbtot = Format(drsales.Rows(0).Item("billtot"), "#########0.00")
            End If
            If IsDBNull(drPurch2.Rows(0).Item("purtot")) Then
                dcCurCrR = 0
            Else
                dcCurCrR = Format(drPurch2.Rows(0).Item("purtot"), "#########0.00")
            End If
            If IsDBNull(drPurchr2.Rows(0).Item("purtot")) Then
                dcCurDrR = 0
            Else
                dcCurDrR = Format(drPurchr2.Rows(0).Item("purtot"), "#########0.00")
            End If

            If IsDBNull(drpSales.Rows(0).Item("billtot")) Then
                crtot = 0
            Else
                crtot = Format(drpSales.Rows(0).Item("billtot"), "#########0.00")
            End If
            If IsDBNull(drPurch.Rows(0).Item("purtot")) Then
                tdraopeng = 0
            Else
                tdraopeng = Format(drPurch.Rows(0).Item("purtot"), "#########0.00")
            End If
            If IsDBNull(drPurchr.Rows(0).Item("purtot")) Then
                drPartyadj = 0
            Else
                drPartyadj = Format(drPurchr.Rows(0).Item("purtot"), "#########0.00")
            End If
        End If
        pst = 0 : sst = 0
        ' Ledger-wide sums for the fixed codes 2, 6, 7 and 3, not filtered by party.
        If acc = 2 Then
            Dim Query7 As String = "select sum(purchase.total+purchase.exciseamt+purchase.kotamt-purchase.proddis) as puractot from purchase where sdate between '" + cdte1 + "' and '" + cdte2 + "'"
            cmd = New OleDbDataAdapter(Query7, g_Condr)
            cmd.Fill(drPurchLc)
            cmd.Dispose()
            If Not IsDBNull(drPurchLc.Rows(0).Item("puractot")) Then
                pst = Format(drPurchLc.Rows(0).Item("puractot"), "#########0.00")
            End If

            Dim Query8 As String = "select sum(transferin.total+transferin.exciseamt+transferin.kotamt-transferin.proddis) as puractot from transferin where sdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 "
            cmd = New OleDbDataAdapter(Query8, g_Condr)
            cmd.Fill(drPurchrLc)
            cmd.Dispose()
            If Not IsDBNull(drPurchrLc.Rows(0).Item("puractot")) Then
                lsptot = Format(drPurchrLc.Rows(0).Item("puractot"), "#########0.00")
            End If

        ElseIf acc = 6 Then
            Dim Query8 As String = "select sum(debit.amount-debit.lessdiscount) as puractot from debit where creditdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 "
            cmd = New OleDbDataAdapter(Query8, g_Condr)
            cmd.Fill(drPurch3)
            cmd.Dispose()
            If Not IsDBNull(drPurch3.Rows(0).Item("puractot")) Then
                ost = Format(drPurch3.Rows(0).Item("puractot"), "#########0.00")
            End If

            drPurch3.Clear()
            ' Builds yyyy-MM-dd by slicing the text form of each date, which assumes a dd/MM/yyyy
            ' layout.
            Query8 = "select sum(purchase.otheradj) as puractot from purchase where sdate between '" + Mid(cdate1, 7, 4) + "-" + Mid(cdate1, 4, 2) + "-" + Mid(cdate1, 1, 2) + "' and '" + Mid(cdate2, 7, 4) + "-" + Mid(cdate2, 4, 2) + "-" + Mid(cdate2, 1, 2) + "' "
            cmd = New OleDbDataAdapter(Query8, g_Condr)
            cmd.Fill(drPurch3)
            cmd.Dispose()
            If Not IsDBNull(drPurch3.Rows(0).Item("puractot")) Then
                ' When the otheradj sum is not null, its absolute value replaces the debit-note
                ' total held in ost.
                If drPurch3.Rows(0).Item("puractot") > 0 Then
                    ost = Format(drPurch3.Rows(0).Item("puractot"), "#########0.00")
                Else
                    ost = Format((drPurch3.Rows(0).Item("puractot") * (-1)), "#########0.00")
                End If
            End If

        ElseIf acc = 7 Then
            Dim Query9 As String = "select sum(credit.amount - credit.lessdiscount) as saleactot from credit where creditdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 "
            cmd = New OleDbDataAdapter(Query9, g_Condr)
            cmd.Fill(drCreditLc)
            cmd.Dispose()
            If Not IsDBNull(drCreditLc.Rows(0).Item("saleactot")) Then
                cst = Format(drCreditLc.Rows(0).Item("saleactot"), "#########0.00")
            End If

        ElseIf acc = 3 Then
            Dim Query9 As String = "select sum(sale.total-sale.prodwisediscount) as saleactot from sale where invdate between '" + cdte1 + "' and '" + cdte2 + "'"
            cmd = New OleDbDataAdapter(Query9, g_Condr)
            cmd.Fill(drsalesLc)
            cmd.Dispose()
            If Not IsDBNull(drsalesLc.Rows(0).Item("saleactot")) Then
                sst = Format(drsalesLc.Rows(0).Item("saleactot"), "#########0.00")
            End If

            Dim Query71 As String = "select sum(transferout.total-prodwisediscount) as saleactot from transferout where invdate between '" + cdte1 + "' and '" + cdte2 + "' and postinginaccount = 1 "
            cmd = New OleDbDataAdapter(Query71, g_Condr)
            cmd.Fill(drpSalesLc)
            cmd.Dispose()
            If Not IsDBNull(drpSalesLc.Rows(0).Item("saleactot")) Then
                dst = Format(drpSalesLc.Rows(0).Item("saleactot"), "#########0.00")
            End If

        End If
        ' Each pair sums the party's detail credit and debit amounts for money, voucher, journal,
        ' footer and mjournal entries.
        Dim Query10 As String = "select sum(moneydetail.cramount) as mfromtot from moneydetail left join [money] on moneydetail.mno = [money].mno where (moneyDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and moneydetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query10, g_Condr)
        cmd.Fill(drmoneyRot)
        cmd.Dispose()
        Dim Query11 As String = "select sum(moneydetail.dramount) as mtotot from moneydetail left join [money] on moneydetail.mno = [money].mno  where (moneyDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and moneydetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query11, g_Condr)
        cmd.Fill(drmoneyRef)
        cmd.Dispose()

        Dim Query12a As String = "select sum(voucherdetail.cramount) as vfromtot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucherDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and voucherdetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query12a, g_Condr)
        cmd.Fill(drvoucherRot)
        cmd.Dispose()
        Dim Query13 As String = "select sum(voucherdetail.dramount) as vtotot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucherDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and voucherdetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query13, g_Condr)
        cmd.Fill(drvoucherRef)
        cmd.Dispose()

        Dim Query14 As String = "select sum(journaldetail.cramount) as vfromtot from journaldetail left join journal on journaldetail.mno = journal.mno where (journalDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and journaldetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query14, g_Condr)
        cmd.Fill(drjournalRot)
        cmd.Dispose()
        Dim Query15 As String = "select sum(journaldetail.dramount) as vtotot from journaldetail left join journal on journaldetail.mno = journal.mno where (journalDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and journaldetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query15, g_Condr)
        cmd.Fill(drjournalRef)
        cmd.Dispose()

        Dim Query16 As String = "select sum(footerdetail.cramount) as vfromtot from footerdetail where (mdate between '" + cdte1 + "' and '" + cdte2 + "') and footerdetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query16, g_Condr)
        cmd.Fill(drmoneyRotLc)
        cmd.Dispose()
        Dim Query17 As String = "select sum(footerdetail.dramount) as vtotot from footerdetail where (mdate between '" + cdte1 + "' and '" + cdte2 + "') and footerdetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query17, g_Condr)
        cmd.Fill(drmoneyRefLc)
        cmd.Dispose()

        Dim Query18 As String = "select sum(mjournaldetail.cramount) as vfromtot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournalDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and mjournaldetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query18, g_Condr)
        cmd.Fill(drjournalRotLc)
        cmd.Dispose()
        Dim Query19 As String = "select sum(mjournaldetail.dramount) as vtotot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournalDETAIL.mdate between '" + cdte1 + "' and '" + cdte2 + "') and mjournaldetail.pcode = " + LTrim(Str(acc))
        cmd = New OleDbDataAdapter(Query19, g_Condr)
        cmd.Fill(drjournalRefLc)
        cmd.Dispose()
        ' The variable names do not follow the columns: mtot holds money credits and mfromtot
        ' holds money debits. The final formula goes by the columns.
        If IsDBNull(drmoneyRot.Rows(0).Item("mfromtot")) Then
            mtot = 0
        Else
            mtot = Format(drmoneyRot.Rows(0).Item("mfromtot"), "#########0.00")
        End If
        If IsDBNull(drvoucherRot.Rows(0).Item("vfromtot")) Then
            vtot = 0
        Else
            vtot = Format(drvoucherRot.Rows(0).Item("vfromtot"), "#########0.00")
        End If
        If IsDBNull(drmoneyRef.Rows(0).Item("mtotot")) Then
            mfromtot = 0
        Else
            mfromtot = Format(drmoneyRef.Rows(0).Item("mtotot"), "#########0.00")
        End If
        If IsDBNull(drvoucherRef.Rows(0).Item("vtotot")) Then
            vfromtot = 0
        Else
            vfromtot = Format(drvoucherRef.Rows(0).Item("vtotot"), "#########0.00")
        End If
        If IsDBNull(drjournalRot.Rows(0).Item("vfromtot")) Then
            jfromtot = 0
        Else
            jfromtot = Format(drjournalRot.Rows(0).Item("vfromtot"), "#########0.00")
        End If
        If IsDBNull(drjournalRef.Rows(0).Item("vtotot")) Then
            jtotot = 0
        Else
            jtotot = Format(drjournalRef.Rows(0).Item("vtotot"), "#########0.00")
        End If
        If IsDBNull(drmoneyRotLc.Rows(0).Item("vfromtot")) Then
            dramtot = 0
        Else
            dramtot = Format(drmoneyRotLc.Rows(0).Item("vfromtot"), "#########0.00")
        End If


        If IsDBNull(drmoneyRefLc.Rows(0).Item("vtotot")) Then
            pamtot = 0
        Else
            pamtot = Format(drmoneyRefLc.Rows(0).Item("vtotot"), "##########0.00")
        End If

        If IsDBNull(drjournalRotLc.Rows(0).Item("vfromtot")) Then
            cmjamtot = 0
        Else
            cmjamtot = Format(drjournalRotLc.Rows(0).Item("vfromtot"), "#########0.00")
        End If
        If IsDBNull(drjournalRefLc.Rows(0).Item("vtotot")) Then
            dmjamtot = 0
        Else
            dmjamtot = Format(drjournalRefLc.Rows(0).Item("vtotot"), "##########0.00")
        End If

        ' Debits minus credits. The debit side adds the detail debit amounts, party sales and
        ' transfers out, the opening, debit notes, and the code 2 and code 7 sums. The credit side
        ' subtracts the detail credit amounts, party purchases and transfers in, the code 3 and
        ' code 6 sums, and credit notes. Example: opening 800 plus sales 500 minus a money credit
        ' of 300 gives 1000.
        stot = Val(CStr(mfromtot)) + Val(CStr(vfromtot)) + Val(CStr(jtotot)) + Val(CStr(pamtot)) + Val(CStr(dmjamtot)) + Val(CStr(dbtot)) + Val(CStr(crtot)) + Val(CStr(stot1)) + Val(CStr(dcCurDrR)) + Val(CStr(pst)) + Val(CStr(lsptot)) + Val(CStr(cst)) - (Val(CStr(mtot)) + Val(CStr(vtot)) + Val(CStr(jfromtot)) + Val(CStr(dramtot)) + Val(CStr(cmjamtot)) + Val(CStr(tdraopeng)) + Val(CStr(drPartyadj)) + Val(CStr(dst)) + Val(CStr(sst)) + Val(CStr(dcCurCrR)) + Val(CStr(ost)))
        RetVal = stot
        Return RetVal
        Resume Next

    End Function
    ''' <summary>
    ''' Returns the first column of the first row as an Object, opening con if it is closed and
    ''' leaving it open. Errors are skipped, so a failing query returns Nothing.
    ''' </summary>
    Public Function as_GetValue(ByVal strQuery As String, ByVal con As OleDbConnection) As Object
        On Error Resume Next
        Dim retVal As Object = Nothing
        Dim cmd As New OleDb.OleDbCommand
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        cmd = New OleDbCommand(strQuery, con)
        retVal = cmd.ExecuteScalar
        cmd.Dispose()
        Return retVal
    End Function

End Module
