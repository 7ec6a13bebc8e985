''' <summary>
''' Windows form that sets up and runs a CSV-based sync of six document types (bill, chalan,
''' delivery, gatepass, manifest, pod) between this program and a web service, through the shared
''' clsSync instance. The folder and on/off choice for each type and direction are kept as rows in
''' tmsWebSync.xml beside the executable. The folder buttons and checkboxes rewrite that file, and
''' dmBindSettingControls reads it back into the controls on load. Three BackgroundWorkers do the
''' work: bgwCFile writes upload CSV files, bgwUFile sends them and asks the service to apply them,
''' and bgwDFile fetches data from the service and passes it to clsSync. The auto-sync interval is
''' kept separately in PMS-IE\SYNCTIME.TXT.
''' </summary>
Public Class frmSyncWnd
    ''' <summary>
    ''' One clsSync instance is shared by all three workers. Each button checks only its own
    ''' worker's IsBusy, so a create, an upload and a download can run on this instance at the same
    ''' time.
    ''' </summary>
    Dim obj As New clsSync
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim fl As String = ""
        ' RunWorkerAsync throws if the worker is still running, so a second click during an upload
        ' only shows a notice.
        If bgwUFile.IsBusy = True Then
            MessageBox.Show("Please wait,In process.")
            Exit Sub
        End If
        bgwUFile.RunWorkerAsync()
    End Sub

    Private Sub btnDwBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwBill.Click
        ' Folder buttons pass the current checkbox state, so the saved row keeps the on/off flag
        ' together with the new folder.
        dmSetFileLocationForUploadDownload("bill", Me.txtDwBill, "D", chkDwBill.Checked)
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        If bgwDFile.IsBusy = True Then
            MessageBox.Show("Please wait,In process.")
            Exit Sub
        End If
        bgwDFile.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Lets the user pick a folder for one document type and direction, shows it in the given text
    ''' box, and saves it in tmsWebSync.xml as a row of name, path, direction and flag. If the
    ''' dialog is cancelled, nothing is written.
    ''' </summary>
    Private Sub dmSetFileLocationForUploadDownload(ByVal tableM As String, ByVal txt As TextBox, ByVal type As String, ByVal flag As Boolean)
        Dim strTemp As String

        Dim fld As New FolderBrowserDialog
        ' The same four-column schema is built in dm_Check_Uncheck_UploadDownload and
        ' dmBindSettingControls. ReadXml and WriteXml depend on the table name Table1 and these
        ' column names matching in all three.
        Dim dtDownloadLogUpload As New DataTable("Table1")
        dtDownloadLogUpload.Columns.Add("FlName")
        dtDownloadLogUpload.Columns.Add("flPath")
        dtDownloadLogUpload.Columns.Add("type")
        dtDownloadLogUpload.Columns.Add("flag")

        Dim dr As DataRow = dtDownloadLogUpload.NewRow()
        If fld.ShowDialog() = DialogResult.OK Then
            If System.IO.Directory.Exists(fld.SelectedPath) = False Then
                System.IO.Directory.CreateDirectory(fld.SelectedPath)
            End If
            txt.Text = fld.SelectedPath
            dr(0) = tableM
            dr(1) = fld.SelectedPath
            ' The direction code becomes the stored word: D gives Download, U gives Upload and T
            ' gives Minut. Any other code leaves the type column unset.
            If type = "D" Then
                dr(2) = "Download"
            ElseIf type = "U" Then
                dr(2) = "Upload"
            ElseIf type = "T" Then
                dr(2) = "Minut"
            End If

            dr(3) = flag
            Dim dtCheck As New DataTable
            ' Clone copies the schema without rows, so the existing file is read into a table with
            ' the same columns.
            dtCheck = dtDownloadLogUpload.Clone()
            If System.IO.File.Exists(Application.StartupPath & "\tmsWebSync.xml") = True Then
                dtCheck.ReadXml(Application.StartupPath & "\tmsWebSync.xml")
            End If
            For Each DRC As DataRow In dtCheck.Rows
                ' Every saved row is kept except the one with the same name and type, which the
                ' new row replaces. For example, with (bill, Download) and (bill, Upload) saved,
                ' choosing a new download folder for bill copies only (bill, Upload) and then adds
                ' the new (bill, Download) row.
                If DRC(0) = dr(0) And DRC(2) = dr(2) Then
                Else
                    dtDownloadLogUpload.ImportRow(DRC)
                End If
            Next
            dtDownloadLogUpload.Rows.Add(dr)
            ' The whole file is rewritten from the merged table, so it holds at most one row for
            ' the name and type just chosen.
            dtDownloadLogUpload.WriteXml(Application.StartupPath & "\tmsWebSync.xml")
        End If
    End Sub
    ''' <summary>
    ''' Changes only the flag of a row that is already saved for the given name and direction, then
    ''' rewrites the file with all rows. If the file is missing it returns, and if no row matches,
    ''' the change is not stored, so a checkbox setting is kept only after a folder has been chosen
    ''' for that type.
    ''' </summary>
    Private Sub dm_Check_Uncheck_UploadDownload(ByVal tableM As String, ByVal type As String, ByVal flag As Boolean)
        Dim strTemp As String

        Dim fld As New FolderBrowserDialog
        Dim dtDownloadLogUpload As New DataTable("Table1")
        dtDownloadLogUpload.Columns.Add("FlName")
        dtDownloadLogUpload.Columns.Add("flPath")
        dtDownloadLogUpload.Columns.Add("type")
        dtDownloadLogUpload.Columns.Add("flag")

        Dim dr As DataRow = dtDownloadLogUpload.NewRow()

        Dim dtCheck As New DataTable
        dtCheck = dtDownloadLogUpload.Clone()
        ' D and U become lowercase words, and both sides are upper-cased before comparing. The
        ' capitalised Download or Upload written by dmSetFileLocationForUploadDownload therefore
        ' still matches.
        If type = "D" Then
            type = "download"
        ElseIf type = "U" Then
            type = "upload"
        End If
        If System.IO.File.Exists(Application.StartupPath & "\tmsWebSync.xml") = True Then
            dtCheck.ReadXml(Application.StartupPath & "\tmsWebSync.xml")
        Else : Exit Sub
        End If

        For Each DRC As DataRow In dtCheck.Rows
            ' The name is compared as stored, while the type comparison ignores case.
            If DRC(0) = tableM And DRC(2).ToString.ToUpper = type.ToUpper Then
                DRC(3) = flag
            End If
            ' Every row is copied back, changed or not, so the rewrite loses no other settings.
            dtDownloadLogUpload.ImportRow(DRC)
        Next
        dtDownloadLogUpload.WriteXml(Application.StartupPath & "\tmsWebSync.xml")

    End Sub
    Private Sub btnDwChalan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwChalan.Click
        dmSetFileLocationForUploadDownload("chalan", Me.txtDwchalan, "D", chkDwchalan.Checked)
    End Sub

    Private Sub btnDwDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwDelivery.Click
        dmSetFileLocationForUploadDownload("delivery", Me.txtDwDelivery, "D", chkDwDelivery.Checked)
    End Sub

    Private Sub btnDwGatepass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwGatepass.Click
        dmSetFileLocationForUploadDownload("gatepass", Me.txtDwGatepass, "D", chkDwGatepass.Checked)
    End Sub

    Private Sub btnDwManifest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwManifest.Click
        dmSetFileLocationForUploadDownload("manifest", Me.txtDwManifest, "D", chkDwManifest.Checked)
    End Sub

    Private Sub btnDwPod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDwPod.Click
        dmSetFileLocationForUploadDownload("pod", Me.txtDwPod, "D", chkDwPod.Checked)
    End Sub

    Private Sub btnUpBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpBill.Click
        dmSetFileLocationForUploadDownload("bill", Me.txtUpBill, "U", chkUpBill.Checked)
    End Sub

    Private Sub btnUpChalan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpChalan.Click
        dmSetFileLocationForUploadDownload("chalan", Me.txtUpChalan, "U", chkUpChalan.Checked)
    End Sub

    Private Sub btnUpDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpDelivery.Click
        dmSetFileLocationForUploadDownload("delivery", Me.txtUpDelivery, "U", chkUpDelivery.Checked)
    End Sub

    Private Sub btnUpGatepass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpGatepass.Click
        dmSetFileLocationForUploadDownload("gatepass", Me.txtUpGatepass, "U", chkUpGatepass.Checked)
    End Sub

    Private Sub btnUpManifest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpManifest.Click
        dmSetFileLocationForUploadDownload("manifest", Me.txtUpmanifest, "U", chkUpManifest.Checked)
    End Sub

    Private Sub btnUpPod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpPod.Click
        dmSetFileLocationForUploadDownload("pod", Me.txtUpPod, "U", chkUpPod.Checked)
    End Sub

    ''' <summary>
    ''' Each checkbox saves its flag as soon as it changes. This also runs when
    ''' dmBindSettingControls changes Checked during load, which rewrites the file with the value it
    ''' just read.
    ''' </summary>
    Private Sub chkDwBill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwBill.CheckedChanged
        dm_Check_Uncheck_UploadDownload("bill", "D", chkDwBill.Checked)
    End Sub

    Private Sub chkDwchalan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwchalan.CheckedChanged
        dm_Check_Uncheck_UploadDownload("chalan", "D", chkDwchalan.Checked)
    End Sub

    Private Sub chkDwDelivery_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwDelivery.CheckedChanged
        dm_Check_Uncheck_UploadDownload("delivery", "D", chkDwDelivery.Checked)
    End Sub

    Private Sub chkDwGatepass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwGatepass.CheckedChanged
        dm_Check_Uncheck_UploadDownload("gatepass", "D", chkDwGatepass.Checked)
    End Sub

    Private Sub chkDwManifest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwManifest.CheckedChanged
        dm_Check_Uncheck_UploadDownload("manifest", "D", chkDwManifest.Checked)
    End Sub

    Private Sub chkDwPod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDwPod.CheckedChanged
        dm_Check_Uncheck_UploadDownload("pod", "D", chkDwPod.Checked)
    End Sub

    Private Sub chkUpBill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpBill.CheckedChanged
        dm_Check_Uncheck_UploadDownload("bill", "U", chkUpBill.Checked)
    End Sub

    Private Sub chkUpChalan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpChalan.CheckedChanged
        dm_Check_Uncheck_UploadDownload("chalan", "U", chkUpChalan.Checked)
    End Sub

    Private Sub chkUpDelivery_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpDelivery.CheckedChanged
        dm_Check_Uncheck_UploadDownload("delivery", "U", chkUpDelivery.Checked)
    End Sub

    Private Sub chkUpGatepass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpGatepass.CheckedChanged
        dm_Check_Uncheck_UploadDownload("gatepass", "U", chkUpGatepass.Checked)
    End Sub

    Private Sub chkUpManifest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpManifest.CheckedChanged
        dm_Check_Uncheck_UploadDownload("manifest", "U", chkUpManifest.Checked)
    End Sub

    Private Sub chkUpPod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpPod.CheckedChanged
        dm_Check_Uncheck_UploadDownload("pod", "U", chkUpPod.Checked)
    End Sub

   
    Private Sub frmSyncWnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Controls are filled from the saved settings before the form is first shown.
        dmBindSettingControls()
    End Sub

    ''' <summary>
    ''' Reads tmsWebSync.xml, fills the matching text boxes and checkboxes, then loads the sync
    ''' interval. If the XML file is missing, it returns before the interval is read, so cmbAuto
    ''' keeps its designer value.
    ''' </summary>
    Private Sub dmBindSettingControls()
        Dim dtDownloadLogUpload As New DataTable("Table1")
        dtDownloadLogUpload.Columns.Add("FlName")
        dtDownloadLogUpload.Columns.Add("flPath")
        dtDownloadLogUpload.Columns.Add("type")
        dtDownloadLogUpload.Columns.Add("flag")
        If System.IO.File.Exists(Application.StartupPath & "\tmsWebSync.xml") = True Then
            dtDownloadLogUpload.ReadXml(Application.StartupPath & "\tmsWebSync.xml")
        Else : Exit Sub
        End If
        Try
            ' Only controls two levels down are searched: the children of the form's own controls,
            ' such as a group box or panel. A text box or checkbox placed directly on the form, or
            ' nested deeper, is not filled.
            For Each c As Control In Me.Controls()
                For Each cNt As Control In c.Controls()
                    For Each dr As DataRow In dtDownloadLogUpload.Rows()
                        If dr(2).ToString.ToUpper = "DOWNLOAD" Then
                            ' Control names are built from the direction prefix and the saved
                            ' name, compared upper-cased. For example, the row (chalan, Download,
                            ' path, True) matches txtDwchalan and chkDwchalan.
                            If cNt.Name.ToUpper = "TXTDW" & dr(0).ToString.ToUpper Then
                                CType(cNt, TextBox).Text = dr(1)
                            End If
                            If cNt.Name.ToUpper = "CHKDW" & dr(0).ToString.ToUpper Then
                                ' The flag comes back from XML as text such as True and is
                                ' converted to Boolean on assignment. If a control with a matching
                                ' name is not of the cast type, the cast throws and the catch
                                ' below shows the message.
                                CType(cNt, CheckBox).Checked = dr(3)
                            End If
                        End If
                        If dr(2).ToString.ToUpper = "UPLOAD" Then
                            If cNt.Name.ToUpper = "TXTUP" & dr(0).ToString.ToUpper Then
                                CType(cNt, TextBox).Text = dr(1)
                            End If
                            If cNt.Name.ToUpper = "CHKUP" & dr(0).ToString.ToUpper Then
                                CType(cNt, CheckBox).Checked = dr(3)
                            End If
                        End If
                    Next
                Next
            Next

            Dim IniFilePath As String = ""
            ' The interval file sits in the PMS-IE folder that btnSaveInterval_Click creates and
            ' writes.
            IniFilePath = Application.StartupPath & "\PMS-IE" & "\SYNCTIME.TXT"
            Dim tme As String = "10"
            If System.IO.File.Exists(IniFilePath) Then
                Dim reader As New IO.StreamReader(IniFilePath)
                Dim path As String = ""
                Dim i As Integer = 0
                ' Because i is 0 on the first pass, the loop stops after one line, so only the
                ' first line is used. An empty file leaves the default of 10.
                While reader.Peek >= 0
                    tme = reader.ReadLine()
                    If i = 0 Then Exit While
                    i = i + 1
                End While
                reader.Close()
            End If
            Me.cmbAuto.Text = tme

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCreateFl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateFl.Click
 
        If bgwCFile.IsBusy = True Then
            MessageBox.Show("Please wait,In Process!")
            Exit Sub
        End If
        bgwCFile.RunWorkerAsync()
        

          
    End Sub

    Private Sub bgwCFile_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCFile.DoWork
        Try
            Dim pth As String = ""
            If chkUpBill.Checked Then
                pth = ""
                pth = txtUpBill.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                ' Each type has its own Try, so a failure in one type is kept in e.Result for the
                ' completion message and the remaining types still run.
                Try
                    obj.dmCreateCsvFileToUpload_WEB("sale", "saledetail", "invno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpChalan.Checked Then
                pth = ""
                pth = txtUpChalan.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    obj.dmCreateCsvFileToUpload_WEB("chalan", "chalandetail", "cno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpDelivery.Checked Then
                pth = ""
                pth = txtUpDelivery.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    obj.dmCreateCsvFileToUpload_WEB("delivery", "deliverydetail", "deliveryno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpGatepass.Checked Then
                pth = ""
                pth = txtUpGatepass.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    obj.dmCreateCsvFileToUpload_WEB("gatepass", "gatepassdetail", "sno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpManifest.Checked Then
                pth = ""
                pth = txtUpmanifest.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    ' Manifest maps to the load and loaddetail tables, with key sno.
                    obj.dmCreateCsvFileToUpload_WEB("load", "loaddetail", "sno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpPod.Checked Then
                pth = ""
                pth = txtUpPod.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    ' Pod passes an empty detail table name.
                    obj.dmCreateCsvFileToUpload_WEB("pod", "", "sno", pth, "", "", False, False)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try
            End If
        Catch ex As Exception
            ' Catches anything thrown outside the per-type blocks; like them, it only sets
            ' e.Result.
            e.Result = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' This runs whenever the worker ends. Errors are caught inside DoWork and never reach e.Error;
    ''' the last one comes in e.Result and is shown instead of the success message.
    ''' </summary>
    Private Sub bgwCFile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCFile.RunWorkerCompleted
        If e.Result IsNot Nothing Then
            MessageBox.Show(e.Result.ToString)
        Else
            MessageBox.Show("File created successfully.")
        End If


    End Sub

    ''' <summary>
    ''' Downloads each checked type from the web service as a byte array, requested with
    ''' common.licno, and passes the bytes to clsSync with the same table names and key. All types
    ''' share one Try, so the first failure skips every type after it, unlike the create and upload
    ''' workers.
    ''' </summary>
    Private Sub bgwDFile_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwDFile.DoWork
        Try
            Dim obj1 As New tmsWebSync.tmpWebSync
            ' Both this worker and bgwUFile point a new proxy at common.WSURL on each run.
            obj1.Url = common.WSURL

            If chkDwBill.Checked Then
                ' The service call and the clsSync call take the same master table, detail table
                ' and key column, so the two must stay in step when a type is changed.
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("sale", "saledetail", "invno", common.licno)
                obj.dmDownloadCsvFileToWnd("sale", "saledetail", "invno", Filemem)
            End If
            If chkDwchalan.Checked Then
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("chalan", "chalandetail", "cno", common.licno)
                obj.dmDownloadCsvFileToWnd("chalan", "chalandetail", "cno", Filemem)
            End If
            If chkDwDelivery.Checked Then
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("delivery", "deliverydetail", "deliveryno", common.licno)
                obj.dmDownloadCsvFileToWnd("delivery", "deliverydetail", "deliveryno", Filemem)
            End If
            If chkDwGatepass.Checked Then
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("gatepass", "gatepassdetail", "sno", common.licno)
                obj.dmDownloadCsvFileToWnd("gatepass", "gatepassdetail", "sno", Filemem)
            End If
            If chkDwManifest.Checked Then
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("load", "loaddetail", "sno", common.licno)
                obj.dmDownloadCsvFileToWnd("load", "loaddetail", "sno", Filemem)
            End If
            If chkDwPod.Checked Then
                Dim Filemem As Byte() = obj1.dmDownloadCSVFILeToWnd("pod", "", "sno", common.licno)
                obj.dmDownloadCsvFileToWnd("pod", "", "sno", Filemem)
            End If
        Catch ex As Exception
            ' The error text goes to e.Result, which bgwDFile_RunWorkerCompleted shows instead of
            ' the success message.
            e.Result = ex.Message
        End Try
    End Sub

    Private Sub bgwDFile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDFile.RunWorkerCompleted
        If e.Result IsNot Nothing Then
            MessageBox.Show(e.Result.ToString)
        Else
            MessageBox.Show("Donwloaded successfully.")
        End If
    End Sub

    Private Sub bgwUFile_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUFile.DoWork
        Try

            Dim obj1 As New tmsWebSync.tmpWebSync
            obj1.Url = common.WSURL
            ' A Timeout of -1 removes the client time limit on this proxy's web calls.
            obj1.Timeout = -1
            Dim pth As String = ""
            If chkUpBill.Checked Then
                pth = ""
                pth = txtUpBill.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try
                    ' The CSV is sent through clsSync before the service is asked to apply it for
                    ' the same tables and key. File names follow the form's type names, not the
                    ' table names: bill sends bill.csv but works on sale and saledetail.
                    obj.dmUploaCSVFILEToWeb(pth & "\bill.csv", "sale", "saledetail", "invno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("invno", "sale", "saledetail", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpChalan.Checked Then
                pth = ""
                pth = txtUpChalan.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try

                    obj.dmUploaCSVFILEToWeb(pth & "\chalan.csv", "chalan", "chalandetail", "cno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("cno", "chalan", "chalandetail", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpDelivery.Checked Then
                pth = ""
                pth = txtUpDelivery.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try

                    obj.dmUploaCSVFILEToWeb(pth & "\delivery.csv", "delivery", "deliverydetail", "deliveryno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("deliveryno", "delivery", "deliverydetail", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpGatepass.Checked Then
                pth = ""
                pth = txtUpGatepass.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try

                    obj.dmUploaCSVFILEToWeb(pth & "\gatepass.csv", "gatepass", "gatepassdetail", "sno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("sno", "gatepass", "gatepassdetail", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpManifest.Checked Then
                pth = ""
                pth = txtUpmanifest.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try

                    ' Here the master table is passed as [load], while the create and download
                    ' workers pass load.
                    obj.dmUploaCSVFILEToWeb(pth & "\load.csv", "[load]", "loaddetail", "sno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("sno", "[load]", "loaddetail", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
            If chkUpPod.Checked Then
                pth = ""
                pth = txtUpPod.Text.Trim
                If pth = "" Then
                    pth = Application.StartupPath & "\upload"
                End If
                Try

                    ' Pod sends an empty detail table name, as in the other two workers.
                    obj.dmUploaCSVFILEToWeb(pth & "\pod.csv", "pod", "", "sno")
                    obj1.dmPrepareDataFromCsvToExecuteOnWEB("sno", "pod", "", common.licno)
                Catch ex As Exception
                    e.Result = ex.Message
                End Try

            End If
        Catch ex As Exception
            e.Result = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the upload worker ends. Because errors are caught inside DoWork, only e.Result
    ''' decides which message is shown.
    ''' </summary>
    Private Sub bgwUFile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUFile.RunWorkerCompleted
        If e.Result IsNot Nothing Then
            MessageBox.Show(e.Result.ToString)
        Else
            MessageBox.Show("Uploaded successfully.")
        End If
    End Sub

    ''' <summary>
    ''' Saves the auto-sync interval from cmbAuto as the only content of PMS-IE\SYNCTIME.TXT, which
    ''' dmBindSettingControls reads on load.
    ''' </summary>
    Private Sub btnSaveInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInterval.Click
        Dim fl As String = ""
        Dim dbPath As String = ""
        dbPath = Application.StartupPath & "\PMS-IE"

        If System.IO.Directory.Exists(dbPath) = False Then
            System.IO.Directory.CreateDirectory(dbPath)
        End If

        dbPath = Application.StartupPath & "\PMS-IE" & "\SYNCTIME.TXT"
        
        ' Append is False, so the file is replaced rather than extended.
        Dim wr As New IO.StreamWriter(dbPath, False)
        Dim tme As String = "10"
        ' Val reads the leading number of the text. For example, "15 min" gives 15, which is saved
        ' as 15, while "abc" or "0" gives 0, so 10 is saved.
        If Val(Me.cmbAuto.Text) > 0 Then
            tme = Val(Me.cmbAuto.Text).ToString
        End If
        wr.Write(tme)
        wr.Close()


    End Sub
End Class
