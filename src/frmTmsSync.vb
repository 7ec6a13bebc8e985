''' <summary>
''' Pushes this program's local transaction tables to a remote web service, either on a timer or one
''' table at a time, and keeps the timer's settings in the parameter2 table. On load the form reads
''' the SyncAutoUploadGap row to set Timer1 and starts bgwInternet to test connectivity. Each tick
''' that sees connectivity starts bgwUFile, which handles SALE, CHALAN, DELIVERY, GATEPASS, LOAD and
''' POD in that order. For each table it runs the look-back check, builds the upload file through
''' clsSync, uploads the zip when that step returns "OK", and then asks the server to apply the data
''' for licno, reporting progress in ni1 balloon tips. The table labels instead set one of six
''' Boolean flags and start BgwIndUpl, which calls the matching parameterless routine for that table
''' alone. Every start site first checks that neither worker is busy, so the timed and single-table
''' uploads never overlap.
''' </summary>
Public Class frmTmsSync
    ''' <summary>
    ''' chalan, bill, gatepass, pod, delivery and manifest pick the single table that
    ''' BgwIndUpl_DoWork uploads; each Label click handler clears them all through DmResetProperties
    ''' and then sets one.
    ''' </summary>
    Private Property chalan As Boolean = False
    Private Property bill As Boolean = False
    Private Property gatepass As Boolean = False
    Private Property pod As Boolean = False
    Private Property delivery As Boolean = False
    Private Property manifest As Boolean = False
    ''' <summary>
    ''' Written by bgwInternet_DoWork on its worker thread and read by Timer1_Tick; while it is
    ''' False, ticks start no sync.
    ''' </summary>
    Private Property internet As Boolean = False
    ''' <summary>
    ''' Counts the ticks that found connectivity; the "Auto Sync Start" balloon is shown only while
    ''' it is still 0, that is, on the first such tick.
    ''' </summary>
    Dim X1 As Integer = 0
    ''' <summary>
    ''' Tray icon created in code and used for the progress balloon tips; it is separate from the
    ''' designer icon ni that Button2_Click uses to minimise the form to the tray.
    ''' </summary>
    Dim ni1 As New NotifyIcon
    Dim isAutoSyncStarted As Boolean = False
    ''' <summary>
    ''' Shared clsSync instance used by dmGetLastUploadedNo_WEB and the parameterless single-table
    ''' routines; bgwUFile_DoWork makes its own clsSync for the file and upload calls but still
    ''' reaches this one through dmGetLastUploadedNo_WEB.
    ''' </summary>
    Dim obj As New clsSync
    Private Sub frmTmsSync_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Hiding ni1 removes its icon from the notification area before the process ends.
        ni1.Visible = False
        ' Application.Exit asks the message loops to close, and the End statement after it stops
        ' the process at once, including any BackgroundWorker still in the middle of an upload.
        Application.Exit()
        End
    End Sub
    Private Sub frmTmsSync_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' licno, the value passed to every server-side finalise call, is shown before the
        ' connectivity check finishes; bgwInternet_RunWorkerCompleted writes it again.
        lblRegNo.Text = licno
        ni1.Icon = Me.Icon
        ni1.Visible = True

        Dim dt As New DataTable
        ' Reads the SyncAutoUploadGap row saved by Button3_Click: FieldValue1 is 1 when auto
        ' upload is on, FiledValue2 is the gap amount and FiledUsedName is the unit, H or M.
        dt = dmReturnSyncSetting("SyncAutoUploadGap")
        ' One hour in milliseconds; it stays in force when no row exists, when the unit is neither
        ' H nor M, or when the amount works out to 0.
        Dim uplgap As Long = 3600000
        ' The connectivity test runs on its own worker so loading can finish; its result reaches
        ' the internet field and lblInterNet only after the worker completes.
        bgwInternet.RunWorkerAsync()

        If dt.Rows.Count > 0 Then
            If dt.Rows(0)("FiledUsedName") = "H" Then
                ' Hours to milliseconds: FiledValue2 "2" gives 2 * 3600000 = 7200000, and "2.5"
                ' gives 9000000 because Val keeps the decimal part.
                uplgap = Val(dt.Rows(0)("FiledValue2")) * 3600000
            ElseIf dt.Rows(0)("FiledUsedName") = "M" Then
                ' Minutes to milliseconds: "30" gives 30 * 60000 = 1800000.
                uplgap = Val(dt.Rows(0)("FiledValue2")) * 60000
            End If

            ' Val returns 0 for an empty or non-numeric amount, and a 0 result is replaced by the
            ' one-hour default rather than given to the timer.
            If uplgap = 0 Then
                uplgap = 3600000
            End If
            ' Within this form the interval is set only here, so settings saved by Button3_Click
            ' take effect on the next load.
            Timer1.Interval = uplgap

            ' Only a FieldValue1 of 1 restores the checkbox, gap text and unit; any other value
            ' leaves the controls as designed and disables the timer.
            If dt.Rows(0)("FieldValue1") = 1 Then
                chkUplGap.Checked = True
                txtGap.Text = dt.Rows(0)("FiledValue2")

                ' Any unit other than M, including H, selects the hour option.
                If dt.Rows(0)("FiledUsedName") = "M" Then
                    rdHour.Checked = False
                    rdMinute.Checked = True
                Else
                    rdHour.Checked = True
                    rdMinute.Checked = False
                End If
            Else
                Timer1.Enabled = False
            End If
        Else
            Timer1.Enabled = False
        End If

        ' The sync routines pass this folder to dmCreateCsvFileToUpload_WEB and upload <table>.zip
        ' from it, so the folder must exist before the first tick or click.
        If Not IO.Directory.Exists(Application.StartupPath & "\upload") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\upload")
        End If
    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click

        ' Compares the text that bgwInternet_RunWorkerCompleted writes, so only an explicit OFF
        ' blocks. Any other text, including whatever the label shows before the check finishes,
        ' lets the form open.
        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        ' frmAllWork is opened through its default instance, so clicks made while it is open reuse
        ' the same window.
        frmAllWork.Show()
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click

        ' Same connectivity gate as Label13_Click, here in front of frmAllWorkT.
        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If
        frmAllWorkT.Show()
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        ' Same connectivity gate as Label13_Click, here in front of frmAllWorkM.
        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If
        frmAllWorkM.Show()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGap.KeyPress
        ' Filters keystrokes by character code: 8 is Backspace, 48 to 57 are the digits 0 to 9 and
        ' 46 is the period. Every other key is swallowed by setting Handled.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 8 Then
            Exit Sub
        End If
        'accept number keys only 
        If KeyAscii >= 48 AndAlso KeyAscii <= 57 Then
            Exit Sub
        End If
        ' More than one period can be typed; Button3_Click parses the text with Val, which stops
        ' at the second period, so "1.2.3" is saved as 1.2.
        If KeyAscii = 46 Then
            Exit Sub
        End If
        'rejects the rest
        e.Handled = True
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtGap.TextChanged

    End Sub

    ''' <summary>
    ''' Full sync on bgwUFile's thread, started only from Timer1_Tick. Each table sits in its own
    ''' Try with an empty Catch, so an exception in one table is dropped silently and the next table
    ''' still runs; the outer Try does the same for errors outside the table sections.
    ''' </summary>
    Private Sub bgwUFile_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwUFile.DoWork
        Try
            Dim dateClause As Object
            Dim whclause As String = ""
            Dim objS As New clsSync
            ' A new web-service proxy for each run, pointed at WSURL. A Timeout of -1 is the
            ' infinite setting, so a slow server holds this worker instead of ending the call with
            ' a timeout.
            Dim tmsWeb As New tmsWebSync.tmpWebSync

            tmsWeb.Url = WSURL
            tmsWeb.Timeout = -1
            Dim filePath As String = ""
            Dim flNam As String = ""
            Dim UPStatus As String = ""
            Dim DeliveryStatus As String = ""
            filePath = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If

            Try

                'SALE
                Dim LastVal As New List(Of String)
                ' Returns one entry per branch and day whose local last record differs from the
                ' server's, each shaped as MM/dd/yyyy, a bar, then the branch code joined to the
                ' record number; only the part before the bar is read below.
                LastVal = dmGetLastUploadedNo_WEB("sale", "invno", "invdate")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        ' With two entries the loop builds " INVDATE=#<first date># and
                        ' INVDATE=#<second date>#", one term per entry, so a date found for
                        ' several branches appears once per branch.
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and INVDATE=#" & dvals(0) & "#"
                        Else
                            whclause = " INVDATE=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for SALE for Uploading...", ToolTipIcon.Info)
                dateClause = " SALE.INVDATE=#" & Format(Now(), "yyyy/MM/dd") & "# "
                flNam = objS.dmCreateCsvFileToUpload_WEB("SALE", "SALEDETAIL", "INVNO", filePath, "", "", False, False)

                ' Only the exact result "OK" leads to an upload; any other string skips the zip
                ' upload, but the finalise call below still runs.
                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading SALE To Server to Sync...", ToolTipIcon.Info)
                    ' The path is fixed as the upload folder plus sale.zip, so it has to match the
                    ' file the previous step writes for SALE.
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\sale.zip", "sale", "saledetail", "invno")
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing SALE'S records on Web Server (Syn)...", ToolTipIcon.Info)
                ' The server-side step gets the key, the header and detail table names and licno.
                ' It runs whether or not the upload happened.
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("invno", "sale", "saledetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "SALE Data Sync Completed...", ToolTipIcon.Info)

            Catch ex As Exception
            End Try

            ' Cleared before each table so every section starts from empty results.
            flNam = ""
            UPStatus = ""
            DeliveryStatus = ""
            Try
                ' whclause is shared by all sections and the loop appends to it, so it must be
                ' emptied before the CHALAN terms are added.
                whclause = ""
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for CHALAN for Uploading...", ToolTipIcon.Info)
                dateClause = " chalan.cdate =#" & Format(Now(), "yyyy/MM/dd") & "# "
                Dim LastVal As New List(Of String)
                'CHALAN
                LastVal = dmGetLastUploadedNo_WEB("chalan", "cno", "cdate")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and cdate=#" & dvals(0) & "#"
                        Else
                            whclause = " cdate=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If

                flNam = objS.dmCreateCsvFileToUpload_WEB("chalan", "chalandetail", "cno", filePath, "", "", False, False)

                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading CHALAN To Server to Sync...", ToolTipIcon.Info)
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\chalan.zip", "chalan", "chalandetail", "cno")
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing CHALAN'S records on Web Server (Syn)...", ToolTipIcon.Info)
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("cno", "chalan", "chalandetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "CHALAN Data Sync Completed...", ToolTipIcon.Info)

            Catch ex As Exception
            End Try

            flNam = ""
            UPStatus = ""
            DeliveryStatus = ""
            Try
                Dim LastVal As New List(Of String)
                whclause = ""
                'delivery
                LastVal = dmGetLastUploadedNo_WEB("delivery", "deliveryno", "ENTRYDATE")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and ENTRYDATE=#" & dvals(0) & "#"
                        Else
                            whclause = " ENTRYDATE=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for DELIVERY for Uploading...", ToolTipIcon.Info)
                dateClause = " DELIVERY.ENTRYDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "
                flNam = objS.dmCreateCsvFileToUpload_WEB("delivery", "deliverydetail", "deliveryno", filePath, "", "", False, False)

                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading DELIVERY To Server to Sync...", ToolTipIcon.Info)
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\delivery.zip", "delivery", "deliverydetail", "deliveryno")
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing DELIVERY'S records on Web Server (Syn)...", ToolTipIcon.Info)
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("deliveryno", "delivery", "deliverydetail", licno)
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "DELIVERY Data Sync Completed...", ToolTipIcon.Info)

            Catch ex As Exception
            End Try

            flNam = ""
            UPStatus = ""
            DeliveryStatus = ""
            Try
                Dim LastVal As New List(Of String)
                ' Emptied for the same reason as in the CHALAN section: without it, the GATEPASS
                ' terms would follow the DELIVERY ones.
                whclause = ""
                'GATEPASS

                LastVal = dmGetLastUploadedNo_WEB("gatepass", "sno", "SDATE")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and SDATE=#" & dvals(0) & "#"
                        Else
                            whclause = " SDATE=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for GATEPASS for Uploading...", ToolTipIcon.Info)
                dateClause = " GATEPASS.SDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "

                flNam = objS.dmCreateCsvFileToUpload_WEB("gatepass", "gatepassdetail", "sno", filePath, "", "", False, False)

                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading GATEPASS To Server to Sync...", ToolTipIcon.Info)
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\gatepass.zip", "gatepass", "gatepassdetail", "sno")
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing GATEPASS'S records on Web Server (Syn)...", ToolTipIcon.Info)
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "gatepass", "gatepassdetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "GATEPASS Data Sync Completed...", ToolTipIcon.Info)

            Catch ex As Exception
            End Try


            flNam = ""
            UPStatus = ""
            DeliveryStatus = ""
            Try
                Dim LastVal As New List(Of String)
                whclause = ""
                'MANIFEST (LOAD)
                LastVal = dmGetLastUploadedNo_WEB("[LOAD]", "sno", "LDATE")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and LDATE=#" & dvals(0) & "#"
                        Else
                            whclause = " LDATE=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for MANIFEST (LOAD) for Uploading...", ToolTipIcon.Info)

                dateClause = " [LOAD].LDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "

                flNam = objS.dmCreateCsvFileToUpload_WEB("load", "loaddetail", "sno", filePath, "", "", False, False)

                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading MANIFEST (LOAD) To Server to Sync...", ToolTipIcon.Info)
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\load.zip", "load", "loaddetail", "sno")
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing MANIFEST (LOAD)'S records on Web Server (Syn)...", ToolTipIcon.Info)
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "load", "loaddetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "MANIFEST (LOAD) Data Sync Completed...", ToolTipIcon.Info)

            Catch ex As Exception
            End Try

            flNam = ""
            UPStatus = ""
            DeliveryStatus = ""
            Try
                Dim LastVal As New List(Of String)
                whclause = ""
                'POD
                LastVal = dmGetLastUploadedNo_WEB("pod", "sno", "SDATE")
                If LastVal.Count > 0 Then
                    Dim dvals() As String
                    For k As Integer = 0 To LastVal.Count - 1
                        dvals = Split(LastVal.Item(k), "|")
                        If whclause.Trim <> "" Then
                            whclause = whclause & " and SDATE=#" & dvals(0) & "#"
                        Else
                            whclause = " SDATE=#" & dvals(0) & "#"
                        End If
                    Next
                    If whclause <> "" Then
                        dateClause = whclause
                    End If
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for POD for Uploading...", ToolTipIcon.Info)

                dateClause = " POD.SDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "
                ' POD has no detail table, so an empty detail name goes to the file, upload and
                ' finalise calls alike.
                flNam = objS.dmCreateCsvFileToUpload_WEB("pod", "", "sno", filePath, "", "", False, False)

                If flNam = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading POD To Server to Sync...", ToolTipIcon.Info)
                    UPStatus = objS.dmUploaCSVFILEToWeb(filePath & "\pod.zip", "pod", "", "sno")

                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing POD'S records on Web Server (Syn)...", ToolTipIcon.Info)
                DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "pod", "", licno)
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "POD Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmTmsSync_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centres pnlMain, 15 pixels above the middle. For an 800 by 600 form and a 400 by 300
        ' panel, Left is 400 - 200 = 200 and Top is 300 - 150 - 15 = 135; the / results are
        ' Doubles, rounded when stored into the Integer position.
        pnlMain.Left = Me.Width / 2 - pnlMain.Width / 2
        pnlMain.Top = (Me.Height / 2 - pnlMain.Height / 2) - 15
    End Sub

    Private Sub frmTmsSync_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub pnlMain_Paint(sender As Object, e As PaintEventArgs) Handles pnlMain.Paint

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Minimising and leaving the taskbar makes the designer icon ni the only way back;
        ' ni_MouseDoubleClick undoes these steps.
        Me.WindowState = FormWindowState.Minimized
        ni.Visible = True
        ' Shows ni's balloon for 3 seconds, using the title and text set on ni itself.
        ni.ShowBalloonTip(3000)
        Me.ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' For every branch, and for each day from the AUTOSYNCBACKDAYS setting back to today, compares
    ''' the last local record from obj.dmGetLastRecord_WND with the last uploaded record from the
    ''' server. A result of "0" means no record. The list holds one entry for each day where the two
    ''' sides differ.
    ''' </summary>
    Function dmGetLastUploadedNo_WEB(tableName As String, pkFld As String, dtFld As String) As List(Of String)
        Dim Qry As String
        Dim UptoDays As Integer

        Dim dt As New DataTable
        Dim clause As String = ""

        ' A look-back of 7 days is used when parameter2 has no AUTOSYNCBACKDAYS row; CInt throws
        ' on a non-numeric stored value, which ends this call and falls to the caller's Catch.
        UptoDays = 7
        Qry = "select FieldValue1 from parameter2 where FieldName1='AUTOSYNCBACKDAYS'"
        dt = as_TableDataListInDataTable(Qry, con)
        If dt.Rows.Count > 0 Then
            UptoDays = CInt(dt.Rows(0)("FieldValue1"))
        End If

        Dim dummyDate As Date
        Dim backDays As Integer = UptoDays
        Dim rVal, rValW As String
        Dim LastVal As New List(Of String)
        Dim brCode As String
        ' A separate proxy for the lookups, with the same URL and infinite timeout as the callers'
        ' proxies.
        Dim objWS As New tmsWebSync.tmpWebSync
        objWS.Url = WSURL
        objWS.Timeout = -1

        Qry = "select branchno,code,cntype from branch"

        dt = as_TableDataListInDataTable(Qry, con)
        Dim isChln As Boolean = False
        ' isChln is True only for the chalan table, compared without regard to case.
        If tableName.ToUpper = "CHALAN" Then
            isChln = True
        End If

        If dt.Rows.Count > 0 Then
            For cnt As Integer = 0 To dt.Rows.Count - 1
                brCode = dt.Rows(cnt)("code")
                ' The day counter is reset for each branch. With a look-back of 7, the loop runs
                ' for UptoDays 7 down to 0, which is eight days per branch including today.
                UptoDays = backDays
                While UptoDays >= 0
                    dummyDate = Now.AddDays(-UptoDays)
                    ' Both queries are built from the same dummyDate, but the local one gets it as
                    ' MM/dd/yyyy and the server one as yyyy/MM/dd.
                    rVal = obj.dmGetLastRecord_WND(tableName, pkFld, dtFld, Format(dummyDate, "MM/dd/yyyy"), dt.Rows(cnt)("branchno"), "", isChln)
                    ' A failing server call shows its message and moves to the next day, so one
                    ' failed day does not stop the other days or branches. With the server
                    ' unreachable, a branch can raise up to eight boxes at the default look-back.
                    Try
                        rValW = objWS.dmGetLastUploadedRecord(tableName, pkFld, dtFld, Format(dummyDate, "yyyy/MM/dd"), dt.Rows(cnt)("branchno"), licno, isChln)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        UptoDays = UptoDays - 1
                        Continue While
                    End Try
                    UptoDays = UptoDays - 1
                    ' When both sides have a record and they differ, the server's value is
                    ' reported; when only the local side has one, the local value is reported;
                    ' equal values or no local record add nothing. For example, branch code B1
                    ' with local "120" and server "118" gives "<date>|B1118".
                    If rVal <> "0" And rValW <> "0" Then
                        If rVal <> rValW Then
                            LastVal.Add(Format(dummyDate, "MM/dd/yyyy") & "|" & brCode & rValW)
                        End If
                    ElseIf rVal <> "0" And rValW = "0" Then
                        LastVal.Add(Format(dummyDate, "MM/dd/yyyy") & "|" & brCode & rVal)
                    End If
                End While

            Next
        End If
        Return LastVal
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' On Error Resume Next sends any error in this handler to the next statement, so a failed
        ' balloon or RunWorkerAsync does not end the tick with an exception.
        On Error Resume Next
        ' internet holds the result of the bgwInternet check started from Load; while it is False
        ' the tick does nothing.
        If internet = False Then
        Else
            If X1 = 0 Then
                ni1.Visible = True
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Auto Sync Start.....", ToolTipIcon.Info)
            End If
            X1 = X1 + 1

            ' The same busy test appears in each table Label click. Together they keep the timed
            ' sync and the single-table uploads from overlapping, and a tick that finds either
            ' worker busy is skipped until the next interval.
            If bgwUFile.IsBusy <> True AndAlso BgwIndUpl.IsBusy <> True Then
                bgwUFile.RunWorkerAsync()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Parameterless SALE-only routine, chosen by BgwIndUpl_DoWork when bill is set, so it runs on
    ''' that worker's thread. It shares its name with the Label6 click handler, and VB tells the two
    ''' apart by their parameters. Unlike bgwUFile, it reports an exception in a message box and
    ''' uses the shared obj.
    ''' </summary>
    Private Sub Label6_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        '''''' For SALE
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        filePath = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try

            'SALE
            Dim LastVal As New List(Of String)
            LastVal = dmGetLastUploadedNo_WEB("sale", "invno", "invdate")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and INVDATE=#" & dvals(0) & "#"
                    Else
                        whclause = " INVDATE=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for SALE for Uploading...", ToolTipIcon.Info)
            dateClause = " SALE.INVDATE=#" & Format(Now(), "yyyy/MM/dd") & "# "
            flNam = obj.dmCreateCsvFileToUpload_WEB("SALE", "SALEDETAIL", "INVNO", filePath, "", "", False, False)

            ' As in the full sync, only "OK" leads to the upload, and the finalise call below runs
            ' either way.
            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading SALE To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\sale.zip", "sale", "saledetail", "invno")
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing SALE'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("invno", "sale", "saledetail", licno)

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "SALE Data Sync Completed...", ToolTipIcon.Info)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' CHALAN-only routine for BgwIndUpl_DoWork. It follows the same sequence as the CHALAN section
    ''' of bgwUFile_DoWork, but reports errors in a message box.
    ''' </summary>
    Private Sub Label3_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        filePath = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try



            whclause = ""
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for CHALAN for Uploading...", ToolTipIcon.Info)
            dateClause = " chalan.cdate =#" & Format(Now(), "yyyy/MM/dd") & "# "
            Dim LastVal As New List(Of String)
            'CHALAN
            LastVal = dmGetLastUploadedNo_WEB("chalan", "cno", "cdate")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and cdate=#" & dvals(0) & "#"
                    Else
                        whclause = " cdate=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If

            flNam = obj.dmCreateCsvFileToUpload_WEB("chalan", "chalandetail", "cno", filePath, "", "", False, False)

            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading CHALAN To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\chalan.zip", "chalan", "chalandetail", "cno")
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing CHALAN'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("cno", "chalan", "chalandetail", licno)

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "CHALAN Data Sync Completed...", ToolTipIcon.Info)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' DELIVERY-only routine for BgwIndUpl_DoWork, keyed by deliveryno, with errors shown in a
    ''' message box.
    ''' </summary>
    Private Sub Label7_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try

            Dim LastVal As New List(Of String)
            whclause = ""
            'delivery
            LastVal = dmGetLastUploadedNo_WEB("delivery", "deliveryno", "ENTRYDATE")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and ENTRYDATE=#" & dvals(0) & "#"
                    Else
                        whclause = " ENTRYDATE=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for DELIVERY for Uploading...", ToolTipIcon.Info)
            dateClause = " DELIVERY.ENTRYDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "
            flNam = obj.dmCreateCsvFileToUpload_WEB("delivery", "deliverydetail", "deliveryno", filePath, "", "", False, False)

            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading DELIVERY To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\delivery.zip", "delivery", "deliverydetail", "deliveryno")
            End If
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing DELIVERY'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("deliveryno", "delivery", "deliverydetail", licno)
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "DELIVERY Data Sync Completed...", ToolTipIcon.Info)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' LOAD-only routine for BgwIndUpl_DoWork, selected by the manifest flag. It uses the bracketed
    ''' name for the lookup and plain load for the file calls.
    ''' </summary>
    Private Sub Label4_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try
            Dim LastVal As New List(Of String)
            whclause = ""
            'MANIFEST (LOAD)
            LastVal = dmGetLastUploadedNo_WEB("[LOAD]", "sno", "LDATE")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and LDATE=#" & dvals(0) & "#"
                    Else
                        whclause = " LDATE=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for MANIFEST (LOAD) for Uploading...", ToolTipIcon.Info)

            dateClause = " [LOAD].LDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "

            flNam = obj.dmCreateCsvFileToUpload_WEB("load", "loaddetail", "sno", filePath, "", "", False, False)

            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading MANIFEST (LOAD) To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\load.zip", "load", "loaddetail", "sno")
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing MANIFEST (LOAD)'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "load", "loaddetail", licno)

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "MANIFEST (LOAD) Data Sync Completed...", ToolTipIcon.Info)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' GATEPASS-only routine for BgwIndUpl_DoWork, keyed by sno and dated by SDATE.
    ''' </summary>
    Private Sub Label5_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try
            Dim LastVal As New List(Of String)
            whclause = ""
            'GATEPASS

            LastVal = dmGetLastUploadedNo_WEB("gatepass", "sno", "SDATE")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and SDATE=#" & dvals(0) & "#"
                    Else
                        whclause = " SDATE=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for GATEPASS for Uploading...", ToolTipIcon.Info)
            dateClause = " GATEPASS.SDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "

            flNam = obj.dmCreateCsvFileToUpload_WEB("gatepass", "gatepassdetail", "sno", filePath, "", "", False, False)

            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading GATEPASS To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\gatepass.zip", "gatepass", "gatepassdetail", "sno")
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing GATEPASS'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "gatepass", "gatepassdetail", licno)

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "GATEPASS Data Sync Completed...", ToolTipIcon.Info)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' POD-only routine for BgwIndUpl_DoWork; like the POD section of the full sync, it passes an
    ''' empty detail table name.
    ''' </summary>
    Private Sub Label9_Click()
        Dim dateClause As Object
        Dim whclause As String = ""
        Dim tmsWeb As New tmsWebSync.tmpWebSync

        tmsWeb.Url = WSURL
        tmsWeb.Timeout = -1
        Dim filePath As String = ""
        Dim flNam As String = ""
        Dim UPStatus As String = ""
        Dim DeliveryStatus As String = ""
        If filePath = "" Then
            filePath = Application.StartupPath & "\upload"
        End If
        Try
            Dim LastVal As New List(Of String)
            whclause = ""
            'POD
            LastVal = dmGetLastUploadedNo_WEB("pod", "sno", "SDATE")
            If LastVal.Count > 0 Then
                Dim dvals() As String
                For k As Integer = 0 To LastVal.Count - 1
                    dvals = Split(LastVal.Item(k), "|")
                    If whclause.Trim <> "" Then
                        whclause = whclause & " and SDATE=#" & dvals(0) & "#"
                    Else
                        whclause = " SDATE=#" & dvals(0) & "#"
                    End If
                Next
                If whclause <> "" Then
                    dateClause = whclause
                End If
            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for POD for Uploading...", ToolTipIcon.Info)

            dateClause = " POD.SDATE =#" & Format(Now(), "yyyy/MM/dd") & "# "
            flNam = obj.dmCreateCsvFileToUpload_WEB("pod", "", "sno", filePath, "", "", False, False)

            If flNam = "OK" Then
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading POD To Server to Sync...", ToolTipIcon.Info)
                UPStatus = obj.dmUploaCSVFILEToWeb(filePath & "\pod.zip", "pod", "", "sno")

            End If

            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing POD'S records on Web Server (Syn)...", ToolTipIcon.Info)
            DeliveryStatus = tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "pod", "", licno)
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "POD Data Sync Completed...", ToolTipIcon.Info)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Saves two parameter2 rows: SyncAutoUploadGap, with the on/off flag, the gap amount and the
    ''' unit that frmTmsSync_Load reads back, and SyncAutoStart. Each row is updated when a select
    ''' finds it and inserted otherwise.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Qry As String
        Dim dt As New DataTable
        Dim uplGap As Integer
        Dim gapVal As String
        Dim comm As New OleDb.OleDbCommand
        Dim gapunt As String = ""
        Dim isSaved As Boolean = False

        If chkUplGap.Checked = True Then
            uplGap = 1
        Else
            uplGap = 0
        End If
        ' gapVal keeps a typed fraction, written with a decimal point. For example, "2.5"
        ' is stored as 2.5.
        gapVal = Val(txtGap.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
        If rdHour.Checked = True Then
            ' H and M are the only units written, matching the two conversions in frmTmsSync_Load.
            gapunt = "H"
        Else
            gapunt = "M"
        End If
        Qry = "select FieldValue1 from parameter2 where FieldName1='SyncAutoUploadGap'"
        dt = as_TableDataListInDataTable(Qry, con)
        If dt.Rows.Count > 0 Then
            ' The values are joined into the SQL text. gapVal comes from a number formatted in
            ' invariant form, so it never holds a quote character.
            Qry = "update parameter2 set FieldValue1=" & uplGap & ",FiledValue2='" & gapVal & "',FiledUsedName='" & gapunt & "' where FieldName1='SyncAutoUploadGap'"
        Else
            Qry = "insert into parameter2 (FieldName1,FieldValue1,FiledValue2,FiledUsedName) values ('SyncAutoUploadGap'," & uplGap & ",'" & gapVal & "','" & gapunt & "')"

        End If

        comm = New OleDb.OleDbCommand(Qry, con)
        Dim i As Integer

        Try
            ' A State of 0 is ConnectionState.Closed, so the shared connection is opened only when
            ' it is closed, and it is left open afterwards.
            If con.State = 0 Then con.Open()
            comm.ExecuteNonQuery()
            isSaved = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


        If chkUplGap.Checked = True Then
            uplGap = 1
        Else
            uplGap = 0
        End If

        ' The CheckedChanged handler unchecks ChkStrtOnStartup each time it becomes checked, so
        ' this normally stores 0.
        If ChkStrtOnStartup.Checked = True Then
            i = 1
        Else
            i = 0
        End If
        Qry = "select FieldValue1 from parameter2 where FieldName1='SyncAutoStart'"

        dt = as_TableDataListInDataTable(Qry, con)
        If dt.Rows.Count > 0 Then
            Qry = "update parameter2 set FieldValue1=" & i & " where FieldName1='SyncAutoStart'"
        Else
            Qry = "insert into parameter2 (FieldName1,FieldValue1) values ('SyncAutoStart'," & i & ")"
        End If

        comm = New OleDb.OleDbCommand(Qry, con)

        Try
            If con.State = 0 Then con.Open()
            comm.ExecuteNonQuery()
            isSaved = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' The success message appears if either write succeeded; a failed write has already shown
        ' its own error box.
        If isSaved Then
            MessageBox.Show("Setting Saved Successfully.")
        End If
    End Sub

    Private Function dmReturnSyncSetting(Paratype As String) As DataTable
        ' Doubling single quotes keeps a name that contains an apostrophe inside the SQL string
        ' literal, and trimming first makes " SyncAutoUploadGap " match the same row.
        Return as_TableDataListInDataTable("select * from parameter2 where FieldName1= '" & Paratype.Trim.Replace("'", "''") & "'", con)
    End Function

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Runs one single-table upload on BgwIndUpl's thread. The flags are read once, in this fixed
    ''' order, and DmResetProperties leaves at most one of them True. bill maps to SALE and manifest
    ''' maps to LOAD.
    ''' </summary>
    Private Sub BgwIndUpl_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwIndUpl.DoWork
        If chalan Then
            Label3_Click()
        ElseIf bill Then
            Label6_Click()
        ElseIf gatepass Then
            Label5_Click()
        ElseIf manifest Then
            Label4_Click()
        ElseIf delivery Then
            Label7_Click()
        ElseIf pod Then
            Label9_Click()
        End If
    End Sub

    Private Sub BgwIndUpl_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwIndUpl.RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' The flag is set before the connectivity and busy checks, so a rejected click still leaves
    ''' chalan selected. BgwIndUpl_DoWork reads the flags only when it starts, and the next click
    ''' resets them first.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        DmResetProperties()
        chalan = True
        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        ' Refuses to start while either worker is running, so this upload never overlaps the timed
        ' sync or an earlier click.
        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Clears the six table flags but leaves internet untouched.
    ''' </summary>
    Private Sub DmResetProperties()
        chalan = False
        bill = False
        delivery = False
        manifest = False
        gatepass = False
        pod = False
    End Sub
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        DmResetProperties()
        ' manifest selects the LOAD upload in the parameterless Label4_Click.
        manifest = True

        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        DmResetProperties()
        ' gatepass selects the parameterless Label5_Click.
        gatepass = True

        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        DmResetProperties()
        ' bill selects the SALE upload in the parameterless Label6_Click.
        bill = True

        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
        DmResetProperties()
        ' delivery selects the parameterless Label7_Click.
        delivery = True

        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        DmResetProperties()
        ' pod selects the parameterless Label9_Click.
        pod = True

        If lblInterNet.Text = "OFF" Then
            MessageBox.Show("No Internet access.")
            Exit Sub
        End If

        If BgwIndUpl.IsBusy OrElse bgwUFile.IsBusy Then
            MessageBox.Show("Please wait..." & vbCrLf & "Record Uploading in progress.")
            Exit Sub
        End If

        BgwIndUpl.RunWorkerAsync()
    End Sub

    Private Sub ChkStrtOnStartup_CheckedChanged(sender As Object, e As EventArgs) Handles ChkStrtOnStartup.CheckedChanged
        ' Whenever the box becomes checked, including from code, a message is shown and it is
        ' cleared again. Clearing it raises CheckedChanged once more, and that call does nothing
        ' because the box is then unchecked.
        If ChkStrtOnStartup.Checked = True Then
            MessageBox.Show("This facility not available at this time.")
            ChkStrtOnStartup.Checked = False
        End If
    End Sub

    Private Sub Panel7_Paint(sender As Object, e As PaintEventArgs) Handles Panel7.Paint

    End Sub

    Private Sub bgwInternet_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwInternet.DoWork
        ' Runs on the worker thread, so it only sets the internet field, and the label is updated
        ' on the UI thread in RunWorkerCompleted. dmValidateServices is called only after a
        ' successful check.
        If dmCheckInternet() = False Then
            internet = False
        Else
            internet = True
            dmValidateServices("TMS")
        End If
    End Sub

    Private Sub bgwInternet_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwInternet.RunWorkerCompleted
        If internet = False Then
            ' "OFF" here is the exact text that the Label click handlers test before opening forms
            ' or starting uploads.
            lblInterNet.Text = "OFF"
            lblRegNo.Text = licno
        Else
            lblInterNet.Text = "ON"
            lblRegNo.Text = licno
        End If
    End Sub

    Private Sub bgwUFile_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUFile.RunWorkerCompleted

    End Sub

    Private Sub ni_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ni.MouseDoubleClick
        ' Undoes Button2_Click: the form returns to the taskbar, the tray icon is hidden and the
        ' window is restored.
        Me.ShowInTaskbar = True
        ni.Visible = False
        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub lblRegNo_Click(sender As Object, e As EventArgs) Handles lblRegNo.Click

    End Sub
End Class
