' Runs the background sync for the app from this form, with timers that start BackgroundWorkers to
' check the internet, validate services, download web and order-app orders, upload products,
' parties and groups, and push product image paths. At load, the working folders are created first
' and then the timer intervals are set, partly from the parameter2 table and partly from
' ECOMSETTING\SETTINGS.XML. The workers share the obj sync helper and the objWeb service proxy,
' and they report back through tray balloons. When a sync worker fails, it stops the three sync
' timers, but the internet and validation timers keep running.
Imports pmautomapping.clsSync
Imports System.IO
Imports pmsIESFTP
Public Class Form1
    ''' <summary>
    ''' Shared sync helper used by UploadEntity and the order-app worker; dmPushImagePath_Web
    ''' declares its own local obj that hides this one.
    ''' </summary>
    Dim obj As New clsSync
    ''' <summary>
    ''' Shared web service proxy; each worker sets Url from common.WSURL and Timeout to -1 (no time
    ''' limit) before calling it.
    ''' </summary>
    Dim objWeb As New pmsSync.pmsWebService()
    ''' <summary>
    ''' Application.Exit followed by End shuts down the whole process, including any running
    ''' workers, as soon as this form closes.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
        End
    End Sub
    ''' <summary>
    ''' Folders are created before the timers start so that the workers writing CSV and XML files
    ''' find their target directories.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetupRequiredFolders()
        SetupTimersAndBackgroundWorkers()
    End Sub
    ''' <summary>
    ''' Each path is relative to the startup folder; existing folders are left alone, and
    ''' CreateDirectory also builds missing parents such as PMS-IE and Emilan\Download.
    ''' </summary>
    Private Sub SetupRequiredFolders()
        Dim foldersToCheck As String() = {"PMS-IE\Upload", "Emilan\Download\Invoices", "Emilan\Download\Orders", "upload", "download"}
        For Each folderName As String In foldersToCheck
            Dim fullPath As String = Path.Combine(Application.StartupPath, folderName)
            If Not Directory.Exists(fullPath) Then
                Directory.CreateDirectory(fullPath)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 600000 ms is 10 minutes for the internet and service checks; both workers also start once
    ''' right away so the first check does not wait for the first tick.
    ''' </summary>
    Private Sub SetupTimersAndBackgroundWorkers()
        tmrValidateService.Interval = 600000
        tmrInternet.Interval = 600000
        tmrInternet.Enabled = True
        tmrValidateService.Enabled = True
        Try
            ' The IsBusy guards avoid starting a worker that is still running; the empty Catch
            ' lets form load continue if either start fails.
            If Not bgInterNet.IsBusy Then bgInterNet.RunWorkerAsync()
            If Not bgValidateSerices.IsBusy Then bgValidateSerices.RunWorkerAsync()
        Catch
        End Try
        ' A gap of 0 from the parameter2 AutoSyncTime setting turns web order download off; any
        ' positive gap in milliseconds becomes the tmrAuto interval.
        Dim interval As Long = dmAutoDownlodRepeatGap()
        If interval > 0 Then
            tmrAuto.Interval = interval
            tmrAuto.Enabled = True
        Else
            tmrAuto.Enabled = False
        End If
        ' The ORDAPP gap comes from SETTINGS.XML; a value of exactly 1 or 60 is replaced by 5000
        ' ms, so the order app is then polled every 5 seconds.
        Dim interval2 As Long = dmAutoDownlodRepeatGap("ORDAPP")
        If interval2 = 1 Or interval2 = 60 Then
            interval2 = 5000
        End If
        If interval2 > 0 Then
            tmrOrdApp.Interval = interval2
            tmrOrdApp.Enabled = True
        Else
            tmrOrdApp.Enabled = False
        End If
        ' Timer1 fires after 60 s and starts bgwUpdateInfo; its completion handler stops Timer1
        ' again.
        Timer1.Interval = 60000
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Handles tmrAuto, not Timer1: on each tick it starts the web download worker, but only if it
    ''' is not already running.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAuto.Tick
        Try
            If Not BGW_DOWNLOAD.IsBusy Then
                BGW_DOWNLOAD.RunWorkerAsync()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub Timer1_Tick_Update(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If Not bgwUpdateInfo.IsBusy Then
            bgwUpdateInfo.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Without internet or with e-commerce switched off, the run is cancelled before the proxy is
    ''' touched; results reach the UI only through ReportProgress codes.
    ''' </summary>
    Private Sub BGW_DOWNLOAD_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW_DOWNLOAD.DoWork
        If Not common.dmCheckInternet() Then
            e.Cancel = True
            Return
        End If
        If Not common.ALLOWECOM Then
            e.Cancel = True
            Return
        End If
        objWeb.Url = common.WSURL
        objWeb.Timeout = -1
        Try
            ' The web order branch runs only when the SYNCWEBORDER parameter equals 1.
            If dmGetWebOrderSyncFlag() = 1 Then
                Dim dsWebOrders As New DataSet

                If dsWebOrders.Tables.Count > 0 Then
                    If dsWebOrders.Tables(0).Rows.Count > 0 Then
                        ' Keeps the order dataset in dsWebOrdMain, then raises progress code 190,
                        ' which the ProgressChanged handler turns into a notice and visible sync
                        ' controls.
                        dsWebOrdMain = dsWebOrders
                        BGW_DOWNLOAD.ReportProgress(190)
                    End If
                End If
            End If

            Dim dsOrd As New DataSet
            ' A dataset with no ORDERIN table or no ORDERIN rows cancels the run, so no
            ' "downloaded" notice appears.
            If dsOrd.Tables.Contains("ORDERIN") Then
                If dsOrd.Tables("ORDERIN").Rows.Count > 0 Then
                    dmSeparateEachEcomOrd(dsOrd)
                    BGW_DOWNLOAD.ReportProgress(180)
                Else
                    e.Cancel = True
                    Return
                End If
            Else
                e.Cancel = True
                Return
            End If

        Catch ex As Exception
            ' Any failure stops all three sync timers, so automatic syncing stays off until
            ' something restarts them.
            StopAllTimers()
            e.Cancel = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Splits a combined order dataset into one XML file per order under download, named by
    ''' custordid. Example: ORDERIN rows A1 and A2 give download\A1.xml and download\A2.xml, each
    ''' with one header row and only its own detail rows. The method does nothing unless both
    ''' ORDERIN and ORDERINDETAIL exist.
    ''' </summary>
    Private Sub dmSeparateEachEcomOrd(ds As DataSet)
        If Not ds.Tables.Contains("ORDERIN") OrElse Not ds.Tables.Contains("ORDERINDETAIL") Then Return
        For Each orderRow As DataRow In ds.Tables("ORDERIN").Rows
            ' Clone copies only the table schema, so each file gets fresh, empty tables to fill.
            Dim newTableOrderIn As DataTable = ds.Tables("ORDERIN").Clone()
            Dim newDetails As DataTable = ds.Tables("ORDERINDETAIL").Clone()
            newTableOrderIn.ImportRow(orderRow)

            ' Detail rows are matched to the header by comparing custordid as a quoted string in
            ' the Select filter.
            Dim orderDetailsRows As DataRow() = ds.Tables("ORDERINDETAIL").Select("custordid = '" & orderRow("custordid") & "'")
            For Each detailRow As DataRow In orderDetailsRows
                newDetails.ImportRow(detailRow)
            Next

            ' The header table always holds the one imported row, so in practice an order is
            ' skipped only when it has no detail rows; a repeated custordid overwrites the earlier
            ' file.
            If newTableOrderIn.Rows.Count > 0 AndAlso newDetails.Rows.Count > 0 Then
                Dim newDs As New DataSet
                newDs.Tables.Add(newTableOrderIn)
                newDs.Tables.Add(newDetails)
                Dim filePath As String = Path.Combine(Application.StartupPath, "download", orderRow("custordid") & ".xml")
                newDs.WriteXml(filePath)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns a repeat gap in milliseconds, with a default of 3600000 (one hour) when no setting
    ''' is found or reading fails. With "ORDAPP", it reads the AUTOSYNC row of SETTINGS.XML;
    ''' otherwise it reads AutoSyncTime from parameter2. A result of 0 means the caller disables its
    ''' timer.
    ''' </summary>
    Public Function dmAutoDownlodRepeatGap(Optional ByVal type As String = "") As Long
        Dim lngRepeatGap As Long = 3600000
        Dim dtblTemp As DataTable = New DataTable
        Dim ds As DataSet = New DataSet
        If type = "ORDAPP" Then
            Dim xmlFileName As String
            xmlFileName = Path.Combine(Application.StartupPath, "ECOMSETTING\SETTINGS.XML")
            If File.Exists(xmlFileName) Then
                Try
                    ds.ReadXml(xmlFileName)
                    If ds.Tables.Contains("ORDAPP") Then
                        For Each row As DataRow In ds.Tables("ORDAPP").Rows
                            ' The first AUTOSYNC row decides the result. Val turns a non-numeric
                            ' SVALUE into 0, which returns 0. Example: SVALUE 2 with SVALUE1
                            ' "Hour" gives 7200000; SVALUE 15 with any other unit gives 900000.
                            If (row("SNAME").ToString() = "AUTOSYNC") Then
                                Dim value As Integer = Val(row("SVALUE"))
                                Dim value1 As String = row("SVALUE1").ToString()
                                If value > 0 Then
                                    If value1 = "Hour" Then
                                        Return value * 3600000
                                    End If
                                    Return value * 60000
                                End If
                                Return 0
                            End If
                        Next
                    End If
                Catch

                End Try
            End If
        Else

            ' The column is named FiledValue2 in the query, and that name must match the table. A
            ' unit of "H" means hours and anything else means minutes; for example, 3 with "H"
            ' gives 10800000.
            Dim str As String = "select FieldValue1,FiledValue2 from parameter2 where FieldName1='AutoSyncTime'"
            Try
                dtblTemp = common.as_TableDataListInDataTable(str, common.con)
                If dtblTemp.Rows.Count > 0 Then
                    ' A FieldValue1 that cannot convert to Integer throws, and the Catch shows the
                    ' message and keeps the one-hour default.
                    Dim Value As Integer = dtblTemp.Rows(0)("FieldValue1")
                    Dim Value1 As String = dtblTemp.Rows(0)("FiledValue2").ToString

                    If Value > 0 Then
                        If Value1 = "H" Then
                            lngRepeatGap = Value * 3600000
                        Else
                            lngRepeatGap = Value * 60000
                        End If

                    Else
                        ' A zero or negative setting returns 0, which turns off tmrAuto.
                        lngRepeatGap = 0
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

        Return lngRepeatGap

    End Function

    ''' <summary>
    ''' Runs on the UI thread. Code 190 also shows the WPF Button17 and Label3 inside FirstWpf2;
    ''' TryCast yields Nothing when an element is missing or of another type, and that element is
    ''' then skipped.
    ''' </summary>
    Private Sub BGW_DOWNLOAD_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGW_DOWNLOAD.ProgressChanged
        If e.ProgressPercentage = 190 Then
            NotifyUser("Web Order Successfully downloaded from server.")
            Dim btnSync As System.Windows.Controls.Button = TryCast(FirstWpf2.FindName("Button17"), System.Windows.Controls.Button)
            If btnSync IsNot Nothing Then
                btnSync.Visibility = System.Windows.Visibility.Visible
            End If

            Dim lblSync As System.Windows.Controls.Label = TryCast(FirstWpf2.FindName("Label3"), System.Windows.Controls.Label)
            If lblSync IsNot Nothing Then
                lblSync.Visibility = System.Windows.Visibility.Visible
            End If

        ElseIf e.ProgressPercentage = 180 Then
            NotifyUser("Sale Order Successfully downloaded from server.")
        End If
    End Sub

    ''' <summary>
    ''' Uploads in a fixed order: products, then the stock import, then parties, then groups with
    ''' their detail table, and finally product image paths. Any exception stops the sync timers and
    ''' cancels the run, so the completion balloon is not shown.
    ''' </summary>
    Private Sub BGW_UPLOAD_DoWork(ByVal sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW_UPLOAD.DoWork
        Dim dealerCode
        Try
            If Not common.dmCheckInternet() Then
                e.Cancel = True
                Return
            End If

            If Not common.ALLOWECOM Then
                e.Cancel = True
                Return
            End If

            objWeb.Url = common.WSURL
            objWeb.Timeout = -1
            UploadEntity("product", "pno1")
            clsExportStockPartyProduct.mkm_ImportStockWEB()
            UploadEntity("party", "pcode")
            UploadEntity("[group]", "gno", "groupdetail")

            ' A non-empty dealerCode is passed as an explicit code list to the image push;
            ' otherwise the push works out the list of codes to skip by itself.
            If dealerCode <> "" Then
                dmPushImagePath_Web(True, dealerCode)
            Else
                dmPushImagePath_Web()
            End If
        Catch ex As Exception
            StopAllTimers()
            e.Cancel = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs three steps in order: write the table to a CSV under upload, send that file, then ask
    ''' the service to apply it for common.licno. Example: table "product" with key pno1 goes
    ''' through upload\product.csv; "[group]" uses "[group].csv", brackets included.
    ''' </summary>
    Private Sub UploadEntity(ByVal table As String, ByVal key As String, Optional detail As String = "")
        Dim fp As String = Path.Combine(Application.StartupPath, "upload")
        obj.dmCreateCsvFileToUpload_WEB(table, "", key, fp, "", "", False, False)
        obj.dmUploaCSVFILEToWeb(Path.Combine(fp, $"{table}.csv"), table, detail, key)
        objWeb.dmPrepareDataFromCsvToExecuteOnWEB(key, table, detail, common.licno)
    End Sub

    ''' <summary>
    ''' Stops only the sync timers; tmrInternet and tmrValidateService keep ticking.
    ''' </summary>
    Private Sub StopAllTimers()
        Timer1.Stop()
        tmrAuto.Stop()
        tmrOrdApp.Stop()
    End Sub

    ''' <summary>
    ''' Reuses NotifyIcon1 and shows the message as a 5-second balloon.
    ''' </summary>
    Private Sub NotifyUser(ByVal message As String)
        NotifyIcon1.Text = "PMS"
        NotifyIcon1.BalloonTipText = message
        NotifyIcon1.ShowBalloonTip(5000)
    End Sub

    ''' <summary>
    ''' Finds products whose image path is not yet recorded as pushed, uploads each image file,
    ''' sends "pno1|serverPath" pairs to the service in one call, and then records those codes in
    ''' XML so later runs skip them.
    ''' </summary>
    Public Function dmPushImagePath_Web(Optional ByVal customUp As Boolean = False, Optional ByVal cstmCodeList As String = "") As String
        Dim strImgPath As String
        Dim retPath As String
        Dim fname As String
        Dim obj As New clsSync
        Dim dtbl As New DataTable
        Dim con2 As New OleDb.OleDbConnection
        Dim bmp As System.Drawing.Bitmap
        Dim fullPaath As String
        Dim lstCode As New List(Of String)
        Dim strCode As String = ""
        Dim strImgCode As String = ""
        Dim prdcodes() As String
        Dim prdImgCodes() As String
        Dim intImgPrdCode As String = ""
        Dim strQryStr As String

        ' The codes to skip are the ones in both the uploaded-product list and the pushed-image
        ' list. Example: "1,2,3" and "2,3,9" give "2,3", which the query then excludes with NOT
        ' IN.
        If Not customUp Then
            ' The data connection gets common.con's connection string only on this branch.
            con2.ConnectionString = common.con.ConnectionString
            strCode = obj.dmReturnUploadedCodeListFromXml("product")
            strImgCode = obj.dmReturnUploadedCodeListFromXml_PrdImg("product")

            If strCode <> "" AndAlso strImgCode <> "" Then
                prdcodes = Split(strCode, ",")
                prdImgCodes = Split(strImgCode, ",")
                For j = 0 To prdcodes.Length - 1
                    For i = 0 To prdImgCodes.Length - 1
                        If prdImgCodes(i) = prdcodes(j) Then
                            If String.IsNullOrEmpty(intImgPrdCode) Then
                                intImgPrdCode = prdImgCodes(i)
                            Else
                                intImgPrdCode = intImgPrdCode + "," + prdImgCodes(i)
                            End If
                        End If
                    Next
                Next
            End If

        Else
            intImgPrdCode = cstmCodeList
        End If

        ' An empty skip list selects every product that has a non-empty ImgProductPath.
        If intImgPrdCode = "" Then
            strQryStr = "select pno1,ImgProductPath from product where ImgProductPath <> ''"
        Else
            strQryStr = "select pno1,ImgProductPath from product where ImgProductPath <> '' and pno1 not in(" & intImgPrdCode & ")"
        End If

        dtbl = obj.dmReturnDataTable(strQryStr, "product", con2)


        Dim listImg As New List(Of String)

        If dtbl.Rows.Count > 0 Then
            ' The server image folder is fetched once per run and used as the prefix for each file
            ' name.
            Dim strIM As String = objWeb.dmGetimagePath(common.licno)
            For i = 0 To dtbl.Rows.Count - 1
                fullPaath = ""
                fname = ""
                Try

                    ' ImgProductPath is treated as relative to the startup folder, and only the
                    ' file name is kept; on any error fname stays empty.
                    strImgPath = dtbl.Rows(i)("ImgProductPath")
                    strImgPath = Application.StartupPath & "\" & strImgPath
                    If strImgPath.Trim() <> "" Then
                        Dim fi As New FileInfo(strImgPath)
                        fname = fi.Name
                    End If
                Catch

                End Try

                ' Example: folder "imgs" and file "a.jpg" give "imgs\a.jpg"; an empty file name
                ' sends an empty path for that product instead.
                fullPaath = strIM & "\" & fname
                If fname = "" Then
                    fullPaath = ""
                End If

                clsExportStockPartyProduct.dmUploadProductsImageToWeb(strImgPath)
                listImg.Add(dtbl.Rows(i)("pno1") & "|" & fullPaath)
                lstCode.Add(dtbl.Rows(i)("pno1"))


            Next
            ' The service update and the local XML record happen only after all rows are
            ' processed, so an exception partway through records nothing.
            objWeb.dmUpdateImagePath_Web(listImg.ToArray, common.licno)
            obj.dmCreateXmlFileForUploadedPrdImages("product", lstCode)
        End If

    End Function

    ''' <summary>
    ''' A cancelled run, whether offline, disabled or failed, ends silently; only a completed run
    ''' shows the balloon.
    ''' </summary>
    Private Sub BGW_UPLOAD_RunWorkerCompleted(ByVal sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW_UPLOAD.RunWorkerCompleted
        If e.Cancelled Then
            Return
        End If

        NotifyIcon1.Icon = My.Resources.FACE05
        NotifyIcon1.Text = "PMS"
        NotifyIcon1.BalloonTipText = "Products/Groups/Parties/Stocks Successfully downloaded from server."
        NotifyIcon1.ShowBalloonTip(5000)
    End Sub
    Private Sub BGW_STOCK_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW_STOCK.DoWork

    End Sub

    ''' <summary>
    ''' A failed service validation stops the sync timers and cancels the run; the validation timer
    ''' itself keeps running.
    ''' </summary>
    Private Sub BackgroundWorker4_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgValidateSerices.DoWork
        Try
            common.dmValidateServices("")
        Catch ex As Exception
            Timer1.Stop()
            tmrAuto.Stop()
            tmrOrdApp.Stop()
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Downloads order-app records and then money records; only the second call's return value
    ''' decides whether the run counts as "OK".
    ''' </summary>
    Private Sub BGW_DOWNLOADOrdApp_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGW_DOWNLOADOrdApp.DoWork
        Dim returnValue As String = ""
        If Not common.dmCheckInternet() Then
            e.Cancel = True
            Exit Sub
        Else
            Try
                If common.allowApp Then
                    returnValue = obj.dmAutoDownloadRecordXMLAPP(common.licno)
                    returnValue = obj.dmAutoDownloadRecordXMLAPP_Money(common.licno)
                Else
                    e.Cancel = True
                    Exit Sub
                End If

                ' Any result other than "OK" cancels the run, which skips the completion balloon.
                If returnValue <> "OK" Then
                    e.Cancel = True
                    Exit Sub
                End If
            Catch ex As Exception
                Timer1.Stop()
                tmrAuto.Stop()
                tmrOrdApp.Stop()
                e.Cancel = True
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
        End If

    End Sub
    Private Sub BGW_DOWNLOADOrdApp_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW_DOWNLOADOrdApp.RunWorkerCompleted
        If e.Cancelled Then
            Exit Sub
        End If

        notifyOrdApp.Icon = My.Resources.FACE05
        notifyOrdApp.Text = "PMS"
        notifyOrdApp.BalloonTipText = "Sale Order Successfully downloaded from Order App."
        notifyOrdApp.ShowBalloonTip(5000)

    End Sub
    ''' <summary>
    ''' Exceptions from starting the worker are swallowed, so a failed start just waits for the next
    ''' tick.
    ''' </summary>
    Private Sub tmrOrdApp_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrOrdApp.Tick
        Try
            If Not BGW_DOWNLOADOrdApp.IsBusy Then
                BGW_DOWNLOADOrdApp.RunWorkerAsync()
            End If
        Catch
        End Try

    End Sub
    Private Sub notifyOrdApp_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifyOrdApp.MouseDoubleClick
        ' The order app form opens only when the app feature is allowed.
        If common.allowApp Then frmOrderApp.Show()

    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
    End Sub
    ''' <summary>
    ''' Every 10 minutes, service validation starts again unless a run is still in progress.
    ''' </summary>
    Private Sub tmrValidateService_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrValidateService.Tick
        Try
            If Not bgValidateSerices.IsBusy Then
                bgValidateSerices.RunWorkerAsync()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every 10 minutes, the internet check starts again unless a run is still in progress.
    ''' </summary>
    Private Sub tmrInternet_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrInternet.Tick
        Try
            If Not bgInterNet.IsBusy Then
                bgInterNet.RunWorkerAsync()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Cancellation is used to signal "offline" to the completion handler.
    ''' </summary>
    Private Sub bgInterNet_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgInterNet.DoWork
        If Not common.dmCheckInternet() Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Only a failed check shows a balloon; a working connection stays silent.
    ''' </summary>
    Private Sub bgInterNet_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgInterNet.RunWorkerCompleted
        If e.Cancelled Then
            notifyNet.Icon = My.Resources.FACE05
            notifyNet.Text = "PMS"
            notifyNet.BalloonTipText = "No Internet access." & Environment.NewLine & "Waiting for network."
            notifyNet.ShowBalloonTip(5000)
            Exit Sub
        End If
    End Sub
    Private Sub notifyNet_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifyNet.MouseDoubleClick

    End Sub
    ''' <summary>
    ''' A second handler on Timer1.Tick; both run on each tick, but the first one marks the worker
    ''' busy, so this one does not start it again.
    ''' </summary>
    Private Sub Timer1_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not bgwUpdateInfo.IsBusy Then
            bgwUpdateInfo.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Creating the marquee object does the info update; a failure stops the sync timers.
    ''' </summary>
    Private Sub bgwUpdateInfo_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpdateInfo.DoWork
        Try
            Dim x As New PMS_IEAUTO4.marquee
        Catch ex As Exception
            Timer1.Stop()
            tmrAuto.Stop()
            tmrOrdApp.Stop()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops Timer1 after the first run, whether or not it succeeded, so the info update runs once
    ''' per start.
    ''' </summary>
    Private Sub bgwUpdateInfo_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpdateInfo.RunWorkerCompleted
        Timer1.Stop()
        Timer1.Enabled = False

    End Sub

    Private Sub ElementHost2_ChildChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.Integration.ChildChangedEventArgs) Handles ElementHost2.ChildChanged

    End Sub
    ''' <summary>
    ''' Returns FieldValue1 of SYNCWEBORDER, or 0 when the row is missing or the value is DBNull;
    ''' the download worker treats only 1 as on.
    ''' </summary>
    Private Function dmGetWebOrderSyncFlag() As Integer
        Dim dtblTemp As DataTable = New DataTable
        Dim str As String = "select FieldValue1 from parameter2 where FieldName1='SYNCWEBORDER'"
        dtblTemp = common.as_TableDataListInDataTable(str, common.con)
        If dtblTemp.Rows.Count > 0 Then
            Return If(IsDBNull(dtblTemp.Rows(0)("FieldValue1")), 0, dtblTemp.Rows(0)("FieldValue1"))
        Else
            Return 0
        End If
    End Function

    Private Sub chkWebOrder_CheckedChanged(sender As Object, e As EventArgs) Handles chkWebOrder.CheckedChanged
        If chkWebOrder.Checked = True Then

        End If

    End Sub

End Class
