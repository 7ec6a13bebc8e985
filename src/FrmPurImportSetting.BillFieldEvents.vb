Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

#Region "Controls's --GotFocus, KeyPress, LostFocus, TextChanged Events"

    ''' <summary>
    ''' Most column-position boxes in this part follow the same trio as the city box. GotFocus
    ''' selects the text, paints the box Lime, shows a hint and clears TNo. KeyPress passes the key
    ''' to KeyF and then to the digit filter. LostFocus paints the box White again. The footer box
    ''' is the exception to this pattern.
    ''' </summary>
    Private Sub txtcity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcity.GotFocus
        ' With Resume Next, each later step still runs if an earlier one raises, so the hint text
        ' is shown even when SelectAll or the colour change fails.
        On Error Resume Next
        ' Selecting all on entry means the first digit typed replaces the stored position instead
        ' of appending to it, so "3" becomes "5" rather than "35". The field's LostFocus handler
        ' turns the Lime background back to White.
        Me.txtcity.SelectAll()
        txtcity.BackColor = Color.Lime
        ' Positions are 1-based: column 1 is entered as 1, column 2 as 2.
        lblDiscription.Text = " Enter City No's Column position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        ' Entering any column box leaves TNo at 0. The test only skips the write when TNo already
        ' holds 0, so the result is the same as assigning 0 every time.
        If TNo <> 0 Then TNo = 0
    End Sub

    ''' <summary>
    ''' The digit filter needs this event's KeyPressEventArgs. KeyDown and KeyUp supply
    ''' KeyEventArgs, which has no KeyChar to rewrite.
    ''' </summary>
    Private Sub txtcity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcity.KeyPress
        On Error Resume Next
        ' KeyF receives the keystroke before the digit filter can rewrite it.
        KeyF(e)
        ' When this line finishes, e.KeyChar holds the original digit, Backspace or Enter, or else
        ' Chr(0).
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    ''' <summary>
    ''' Only the colour is undone here. The hint in lblDiscription stays until another box's
    ''' GotFocus handler replaces it.
    ''' </summary>
    Private Sub txtcity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcity.LostFocus
        On Error Resume Next
        txtcity.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Edits to this field trigger nothing; only S.Disc and Scheme react to text changes.
    ''' </summary>
    Private Sub txtcity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcity.TextChanged
        Exit Sub
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the city box, with its own hint text. The box holds the
    ''' column number where the GSTIN sits, not the GSTIN itself.
    ''' </summary>
    Private Sub txtgstin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtgstin.GotFocus
        On Error Resume Next
        Me.txtgstin.SelectAll()
        txtgstin.BackColor = Color.Lime
        lblDiscription.Text = " Enter GSTIN No's Column position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtgstin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtgstin.KeyPress
        On Error Resume Next
        KeyF(e)
        ' Letters typed here are blanked by the filter, so a GSTIN value pasted by key cannot be
        ' entered, only a column number.
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtgstin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtgstin.LostFocus
        On Error Resume Next
        txtgstin.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Returning at once means typing here never labels a grid header. txtgstin is not listed in
    ''' ColumnPositionTextBox_LostFocus either, so leaving the box does not label one. The same
    ''' holds for the city, address, total, gross, product tax, product discount, freight, cash
    ''' discount, excise and footer boxes.
    ''' </summary>
    Private Sub txtgstin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtgstin.TextChanged
        Exit Sub
    End Sub

    Private Sub txtaddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaddress.GotFocus
        On Error Resume Next
        Me.txtaddress.SelectAll()
        txtaddress.BackColor = Color.Lime
        lblDiscription.Text = " Enter Address's Column position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtaddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaddress.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtaddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaddress.LostFocus
        On Error Resume Next
        txtaddress.BackColor = Color.White
    End Sub

    Private Sub txtaddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaddress.TextChanged
        Exit Sub
    End Sub

    ''' <summary>
    ''' The total box follows the column-box pattern. Its hint asks for a 1-based column number.
    ''' </summary>
    Private Sub txttotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttotal.GotFocus
        On Error Resume Next
        Me.txttotal.SelectAll()
        txttotal.BackColor = Color.Lime
        lblDiscription.Text = "Enter Total No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txttotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttotal.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    ''' <summary>
    ''' Unlike most of its neighbours, this LostFocus has no On Error Resume Next, so an exception
    ''' while setting the colour is not suppressed.
    ''' </summary>
    Private Sub txttotal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttotal.LostFocus
        txttotal.BackColor = Color.White
    End Sub

    Private Sub txttotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttotal.TextChanged

        Exit Sub
    End Sub
    ''' <summary>
    ''' The gross box follows the same pattern as the total box, with only the hint text changed.
    ''' </summary>
    Private Sub txtGross_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGross.GotFocus
        On Error Resume Next
        Me.txtGross.SelectAll()
        txtGross.BackColor = Color.Lime
        lblDiscription.Text = "Enter Gross No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtGross_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGross.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtGross_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGross.LostFocus
        On Error Resume Next
        txtGross.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Returning at once means a new gross position does not touch the grid headers from this
    ''' event.
    ''' </summary>
    Private Sub txtGross_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGross.TextChanged
        Exit Sub

    End Sub
    ''' <summary>
    ''' Although it is named TextBox1, this handler is wired to txtFileName. It only sets the hint.
    ''' It does no SelectAll, colour change or TNo reset for the file box.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.GotFocus
        On Error Resume Next
        lblDiscription.Text = " NOTE:- CLICK ON BROWSE BUTTON AND CHOOSE THE FILE ONLY EXCEL FILE OR CSV FILE."
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileName.KeyPress
        On Error Resume Next
        ' Only KeyF runs for the file name box, so letters and path characters are accepted.
        KeyF(e)
    End Sub

    ''' <summary>
    ''' Typing or pasting a path runs no code in this handler.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged

    End Sub

    ''' <summary>
    ''' Entering the supplier combo does not clear TNo, unlike the column boxes.
    ''' </summary>
    Private Sub txtSupplier_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.GotFocus
        On Error Resume Next
        Me.txtSupplier.SelectAll()
        txtSupplier.BackColor = Color.Lime
        lblDiscription.Text = " NOTE:- PLEASE SELECT SUPPLIER NAME."

    End Sub
    Private Sub txtSupplier_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSupplier.KeyPress
        On Error Resume Next
        ' No digit filter runs on the supplier combo, so names can be typed into it.
        KeyF(e)
    End Sub

    ''' <summary>
    ''' No On Error Resume Next here, so an error while restoring the colour is not suppressed.
    ''' </summary>
    Private Sub txtSupplier_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.LostFocus
        Me.txtSupplier.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Fills the supplier's state from party.statecode each time a supplier is picked.
    ''' </summary>
    Private Sub txtSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.SelectedIndexChanged
        On Error Resume Next

        ' A SelectedValue of 0 skips the lookup and leaves the state combo as it was.
        If txtSupplier.SelectedValue <> 0 Then
            ' The pcode is appended as a bare number. For SelectedValue 12 the query reads "select
            ' statecode from party where pcode=12".
            Dim sql As String = "select statecode from party where pcode=" & txtSupplier.SelectedValue
            ' tbl starts as an empty table. If the lookup raises an error, On Error Resume Next
            ' carries on and the row check sees 0 rows, so the state is left unchanged.
            Dim tbl As New DataTable
            tbl = as_TableDataListInDataTable(sql, con)
            ' If the party table returns several rows, only the first row's statecode is used.
            If tbl.Rows.Count > 0 Then
                ' StateCode is the ValueMember set in dmBindState, so this selects a state only
                ' after that binding has run.
                ComboState.SelectedValue = tbl.Rows(0)(0).ToString

            Else


            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the error mode is set in this method, so calling it changes no state.
    ''' </summary>
    Private Sub dmBindCompany()
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' This digit filter is shared by every column-position field. It works by rewriting KeyChar in
    ''' place, so it must be called from the KeyPress event, before the box handles the key.
    ''' </summary>
    Private Function KeyValidateOnlyNumber(ByVal Intkeyvalue As System.Windows.Forms.KeyPressEventArgs) As Integer
        On Error Resume Next
        ' The function never assigns its own name, so it returns the Integer default 0 on every
        ' call. Its only effect is the change it makes to KeyChar.
        Dim AllowLetter As String

        ' The list has twelve characters: ten digits, Backspace and Enter. Tab (Chr(9)), Escape
        ' (Chr(27)) and control combinations such as Ctrl+C (Chr(3)) are not in it, so they are
        ' also turned into Chr(0).
        AllowLetter = "0123456789" & Chr(8) & Chr(13)

        ' InStr returns 0 when the key is not in AllowLetter. The key is then replaced by Chr(0),
        ' so the text box does not insert it. Digits, Backspace (Chr(8)) and Enter (Chr(13)) pass
        ' unchanged, so typing "1" then "a" leaves "1".
        If InStr(AllowLetter, Intkeyvalue.KeyChar) = 0 Then Intkeyvalue.KeyChar = Chr(0)

    End Function

#End Region

    ''' <summary>
    ''' This method has no Handles clause, so its declaration attaches it to no event. The same is
    ''' true of dgfile_CellMouseDoubleClick, dgfile_RowsAdded, GroupBox7_Enter, GroupBox4_Enter,
    ''' lblDiscription_Click and GroupBox8_Enter below.
    ''' </summary>
    Private Sub dgfile_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Product tax follows the column-box pattern, with a hint asking for its 1-based column.
    ''' </summary>
    Private Sub txtProdTax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdTax.GotFocus
        On Error Resume Next
        Me.txtProdTax.SelectAll()
        txtProdTax.BackColor = Color.Lime
        lblDiscription.Text = "Enter Product Tax No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtProdTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProdTax.KeyPress
        On Error Resume Next
        KeyF(e)
        ' Only digits, Backspace and Enter survive, so a position such as "12" can be typed but
        ' "1a" ends up as "1".
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtProdTax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdTax.LostFocus
        On Error Resume Next
        txtProdTax.BackColor = Color.White
    End Sub

    Private Sub txtProdTax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdTax.TextChanged
        Exit Sub
    End Sub

    ''' <summary>
    ''' Product discount follows the same pattern as product tax.
    ''' </summary>
    Private Sub txtProdDisc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdDisc.GotFocus
        On Error Resume Next
        Me.txtProdDisc.SelectAll()
        txtProdDisc.BackColor = Color.Lime
        lblDiscription.Text = "Enter Product Discount No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtProdDisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProdDisc.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtProdDisc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdDisc.LostFocus
        On Error Resume Next
        txtProdDisc.BackColor = Color.White
    End Sub

    Private Sub txtProdDisc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdDisc.TextChanged
        Exit Sub
    End Sub

    ''' <summary>
    ''' Freight follows the column-box pattern. Its position is a column number like the others.
    ''' </summary>
    Private Sub txtFreight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreight.GotFocus
        On Error Resume Next
        Me.txtFreight.SelectAll()
        txtFreight.BackColor = Color.Lime
        lblDiscription.Text = "Enter Freight No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtFreight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreight.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtFreight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreight.LostFocus
        On Error Resume Next
        txtFreight.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Cash discount follows the column-box pattern, with the selected text replaced by the first
    ''' key typed.
    ''' </summary>
    Private Sub txtCashdisc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashdisc.GotFocus
        On Error Resume Next
        Me.txtCashdisc.SelectAll()
        txtCashdisc.BackColor = Color.Lime
        lblDiscription.Text = "Enter Cash Discount No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtCashdisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCashdisc.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtCashdisc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashdisc.LostFocus
        On Error Resume Next

        txtCashdisc.BackColor = Color.White
    End Sub

    Private Sub txtCashdisc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashdisc.TextChanged
        Exit Sub
    End Sub

    ''' <summary>
    ''' Excise follows the column-box pattern.
    ''' </summary>
    Private Sub txtExcise_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExcise.GotFocus
        On Error Resume Next
        Me.txtExcise.SelectAll()
        txtExcise.BackColor = Color.Lime
        lblDiscription.Text = "Enter Excise No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtExcise_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExcise.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtExcise_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExcise.LostFocus
        On Error Resume Next
        txtExcise.BackColor = Color.White
    End Sub

    Private Sub txtExcise_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExcise.TextChanged
        Exit Sub

    End Sub

    ''' <summary>
    ''' Entering S.Disc selects its text, so typing a new number fires TextChanged.
    ''' dmChangeGridHeadCaption returns early while this box has focus.
    ''' </summary>
    Private Sub txtSdisc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSdisc.GotFocus
        On Error Resume Next
        Me.txtSdisc.SelectAll()
        txtSdisc.BackColor = Color.Lime
        lblDiscription.Text = "Enter S.Disc No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtSdisc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSdisc.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    ''' <summary>
    ''' ColumnPositionTextBox_LostFocus also handles txtSdisc.LostFocus. Leaving this box therefore
    ''' restores White and, when the text is not blank, labels column Val(text) with "S.Dis".
    ''' </summary>
    Private Sub txtSdisc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSdisc.LostFocus
        On Error Resume Next
        txtSdisc.BackColor = Color.White
    End Sub

    Private Sub txtSdisc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSdisc.TextChanged
        ' Only S.Disc and Scheme pass their value on to the grid heading. Val reads the leading
        ' digits, so "" gives 0 and "7" gives 7. CInt overflows above 2147483647 (for example
        ' eleven nines), and On Error Resume Next then skips the call.
        On Error Resume Next
        ' While the user types, txtSdisc has focus, so dmChangeGridHeadCaption returns True at its
        ' focus check and changes nothing. This call only relabels a header when the text changes
        ' while another control has focus. It also returns early while mIsReadingSetting is set.
        dmChangeGridHeadCaption(CInt(Val(txtSdisc.Text)), "S.Dis", txtSdisc, 0)
    End Sub

    ''' <summary>
    ''' Discount follows the column-box pattern, with its own hint text.
    ''' </summary>
    Private Sub txtdiscount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdiscount.GotFocus
        On Error Resume Next
        Me.txtdiscount.SelectAll()
        txtdiscount.BackColor = Color.Lime
        lblDiscription.Text = "Enter Discount No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtdiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdiscount.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    ''' <summary>
    ''' ColumnPositionTextBox_LostFocus also runs for this box. It labels the column "Discount" and
    ''' passes tp = 1 to the position check.
    ''' </summary>
    Private Sub txtdiscount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdiscount.LostFocus
        On Error Resume Next
        txtdiscount.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Scheme follows the column-box pattern.
    ''' </summary>
    Private Sub txtScheme_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheme.GotFocus
        On Error Resume Next
        Me.txtScheme.SelectAll()
        txtScheme.BackColor = Color.Lime
        lblDiscription.Text = "Enter Scheme No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then TNo = 0
    End Sub

    Private Sub txtScheme_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScheme.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim Ch As Object = KeyValidateOnlyNumber(e)
    End Sub

    ''' <summary>
    ''' The shared LostFocus handler also runs here. It labels column Val(text) with "Scheme" and
    ''' uses the default tp of 0.
    ''' </summary>
    Private Sub txtScheme_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheme.LostFocus
        On Error Resume Next
        txtScheme.BackColor = Color.White
    End Sub

    Private Sub txtScheme_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScheme.TextChanged
        ' This mirrors the S.Disc handler with the caption "Scheme"; an empty box passes position
        ' 0.
        On Error Resume Next
        ' Suppose position 4 is accepted and header "4" is still a bare number. The header then
        ' becomes "4 - Scheme", white on green. If the header already carried a label, it is reset
        ' to "4" instead.
        dmChangeGridHeadCaption(CInt(Val(txtScheme.Text)), "Scheme", txtScheme, 0)
    End Sub

    ''' <summary>
    ''' The footer box selects its text and is highlighted like the column boxes, but it holds a row
    ''' number.
    ''' </summary>
    Private Sub txtFooter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooter.GotFocus
        On Error Resume Next
        Me.txtFooter.SelectAll()
        txtFooter.BackColor = Color.Lime
        ' The footer is a row number, not a column, and entering this field does not reset TNo.
        lblDiscription.Text = "Enter Footer No's  Row Position located  in your Excel file e.i.  If Row(1) then Enter 1 or Row(2) then Enter 2."
    End Sub

    Private Sub txtFooter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFooter.KeyPress
        On Error Resume Next
        ' Unlike the column fields, KeyValidateOnlyNumber is not called here, so non-digit keys
        ' are not blocked by it.
        KeyF(e)
    End Sub

    ''' <summary>
    ''' The footer box is not in the shared LostFocus list, so its row number never labels a grid
    ''' header.
    ''' </summary>
    Private Sub txtFooter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooter.LostFocus
        On Error Resume Next
        txtFooter.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Returning at once means a changed footer row has no effect on the grid from this event.
    ''' </summary>
    Private Sub txtFooter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooter.TextChanged
        Exit Sub

    End Sub
    Private Sub dgfile_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Private Sub dgfile_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)

    End Sub

    Private Sub GroupBox7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label16.Click

    End Sub

    Private Sub Label17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label17.Click

    End Sub

    Private Sub Label18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label18.Click

    End Sub

    Private Sub Label19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label19.Click

    End Sub

    ''' <summary>
    ''' One empty handler serves Label20, Label38 and Label43, so clicks on any of them do nothing.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label20.Click, Label38.Click, Label43.Click

    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter

    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click, Label36.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub Label23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label23.Click

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label14.Click

    End Sub

    Private Sub Label15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label15.Click

    End Sub

    Private Sub Label24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label24.Click

    End Sub

    Private Sub Label25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label25.Click, Label37.Click

    End Sub

    Private Sub Label26_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label26.Click, Label40.Click

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub Label30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label30.Click

    End Sub

    Private Sub Label22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label22.Click

    End Sub


    Private Sub Label21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label21.Click

    End Sub

    Private Sub Label27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label27.Click

    End Sub

    Private Sub Label28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label28.Click

    End Sub

    Private Sub Label29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label29.Click

    End Sub

    Private Sub Label31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label31.Click

    End Sub

    Private Sub Label32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label32.Click

    End Sub

    Private Sub GroupBox6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox6.Enter

    End Sub

    Private Sub lblDiscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub StatusStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

    End Sub

    Private Sub GroupBox4_Enter_1(sender As Object, e As EventArgs) Handles GroupBox4.Enter

    End Sub

    Private Sub GroupBox4_LostFocus(sender As Object, e As EventArgs) Handles GroupBox4.LostFocus
        ' The panel hides itself as soon as it loses focus; clicking PictureBox2 hides it as well.
        GroupBox4.Visible = False
    End Sub

    Private Sub dg_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellContentClick

    End Sub

    ''' <summary>
    ''' Only the error mode is set, so double-clicking a cell in dg does nothing.
    ''' </summary>
    Private Sub dg_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellDoubleClick
        On Error Resume Next

    End Sub

    Private Sub dg_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEnter
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Enter is tested but the branch is empty and e.Handled stays False. The grid's own Enter
    ''' handling still runs, unlike dgfile, whose KeyDown marks Enter as handled.
    ''' </summary>
    Private Sub dg_KeyDown(sender As Object, e As KeyEventArgs) Handles dg.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Enter Then

        End If
    End Sub

    Private Sub dg_LostFocus(sender As Object, e As EventArgs) Handles dg.LostFocus


    End Sub



    ''' <summary>
    ''' Entering the state combo does not clear TNo, and its hint asks for a choice, not a position.
    ''' </summary>
    Private Sub ComboState_GotFocus(sender As Object, e As EventArgs) Handles ComboState.GotFocus
        On Error Resume Next
        ' On a ComboBox, SelectAll selects its edit text, so typing replaces the state name shown.
        Me.ComboState.SelectAll()
        ComboState.BackColor = Color.Lime
        lblDiscription.Text = " Select Supplier State."
    End Sub
    ''' <summary>
    ''' Loads StateMaster into ComboState, showing StateName and using StateCode as the value that
    ''' the supplier lookup sets.
    ''' </summary>
    Private Sub dmBindState()
        ' Any error in the query or the binding is skipped, which leaves ComboState as it was.
        On Error Resume Next

        ' dt starts empty, so an error in the query leaves Rows.Count at 0 and the binding is
        ' skipped.
        Dim dt As New DataTable
        Dim sqlstr As String = ""
        sqlstr = " select StateName, StateCode from StateMaster"
        ' The helper's table replaces the empty one. Its columns StateName and StateCode are the
        ' names bound below.
        dt = as_TableDataListInDataTable(sqlstr, con)
        ' With no StateMaster rows the combo is not bound at all and keeps whatever list it
        ' already had.
        If dt.Rows.Count > 0 Then

            Dim dr As DataRow
            ' NewRow builds a row with dt's columns, every field DBNull, but does not add it. With
            ' three states in StateMaster, the combo ends up with four entries, the blank one
            ' first.
            dr = dt.NewRow()
            ' A blank row at index 0 becomes the first combo entry, so the list can show no state.
            ' Its StateCode is DBNull.
            dt.Rows.InsertAt(dr, 0)
            ' Setting DataSource binds the combo to dt. ValueMember and DisplayMember then name
            ' columns of that same table.
            ComboState.DataSource = dt
            ComboState.ValueMember = "StateCode"
            ComboState.DisplayMember = "StateName"

        Else


        End If

    End Sub

    ''' <summary>
    ''' Only KeyF runs here, so letters can be typed to find a state name.
    ''' </summary>
    Private Sub ComboState_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboState.KeyPress
        On Error Resume Next
        KeyF(e)

    End Sub

    ''' <summary>
    ''' No On Error Resume Next here, so an error while restoring the colour is not suppressed.
    ''' </summary>
    Private Sub ComboState_LostFocus(sender As Object, e As EventArgs) Handles ComboState.LostFocus
        ComboState.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Changing the state runs no code, so a state picked by hand does not change the supplier.
    ''' </summary>
    Private Sub ComboState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboState.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' This hides the panel like Escape on the form, but it does not move focus to txtsettingnme.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        On Error Resume Next

        GroupBox4.Visible = False
    End Sub
End Class
