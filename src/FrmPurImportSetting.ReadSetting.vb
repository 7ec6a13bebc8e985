' Loads and clears a purchase-import column-position setting on this form. FrmReadParametersetting
' looks up one PurImportSetting row by the typed setting name. It wipes the fields through
' ClearSettingFrmRead, then fills each position box, the file name and the date-format combos from
' that row. ClearSettingFrm resets the whole form, including the name and file name, for a new
' entry. mIsReadingSetting is True only while a read is in progress, and copyFlag changes both the
' clear step and the read.
Imports System.Data.OleDb
Imports System.Management

Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike ClearSettingFrmRead, this also blanks the setting name and file name, and it ignores
    ''' copyFlag. txtPcode and txtParty are left as they are. Focus returns to the name box so a new
    ''' setting can be typed.
    ''' </summary>
    Public Sub ClearSettingFrm()
        ' Any failing assignment is skipped and the remaining fields are still cleared.
        On Error Resume Next
        txtsettingnme.Text = ""
        combofiletype.Text = ""
        txtHeading.Text = ""
        txtpno.Text = ""
        txtpname.Text = ""
        txtgroup.Text = ""
        txtbatchno.Text = ""
        txtqty.Text = ""
        txtmrp.Text = ""
        txtsalerate.Text = ""
        txtprate.Text = ""
        txtsize.Text = ""
        txtcolor.Text = ""
        txthsncode.Text = ""
        txttax.Text = ""
        txtSupplier.Text = ""
        txtaddress.Text = ""
        txtcity.Text = ""
        ComboState.SelectedValue = 0
        txtgstin.Text = ""
        txttotal.Text = ""
        txtGross.Text = ""
        txtSdisc.Text = ""
        txtdiscount.Text = ""
        txtScheme.Text = ""
        txtDisPer.Text = ""
        txtinvno.Text = ""
        txtFileName.Text = ""
        txtFooter.Text = ""
        txtProdTax.Text = ""
        txtProdDisc.Text = ""
        txtFreight.Text = ""
        txtCashdisc.Text = ""
        txtExcise.Text = ""
        txtqtyfree.Text = ""
        txtExpdate.Text = ""
        ComboExp.Text = ""
        txttraderate.Text = ""
        txtinstrate.Text = ""
        txtinvdate.Text = ""
        ComboInvdateformat.Text = ""
        Button1.Enabled = False
        txtsettingnme.Focus()


    End Sub
    ''' <summary>
    ''' Clears the fields before a stored setting is loaded. The setting name and txtFileName are
    ''' kept, because the read that follows uses them.
    ''' </summary>
    Public Sub ClearSettingFrmRead()
        On Error Resume Next
        ' In copy mode the current values are kept, so they can be saved under a new name.
        If copyFlag = True Then Exit Sub
        combofiletype.Text = ""
        txtHeading.Text = ""
        txtpno.Text = ""
        txtpname.Text = ""
        txtgroup.Text = ""
        txtbatchno.Text = ""
        txtqty.Text = ""
        txtmrp.Text = ""
        txtsalerate.Text = ""
        txtprate.Text = ""
        txtsize.Text = ""
        txtcolor.Text = ""
        txthsncode.Text = ""
        txttax.Text = ""
        txtSupplier.Text = ""
        txtaddress.Text = ""
        txtcity.Text = ""
        ComboState.SelectedValue = 0
        txtgstin.Text = ""
        txttotal.Text = ""
        txtGross.Text = ""
        txtSdisc.Text = ""
        txtdiscount.Text = ""
        txtScheme.Text = ""
        txtFooter.Text = ""
        txtProdTax.Text = ""
        txtProdDisc.Text = ""
        txtFreight.Text = ""
        txtCashdisc.Text = ""
        txtExcise.Text = ""
        txtDisPer.Text = ""
        txtinvno.Text = ""
        txtqtyfree.Text = ""
        txtExpdate.Text = ""
        ComboExp.Text = ""
        txttraderate.Text = ""
        txtinstrate.Text = ""
        txtinvdate.Text = ""
        ComboInvdateformat.Text = ""
        Button1.Enabled = False
        lblFlName.Text = ""
        ' Each menu item's text is reset from its AccessibleName and its check mark is removed,
        ' which undoes any per-column marking from a previous load.
        For i As Integer = 0 To CMS1.Items.Count - 1
            CMS1.Items(i).Text = CMS1.Items(i).AccessibleName
            DirectCast(CMS1.Items(i), ToolStripMenuItem).Checked = False
        Next

    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a column that is missing or cannot be assigned is skipped and
    ''' loading goes on. mIsReadingSetting is therefore cleared at the end on every path, including
    ''' the early copy exit.
    ''' </summary>
    Public Function FrmReadParametersetting()
        On Error Resume Next
        mIsReadingSetting = True
        Dim SSQL As String
        Dim dt As New DataTable
        conUr = obj.dmGetPmsUrConnection(False)
        Dim Invdateformat As Object
        Dim ExpDateformat As Object
        Dim varA1 As System.Windows.Forms.DialogResult
        ' Single quotes are doubled so names like O'Neil become O''Neil and stay inside the SQL
        ' literal.
        SSQL = "select * from PurImportSetting where sname = '" & txtsettingnme.Text.Replace("'", "''") & "'"
        dt = as_TableDataListInDataTable(SSQL, conUr)
        If dt.Rows.Count > 0 Then
            ' A matching row in copy mode means the new name is already taken, so nothing is
            ' loaded.
            If copyFlag = True Then
                MessageBox.Show("This Setting Already Exist, Please Enter Other Name.")
                mIsReadingSetting = False
                Exit Function
            End If
            ClearSettingFrmRead()
            ' The file name is set first because the label and the Button2_Click call with "R"
            ' both depend on it. The position fields are filled only after that call.
            txtFileName.Text = dt.Rows(0)("fileName")
            lblFlName.Text = System.IO.Path.GetFileName(txtFileName.Text.Trim)
            Button2_Click(Button2, Nothing, "R")
            Button1.Enabled = True
            txtHeading.Text = dt.Rows(0)("headPos")
            txtpno.Text = dt.Rows(0)("barcodePos")
            txtpname.Text = dt.Rows(0)("prdNamePos")
            txtgroup.Text = dt.Rows(0)("groupPos")
            txtbatchno.Text = dt.Rows(0)("batchPos")
            txtqty.Text = dt.Rows(0)("qtyPos")
            txtmrp.Text = dt.Rows(0)("mrpPos")
            txtsalerate.Text = dt.Rows(0)("saleRatePos")
            txtprate.Text = dt.Rows(0)("purRatePos")
            txtsize.Text = dt.Rows(0)("sizePos")
            txtcolor.Text = dt.Rows(0)("colorPos")
            txthsncode.Text = dt.Rows(0)("hsnPos")
            txttax.Text = dt.Rows(0)("taxPos")
            txtSdisc.Text = dt.Rows(0)("sdisPos")
            txtdiscount.Text = dt.Rows(0)("disPos")
            txtScheme.Text = dt.Rows(0)("schemePos")
            txtFooter.Text = dt.Rows(0)("footerPos")
            txtFreight.Text = dt.Rows(0)("freightPos")
            txtCashdisc.Text = dt.Rows(0)("cashDisPos")
            txtExcise.Text = dt.Rows(0)("excisePos")
            txtDisPer.Text = dt.Rows(0)("disPerPos")
            txtinvno.Text = dt.Rows(0)("invnoPos")
            txtqtyfree.Text = dt.Rows(0)("freeQtyPos")
            txttraderate.Text = dt.Rows(0)("tradeRatePos")
            txtinstrate.Text = dt.Rows(0)("instRatePos")
            txtinvdate.Text = dt.Rows(0)("invDatePos")
            txtPcode.Text = dt.Rows(0)("pcode")
            txtParty.Text = dt.Rows(0)("pname")
            Invdateformat = dt.Rows(0)("invDateFormat")
            ExpDateformat = dt.Rows(0)("expDateFormat")
            ' Switches the accept button to modify mode, since the setting already exists.
            btnaccept.Text = "&Modify"
            ' The stored code maps to a format string, for example 3 gives "DD/MM/YYYY". Codes
            ' outside 0 to 5 leave the combo blank, as ClearSettingFrmRead set it.
            If Invdateformat = 0 Then
                ComboInvdateformat.Text = "DDMMYYYY"
            ElseIf Invdateformat = 1 Then
                ComboInvdateformat.Text = "YYYYMMDD"
            ElseIf Invdateformat = 2 Then
                ComboInvdateformat.Text = "MMDDYYYY"
            ElseIf Invdateformat = 3 Then
                ComboInvdateformat.Text = "DD/MM/YYYY"
            ElseIf Invdateformat = 4 Then
                ComboInvdateformat.Text = "YYYY/MM/DD"
            ElseIf Invdateformat = 5 Then
                ComboInvdateformat.Text = "MM/DD/YYYY"
            End If
            dmSetExpDateFormatText(ExpDateformat)
            txtExpdate.Text = dt.Rows(0)("expDatePos")
        End If
        ' This repeats the mapping outside the If, so it also runs when no row matched. In that
        ' case Invdateformat is an unset Object. The late-bound comparison treats it as 0, so the
        ' combo gets "DDMMYYYY".
        If Invdateformat = 0 Then
            ComboInvdateformat.Text = "DDMMYYYY"
        ElseIf Invdateformat = 1 Then
            ComboInvdateformat.Text = "YYYYMMDD"
        ElseIf Invdateformat = 2 Then
            ComboInvdateformat.Text = "MMDDYYYY"
        ElseIf Invdateformat = 3 Then
            ComboInvdateformat.Text = "DD/MM/YYYY"
        ElseIf Invdateformat = 4 Then
            ComboInvdateformat.Text = "YYYY/MM/DD"
        ElseIf Invdateformat = 5 Then
            ComboInvdateformat.Text = "MM/DD/YYYY"
        End If
        dmSetExpDateFormatText(ExpDateformat)
        mIsReadingSetting = False
    End Function
End Class
