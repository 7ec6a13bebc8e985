' Lets the user map columns of a loaded purchase CSV/Excel grid (dgfile) to invoice fields, and
' checks that the chosen columns hold usable values. dmBindSettingCombo fills cmbSel with field
' codes 0 to 20. dmSetColumnPosition stores the current grid column, counted from 1, in the
' textbox that matches the selected code. dmCheckValidPosition scans data rows for numeric or
' expiry-date columns. The expiry check depends on ComboExp's text, which dmGetExpDateFormatNo and
' dmSetExpDateFormatText convert to and from format codes 0 to 7, and dmBuildExpDateString uses
' that code to rebuild a day/month/year string. lblNext and lblPrev step through a four-page help
' text, keeping the page number in both labels' Tag values.
Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    Public Sub dmBindSettingCombo()
        ' The columns are added without a type, so sno holds strings; the numeric comparisons on
        ' cmbSel.SelectedValue in dmSetColumnPosition work through late-bound conversion. Row 0
        ' with a blank name is the "no field" choice, which clears a mapping.
        Dim tb As New DataTable()
        tb.Columns.Add("sno")
        tb.Columns.Add("sname")
        tb.Rows.Add(0, "")
        tb.Rows.Add(1, "Bar Code(Pno)")
        tb.Rows.Add(2, "Product Name")
        tb.Rows.Add(3, "BatchNo")
        tb.Rows.Add(4, "Exp Date")
        tb.Rows.Add(5, "Quantity")
        tb.Rows.Add(6, "Qty Free")
        tb.Rows.Add(7, "MRP")
        tb.Rows.Add(8, "Pur Rate")
        tb.Rows.Add(9, "Sale Rate")
        tb.Rows.Add(10, "Trade Rate")
        tb.Rows.Add(11, "INST Rate")
        tb.Rows.Add(12, "Dis Per")
        tb.Rows.Add(13, "Scheme")
        tb.Rows.Add(14, "HSN Code")
        tb.Rows.Add(15, "Group")
        tb.Rows.Add(16, "Size")
        tb.Rows.Add(17, "Color")
        tb.Rows.Add(18, "Tax")
        tb.Rows.Add(19, "S.Dis")
        tb.Rows.Add(20, "Discount")
        cmbSel.DataSource = tb
        cmbSel.ValueMember = "sno"
        cmbSel.DisplayMember = "sname"
    End Sub

    Public Sub dmSetColumnPosition()
        ' Positions are stored counted from 1, so grid column index 4 is saved as 5. Each field
        ' keeps the number in both Tag and Text.
        Dim Cno As Integer = dgfile.CurrentCell.ColumnIndex + 1
        ' Each code from 1 to 20 matches the row with the same number in dmBindSettingCombo, so
        ' changing that list means changing this chain too.
        If cmbSel.SelectedValue <> 0 Then
            If cmbSel.SelectedValue = 1 Then
                txtpno.Tag = Cno
                txtpno.Text = Cno
            ElseIf cmbSel.SelectedValue = 2 Then
                txtpname.Tag = Cno
                txtpname.Text = Cno
            ElseIf cmbSel.SelectedValue = 3 Then
                txtbatchno.Tag = Cno
                txtbatchno.Text = Cno
            ElseIf cmbSel.SelectedValue = 4 Then
                ' With no expiry format chosen yet, the column is still recorded and the user is
                ' sent to pick a format. Once a format exists, the header is updated, passing 2,
                ' the value dmCheckValidPosition treats as the Exp. Date check.
                If Me.ComboExp.Text.Trim = "" Then
                    txtExpdate.Tag = Cno
                    txtExpdate.Text = Cno
                    dmShowExpDateFormatSelector()
                Else
                    txtExpdate.Tag = Cno
                    txtExpdate.Text = Cno
                    dmChangeGridHeadCaption(Cno, "Exp. Date", txtExpdate, 2)
                End If
            ElseIf cmbSel.SelectedValue = 5 Then
                txtqty.Tag = Cno
                txtqty.Text = Cno
            ElseIf cmbSel.SelectedValue = 6 Then
                txtqtyfree.Tag = Cno
                txtqtyfree.Text = Cno
            ElseIf cmbSel.SelectedValue = 7 Then
                txtmrp.Tag = Cno
                txtmrp.Text = Cno
            ElseIf cmbSel.SelectedValue = 8 Then
                txtprate.Tag = Cno
                txtprate.Text = Cno
            ElseIf cmbSel.SelectedValue = 9 Then
                txtsalerate.Tag = Cno
                txtsalerate.Text = Cno
            ElseIf cmbSel.SelectedValue = 10 Then
                txttraderate.Tag = Cno
                txttraderate.Text = Cno
            ElseIf cmbSel.SelectedValue = 11 Then
                txtinstrate.Tag = Cno
                txtinstrate.Text = Cno
            ElseIf cmbSel.SelectedValue = 12 Then
                txtDisPer.Tag = Cno
                txtDisPer.Text = Cno
            ElseIf cmbSel.SelectedValue = 13 Then
                txtScheme.Tag = Cno
                txtScheme.Text = Cno
            ElseIf cmbSel.SelectedValue = 14 Then
                txthsncode.Tag = Cno
                txthsncode.Text = Cno
            ElseIf cmbSel.SelectedValue = 15 Then
                txtgroup.Tag = Cno
                txtgroup.Text = Cno
            ElseIf cmbSel.SelectedValue = 16 Then
                txtsize.Tag = Cno
                txtsize.Text = Cno
            ElseIf cmbSel.SelectedValue = 17 Then
                txtcolor.Tag = Cno
                txtcolor.Text = Cno
            ElseIf cmbSel.SelectedValue = 18 Then
                txttax.Tag = Cno
                txttax.Text = Cno
            ElseIf cmbSel.SelectedValue = 19 Then
                txtSdisc.Tag = Cno
                txtSdisc.Text = Cno
            ElseIf cmbSel.SelectedValue = 20 Then
                txtdiscount.Tag = Cno
                txtdiscount.Text = Cno
            End If
        Else
            ' Choosing the blank entry removes the current column from whichever GroupBox2 textbox
            ' holds its number. Val of an empty box is 0 and Cno is at least 1, so unset boxes are
            ' never matched.
            For Each ctl As Control In Me.GroupBox2.Controls
                If TypeOf ctl Is TextBox Then
                    If Val(ctl.Text) = Cno Then
                        ctl.Text = ""
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Panel6 and Label59 are hidden and shown together, as one unit.
    ''' </summary>
    Private Sub Label63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label63.Click
        Panel6.Hide()
        Label59.Hide()
    End Sub

    Private Sub Label64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label64.Click
        Panel6.Show()
        Label59.Show()
    End Sub

    Private Sub lblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNext.Click
        ' Tags 3 and 0 mean the thank-you page is already showing, so another Next closes the help
        ' text by clearing it and sending it behind other controls.
        If lblNext.Tag = 0 And lblPrev.Tag = 3 Then
            lblQtpG.Text = ("")
            lblQtpG.SendToBack()
            Exit Sub
        End If
        ' Both Tags always move together and hold the page being shown. Next from 0 to 3 moves one
        ' page ahead, and at 3 it shows the thank-you text, resets lblNext.Tag to 0 and greys
        ' Next, which arms the close case above.
        If lblPrev.Tag = 0 Then
            lblPrev.Tag = 1
            lblNext.Tag = 1
            lblPrev.ForeColor = Color.Black
            lblNext.ForeColor = Color.Black
            lblQtpG.BringToFront()
            lblQtpG.Text = "Purchase Invoice File (CSV/Excel) Setting" & ControlChars.Cr & "You have to set position of record (CSV/EXCEL) in this setting window."
        ElseIf lblPrev.Tag = 1 Then
            lblPrev.Tag = 2
            lblNext.Tag = 2
            lblQtpG.BringToFront()
            lblQtpG.Text = "First of all , Please select valid CSV/Excel PURCHASE file that arrived from your company/supplier.Then below list will show " & ControlChars.Cr & " and in this list you have to identify valid position for each field(Product name, batch no, barcode, qty, free qty etc.)"
        ElseIf lblPrev.Tag = 2 Then
            lblPrev.Tag = 3
            lblNext.Tag = 3
            lblQtpG.BringToFront()
            lblQtpG.Text = "To Select positon just press enter key on list field and select valid field name then press enter key." & ControlChars.Cr & "To Remove position goto on list field position and press DELETE key."
        ElseIf lblPrev.Tag = 3 Then
            lblQtpG.Text = "***************** THANK YOU *********************"
            lblPrev.Tag = 3
            lblNext.Tag = 0
            lblNext.ForeColor = Color.DarkGray
        End If
    End Sub

    Private Sub lblPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrev.Click
        ' The text is cleared first, so a Prev click on page 0 matches no branch and just leaves
        ' the help area empty and sent back.
        lblQtpG.Text = ("")
        lblQtpG.SendToBack()
        If lblPrev.Tag = 1 Then
            lblPrev.Tag = 0
            lblNext.Tag = 0
            lblPrev.ForeColor = Color.DarkGray
            lblNext.ForeColor = Color.Black
            lblQtpG.BringToFront()
            lblQtpG.Text = "Purchase Invoice File (CSV/Excel) Setting" & ControlChars.Cr & "You have to set position of record (CSV/EXCEL) in this setting window."
        ElseIf lblPrev.Tag = 2 Then
            lblPrev.Tag = 1
            lblNext.Tag = 1
            lblQtpG.BringToFront()
            lblQtpG.Text = "First of all , Please select valid CSV/Excel PURCHASE file that arrived from your company/supplier.Then below list will show " & ControlChars.Cr & " and in this list you have to identify valid position for each field(Product name, batch no, barcode, qty, free qty etc.)"
        ElseIf lblPrev.Tag = 3 Then
            lblPrev.Tag = 2
            lblNext.Tag = 2
            lblQtpG.BringToFront()
            lblQtpG.Text = "To Select positon just press enter key on list field and select valid field name then press enter key." & ControlChars.Cr & "To Remove position goto on list field position and press DELETE key."
            lblNext.ForeColor = Color.Black
            lblPrev.ForeColor = Color.Black
        End If
    End Sub

    Private Function dmCheckValidPosition(ByVal colPos As Integer, ByVal tp As Integer) As Boolean
        ' The message is reset on every call, so callers can read it after a False result and find
        ' it empty after True.
        mInvalidPositionMessage = ""
        ' Code 0 skips all checks, including the column range check below.
        If tp = 0 Then Return True

        If colPos < 0 Or colPos >= dgfile.Columns.Count Then
            mInvalidPositionMessage = "Column " & (colPos + 1).ToString & " is outside the loaded file. Please select a column between 1 and " & dgfile.Columns.Count.ToString & "."
            Return False
        End If

        If tp = 1 Then
            ' Scanning begins at the row index typed in txtHeading. For example, "1" skips row 0,
            ' and an empty box starts at row 0.
            For i As Integer = Val(txtHeading.Text) To dgfile.Rows.Count - 1
                If dmShouldSkipSettingValidationRow(i) Then Continue For
                Dim fValue As String = Convert.ToString(dgfile.Rows(i).Cells(colPos).Value).Trim
                ' Blank cells are accepted, so a column is rejected only by a non-blank value that
                ' fails the test.
                If fValue = "" Then Continue For

                If IsNumeric(fValue) = False Then
                    mInvalidPositionMessage = "Column " & (colPos + 1).ToString & " is not valid for this numeric field." & ControlChars.CrLf & _
                        "Row " & (i + 1).ToString & " contains value """ & fValue & """." & ControlChars.CrLf & _
                        "Please select a column containing numeric values."
                    Return False
                End If
            Next
        End If

        If tp = 2 Then
            If Me.ComboExp.Text.Trim = "" Then
                mInvalidPositionMessage = "Please select Exp. Date format before selecting Exp. Date column."
                Return False
            End If

            For i As Integer = Val(txtHeading.Text) To dgfile.Rows.Count - 1
                If dmShouldSkipSettingValidationRow(i) Then Continue For
                Dim fValue As String = Convert.ToString(dgfile.Rows(i).Cells(colPos).Value).Trim
                If fValue = "" Then Continue For

                ' Dashes and slashes are removed before checking, so "10/10/2028" becomes
                ' "10102028" and is judged as eight digits.
                Dim dtNoText As String = fValue.Replace("-", "").Replace("/", "").Trim

                ' A 7-digit value is ambiguous between DMMYYYY and DDMYYYY, so the user is asked.
                ' Their answer rewrites ComboExp, making dmGetExpDateFormatNo return 6 or 7, so
                ' later 7-digit rows in the same scan are not asked again.
                If IsNumeric(dtNoText) = True And dtNoText.Length = 7 _
                    And dmGetExpDateFormatNo() <> 6 And dmGetExpDateFormatNo() <> 7 Then
                    If dmAskSevenDigitExpDateFormat(fValue) = False Then Return False
                End If

                If IsNumeric(dtNoText) = False Or dmIsValidExpDateLength(dtNoText, dmGetExpDateFormatNo()) = False Then
                    mInvalidPositionMessage = "Column " & (colPos + 1).ToString & " is not valid for Exp. Date." & ControlChars.CrLf & _
                        "Row " & (i + 1).ToString & " contains value """ & fValue & """." & ControlChars.CrLf & _
                        "Expected format: " & Me.ComboExp.Text & "."
                    Return False
                End If

                ' Slashed formats 3 to 5 fall through to the Else branch of dmBuildExpDateString,
                ' which returns an empty string and triggers the unsupported-format message below.
                Dim ExtractedDtNo As String = dmBuildExpDateString(dtNoText, dmGetExpDateFormatNo())

                If ExtractedDtNo = "" Then
                    mInvalidPositionMessage = "Unsupported Exp. Date format """ & Me.ComboExp.Text & """."
                    Return False
                End If

                ' IsDate judges the rebuilt day/month/year string under the current culture's date
                ' rules. For example, DDMMYYYY "31022028" becomes "31/02/2028" and fails.
                If IsDate(ExtractedDtNo) = False Then
                    mInvalidPositionMessage = "Column " & (colPos + 1).ToString & " is not valid for Exp. Date." & ControlChars.CrLf & _
                        "Row " & (i + 1).ToString & " contains value """ & fValue & """." & ControlChars.CrLf & _
                        "It does not match " & Me.ComboExp.Text & "."
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    Private Function dmAskSevenDigitExpDateFormat(ByVal rawDateValue As String) As Boolean
        Dim questionMsg As String = "Expiry value """ & rawDateValue & """ is 7 digits." & ControlChars.CrLf & ControlChars.CrLf & _
            "How should PMS read this value?" & ControlChars.CrLf & ControlChars.CrLf & _
            "Yes  = DMMYYYY, example 1012028 as 1/01/2028" & ControlChars.CrLf & _
            "No   = DDMYYYY, example 1012028 as 10/1/2028" & ControlChars.CrLf & _
            "Cancel = Do not set Exp. Date column"

        ' Button1 (Yes, meaning DMMYYYY) is the default, so pressing Enter picks that reading.
        Dim ans As DialogResult = MessageBox.Show(questionMsg, "Select Exp. Date Format", _
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If ans = Windows.Forms.DialogResult.Yes Then
            dmSetExpDateFormatText(6)
            Return True
        ElseIf ans = Windows.Forms.DialogResult.No Then
            dmSetExpDateFormatText(7)
            Return True
        Else
            mInvalidPositionMessage = "Exp. Date column was not set because 7 digit expiry format was not selected."
            Return False
        End If
    End Function

    Private Sub dmShowExpDateHelp()
        Dim helpMsg As String = "Exp Date: enter/select the CSV column, then choose the exact date format. For 7 digit dates like 1012028 use DMMYYYY for 1/01/2028 or DDMYYYY for 10/1/2028."
        Me.lblDiscription.Text = helpMsg
        Me.lblExpDateHelp.Text = "Step: select expiry column and choose format"
        Me.lblExpDateHelp.Visible = False
    End Sub

    Private Sub dmShowExpDateFormatSelector()
        ' The combo is made visible before Focus is called, because a hidden control cannot take
        ' focus. The message box is modal, so the list opens only after the user dismisses it.
        Me.ComboExp.Visible = True
        dmShowExpDateHelp()
        MessageBox.Show("Now select the Exp Date format shown in the CSV file." & ControlChars.CrLf & _
            "Example: 1012028 can be DMMYYYY = 1/01/2028 or DDMYYYY = 10/1/2028.", _
            "Select Exp Date Format", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.ComboExp.Focus()
        Me.ComboExp.DroppedDown = True
    End Sub

    Private Function dmGetExpDateFormatNo() As Integer
        ' Every prefix differs from the others, so the order of these checks does not change the
        ' result. Empty or unrecognized text returns 0, the same as DDMMYYYY.
        If Me.ComboExp.Text.StartsWith("DDMMYYYY") Then Return 0
        If Me.ComboExp.Text.StartsWith("YYYYMMDD") Then Return 1
        If Me.ComboExp.Text.StartsWith("MMDDYYYY") Then Return 2
        If Me.ComboExp.Text.StartsWith("DD/MM/YYYY") Then Return 3
        If Me.ComboExp.Text.StartsWith("YYYY/MM/DD") Then Return 4
        If Me.ComboExp.Text.StartsWith("MM/DD/YYYY") Then Return 5
        If Me.ComboExp.Text.StartsWith("DMMYYYY") Then Return 6
        If Me.ComboExp.Text.StartsWith("DDMYYYY") Then Return 7
        Return 0
    End Function

    ''' <summary>
    ''' These texts must keep the prefixes that dmGetExpDateFormatNo tests for, or the code will not
    ''' survive being written and read back. Codes outside 0 to 7 leave the text unchanged.
    ''' </summary>
    Private Sub dmSetExpDateFormatText(ByVal expFormNo As Integer)
        If expFormNo = 0 Then
            Me.ComboExp.Text = "DDMMYYYY - 10102028 = 10/10/2028"
        ElseIf expFormNo = 1 Then
            Me.ComboExp.Text = "YYYYMMDD - 20281010 = 10/10/2028"
        ElseIf expFormNo = 2 Then
            Me.ComboExp.Text = "MMDDYYYY - 10102028 = 10/10/2028"
        ElseIf expFormNo = 3 Then
            Me.ComboExp.Text = "DD/MM/YYYY"
        ElseIf expFormNo = 4 Then
            Me.ComboExp.Text = "YYYY/MM/DD"
        ElseIf expFormNo = 5 Then
            Me.ComboExp.Text = "MM/DD/YYYY"
        ElseIf expFormNo = 6 Then
            Me.ComboExp.Text = "DMMYYYY - 1012028 = 1/01/2028"
        ElseIf expFormNo = 7 Then
            Me.ComboExp.Text = "DDMYYYY - 1012028 = 10/1/2028"
        End If
    End Sub

    Private Function dmIsValidExpDateLength(ByVal dateStr As String, ByVal expFormNo As Integer) As Boolean
        ' Formats 6 and 7 also accept 8 digits, so files that mix 7- and 8-digit expiry values
        ' pass this length test.
        If expFormNo = 6 Or expFormNo = 7 Then
            Return (dateStr.Length = 7 Or dateStr.Length = 8)
        Else
            Return dateStr.Length = 8
        End If
    End Function

    Private Function dmBuildExpDateString(ByVal dateStr As String, ByVal expFormNo As Integer) As String
        ' An 8-digit value under format 6 or 7 is read as DDMMYYYY. For example, "10102028"
        ' becomes "10/10/2028".
        If (expFormNo = 6 Or expFormNo = 7) And dateStr.Length = 8 Then
            Return Mid(dateStr, 1, 2) & "/" & Mid(dateStr, 3, 2) & "/" & Mid(dateStr, 5, 4)
        ElseIf expFormNo = 0 Then
            Return Mid(dateStr, 1, 2) & "/" & Mid(dateStr, 3, 2) & "/" & Mid(dateStr, 5, 4)
        ElseIf expFormNo = 1 Then
            ' YYYYMMDD "20281231" becomes "31/12/2028". Every branch outputs day/month/year.
            Return Mid(dateStr, 7, 2) & "/" & Mid(dateStr, 5, 2) & "/" & Mid(dateStr, 1, 4)
        ElseIf expFormNo = 2 Then
            ' MMDDYYYY "12312028" swaps its first two pairs to give "31/12/2028".
            Return Mid(dateStr, 3, 2) & "/" & Mid(dateStr, 1, 2) & "/" & Mid(dateStr, 5, 4)
        ElseIf expFormNo = 6 Then
            ' DMMYYYY "1012028" splits 1, 01, 2028 to give "1/01/2028". Under DDMYYYY in the next
            ' branch, the same digits split 10, 1, 2028 to give "10/1/2028".
            Return Mid(dateStr, 1, 1) & "/" & Mid(dateStr, 2, 2) & "/" & Mid(dateStr, 4, 4)
        ElseIf expFormNo = 7 Then
            Return Mid(dateStr, 1, 2) & "/" & Mid(dateStr, 3, 1) & "/" & Mid(dateStr, 4, 4)
        Else
            Return ""
        End If
    End Function

    Private Function dmShouldSkipSettingValidationRow(ByVal rowIndex As Integer) As Boolean
        ' Indexes outside the grid, the grid's blank new-entry row, and grids with no columns are
        ' all skipped rather than checked.
        If rowIndex < 0 Or rowIndex >= dgfile.Rows.Count Then Return True
        If dgfile.Rows(rowIndex).IsNewRow Then Return True
        If dgfile.Columns.Count = 0 Then Return True

        Dim firstCol As String = Convert.ToString(dgfile.Rows(rowIndex).Cells(0).Value).Trim.ToUpper
        ' Rows whose first cell is "H" or "F", in any case, are left out of validation.
        If firstCol = "H" Or firstCol = "F" Then Return True

        Return False
    End Function

    Private Sub cmbSelDtFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelDtFormat.SelectedIndexChanged
        ' Entry 0 of cmbSelDtFormat is ignored. The other entries map one place lower in ComboExp,
        ' so index 3 selects ComboExp index 2.
        If cmbSelDtFormat.SelectedIndex = 0 Then Exit Sub
        ComboExp.SelectedIndex = cmbSelDtFormat.SelectedIndex - 1
    End Sub

    Private Sub cmbSelDtFormat_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelDtFormat.Enter
        cmbSelDtFormat.DroppedDown = True
    End Sub

    Private Sub cmbSelDtFormat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSelDtFormat.KeyDown
        ' Enter and Escape both just hide this picker and hand focus back to cmbSel. Any selection
        ' has already been applied by SelectedIndexChanged.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            cmbSelDtFormat.Visible = False
            cmbSel.Focus()
        End If
    End Sub

    Private Sub txtsno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsno.TextChanged
        ' Every edit to txtsno, including each keystroke, reruns FrmReadParametersetting.
        FrmReadParametersetting()
    End Sub

    Private Sub txtParty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged

    End Sub

    Private Sub cmbSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSel.SelectedIndexChanged
        If cmbSel.SelectedIndex > 0 Then

        End If
    End Sub
End Class
