' Runs the program's main MDI window and, in the background, a timed upload of six record types to
' a web service. On load it creates the working folders, shows the tray icon ni1 and reads the
' sync interval in minutes from SYNCTIME.TXT to start Timer1. Each tick starts bgwUFile unless a
' run is still busy. Its DoWork handler takes SALE, CHALAN, DELIVERY, GATEPASS, LOAD and POD in
' turn: it asks dmGetLastUploadedNo_WEB which recent days differ between the local data and the
' server, builds a date filter from them, writes and uploads a CSV, then asks the server to apply
' it. Progress is shown as balloon tips on ni1, and the menu items open child forms inside this
' window.
Imports System.IO
Imports System.Threading
Public Class tmsMain
    ''' <summary>
    ''' Counts timer ticks. Only the value 0 is tested, so the start balloon shows on the first tick
    ''' alone.
    ''' </summary>
    Dim X1 As Integer = 0
    ''' <summary>
    ''' Tray icon shared by the UI thread and the background worker for every progress balloon. The
    ''' Exit menu and FormClosed handlers hide it before ending the process.
    ''' </summary>
    Dim ni1 As New NotifyIcon

    ''' <summary>
    ''' Each child form is shown inside this MDI window by setting its MdiParent to this form. The
    ''' forms are used through their default instances, so a second click while one is open reuses
    ''' that same form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmSyncWnd.Show()
        frmSyncWnd.MdiParent = Me
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmImport.Show()
        frmImport.MdiParent = Me
    End Sub

    ''' <summary>
    ''' Creates the folders under the program's folder when they are missing, then shows the tray
    ''' icon and starts the auto-sync timer last, so ni1 is visible before the first tick.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Directory.CreateDirectory also makes missing parent folders, so PMS-IE is created along
        ' with Upload, and Zallatro along with Download.
        If Not Directory.Exists(Application.StartupPath & "\PMS-IE\Upload") Then
            Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\Upload")
        End If
        If Not Directory.Exists(Application.StartupPath & "\Zallatro\Download\Invoices") Then
            Directory.CreateDirectory(Application.StartupPath & "\Zallatro\Download\Invoices")
        End If
        If Not Directory.Exists(Application.StartupPath & "\Zallatro\Download\Orders") Then
            Directory.CreateDirectory(Application.StartupPath & "\Zallatro\Download\Orders")
        End If


        ' The tray icon takes the form's own icon; a NotifyIcon without an Icon does not appear,
        ' and its balloon tips would not show either.
        ni1.Visible = True
        ni1.Icon = Me.Icon

        asCheckAutoUpload()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        frmAllWork.Show()
        frmAllWork.MdiParent = Me
    End Sub

    Private Sub Form2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the button panel within the form's client area.
        Me.Panel1.Left = (Me.ClientSize.Width - Panel1.Width) / 2
        ' Example: a client height of 600 and a panel height of 200 give a top of 200; a client
        ' area smaller than the panel gives a negative offset.
        Me.Panel1.Top = (Me.ClientSize.Height - Panel1.Height) / 2
    End Sub

    Private Sub Form2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        frmAllWorkT.MdiParent = Me
        frmAllWorkT.Show()

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        frmAllWorkM.MdiParent = Me
        frmAllWorkM.Show()

    End Sub

    Private Sub UploadSettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadSettingToolStripMenuItem.Click
        frmSyncWnd.MdiParent = Me
        frmSyncWnd.Show()
    End Sub

    Private Sub AllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllToolStripMenuItem.Click
        frmAllWork.MdiParent = Me
        frmAllWork.Show()
    End Sub

    Private Sub TransactionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransactionToolStripMenuItem.Click
        frmAllWorkT.MdiParent = Me
        frmAllWorkT.Show()
    End Sub

    Private Sub MasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MasterToolStripMenuItem.Click
        frmAllWorkM.MdiParent = Me
        frmAllWorkM.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' ni1 is hidden before Application.Exit and End, which stops the process at once, so the
        ' tray icon is removed while the program is still running.
        ni1.Visible = False
        Application.Exit()
        End
    End Sub

    ''' <summary>
    ''' Closing the main window ends the whole process, including a background upload run that is
    ''' still in progress.
    ''' </summary>
    Private Sub tmsMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ni1.Visible = False
        Application.Exit()
        End
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        frmAllWorkT_SMS.MdiParent = Me
        frmAllWorkT_SMS.Show()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        frmAllWorkM_SMS.MdiParent = Me
        frmAllWorkM_SMS.Show()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Application.Exit()
        End
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        frmAllWorkT_HMS.MdiParent = Me
        frmAllWorkT_HMS.Show()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        frmAllWorkM_HMS.MdiParent = Me
        frmAllWorkM_HMS.Show()
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Application.Exit()
        End
    End Sub
    ''' <summary>
    ''' Reads the sync interval in minutes from the first line of PMS-IE\SYNCTIME.TXT, uses 15 when
    ''' the file is missing, and starts Timer1 with it.
    ''' </summary>
    Private Sub asCheckAutoUpload()
        Dim fileName As String = ""
        fileName = Application.StartupPath & "\PMS-IE\SYNCTIME.TXT"
        Dim SYNCTIMEM As String = "15"
        ' Set to True here, so runs started by the timer never reach the success message box in
        ' bgwUFile_RunWorkerCompleted.
        isAutoSyncStarted = True
        If File.Exists(fileName) Then
            Dim objReader As New System.IO.StreamReader(fileName)
            Dim sLine As String = ""
            Dim LineCount As Integer = 0
            ' Only the first line is read: LineCount is still 0 after it, so the loop exits before
            ' counting. An empty file never enters the loop and leaves the default 15.
            Do While objReader.Peek() >= 0
                SYNCTIMEM = objReader.ReadLine()
                If LineCount = 0 Then Exit Do
                LineCount = LineCount + 1
            Loop
            objReader.Close()

        End If


        ' Converts minutes to milliseconds: 15 gives 1000 × 60 × 15 = 900000, a tick every quarter
        ' hour. Val reads the leading number of the line, so "10 min" gives 10.
        Timer1.Interval = 1000 * 60 * Val(SYNCTIMEM)
        Timer1.Start()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' On Error Resume Next lets the handler carry on past a failing line, so the timer is
        ' still re-enabled at the end.
        On Error Resume Next
        If X1 = 0 Then
            ni1.Visible = True
            ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Auto Sync Start.....", ToolTipIcon.Info)
        End If
        X1 = X1 + 1
        ' The timer stays off while a run is being started and is turned back on afterwards,
        ' also when the previous run is still busy, so a later tick tries again.
        Timer1.Enabled = False

        ' IsBusy keeps a second RunWorkerAsync off the same worker, since BackgroundWorker throws
        ' when started while a run is active.
        If bgwUFile.IsBusy <> True Then
            ' Start the asynchronous operation.
            Me.bgwUFile.RunWorkerAsync()
        End If
        Timer1.Enabled = True
    End Sub

    Private Sub MenuHMS_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuHMS.ItemClicked

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and syncs the six record types one after another through the same
    ''' steps: back-day filter, CSV file, upload, server finalize. Each type sits in its own Try, so
    ''' an error in one is swallowed and the next type still runs. The outer Try only catches errors
    ''' in setting up the two clients.
    ''' </summary>
    Private Sub bgwUFile_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUFile.DoWork
        Try
            Dim objSync As New clsSync
            Dim wsSync As New tmsWebSync.tmpWebSync
            ' Timeout -1 makes web service calls wait without limit, so a slow server call holds
            ' the worker, and later ticks skip starting a run in the meantime.
            wsSync.Url = WSURL
            wsSync.Timeout = -1
            Dim msg As String = ""
            ' fltr is declared once and shared by every section, so a value set for one type stays
            ' until a later section replaces it.
            Dim fltr As Object
            Dim returnCSV As String = ""
            Dim msgUploadCSV As String = ""
            Dim msgALLDATA As String = ""
            Dim filePath As String = ""
            filePath = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for SALE
            Try
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                ' Each entry is a day with unsynced rows, given as "MM/dd/yyyy|" plus the branch
                ' code and record number; only the date before the bar is used. Two back days give
                ' a filter such as " INVDATE=#d1# or INVDATE=#d2#", and a day listed for several
                ' branches is repeated in it.
                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("sale", "invno", "invdate")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or INVDATE=#" & SplitedDate(0) & "#"
                        Else
                            msg = " INVDATE=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for SALE for Uploading...", ToolTipIcon.Info)
                ' With no back day to send, the filter selects the rows dated today, written as a
                ' #yyyy/MM/dd# date literal. Otherwise the rows of every back day are sent.
                If msg = "" Then fltr = " SALE.INVDATE=#" & Format(Now, "yyyy/MM/dd") & "# "


                ' The CSV step returns "OK" when it has written the file, and only then is the
                ' file uploaded. The upload reads bill.csv from the same folder that was passed to
                ' the create call.
                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("SALE", "SALEDETAIL", "INVNO", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading SALE To Server to Sync...", ToolTipIcon.Info)
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\bill.csv", "sale", "saledetail", "invno")
                End If

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing SALE'S records on Web Server (Syn)...", ToolTipIcon.Info)
                ' The server finalize step runs even when no file was created or uploaded. It is
                ' keyed by the primary key, the header and detail table names, and licno.
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("invno", "sale", "saledetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "SALE Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
            ' The results of one type are cleared so they do not carry over into the next type.
            returnCSV = ""
            msgUploadCSV = ""
            msgALLDATA = ""
            filePath = ""


            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for Chalan
            Try
                msg = ""
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for CHALAN for Uploading...", ToolTipIcon.Info)
                ' The today-only filter is set before the back-day list is built, so a non-empty
                ' list replaces it and chalan rows are picked by the back-day dates instead.
                fltr = " chalan.cdate =#" & Format(Now, "yyyy/MM/dd") & "# "
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                ' CHALAN is the only table for which dmGetLastUploadedNo_WEB passes True as its
                ' chalan flag.
                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("chalan", "cno", "cdate")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or cdate=#" & SplitedDate(0) & "#"
                        Else
                            msg = " cdate=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("chalan", "chalandetail", "cno", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading CHALAN To Server to Sync...", ToolTipIcon.Info)
                    ' chalan.csv is read from the same upload folder that the CSV step was given.
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\chalan.csv", "chalan", "chalandetail", "cno")
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing CHALAN'S records on Web Server (Syn)...", ToolTipIcon.Info)
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("cno", "chalan", "chalandetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "CHALAN Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
            returnCSV = ""
            msgUploadCSV = ""
            msgALLDATA = ""
            filePath = ""


            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for Delivery
            Try
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                ' msg is reset so the dates gathered for CHALAN do not leak into the DELIVERY
                ' filter.
                msg = ""
                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("delivery", "deliveryno", "ENTRYDATE")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or ENTRYDATE=#" & SplitedDate(0) & "#"
                        Else
                            msg = " ENTRYDATE=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for DELIVERY for Uploading...", ToolTipIcon.Info)
                ' With no back day, the filter is rebuilt for today's date. This also replaces the
                ' CHALAN filter still held in fltr.
                If msg = "" Then fltr = " DELIVERY.ENTRYDATE =#" & Format(Now, "yyyy/MM/dd") & "# "

                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("delivery", "deliverydetail", "deliveryno", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading DELIVERY To Server to Sync...", ToolTipIcon.Info)
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\delivery.csv", "delivery", "deliverydetail", "deliveryno")
                End If


                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing DELIVERY'S records on Web Server (Syn)...", ToolTipIcon.Info)
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("deliveryno", "delivery", "deliverydetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "DELIVERY Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
            returnCSV = ""
            msgUploadCSV = ""
            msgALLDATA = ""
            filePath = ""


            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for GatePass
            Try
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                msg = ""


                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("gatepass", "sno", "SDATE")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or SDATE=#" & SplitedDate(0) & "#"
                        Else
                            msg = " SDATE=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for GATEPASS for Uploading...", ToolTipIcon.Info)
                If msg = "" Then fltr = " GATEPASS.SDATE =#" & Format(Now, "yyyy/MM/dd") & "# "


                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("gatepass", "gatepassdetail", "sno", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading GATEPASS To Server to Sync...", ToolTipIcon.Info)
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\gatepass.csv", "gatepass", "gatepassdetail", "sno")
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing GATEPASS'S records on Web Server (Syn)...", ToolTipIcon.Info)
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("sno", "gatepass", "gatepassdetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "GATEPASS Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
            returnCSV = ""
            msgUploadCSV = ""
            msgALLDATA = ""
            filePath = ""


            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for LOAD Menifest (LOAD)
            Try
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                msg = ""
                ' LOAD is written in square brackets in the lookup and the filter, while the CSV,
                ' upload and finalize steps get the plain name load.
                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("[LOAD]", "sno", "LDATE")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or LDATE=#" & SplitedDate(0) & "#"
                        Else
                            msg = " LDATE=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for MENIFEST (LOAD) for Uploading...", ToolTipIcon.Info)
                If msg = "" Then fltr = " [LOAD].LDATE =#" & Format(Now, "yyyy/MM/dd") & "# "

                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("load", "loaddetail", "sno", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading MENIFEST (LOAD) To Server to Sync...", ToolTipIcon.Info)
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\load.csv", "load", "loaddetail", "sno")
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing MENIFEST (LOAD)'S records on Web Server (Syn)...", ToolTipIcon.Info)
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("sno", "load", "loaddetail", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "MENIFEST (LOAD) Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
            returnCSV = ""
            msgUploadCSV = ""
            msgALLDATA = ""
            filePath = ""


            If filePath = "" Then
                filePath = Application.StartupPath & "\pms-ie\upload"
            End If
            'Code for POD
            Try
                Dim lisOfLastSyncDt As New List(Of String)
                Dim SplitedDate() As String
                msg = ""
                lisOfLastSyncDt = dmGetLastUploadedNo_WEB("pod", "sno", "SDATE")
                If lisOfLastSyncDt.Count > 0 Then
                    For i = 0 To lisOfLastSyncDt.Count - 1
                        SplitedDate = Split(lisOfLastSyncDt(i), "|")
                        If msg.Trim <> "" Then
                            msg = msg & " or SDATE=#" & SplitedDate(0) & "#"
                        Else
                            msg = " SDATE=#" & SplitedDate(0) & "#"
                        End If
                    Next

                    If msg <> "" Then
                        fltr = msg
                    End If
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Creating File for POD for Uploading...", ToolTipIcon.Info)
                If msg = "" Then fltr = " POD.SDATE =#" & Format(Now, "yyyy/MM/dd") & "# "

                ' POD has no detail table, so an empty detail name is passed to the CSV, upload
                ' and finalize steps.
                returnCSV = objSync.dmCreateCsvFileToUpload_WEB("pod", "", "sno", filePath, "", fltr, False, False)
                If returnCSV = "OK" Then
                    ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Uploading POD To Server to Sync...", ToolTipIcon.Info)
                    msgUploadCSV = objSync.dmUploaCSVFILEToWeb(filePath & "\pod.csv", "pod", "", "sno")
                End If
                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "Finalizing POD'S records on Web Server (Syn)...", ToolTipIcon.Info)
                msgALLDATA = wsSync.dmPrepareDataFromCsvToExecuteOnWEB("sno", "pod", "", licno)

                ni1.ShowBalloonTip(2000, "TMS Auto Sync", "POD Data Sync Completed...", ToolTipIcon.Info)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Returns the days, from AUTOSYNCBACKDAYS days ago up to today, on which a branch's last local
    ''' record number differs from its last number on the server. The parameter and branch tables
    ''' and the local lookup go through con. The server is asked through a second web service
    ''' client.
    ''' </summary>
    Public Function dmGetLastUploadedNo_WEB(ByVal tableName As String, ByVal pkFld As String, ByVal dtFld As String) As List(Of String)

        Dim dtIn As DateTime
        Dim dt As New DataTable
        Dim sql, lastNo As String
        Dim strFin1 As String = ""
        Dim retLis As New List(Of String)
        Dim base As Integer = 7
        sql = "select FieldValue1 from parameter2 where FieldName1='AUTOSYNCBACKDAYS'"
        dt = as_TableDataListInDataTable(sql, con)
        If dt.Rows.Count > 0 Then
            ' The parameter row overrides the default of 7 back days. The base variable is later
            ' reused as the day counter.
            base = dt.Rows(0).Item("FieldValue1")
        End If
        Dim backDays As Integer = base
        Dim lastNoWeb As String
        Dim BCode As String
        Dim wsFOR_One As New tmsWebSync.tmpWebSync
        wsFOR_One.Url = common.WSURL
        wsFOR_One.Timeout = -1
        ' The same dt variable is reused and now holds one row per branch.
        sql = "select branchno,code,cntype from branch"
        dt = as_TableDataListInDataTable(sql, con)
        Dim blnChalan As Boolean = False
        If tableName.ToUpper = "CHALAN" Then
            blnChalan = True
        End If
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                BCode = dt.Rows(i).Item("code")
                base = backDays
                ' The loop runs from backDays down to 0 inclusive, so 7 back days check 8 dates,
                ' the oldest first and today last.
                Do Until base < 0
                    dtIn = Now.AddDays(-base)
                    ' The local lookup gets the date as MM/dd/yyyy and the server lookup as
                    ' yyyy/MM/dd. The comparison below treats "0" from either side as no record.
                    lastNo = obj.dmGetLastRecord_WND(tableName, pkFld, dtFld, Format(dtIn, "MM/dd/yyyy"), dt.Rows(i).Item("branchno"), "", blnChalan)
                    Try
                        lastNoWeb = wsFOR_One.dmGetLastUploadedRecord(tableName, pkFld, dtFld, Format(dtIn, "yyyy/MM/dd"), dt.Rows(i).Item("branchno"), licno, blnChalan)
                    Catch ex As Exception
                        ' A failed server call shows the error and skips that day for this branch.
                        ' base is decreased before Continue so the loop still ends.
                        MessageBox.Show(ex.Message)
                        base = base - 1
                        Continue Do
                    End Try
                    base = base - 1
                    ' Worked cases: local 120 with server 118 adds the day with the server number;
                    ' local 120 with server 0 adds it with the local number; equal numbers, or a
                    ' local 0, add nothing.
                    If lastNo <> "0" And lastNoWeb <> "0" Then
                        If lastNo <> lastNoWeb Then

                            ' The entry is the date, a bar, then the branch code joined directly
                            ' to the number, so code B and number 118 give "...|B118".
                            retLis.Add(Format(dtIn, "MM/dd/yyyy") & "|" & BCode & lastNoWeb)
                        End If
                    ElseIf lastNo <> "0" And lastNoWeb = "0" Then

                        retLis.Add(Format(dtIn, "MM/dd/yyyy") & "|" & BCode & lastNo)
                    End If
                Loop
            Next
        End If


        Return retLis

    End Function

    ''' <summary>
    ''' The message appears only while isAutoSyncStarted is False. Setting the flag afterwards keeps
    ''' a later completion from showing it again.
    ''' </summary>
    Private Sub bgwUFile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUFile.RunWorkerCompleted
        If isAutoSyncStarted = False Then
            MessageBox.Show("Uploaded successfully.")
            isAutoSyncStarted = True
        End If

    End Sub

    Public Sub aa()


    End Sub
    ''' <summary>
    ''' clsSync instance that dmGetLastUploadedNo_WEB uses for the local last-record lookup.
    ''' </summary>
    Dim obj As New clsSync
    ''' <summary>
    ''' Gate for the success message in bgwUFile_RunWorkerCompleted; asCheckAutoUpload sets it to
    ''' True at load.
    ''' </summary>
    Private isAutoSyncStarted As Boolean = False
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click

    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click

    End Sub
End Class
