' Validates, saves, lists and deletes purchase-import column-mapping settings in the
' PurImportSetting table. On save, btnaccept_Click checks the required fields first, then
' dmPrepareImportFileForSave checks the browsed file, and only then asks for confirmation. After
' confirmation it runs an insert or an update and copies the browsed file into the
' OPERATION\PURIMPORT folder under the startup path. The caption of btnaccept picks the mode:
' "&Accept" inserts and any other caption updates, and a delete sets the caption back to
' "&Accept". The form-level connection conUr is opened in the Load handler, and the delete handler
' reuses it.
Imports ADODB
Imports System.IO
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports amitvalidator.clsValidator



Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each required field is checked in turn, and the first failure shows a message, focuses that
    ''' control and exits before anything is written. Insert or update is picked later from the
    ''' button caption, and the update matches the row whose sname equals the current setting name.
    ''' </summary>
    Private Sub btnaccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaccept.Click
        Dim vUserchoice As Object
        Dim vQuery As String, vSaveStatus As String
        vQuery = String.Empty
        Dim cmd As New OleDbCommand
        Dim clsPurSet As New clsImportPurJasper
        Dim cn As New OleDbConnection

        ' This default is always replaced by the branch below, so the stored fileType is always
        ' one of EXCELFILE, CSVFILE or OTHERFILE.
        Dim FileType As String = "OTHER"

        If txtsettingnme.Text = "" Then
            MsgBox("Setting Name Is Required!")
            txtsettingnme.Focus()
            Exit Sub
        End If

        If combofiletype.Text = "" Then
            MsgBox("File Type Is Required!")
            combofiletype.Enabled = True
            combofiletype.Focus()
            Exit Sub
        End If

        ' The supplier and batch checks trim the text first, so input made only of spaces counts
        ' as empty there, unlike in the other required-field checks.
        If txtParty.Text.Trim = "" Then
            MessageBox.Show("Please select valid supplier.")
            txtParty.Focus()
            Exit Sub
        End If

        If txtHeading.Text = "" Then
            MsgBox("Heading Row No is Required!")
            txtHeading.Focus()
            Exit Sub
        End If

        If txtpname.Text = "" Then
            MsgBox("Product Name's column position located in your Excel file is Required!")
            txtpname.Focus()
            Exit Sub
        End If

        If txtqty.Text = "" Then
            MsgBox("Product Quantity's column position located in your Excel file is Required!")
            txtqty.Focus()
            Exit Sub
        End If


        If txtprate.Text = "" Then
            MsgBox("Product Purchase Rate's column position located in your Excel file is Required!")
            txtprate.Focus()
            Exit Sub
        End If

        ' The expiry column is optional, but once a position is entered both a format and a valid
        ' position are required.
        If txtExpdate.Text <> "" Then
            If ComboExp.Text = "" Then
                MsgBox("Expiry Date Format is Required!")
                ComboExp.Focus()
                Exit Sub
            End If

            ' The entered position is passed as a zero-based index, so an entry of "5" is checked
            ' as 4. A message left by dmCheckValidPosition in mInvalidPositionMessage takes
            ' priority over the generic one.
            If dmCheckValidPosition(Val(txtExpdate.Text) - 1, 2) = False Then
                If mInvalidPositionMessage.Trim() <> "" Then
                    MessageBox.Show(mInvalidPositionMessage, "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Please select valid position for Exp. Date.", "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txtExpdate.Focus()
                Exit Sub
            End If
        End If

        If txtbatchno.Text.Trim = "" Then
            MessageBox.Show("Please Set Batch No Position.")
            txtbatchno.Focus()
            Exit Sub
        End If

        ' vSaveStatus only supplies the wording of the confirmation prompt.
        If btnaccept.Text = "&Accept" Then vSaveStatus = "Accept" Else vSaveStatus = "Modify"

        If combofiletype.Text.ToUpper = "EXCEL FILE" Then
            FileType = "EXCELFILE"
        ElseIf combofiletype.Text.ToUpper = "CSV FILE" Then
            FileType = "CSVFILE"
        Else
            FileType = "OTHERFILE"
        End If

        ' This runs before confirmation because it may fill lblFlName, and both the stored
        ' fileName and the copy target below are built from that label.
        If dmPrepareImportFileForSave() = False Then Exit Sub

        ' Only a Yes answer continues, and any other answer leaves the method without saving.
        vUserchoice = MsgBox(vSaveStatus & vbCr & vbCr & "Are You Sure to " & vSaveStatus & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        If vUserchoice = vbYes Then

            Dim vSettingString As String
            Dim vHeading As Integer
            Dim pname As Integer
            Dim expFormat As Integer
            Dim invFormat As Integer = 0

            ' Val returns 0 for non-numeric text, so a heading such as "abc" becomes 0.
            If Trim(txtHeading.Text) <> "" Then vHeading = Val(Trim(txtHeading.Text)) Else vHeading = 0
            ' A DBNull selection on txtSupplier is turned into 0 rather than being assigned.
            If IsDBNull(txtSupplier.SelectedValue) = False Then pname = txtSupplier.SelectedValue Else pname = 0
            expFormat = dmGetExpDateFormatNo()
            ' Maps the invoice date format to a number from 0 to 5, for example "DD/MM/YYYY" gives
            ' 3. The first test reads SelectedText while the others read Text. A format that
            ' matches no branch leaves invFormat at 0, the same code as DDMMYYYY.
            If ComboInvdateformat.SelectedText = "DDMMYYYY" Then
                invFormat = 0
            ElseIf ComboInvdateformat.Text = "YYYYMMDD" Then
                invFormat = 1
            ElseIf ComboInvdateformat.Text = "MMDDYYYY" Then
                invFormat = 2
            ElseIf ComboInvdateformat.Text = "DD/MM/YYYY" Then
                invFormat = 3
            ElseIf ComboInvdateformat.Text = "YYYY/MM/DD" Then
                invFormat = 4
            ElseIf ComboInvdateformat.Text = "MM/DD/YYYY" Then
                invFormat = 5
            End If

            vSettingString = " '" & combofiletype.Text & "/" & vHeading & "/" & Trim(txtpno.Text) & ":" & Trim(txtpname.Text) & ":" & Trim(txtgroup.Text) & ":" & _
                        Trim(txtbatchno.Text) & ":" & Trim(txtqty.Text) & ":" & Trim(txtmrp.Text) & ":" & Trim(txtsalerate.Text) & ":" _
                        & Trim(txtprate.Text) & ":" & Trim(txtsize.Text) & ":" & Trim(txtcolor.Text) & ":" & Trim(txthsncode.Text) & ":" & Trim(txttax.Text) & ":" & Trim(txtSdisc.Text) & ":" & Trim(txtdiscount.Text) & ":" & Trim(txtScheme.Text) & ":" & pname & ":" & Trim(txtaddress.Text) & ":" & Trim(txtcity.Text) & ":" & ComboState.SelectedValue & ":" & Trim(txtgstin.Text) & ":" & "" & Trim(txtFooter.Text) & ":" & Trim(txttotal.Text) & ":" & Trim(txtGross.Text) & ":" & Trim(txtProdTax.Text) & ":" & Trim(txtProdDisc.Text) & ":" & "" & Trim(txtFreight.Text) & ":" & Trim(txtCashdisc.Text) & ":" & Trim(txtExcise.Text) & ":" & Trim(txtDisPer.Text) & ":" & Trim(txtinvno.Text) & ":" & "" & Trim(txtqtyfree.Text) & ":" & Trim(txtExpdate.Text) & ":" & expFormat & ":" & Trim(txttraderate.Text) & ":" & Trim(txtinstrate.Text) & ":" & "" & Trim(txtinvdate.Text) & ":" & invFormat & "'"


            ' Both statements use the same placeholder names, and the update also adds @_wsname in
            ' its WHERE clause to find the row to overwrite.
            If btnaccept.Text = "&Accept" Then
                vQuery = "insert into PurImportSetting(sname,pcode,fileType,fileName,headPos,invnoPos,invDatePos,invDateFormat,barcodePos,prdNamePos,groupPos,batchPos,qtyPos,freeQtyPos,mrpPos,saleRatePos,purRatePos,tradeRatePos,instRatePos,sizePos,colorPos,hsnPos,taxPos,sdisPos,disPos,disPerPos,schemePos,expDatePos,expDateFormat,excisePos,freightPos,cashDisPos,footerPos,pname) values (@_sname,@_pcode,@_fileType,@_fileName,@_headPos,@_invnoPos,@_invDatePos,@_invDateFormat,@_barcodePos,@_prdNamePos,@_groupPos,@_batchPos,@_qtyPos,@_freeQtyPos,@_mrpPos,@_saleRatePos,@_purRatePos,@_tradeRatePos,@_instRatePos,@_sizePos,@_colorPos,@_hsnPos,@_taxPos,@_sdisPos,@_disPos,@_disPerPos,@_schemePos,@_expDatePos,@_expDateFormat,@_excisePos,@_freightPos,@_cashDisPos,@_footerPos,@_pname)"


            Else
                vQuery = "update PurImportSetting set sname = @_sname,pcode = @_pcode,fileType = @_fileType,fileName = @_fileName,headPos = @_headPos,invnoPos = @_invnoPos,invDatePos = @_invDatePos,invDateFormat = @_invDateFormat,barcodePos = @_barcodePos,prdNamePos = @_prdNamePos,groupPos = @_groupPos,batchPos = @_batchPos,qtyPos = @_qtyPos,freeQtyPos = @_freeQtyPos,mrpPos = @_mrpPos,saleRatePos = @_saleRatePos,purRatePos = @_purRatePos,tradeRatePos = @_tradeRatePos,instRatePos = @_instRatePos,sizePos = @_sizePos,colorPos = @_colorPos,hsnPos = @_hsnPos,taxPos = @_taxPos,sdisPos = @_sdisPos,disPos = @_disPos,disPerPos = @_disPerPos,schemePos = @_schemePos,expDatePos = @_expDatePos,expDateFormat = @_expDateFormat,excisePos = @_excisePos,freightPos = @_freightPos,cashDisPos = @_cashDisPos,footerPos = @_footerPos,pname=@_pname where sname = @_wsname"
            End If

            cn = clsPurSet.dmGetPmsUrConnection(True)
            cmd = New OleDbCommand(vQuery, cn)

            ' OleDbCommand binds parameters by position, so the order of these Add calls must
            ' match the order of placeholders in both statements, with @_wsname appended last for
            ' the update only.
            cmd.Parameters.Add("@_sname", OleDb.OleDbType.VarChar).Value = Me.txtsettingnme.Text
            ' The raw text is given to an Integer parameter and converted when the command runs,
            ' so a non-numeric product code fails inside the Try block below.
            cmd.Parameters.Add("@_pcode", OleDb.OleDbType.Integer).Value = Me.txtPcode.Text
            cmd.Parameters.Add("@_fileType", OleDb.OleDbType.VarChar).Value = FileType
            ' The stored fileName is the destination path of the copy made after the save, not the
            ' path the user browsed.
            cmd.Parameters.Add("@_fileName", OleDb.OleDbType.VarChar).Value = Application.StartupPath + "\OPERATION\PURIMPORT\" & lblFlName.Text
            cmd.Parameters.Add("@_headPos", OleDb.OleDbType.Integer).Value = Val(Me.txtHeading.Text)
            cmd.Parameters.Add("@_invnoPos", OleDb.OleDbType.Integer).Value = Val(Me.txtinvno.Text)
            cmd.Parameters.Add("@_invDatePos", OleDb.OleDbType.Integer).Value = Val(Me.txtinvdate.Text)
            cmd.Parameters.Add("@_invDateFormat", OleDb.OleDbType.Integer).Value = invFormat
            cmd.Parameters.Add("@_barcodePos", OleDb.OleDbType.Integer).Value = Val(Me.txtpno.Text)
            ' The product name position is kept as trimmed text in a VarChar parameter, while
            ' every other position goes through Val as an integer.
            cmd.Parameters.Add("@_prdNamePos", OleDb.OleDbType.VarChar).Value = Me.txtpname.Text.Trim
            cmd.Parameters.Add("@_groupPos", OleDb.OleDbType.Integer).Value = Val(Me.txtgroup.Text)
            cmd.Parameters.Add("@_batchPos", OleDb.OleDbType.Integer).Value = Val(Me.txtbatchno.Text)
            cmd.Parameters.Add("@_qtyPos", OleDb.OleDbType.Integer).Value = Val(Me.txtqty.Text)
            cmd.Parameters.Add("@_freeQtyPos", OleDb.OleDbType.Integer).Value = Val(Me.txtqtyfree.Text)
            cmd.Parameters.Add("@_mrpPos", OleDb.OleDbType.Integer).Value = Val(Me.txtmrp.Text)
            cmd.Parameters.Add("@_saleRatePos", OleDb.OleDbType.Integer).Value = Val(Me.txtsalerate.Text)
            cmd.Parameters.Add("@_purRatePos", OleDb.OleDbType.Integer).Value = Val(Me.txtprate.Text)
            cmd.Parameters.Add("@_tradeRatePos", OleDb.OleDbType.Integer).Value = Val(Me.txttraderate.Text)
            cmd.Parameters.Add("@_instRatePos", OleDb.OleDbType.Integer).Value = Val(Me.txtinstrate.Text)
            cmd.Parameters.Add("@_sizePos", OleDb.OleDbType.Integer).Value = Val(Me.txtsize.Text)
            cmd.Parameters.Add("@_colorPos", OleDb.OleDbType.Integer).Value = Val(Me.txtcolor.Text)
            cmd.Parameters.Add("@_hsnPos", OleDb.OleDbType.Integer).Value = Val(Me.txthsncode.Text)
            cmd.Parameters.Add("@_taxPos", OleDb.OleDbType.Integer).Value = Val(Me.txttax.Text)
            cmd.Parameters.Add("@_sdisPos", OleDb.OleDbType.Integer).Value = Val(Me.txtSdisc.Text)
            cmd.Parameters.Add("@_disPos", OleDb.OleDbType.Integer).Value = Val(Me.txtdiscount.Text)
            cmd.Parameters.Add("@_disPerPos", OleDb.OleDbType.Integer).Value = Val(Me.txtDisPer.Text)
            cmd.Parameters.Add("@_schemePos", OleDb.OleDbType.Integer).Value = Val(Me.txtScheme.Text)
            cmd.Parameters.Add("@_expDatePos", OleDb.OleDbType.Integer).Value = Val(Me.txtExpdate.Text)
            cmd.Parameters.Add("@_expDateFormat", OleDb.OleDbType.Integer).Value = expFormat
            cmd.Parameters.Add("@_excisePos", OleDb.OleDbType.Integer).Value = Val(Me.txtExcise.Text)
            cmd.Parameters.Add("@_freightPos", OleDb.OleDbType.Integer).Value = Val(Me.txtFreight.Text)
            cmd.Parameters.Add("@_cashDisPos", OleDb.OleDbType.Integer).Value = Val(Me.txtCashdisc.Text)
            cmd.Parameters.Add("@_footerPos", OleDb.OleDbType.Integer).Value = Val(Me.txtFooter.Text)
            ' The saved pname column takes the supplier text from txtParty.
            cmd.Parameters.Add("@_pname", OleDb.OleDbType.VarChar).Value = Me.txtParty.Text
            ' The WHERE value comes from the same text box as @_sname, so an update finds the row
            ' by the name being saved.
            If btnaccept.Text <> "&Accept" Then cmd.Parameters.Add("@_wsname", OleDb.OleDbType.VarChar).Value = Me.txtsettingnme.Text


            ' The copy runs only after the row is written. If ExecuteNonQuery throws, nothing is
            ' copied and the form keeps its values. If only the copy throws, the row stays saved
            ' and the error message is shown.
            Try
                cmd.ExecuteNonQuery()
                ' The comparison ignores case through UCase, so when the browsed file already is
                ' the stored copy, the copy step is skipped instead of copying the file onto
                ' itself. Otherwise the existing file is overwritten.
                If UCase(txtFileName.Text) <> UCase(Application.StartupPath + "\OPERATION\PURIMPORT\" & lblFlName.Text) Then
                    My.Computer.FileSystem.CopyFile(txtFileName.Text, Application.StartupPath + "\OPERATION\PURIMPORT\" & lblFlName.Text, True)
                End If
                ClearSettingFrm()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns False after showing a message and focusing Button2 when the browsed path is empty,
    ''' is an existing folder, or has no file-name part. On success it fills lblFlName only if the
    ''' label is blank. For example, "C:\Data\inv.csv" gives "inv.csv", while an existing label
    ''' value is kept.
    ''' </summary>
    Private Function dmPrepareImportFileForSave() As Boolean
        Dim filePath As String = txtFileName.Text.Trim()
        If filePath = "" Then
            MessageBox.Show("Please browse and select CSV/Excel file before saving setting.", "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Button2.Focus()
            Return False
        End If

        ' An existing folder such as "C:\Data" is rejected here. A path ending in a separator for
        ' a folder that does not exist falls through to the next check, where GetFileName returns
        ' an empty name.
        If Directory.Exists(filePath) = True Then
            MessageBox.Show("Browse File contains a folder path. Please select the actual CSV/Excel file.", "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Button2.Focus()
            Return False
        End If

        Dim file As String = System.IO.Path.GetFileName(filePath)
        If file.Trim() = "" Then
            MessageBox.Show("Unable to read file name from Browse File. Please select the actual CSV/Excel file again.", "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Button2.Focus()
            Return False
        End If

        If lblFlName.Text.Trim = "" Then lblFlName.Text = file
        Return True
    End Function

    Private Sub FrmPurImportSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under On Error Resume Next a failure in any step moves on to the next one, so the form
        ' still opens if the grid load or the connection fails.
        On Error Resume Next
        Dim pConnQry As New clsImportPurJasper
        Dim ar As New ArrayList

        LoadDataGried()
        Call dmBindSettingCombo()

        ' conUr stays open on the form and is the connection that the delete in Button1_Click runs
        ' on.
        conUr = pConnQry.dmGetPmsUrConnection(True)

        ' Each context-menu item with a blank AccessibleName receives its display Text as the
        ' AccessibleName.
        For I As Integer = 0 To CMS1.Items.Count - 1
            If CMS1.Items.Item(I).AccessibleName.Trim = "" Then CMS1.Items.Item(I).AccessibleName = CMS1.Items.Item(I).Text
        Next
    End Sub
    ''' <summary>Lists the saved settings (name, supplier) in dg, the "List Of Setting" panel.</summary>
    Private Sub LoadDataGried()
        dg.Rows.Clear()
        ' Rows are listed in sname order on a fresh connection obtained with the argument False,
        ' while the save and load paths use True.
        For Each r As DataRow In as_TableDataListInDataTable("select sname,pname from PurImportSetting order by sname", (New clsImportPurJasper).dmGetPmsUrConnection(False)).Rows
            dg.Rows.Add(r("sname").ToString, r("pname").ToString)
        Next
    End Sub

    Private Sub txtsettingnme_GotFocus(sender As Object, e As EventArgs) Handles txtsettingnme.GotFocus
        On Error Resume Next
        txtsettingnme.SelectAll()
        txtsettingnme.BackColor = Color.Lime
        lblDiscription.Text = " NOTE:- ENTER SETTING NAME FOR EXCEL/CSV FILE FORMAT."
    End Sub

    Private Sub txtsettingnme_KeyDown(sender As Object, e As KeyEventArgs) Handles txtsettingnme.KeyDown
        On Error Resume Next
        ' With a name entered, Escape moves on to txtpno. With an empty name it hides GroupBox4 if
        ' that group is visible, and otherwise moves to btnclose.
        If e.KeyCode = Keys.Escape Then
            If txtsettingnme.Text <> "" Then
                txtpno.Focus()
            Else
                If GroupBox4.Visible = True Then
                    GroupBox4.Visible = False
                Else
                    btnclose.Focus()
                End If
            End If
        End If
        ' F2 opens a selection window over the saved settings on its own ADODB connection built
        ' from common.ConStrUR, and that connection is closed once the window call returns.
        If e.KeyCode = Keys.F2 Then

            Dim vMsg As String
            Dim vQry As String
            Dim strView As String
            Dim vFormat As String
            Dim vSearch As String
            Dim vfontString As String
            Dim vtable As New DataTable
            Dim vSendviewQuery As String = String.Empty
            Dim objcon As New ADODB.Connection

            objcon.ConnectionString = common.ConStrUR
            objcon.Open()

            strView = "SETTING NAME, SUPPLIER NAME"
            vFormat = "3000,3000"
            vSearch = "1,1"
            vQry = "SELECT SNAME,PNAME FROM PURIMPORTSETTING ORDER BY SNAME"
            vfontString = "MS Sans Serif;10,0,0,0,1"
            vMsg = Sk_MultiColSelectionWindow(txtsettingnme, vQry, objcon, txtsettingnme, strView, vFormat, vSearch, 1, 0, Nothing, "SETTING SELECTION WINDOW", 1, 0, vQry, 1, txtsettingnme, "^d,^e,{f9},{f3},{f12},^w,%c", "", 0, "", 0, 0, False, vfontString)
            objcon.Close()
        End If
    End Sub

    Private Sub txtsettingnme_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsettingnme.KeyPress
        On Error Resume Next
        ' Lowercase letters a to z are turned into upper case before common.KeyF sees the key, so
        ' typed setting names are stored in upper case.
        If Asc(e.KeyChar) >= Asc("a") And Asc(e.KeyChar) <= Asc("z") Then e.KeyChar = UCase(e.KeyChar)
        common.KeyF(e)
    End Sub

    Private Sub txtsettingnme_LostFocus(sender As Object, e As EventArgs) Handles txtsettingnme.LostFocus
        On Error Resume Next
        txtsettingnme.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Every change to the name, whether a keystroke or a value filled in by the F2 window, repeats
    ''' the menu AccessibleName pass and calls FrmReadParametersetting.
    ''' </summary>
    Private Sub txtsettingnme_TextChanged(sender As Object, e As EventArgs) Handles txtsettingnme.TextChanged
        On Error Resume Next
        For I As Integer = 0 To CMS1.Items.Count - 1
            If CMS1.Items.Item(I).AccessibleName.Trim = "" Then CMS1.Items.Item(I).AccessibleName = CMS1.Items.Item(I).Text
        Next
        FrmReadParametersetting()
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim vSettingDelete As String
        ' Nothing happens when the setting name is blank, and a No answer cancels the delete.
        If Trim(txtsettingnme.Text) <> "" Then
            Dim Result1 As New System.Windows.Forms.DialogResult
            Result1 = MessageBox.Show("Are You Sure To Delete?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Result1 = Windows.Forms.DialogResult.No Then Exit Sub

            ' Single quotes are doubled before the name is placed in the SQL, so O'NEIL becomes
            ' 'O''NEIL'.
            vSettingDelete = ("delete from  PurImportSetting where sname = '" & txtsettingnme.Text.Replace("'", "''") & "'")
            ' Err is cleared first so that, under On Error Resume Next, Err.Number reflects only
            ' the result of RunQuery.
            Err.Clear()
            common.RunQuery(vSettingDelete, conUr)
            If Err.Number <> 0 Then
                MessageBox.Show(Err.Description, "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' After a successful delete the caption goes back to "&Accept", so the next save
            ' inserts a new row instead of updating one.
            ClearSettingFrm()
            btnaccept.Text = "&Accept"
        End If
    End Sub

End Class
