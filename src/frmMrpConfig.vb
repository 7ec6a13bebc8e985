''' <summary>
''' Edits named import layouts stored as parameter2 rows tagged 'MRPRATEUPDATE' with FieldValue1 =
''' 1. In each row, FieldName1 holds the plan name and FIELDVALUE3 holds the file type, the header
''' count and the column positions joined with colons. Typing a plan name, or picking one from the
''' F2 grid, looks the name up. When a row exists, FIELDVALUE3 is split back into the boxes and the
''' accept button is captioned "&amp;Modify"; otherwise the boxes are cleared and it becomes
''' "&amp;Accept". dmSaveSetting reads that caption to choose between UPDATE and INSERT, so any code
''' that sets the plan text also decides how the next save behaves.
''' </summary>
Public Class frmMrpConfig
    ''' <summary>
    ''' Used only by dmFillRecord, which takes its empty settings table from this object before
    ''' reading the XML file into it.
    ''' </summary>
    Dim obj As New clsImportPurJasper
    ''' <summary>
    ''' Each box turns lime with its text selected on focus and back to white on LostFocus, so the
    ''' active field stands out during keyboard entry.
    ''' </summary>
    Private Sub txtPlan_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlan.GotFocus

        On Error Resume Next
        txtPlan.SelectAll()
        txtPlan.BackColor = Color.Lime

    End Sub

    ''' <summary>
    ''' Escape walks back out. With a plan entered it moves to the item code box. With none it first
    ''' hides the plan grid, and only a second Escape moves to Close.
    ''' </summary>
    Private Sub txtPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlan.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Escape Then
            If Not txtPlan.Text = "" Then
                txtPno.Focus()
            Else
                If GroupBox4.Visible Then
                    GroupBox4.Visible = False
                Else
                    btnclose.Focus()
                End If

            End If

        End If
        ' F2 opens the plan picker and refills the grid by hand from each plan row that has the
        ' tag and FieldValue1 = 1. Rows are added one by one rather than bound, so the grid is
        ' emptied and unbound before each fill to avoid stale rows.
        If e.KeyCode = Keys.F2 Then
            GroupBox4.Visible = True
            Dim sql As String
            Dim dt As New DataTable

            sql = "select * from parameter2 where FieldValue1=1 and FiledValue2='MRPRATEUPDATE'"
            dt = as_TableDataListInDataTable(sql, con)
            dg.Rows.Clear()
            dg.DataSource = Nothing
            If dt.Rows.Count > 0 Then
                For idx As Integer = 0 To dt.Rows.Count - 1
                    dg.Rows.Add()
                    dg.Item(0, idx).Value = dt.Rows(idx)("FieldName1").ToString()
                    ' Column 1 shows FieldValue1 through Val; the query only returns rows where it
                    ' equals 1.
                    dg.Item(1, idx).Value = Val(dt.Rows(idx)("FieldValue1")).ToString
                Next
                ' Focus moves to the grid only when at least one plan exists, so the grid's own
                ' Escape and cell double-click handlers take over.
                dg.Focus()
            End If
        End If

    End Sub

    Private Sub txtPlan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlan.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub txtPno_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPno.GotFocus
        On Error Resume Next
        txtPno.SelectAll()
        txtPno.BackColor = Color.Lime

    End Sub

    Private Sub txtPno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPno.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub txtPname_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPname.GotFocus
        On Error Resume Next
        txtPname.SelectAll()
        txtPname.BackColor = Color.Lime

    End Sub

    Private Sub txtPname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPname.KeyPress
        On Error Resume Next
        On Error Resume Next
        ' Unlike the other position boxes, the description position also accepts commas, so a
        ' value such as 3,4 can be entered. Every other key except Backspace and Enter is blanked
        ' before KeyF sees it.
        Dim LegalChar As String = "0123456789," & vbBack & vbCr
        If InStr(LegalChar, e.KeyChar) = 0 Then
            e.KeyChar = ""
        End If
        KeyF(e)
    End Sub

    Private Sub txtMrp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMrp.GotFocus
        On Error Resume Next
        txtMrp.SelectAll()
        txtMrp.BackColor = Color.Lime

    End Sub

    Private Sub txtMrp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMrp.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub txtRate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.GotFocus
        On Error Resume Next
        txtRate.SelectAll()
        txtRate.BackColor = Color.Lime

    End Sub

    Private Sub txtRate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub txtVat_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVat.GotFocus
        On Error Resume Next
        txtVat.SelectAll()
        txtVat.BackColor = Color.Lime

    End Sub

    Private Sub txtHsncode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHsncode.GotFocus
        On Error Resume Next
        txtHsncode.SelectAll()
        txtHsncode.BackColor = Color.Lime

    End Sub

    Private Sub txtVat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVat.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub
    ''' <summary>
    ''' Clears every input box, including the plan name. Clearing txtPlan fires txtPlan_TextChanged,
    ''' which re-runs the lookup for an empty name and sets the accept caption from its result.
    ''' </summary>
    Private Sub dmClearForm()
        On Error Resume Next
        txtPlan.Text = ""
        ComboFiletype.Text = ""
        txtnoHeader.Text = ""
        txtPname.Text = ""
        txtPno.Text = ""
        txtMrp.Text = ""
        txtRate.Text = ""
        txtVat.Text = ""
        txtHsncode.Text = ""
        txtnoHeader.Text = ""
        txtBatchNo.Text = ""
    End Sub


    ''' <summary>
    ''' Checks the required boxes in order (item code, header count, plan, description, MRP),
    ''' focuses the first empty one and stops. Rate, VAT, HSN and batch may be empty and are stored
    ''' as empty fields.
    ''' </summary>
    Private Sub dmSaveSetting()
        Dim dtTable As New DataTable
        Dim itmCode, itmName, itmMrp, itmRate, itNoHeader, itmVat, InsQry, filetype, itmHsncode, itmBatchNo As String
        If txtPno.Text.Trim = "" Then
            MessageBox.Show("Please enter Item Code Position.")
            txtPno.Focus()
            Exit Sub
        End If
        If txtnoHeader.Text.Trim = "" Then
            MessageBox.Show("Please Enter No of Header Position.")
            txtnoHeader.Focus()
            Exit Sub
        End If
        If txtPlan.Text.Trim = "" Then
            MessageBox.Show("Please enter plan name.")
            txtPlan.Focus()
            Exit Sub
        End If
        If txtPname.Text.Trim = "" Then
            MessageBox.Show("Please enter Item Desc. Position.")
            txtPname.Focus()
            Exit Sub
        End If
        If txtMrp.Text.Trim = "" Then
            MessageBox.Show("Please enter MRP Position.")
            txtMrp.Focus()
            Exit Sub
        End If
        InsQry = ""
        Try
            Dim fieldValue3 As String
            ' Nine fields in a fixed order, the same order the loaders split on. For example, file
            ' type EXCEL FILE, header 1, code 2, description 3, MRP 4 and the rest empty gives
            ' "EXCEL FILE:1:2:3:4::::". A colon typed inside any box would add a field and shift
            ' every later position when read back.
            fieldValue3 = Trim(ComboFiletype.Text) & ":" & Trim(txtnoHeader.Text) & ":" & Trim(txtPno.Text) & ":" & Trim(txtPname.Text) & ":" & Trim(txtMrp.Text) & ":" & Trim(txtRate.Text) & ":" & Trim(txtVat.Text) & ":" & Trim(txtHsncode.Text) & ":" & Trim(txtBatchNo.Text) & ""
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()
            ' The button caption, set by the plan lookup or the grid pick, is the only thing that
            ' decides update versus insert.
            If btnaccept.Text = "&Modify" Then
                ' OleDb parameters are positional, so the AddWithValue calls must follow the order
                ' of the ? marks: here the value comes first and then the plan name, the reverse
                ' of the insert.
                InsQry = "update parameter2 set FIELDVALUE3=? where FieldName1=? and FieldValue1=1 and FiledValue2='MRPRATEUPDATE'"
                cmd.Parameters.AddWithValue("@FieldValue3", fieldValue3)
                cmd.Parameters.AddWithValue("@FieldName1", Trim(txtPlan.Text))
            Else
                InsQry = "insert into parameter2(FieldName1, FieldValue1, FiledValue2, FIELDVALUE3)" & "Values(?,1,'MRPRATEUPDATE',?)"
                cmd.Parameters.AddWithValue("@FieldName1", Trim(txtPlan.Text))
                cmd.Parameters.AddWithValue("@FieldValue3", fieldValue3)
                ' The form is cleared before the insert runs, but the parameters already hold the
                ' trimmed strings, so the entered values are still stored. The clear also resets
                ' the caption through txtPlan_TextChanged.
                dmClearForm()
            End If
            cmd.CommandText = InsQry
            cmd.Connection = con
            cmd.ExecuteNonQuery()
            MessageBox.Show("Setting saved successfully.")

        Catch ex As Exception
            ' Any exception from building or running the command ends here with only this message;
            ' the exception detail is not shown.
            MessageBox.Show("Setting Not saved")
        End Try

    End Sub


    ''' <summary>
    ''' Returns True when pos equals the trimmed text of the item code, VAT or description box,
    ''' skipping the box whose Name equals txt so a box never matches itself. Callers pass
    ''' Val(text), so a number's string form is compared with raw text. With MRP "03" and item code
    ''' "3", Val gives 3 and the duplicate is reported. With item code "03" and MRP "3", nothing
    ''' matches.
    ''' </summary>
    Private Function dmValidateFieldPos(ByVal pos As String, ByVal txt As String) As Boolean
        On Error Resume Next
        If txtPno.Text.Trim = pos And Not txtPno.Name = txt Then
            Return True
        End If
        If txtVat.Text.Trim = pos And Not txtVat.Name = txt Then
            Return True
        End If
        If txtPname.Text.Trim = pos And Not txtPname.Name = txt Then
            Return True
        End If
        Return False
    End Function


    Private Sub txtPno_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPno.TextChanged
    End Sub

    ''' <summary>
    ''' When a filled item code box is left, a position already used by VAT or description brings a
    ''' warning and focus back here; an empty box is not checked.
    ''' </summary>
    Private Sub txtPno_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPno.Leave
        On Error Resume Next
        If Not txtPno.Text.Trim = "" Then
            If dmValidateFieldPos(Val(txtPno.Text), txtPno.Name) Then
                MessageBox.Show("Duplicate position can not accept.")
                txtPno.Focus()
            End If
        End If
    End Sub

    Private Sub txtPname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPname.Leave

    End Sub

    ''' <summary>
    ''' MRP's own name is passed, but MRP is not among the compared boxes, so its value is only
    ''' checked against item code, VAT and description.
    ''' </summary>
    Private Sub txtMrp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMrp.Leave
        On Error Resume Next
        If Not txtMrp.Text.Trim = "" Then
            If dmValidateFieldPos(Val(txtMrp.Text), txtMrp.Name) Then
                MessageBox.Show("Duplicate position can not accept.")
                txtMrp.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Escape here only hides lstPlan; focus does not move.
    ''' </summary>
    Private Sub txtRate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRate.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.Escape Then
            lstPlan.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Same duplicate check as the MRP box, against the item code, VAT and description boxes.
    ''' </summary>
    Private Sub txtRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.Leave
        On Error Resume Next
        If Not txtRate.Text.Trim = "" Then
            If dmValidateFieldPos(Val(txtRate.Text), txtRate.Name) Then
                MessageBox.Show("Duplicate position can not accept.")
                txtRate.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyF runs first, then the digit filter blanks anything other than a digit, Backspace or
    ''' Enter; the returned value is not used.
    ''' </summary>
    Private Sub txtHsncode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHsncode.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim res As Object = KeyValidateOnlyNumber1(e)

    End Sub
    ''' <summary>
    ''' Also wired to the HSN box's Leave, but both events check the VAT box's text, so leaving the
    ''' HSN box re-checks VAT rather than HSN.
    ''' </summary>
    Private Sub txtVat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVat.Leave, txtHsncode.Leave
        On Error Resume Next
        If Not txtVat.Text.Trim = "" Then
            If dmValidateFieldPos(Val(txtVat.Text), txtVat.Name) Then
                MessageBox.Show("Duplicate position can not accept.")
                txtVat.Focus()
            End If
        End If

    End Sub

    Private Sub frmMrpConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Loads the chosen plan from the XML settings file and hides the list; lstPlan_KeyDown runs
    ''' the same steps on Enter.
    ''' </summary>
    Private Sub lstPlan_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        txtPlan.Text = lstPlan.Items.Item(lstPlan.SelectedIndex)
        dmFillRecord(txtPlan.Text.Trim)
        lstPlan.Visible = False
    End Sub

    Private Sub lstPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            txtPlan.Text = lstPlan.Items.Item(lstPlan.SelectedIndex)
            dmFillRecord(txtPlan.Text.Trim)
            lstPlan.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Reads plan settings from PMS-IE\MRP_Settings.xml under the startup folder into the table
    ''' from obj. It matches the plan name case-insensitively and stops at the first match. If the
    ''' file is missing or no row matches, the form stays cleared with focus on the plan box.
    ''' </summary>
    Private Sub dmFillRecord(ByVal planName As String)
        On Error Resume Next
        Dim dtTable As New DataTable
        dmClearForm()
        dtTable = obj.dmPrepareMrpSettingDatatable
        If IO.File.Exists(Application.StartupPath & "\PMS-IE\MRP_Settings.xml") Then
            dtTable.ReadXml(Application.StartupPath & "\PMS-IE\MRP_Settings.xml")
            If dtTable.Rows.Count > 0 Then
                For Each row As DataRow In dtTable.Rows
                    If row("plan").ToString.ToUpper = planName.ToUpper Then
                        ' Setting txtPlan fires txtPlan_TextChanged, which fills the boxes from
                        ' the database first. The assignments below then overwrite code,
                        ' description, MRP, rate and VAT with the XML values, and the other boxes
                        ' keep what the database gave them.
                        txtPlan.Text = row("plan")
                        txtPno.Text = row("itmCode")
                        txtPname.Text = row("itmName")
                        txtMrp.Text = row("itmMrp")
                        txtRate.Text = row("itmRate")
                        txtVat.Text = row("itmVat")
                        Exit For
                    End If
                Next
            End If
        End If
        txtPlan.Focus()

    End Sub

    Private Sub lstPlan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtPlan_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlan.LostFocus
        On Error Resume Next
        txtPlan.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Runs on every change to the plan text, whether typed or set by code, and queries the
    ''' database each time.
    ''' </summary>
    Private Sub txtPlan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlan.TextChanged
        On Error Resume Next
        Dim sql As String
        Dim dt As New DataTable
        ' Apostrophes are doubled inside the SQL literal, so a plan named A'B is sent as 'A''B'.
        sql = "select * from parameter2 where FieldName1='" & Replace(Trim(txtPlan.Text), "'", "''") & "' and FiledValue2='MRPRATEUPDATE' and FieldValue1=1"
        dt = as_TableDataListInDataTable(sql, con)
        If dt.Rows.Count > 0 Then
            Dim fieldValue3 As String = dt.Rows(0)("FIELDVALUE3").ToString
            ' Index 0 is the file type, kept as stored (e.g. "EXCEL FILE"), and each later index
            ' maps to the box in the save order.
            Dim column() As String = Split(fieldValue3.Trim, ":")
            Dim i As Integer

            ' Each index maps to one box. A stored string with fewer than nine fields leaves the
            ' remaining boxes with their earlier text.
            For i = 0 To column.Length
                If i = 0 Then
                    ComboFiletype.Text = column(i).ToString
                ElseIf i = 1 Then
                    txtnoHeader.Text = column(i)
                ElseIf i = 2 Then
                    txtPno.Text = column(i)
                ElseIf i = 3 Then
                    txtPname.Text = column(i)
                ElseIf i = 4 Then
                    txtMrp.Text = column(i)
                ElseIf i = 5 Then
                    txtRate.Text = column(i)
                ElseIf i = 6 Then
                    txtVat.Text = column(i)
                ElseIf i = 7 Then
                    txtHsncode.Text = column(i)
                ElseIf i = 8 Then
                    txtBatchNo.Text = column(i)
                End If

            Next
            ' Marks the plan as existing so the next save updates it.
            btnaccept.Text = "&Modify"
        Else
            ' No stored plan has this name, so the next save inserts. The layout boxes are cleared
            ' while the plan text being typed is kept.
            btnaccept.Text = "&Accept"
            ClearAll()
        End If


    End Sub
    ''' <summary>
    ''' Clears the layout boxes but not the plan name, because it is called from txtPlan_TextChanged
    ''' while the user is typing. The HSN box is also left as it is.
    ''' </summary>
    Private Sub ClearAll()
        On Error Resume Next
        ComboFiletype.Text = ""
        txtnoHeader.Text = ""
        txtPno.Text = ""
        txtPname.Text = ""
        txtMrp.Text = ""
        txtRate.Text = ""
        txtVat.Text = ""
        txtBatchNo.Text = ""

    End Sub

    ''' <summary>
    ''' Deletes every row with this plan name and the MRPRATEUPDATE tag, without the FieldValue1 = 1
    ''' filter the lookups use. The form is cleared only on success; a failure shows nothing.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dtTable As New DataTable
        Dim DelQry As String
        Dim cmd As New OleDb.OleDbCommand
        Dim blFlg As Boolean = False
        Try
            DelQry = "delete from parameter2 where FieldName1=? and FiledValue2='MRPRATEUPDATE'"
            cmd = New OleDb.OleDbCommand(DelQry, con)
            cmd.Parameters.AddWithValue("@FieldName1", Trim(txtPlan.Text))
            cmd.ExecuteNonQuery()
            blFlg = True
        Catch ex As Exception
            blFlg = False
        End Try
        If blFlg Then
            MessageBox.Show("Record deleted successfully.")
            dmClearForm()
            txtPlan.Focus()
        End If
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        On Error Resume Next
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saving goes entirely through dmSaveSetting, whose own Try handles database errors.
    ''' </summary>
    Private Sub btnaccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaccept.Click
        On Error Resume Next
        dmSaveSetting()
    End Sub

    ''' <summary>
    ''' Loads the double-clicked plan by the name in the current row's first cell, then closes the
    ''' picker.
    ''' </summary>
    Private Sub dg_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellContentDoubleClick
        On Error Resume Next
        Dim sql As String
        Dim dt As New DataTable
        sql = "select * from parameter2 where FieldName1='" & Replace(CStr(dg.CurrentRow.Cells(0).Value), "'", "''") & "' and FiledValue2='MRPRATEUPDATE' and FieldValue1=1"
        dt = as_TableDataListInDataTable(sql, con)
        If dt.Rows.Count > 0 Then
            ' Setting txtPlan already triggers txtPlan_TextChanged, which fills the boxes and
            ' caption from the same row; the split below repeats that fill.
            txtPlan.Text = dt.Rows(0)("FieldName1").ToString
            Dim fieldValue3 As String = dt.Rows(0)("FIELDVALUE3").ToString
            Dim column() As String = Split(fieldValue3.Trim, ":")
            Dim i As Integer

            For i = 0 To column.Length
                If i = 0 Then
                    ComboFiletype.Text = column(i).ToString
                ElseIf i = 1 Then
                    txtnoHeader.Text = column(i)
                ElseIf i = 2 Then
                    txtPno.Text = column(i)
                ElseIf i = 3 Then
                    txtPname.Text = column(i)
                ElseIf i = 4 Then
                    txtMrp.Text = column(i)
                ElseIf i = 5 Then
                    txtRate.Text = column(i)
                ElseIf i = 6 Then
                    txtVat.Text = column(i)
                ElseIf i = 7 Then
                    txtHsncode.Text = column(i)
                ElseIf i = 8 Then
                    txtBatchNo.Text = column(i)
                End If

            Next

            GroupBox4.Visible = False
            btnaccept.Text = "&Modify"
        Else
            ' No row was found for that name, so the plan box is blanked and the form is reset for
            ' a new entry.
            txtPlan.Text = ""
            btnaccept.Text = "&Accept"
            ClearAll()
        End If

    End Sub

    ''' <summary>
    ''' Same Escape behaviour as the plan box, so Escape from the grid with no plan entered hides
    ''' it.
    ''' </summary>
    Private Sub dg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dg.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Escape Then
            If Not txtPlan.Text = "" Then
                txtPno.Focus()
            Else
                If GroupBox4.Visible Then
                    GroupBox4.Visible = False
                Else
                    btnclose.Focus()
                End If

            End If

        End If
    End Sub

    Private Sub ComboFiletype_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboFiletype.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub ComboFiletype_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboFiletype.SelectedIndexChanged

    End Sub

    Private Sub txtPno_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPno.LostFocus
        On Error Resume Next
        txtPno.BackColor = Color.White
    End Sub

    Private Sub txtPname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPname.LostFocus
        On Error Resume Next
        txtPname.BackColor = Color.White
    End Sub
    Private Sub txtPname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPname.TextChanged

    End Sub
    Private Sub txtMrp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMrp.LostFocus
        txtMrp.BackColor = Color.White
    End Sub

    Private Sub txtMrp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMrp.TextChanged

    End Sub

    Private Sub txtRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.LostFocus
        On Error Resume Next
        txtRate.BackColor = Color.White
    End Sub

    Private Sub txtRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged

    End Sub
    Private Sub txtVat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVat.LostFocus
        On Error Resume Next
        txtVat.BackColor = Color.White
    End Sub
    Private Sub txtVat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVat.TextChanged

    End Sub
    Private Sub txtHsncode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHsncode.LostFocus
        On Error Resume Next
        txtHsncode.BackColor = Color.White
    End Sub

    Private Sub txtHsncode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHsncode.TextChanged

    End Sub

    Private Sub dg_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellContentClick

    End Sub

    Private Sub txtnoHeader_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoHeader.GotFocus
        On Error Resume Next
        txtnoHeader.SelectAll()
        txtnoHeader.BackColor = Color.Lime
    End Sub

    Private Sub txtnoHeader_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoHeader.KeyPress
        On Error Resume Next
        KeyF(e)
        Dim res As Object = KeyValidateOnlyNumber1(e)
    End Sub

    Private Sub txtnoHeader_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoHeader.LostFocus
        On Error Resume Next
        txtnoHeader.BackColor = Color.White
    End Sub

    Private Sub txtnoHeader_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnoHeader.TextChanged

    End Sub
    ''' <summary>
    ''' Blanks the key character of anything other than a digit, Backspace or Enter. The Integer
    ''' result is never assigned, and callers ignore it.
    ''' </summary>
    Private Function KeyValidateOnlyNumber1(ByVal Intkeyvalue As System.Windows.Forms.KeyPressEventArgs) As Integer
        On Error Resume Next
        Dim LegalChar As String = "0123456789" & vbBack & vbCr
        If InStr(LegalChar, (Intkeyvalue.KeyChar)) = 0 Then
            Intkeyvalue.KeyChar = ""
        End If

    End Function

    Private Sub txtBatchNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBatchNo.GotFocus
        On Error Resume Next
        txtBatchNo.SelectAll()
        txtBatchNo.BackColor = Color.Lime

    End Sub

    ''' <summary>
    ''' The digit filter runs before KeyF here, so KeyF sees the already blanked key; the header and
    ''' HSN boxes call them in the other order.
    ''' </summary>
    Private Sub txtBatchNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBatchNo.KeyPress
        On Error Resume Next
        Dim res As Object = KeyValidateOnlyNumber1(e)
        KeyF(e)
    End Sub

    Private Sub txtBatchNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBatchNo.LostFocus
        On Error Resume Next
        txtBatchNo.BackColor = Color.White
    End Sub

    Private Sub txtBatchNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBatchNo.TextChanged

    End Sub
End Class
