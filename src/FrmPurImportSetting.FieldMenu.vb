' Maps the columns of an import file, previewed in the dgfile grid, to purchase fields, and also
' chooses the supplier party for the import setting. A column is assigned a field in one of three
' ways: typing its 1-based number into a position text box, using a context-menu item, or picking
' from the cmbSel combo laid over the grid. A mapped column's numeric header gets " - label"
' appended and is shown green on white; unmapping strips the suffix and restores the default
' colours. Each position box keeps its last accepted column in its Tag so that column can be
' unmarked later. While mIsReadingSetting is set, the header marking is skipped so a saved setting
' can be loaded without prompts.
Imports System.Data.OleDb
Imports ADODB

Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form


    Private Sub QtyFreeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QtyFreeToolStripMenuItem.Click
        ' Each menu handler passes its menu item and the matching position text box to
        ' dmSelectFieldValuePosition, so all menu-driven mapping goes through that one routine.
        Call dmSelectFieldValuePosition(QtyFreeToolStripMenuItem, txtqtyfree)
    End Sub

    Private Sub MRPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MRPToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(MRPToolStripMenuItem, txtmrp)
    End Sub

    Private Sub SaleRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaleRateToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(SaleRateToolStripMenuItem, txtsalerate)
    End Sub

    Private Sub PurRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurRateToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(PurRateToolStripMenuItem, txtprate)
    End Sub

    Private Sub TradeRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TradeRateToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(TradeRateToolStripMenuItem, txttraderate)
    End Sub

    Private Sub InstRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstRateToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(InstRateToolStripMenuItem, txtinstrate)
    End Sub

    Private Sub SizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizeToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(SizeToolStripMenuItem, txtsize)
    End Sub

    Private Sub ColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(ColorToolStripMenuItem, txtcolor)
    End Sub

    Private Sub HSNCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HSNCodeToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(HSNCodeToolStripMenuItem, txthsncode)
    End Sub

    Private Sub TaxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(TaxToolStripMenuItem, txttax)
    End Sub

    Private Sub SDisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SDisToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(SDisToolStripMenuItem, txtSdisc)
    End Sub

    Private Sub DiscountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(DiscountToolStripMenuItem, txtdiscount)
    End Sub

    Private Sub DisPerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisPerToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(DisPerToolStripMenuItem, txtDisPer)
    End Sub

    Private Sub SchemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchemeToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(SchemeToolStripMenuItem, txtScheme)
    End Sub

    Private Sub ExpDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpDateToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(ExpDateToolStripMenuItem, txtExpdate)
    End Sub

    Private Sub TotalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(TotalToolStripMenuItem, txttotal)
    End Sub

    Private Sub GrossToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrossToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(GrossToolStripMenuItem, txtGross)
    End Sub

    Private Sub ProdTaxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProdTaxToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(ProdTaxToolStripMenuItem, txtProdTax)
    End Sub

    Private Sub ProdDiscToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProdDiscToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(ProdDiscToolStripMenuItem, txtProdDisc)
    End Sub

    Private Sub FreightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreightToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(FreightToolStripMenuItem, txtFreight)
    End Sub

    Private Sub FooterRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FooterRowToolStripMenuItem.Click
        Call dmSelectFieldValuePosition(FooterRowToolStripMenuItem, txtFooter)
    End Sub


    ''' <summary>
    ''' Returns True when the cell in column ind-1 of grid row 1 is blank, or holds text whose Val
    ''' is 0 (for example "abc" or "0"). A zero ind returns False at once. If the grid has fewer
    ''' than two rows, the loop never runs and the function returns its default False.
    ''' </summary>
    Private Function dmValidateGridRecordBeforeCreateSetting(ByVal ind As Integer) As Boolean
        Dim varCounter As Integer = 0
        If ind = 0 Then
            Return False
        End If

        Dim i As Integer = 0
        Dim idxSrNo As Integer = ind - 1

        ' DataGridView's indexer is (column, row), so every pass reads the same cell,
        ' dgfile(ind-1, 1). When that cell is not blank or zero, the counter passes 3 on the
        ' fourth pass and the function returns False.
        For i = 1 To (dgfile.Rows.Count - 1)
            varCounter = varCounter + 1
            If (dgfile(idxSrNo, 1).Value.ToString.Length > 0 And Val(dgfile(idxSrNo, 1).Value) = 0) Or (dgfile(idxSrNo, 1).Value.ToString.Trim = "") Then
                Return True
            Else
                If varCounter > 3 Then
                    Return False
                End If
            End If
        Next

    End Function

    Private Sub FrmPurImportSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape without Ctrl hides GroupBox4 when it is showing and returns focus to the
        ' setting-name box. Other keys are ignored here.
        If (e.KeyCode = Keys.Escape) = True And e.Control = False Then
            If GroupBox4.Visible Then
                GroupBox4.Visible = False
                txtsettingnme.Focus()
            End If
        End If
    End Sub

    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label45.Click
        Dim Ans As DialogResult
        Ans = Nothing
        ' Copying is offered only while the accept button reads "&Modify", which is the state for
        ' an existing setting.
        If btnaccept.Text = "&Modify" Then
            Ans = MessageBox.Show("Are You Sure To Copy Setting?", "PMS", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel clears both the entry and read state of the form but does not exit, so it
            ' still falls through into copy mode. Only No leaves the setting untouched.
            If Ans = Windows.Forms.DialogResult.Cancel Then
                Call ClearSettingFrm()
                Call ClearSettingFrmRead()
            ElseIf Ans = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Copy mode keeps the loaded field positions but turns the accept button back to
            ' "&Accept". It also clears the name, so the copy must be saved under a new name and
            ' supplier.
            copyFlag = True
            btnaccept.Text = "&Accept"
            Me.txtsettingnme.Clear()
            MessageBox.Show("Please Select Suplier And Change Setting Name.")
        End If
    End Sub

    ''' <summary>
    ''' Opens a multi-column picker of active parties: accounttype 2 with status 'Continue', sorted
    ''' by name. It writes the chosen name and code into txtParty and txtPcode, then re-validates
    ''' txtParty against the party table.
    ''' </summary>
    Sub dmLoadCompanyList()
        Dim selectedText As String
        Dim pcodelist As String
        Dim fieldheadlist As String
        Dim fieldnamelist As String
        Dim fieldsizelist As String
        Dim sizestr As String
        Dim XL As String
        XL = String.Empty
        pcodelist = String.Empty
        ' The leading comma gives nine header entries for the nine selected columns, the first
        ' (Pcode) having an empty caption. The two numeric lists below also have nine entries
        ' each, lined up with the columns.
        fieldheadlist = ",PARTY NAME,CITY,ADDRESS1,ADDRESS2,STATE,PINCODE,PHONE1,P.CODE"
        fieldnamelist = "1,3000,1500,2500,2500,1500,1000,1500,1000"
        fieldsizelist = "1,1,1,1,1,1,1,1,1"
        XL = "Select Party.Pcode As Pcode,Party.Pname As Party , Party.city As City,Party.Address1 As Ad1 , Party.Address2 As Ad2 ,Party.state As State ,Party.Pincode As Pin,Party.Phone1 As Ph1,Party.Pcode As Pcode1 From District Right Outer Join (Party Left Outer Join groupaccount on Party.accounttype = groupaccount.groupaccno) on Party.Partydistrict = District.Districtno  where accounttype = 2 and status ='Continue' Order By Party.Pname"
        pcodelist = "Select Party.Pcode As Pcode,Party.Pname As Party , Party.city As City,Party.Address1 As Ad1 , Party.Address2 As Ad2 ,Party.state As State ,Party.Pincode As Pin,Party.Phone1 As Ph1,Party.Pcode As Pcode1 From District Right Outer Join (Party Left Outer Join groupaccount on Party.accounttype = groupaccount.groupaccno) on Party.Partydistrict = District.Districtno  where accounttype = 2 and status ='Continue' Order By Party.Pname"
        sizestr = "MS Sans Serif;10,0,0,0,1"
        selectedText = Sk_MultiColSelectionWindow(txtParty, pcodelist, G_Con, txtPcode, fieldheadlist, fieldnamelist, fieldsizelist, 1, 0, Nothing, "PARTY SELECTION WINDOW", 1, 0, XL, 1, Nothing, "^d,^e,{f9},{f3},{f12},^w,%c", "", 0, "", 0, 0, False, sizestr)
        Call SK_Strvalidate(txtParty, txtPcode, "pcode", "pname", "party", G_Con, "")
    End Sub

    Private Sub FrmPurImportSetting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Errors in this handler are skipped silently, so a failure in any step just moves on to
        ' the next line.
        On Error Resume Next
        ' In edit mode, the supplier and name come from the saved setting, so no prefill or file
        ' prompt happens.
        If chkEditMode.Checked Then Exit Sub
        Dim fd As New OpenFileDialog
        ' A positive party code in lblPcode is copied into txtParty and checked against the party
        ' table. An unknown code blanks the box and exits before Button2 is clicked.
        If Val(lblPcode.Text) > 0 Then
            txtParty.Text = lblPcode.Text
            If Not SK_Strvalidate(txtParty, txtPcode, "Pcode", "pname", "[Party]", G_Con, "") Then
                txtParty.Text = ""
                Exit Sub
            End If
            ' The setting name is prefilled from the party's record (see dmAutoSettingName).
            txtsettingnme.Text = dmAutoSettingName(Val(lblPcode.Text))
        End If
        ' Button2's click runs last, after the party and name are set, both when a code was given
        ' and when none was.
        Button2.PerformClick()
    End Sub

    Private Sub txtParty_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.DoubleClick
        Call dmLoadCompanyList()

    End Sub

    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Enter in the party box opens the same picker as a double-click.
            Call dmLoadCompanyList()
        End If
    End Sub

    Private Sub txtParty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParty.Validating
        On Error Resume Next

        ' Setting e.Cancel keeps focus in the party box until its text validates against the party
        ' table.
        If Not SK_Strvalidate(txtParty, txtPcode, "Pcode", "pname", "[Party]", G_Con, "") Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds a default setting name: the first word of the party name, plus "_" and the first
    ''' available of these, in order: the first word of city, the first word of address1, the full
    ''' pincode, or the full bstno. If all four are blank, only the name's first word is returned. A
    ''' zero code or a code with no party row gives "".
    ''' </summary>
    Private Function dmAutoSettingName(ByVal pcode As Long) As String
        Dim qry As String = String.Empty
        Dim settingname As String = String.Empty
        Dim dt As New DataTable
        If pcode = 0 Then Return ""

        qry = "select pname,address1,city,pincode,bstno from party where pcode =" & pcode
        dt = as_TableDataListInDataTable(qry, con)
        If dt.Rows.Count > 0 Then
            ' IndexOf on the trimmed name gives the length of the first word. When there is no
            ' space it is -1, and the whole length is used instead. For example, "Shree Traders"
            ' in city "New Delhi" gives "Shree_New", and "ABC" with blank city and address1 "12
            ' Main Rd" gives "ABC_12".
            Dim s As Integer = dt.Rows(0)("pname").ToString.Trim.IndexOf(" ")
            ' The untrimmed length may exceed the trimmed text, but Mid simply stops at the end of
            ' the string.
            If s < 1 Then s = dt.Rows(0)("pname").ToString.Length
            settingname = Mid(dt.Rows(0)("pname").ToString.Trim, 1, s)

            If dt.Rows(0)("city").ToString.Trim <> "" Then
                s = dt.Rows(0)("city").ToString.Trim.IndexOf(" ")
                If s < 1 Then s = dt.Rows(0)("city").ToString.Length
                settingname = settingname & "_" & Mid(dt.Rows(0)("city").ToString.Trim, 1, s)
                Return settingname
            Else
                If dt.Rows(0)("address1").ToString.Trim <> "" Then
                    s = dt.Rows(0)("address1").ToString.Trim.IndexOf(" ")
                    If s < 1 Then s = dt.Rows(0)("address1").ToString.Length
                    settingname = settingname & "_" & Mid(dt.Rows(0)("address1").ToString.Trim, 1, s)
                    Return settingname
                Else
                    If dt.Rows(0)("pincode").ToString.Trim <> "" Then
                        ' Pincode and bstno are appended whole, not cut at a space. For example,
                        ' "ABC" with only pincode "110001" gives "ABC_110001".
                        settingname = settingname & "_" & dt.Rows(0)("pincode").ToString.Trim
                        Return settingname
                    Else
                        If dt.Rows(0)("bstno").ToString.Trim <> "" Then
                            settingname = settingname & "_" & dt.Rows(0)("bstno").ToString.Trim
                            Return settingname
                        Else
                            Return settingname
                        End If
                    End If
                End If
            End If
        Else
            Return ""
        End If
    End Function
#Region "Change Position of Grid Head Text as per Settings"

    ''' <summary>
    ''' Change Grid Head Caption as per column position filled.
    ''' </summary>
    ''' <param name="colPos">Column Position</param>
    ''' <param name="headText">Column Head Text</param>
    ''' <param name="txt">Position text box</param>
    ''' <param name="tp">0-> Position not accept zero, 1-> Position accept zero</param>
    ''' <returns>True-> Valid Position, False-> Invalid Position</returns>
    ''' <remarks></remarks>
    Public Function dmChangeGridHeadCaption(ByVal colPos As Integer, ByVal headText As String, _
                                            ByVal txt As TextBox, Optional ByVal tp As Integer = 0) As Boolean

        ' While a saved setting is being loaded, every position is accepted as is, with no checks
        ' or header changes.
        If mIsReadingSetting Then Return True

        'If the position box still has focus then exit.
        If txt.Focused Then Return True

        ' A zero position (blank or non-numeric text under Val) is rejected without a message.
        If colPos = 0 Then Return False

        'First check that some important position filled or not.
        If txtHeading.Text.Trim = "" And combofiletype.Text <> "EXCEL FILE" Then
            MessageBox.Show("Please first set heading pos.")
            txt.Text = ""
            txtHeading.Focus()
            Return False
        End If

        ' dmCheckValidPosition gets the 0-based column index. tp=1 lets it accept a zero position,
        ' as the summary above notes.
        If Not dmCheckValidPosition(colPos - 1, tp) Then
            If mInvalidPositionMessage.Trim <> "" Then
                MessageBox.Show(mInvalidPositionMessage, "PMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Please select valid position for " & headText & ".", "PMS", MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            End If
            'Find Old position number. Not acceptable position
            colPos = Val(txt.Tag)

            ' An invalid entry also unmarks the column this box had mapped before, as read from
            ' Tag. Since the text is then cleared, the field ends up unmapped. The range check
            ' guards against an empty or stale Tag.
            If colPos > 0 And colPos <= dgfile.Columns.Count Then
                'When Change grid head text then previous head should be removed
                dgfile.Columns(colPos - 1).HeaderText = Split(dgfile.Columns(colPos - 1).HeaderText, " - ")(0)

                dgfile.Columns(colPos - 1).HeaderCell.Style.BackColor = SystemColors.Control
                dgfile.Columns(colPos - 1).HeaderCell.Style.ForeColor = Color.Black
            End If
            txt.Text = ""
            Return False
        Else  ' Valid Position

            ' colPos 0 has already returned, so the Else below runs only for a negative position
            ' that passed the check. It unmarks the column held in Tag and clears the Tag.
            If colPos > 0 Then

                'Save the new grid head text number.
                txt.Tag = colPos

                ' A still-numeric header means the column is unmapped: "3" becomes "3 - Qty" in
                ' green. A header that already carries a label is stripped back to "3" and reset,
                ' so mapping onto a taken column toggles it off. Only this column is touched; the
                ' column in the old Tag keeps its marking.
                If IsNumeric(dgfile.Columns(colPos - 1).HeaderText) Then
                    dgfile.Columns(colPos - 1).HeaderText = dgfile.Columns(colPos - 1).HeaderText & " - " & headText

                    dgfile.Columns(colPos - 1).HeaderCell.Style.BackColor = Color.Green
                    dgfile.Columns(colPos - 1).HeaderCell.Style.ForeColor = Color.White
                Else
                    dgfile.Columns(colPos - 1).HeaderText = Split(dgfile.Columns(colPos - 1).HeaderText, " - ")(0)

                    dgfile.Columns(colPos - 1).HeaderCell.Style.BackColor = SystemColors.Control
                    dgfile.Columns(colPos - 1).HeaderCell.Style.ForeColor = Color.Black
                End If
            Else
                'Find Old position number
                colPos = Val(txt.Tag)
                'When Change grid head text then previous head should be removed
                dgfile.Columns(colPos - 1).HeaderText = Split(dgfile.Columns(colPos - 1).HeaderText, " - ")(0)

                dgfile.Columns(colPos - 1).HeaderCell.Style.BackColor = SystemColors.Control
                dgfile.Columns(colPos - 1).HeaderCell.Style.ForeColor = Color.Black

                txt.Tag = ""

            End If

            Return True

        End If

    End Function

    Private Sub ColumnPositionTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                    txtpno.LostFocus, txtpname.LostFocus, txtgroup.LostFocus, txtbatchno.LostFocus, txtqty.LostFocus, _
                    txtqtyfree.LostFocus, txtmrp.LostFocus, txtsalerate.LostFocus, txtprate.LostFocus, txttraderate.LostFocus, _
                    txtinstrate.LostFocus, txtsize.LostFocus, txtcolor.LostFocus, txthsncode.LostFocus, _
                    txttax.LostFocus, txtSdisc.LostFocus, txtdiscount.LostFocus, txtDisPer.LostFocus, txtScheme.LostFocus
        ' Errors raised by the caption update are ignored, so a bad Tag or index does not
        ' interrupt leaving the box.
        On Error Resume Next

        If Me.mIsReadingSetting Then Exit Sub
        Dim txt As TextBox = TryCast(sender, TextBox)

        If txt IsNot Nothing Then

            ' An emptied box is left as is here. Its column stays marked until it is unmarked
            ' through the grid's Delete key or another path.
            If txt.Text.Trim = "" Then Exit Sub

            ' Matches the box by name to its header label. Boxes passed tp=1 (qty, free qty, MRP,
            ' rates, discount and Dis%) accept a zero position. The Boolean result is not used.
            Select Case txt.Name
                Case txtpno.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Barcode", txt)

                Case txtpname.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Product Name", txt)

                Case txtgroup.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Group", txt)

                Case txtbatchno.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Batch No", txt)

                Case txtqty.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Qty", txt, 1)

                Case txtqtyfree.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Qty Free", txt, 1)

                Case txtmrp.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Mrp", txt, 1)

                Case txtsalerate.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Sale Rate", txt, 1)

                Case txtprate.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Pur Rate", txt, 1)

                Case txttraderate.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Trade Rate", txt, 1)

                Case txtinstrate.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "INST Rate", txt, 1)

                Case txtsize.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Size", txt)

                Case txtcolor.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Color", txt)

                Case txthsncode.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "HSN Code", txt)

                Case txttax.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Tax", txt)

                Case txtSdisc.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "S.Dis", txt)

                Case txtdiscount.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Discount", txt, 1)

                Case txtDisPer.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Dis%", txt, 1)

                Case txtScheme.Name
                    dmChangeGridHeadCaption(Val(txt.Text), "Scheme", txt)

            End Select

        End If

    End Sub
#End Region
#Region "Drop Down Box"
    ''' <summary>
    ''' Clicks on the column header row (RowIndex -1) are ignored. Otherwise the cmbSel combo is
    ''' sized to the clicked cell and shown over it.
    ''' </summary>
    Private Sub dgfile_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgfile.CellClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        ' Get the coordinates for the cell in the dataGridView control.

        Dim height As Integer = dgfile.CurrentCell.Size.Height
        Dim width As Integer = dgfile.CurrentCell.Size.Width
        ' Left is the cell's screen X minus its row's screen X, which is the cell's offset from
        ' the row start. For example, a cell at screen X 420 in a row starting at 300 gives Left
        ' 120. Top is taken straight from the cell's screen Y, one pixel higher.
        Dim xin As Integer = dgfile.PointToScreen(dgfile.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Location).X
        Dim yin As Integer = dgfile.PointToScreen(dgfile.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Location).Y
        Dim xout As Integer = dgfile.PointToScreen(dgfile.GetRowDisplayRectangle(e.RowIndex, False).Location).X
        Me.cmbSel.Left = xin - xout
        Me.cmbSel.Top = yin - 1
        Me.cmbSel.Width = width
        Me.cmbSel.Height = height
        Me.cmbSel.Visible = True
        Me.cmbSel.BringToFront()

    End Sub

    ''' <summary>
    ''' Moves the combo to follow the current cell as it changes by keyboard or code, but does not
    ''' make it visible. Only a click or Enter shows it.
    ''' </summary>
    Private Sub dgfile_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgfile.CellEnter
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        ' Get the coordinates for the cell in the dataGridView control.
        Dim height As Integer = dgfile.CurrentCell.Size.Height
        Dim width As Integer = dgfile.CurrentCell.Size.Width
        Dim xin As Integer = dgfile.PointToScreen(dgfile.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Location).X
        Dim yin As Integer = dgfile.PointToScreen(dgfile.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False).Location).Y
        Dim xout As Integer = dgfile.PointToScreen(dgfile.GetRowDisplayRectangle(e.RowIndex, False).Location).X
        Me.cmbSel.Left = xin - xout
        Me.cmbSel.Top = yin - 1
        Me.cmbSel.Width = width
        Me.cmbSel.Height = height
        Me.cmbSel.BringToFront()
    End Sub

    Private Sub dgfile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgfile.KeyDown
        ' Enter opens the combo's list for the current cell. Handled stops the grid from also
        ' moving down a row.
        If e.KeyCode = Keys.Enter Then
            Me.cmbSel.Visible = True
            Me.cmbSel.Focus()
            Me.cmbSel.DroppedDown = True
            e.Handled = True
        End If

        ' Delete unmaps the current column. Its 1-based number is compared with every TextBox in
        ' GroupBox2, and each box holding that number is cleared while the header is stripped of
        ' its label and reset. The boxes' Tags are left unchanged.
        If e.KeyCode = Keys.Delete Then
            Dim colpos As Integer
            colpos = dgfile.CurrentCell.ColumnIndex + 1
            Dim oCtl As Control
            For Each oCtl In Me.GroupBox2.Controls
                If TypeOf oCtl Is TextBox Then
                    If Val(oCtl.Text) = colpos Then
                        oCtl.Text = ""
                        dgfile.Columns(colpos - 1).HeaderText = Split(dgfile.Columns(colpos - 1).HeaderText, " - ")(0)
                        dgfile.Columns(colpos - 1).HeaderCell.Style.BackColor = SystemColors.Control
                        dgfile.Columns(colpos - 1).HeaderCell.Style.ForeColor = Color.Black
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub cmbSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSel.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' dmSetColumnPosition applies the combo's choice to the current column. The combo is
            ' closed and focus returned to the grid only when the date-format combo did not become
            ' visible. If it did, the drop-down and focus are left as they are.
            dmSetColumnPosition()
            If Me.cmbSelDtFormat.Visible = False Then
                Me.cmbSel.DroppedDown = False
                Me.cmbSel.SelectedValue = 0
                dgfile.Focus()
            End If

        End If
        ' Escape abandons the choice: it closes the list, resets the selection and returns focus
        ' to the grid without calling dmSetColumnPosition.
        If e.KeyCode = Keys.Escape Then
            Me.cmbSel.DroppedDown = False
            Me.cmbSel.SelectedValue = 0
            dgfile.Focus()
        End If
    End Sub
#End Region

End Class
