''' <summary>
''' Lets the user view and change the import/export file settings kept in the PMSIE_FILESETTING
''' table. On load, dmBindSettingGrid reads the stored rows. It moves the type and flag entries into
''' the two combo boxes and the check boxes, and shows the remaining name/path rows in the grid,
''' adding default rows when needed. Browse cells in the grid fill a row's path with a folder for
''' the first four rows or a .db file for later rows. Accepting rewrites the whole table from the
''' grid and controls inside one transaction, so what is on screen then becomes the complete stored
''' setting set.
''' </summary>
Public Class frmSettings

    ''' <summary>
    ''' Controls are reset before binding so that a flag is turned on only by a row found in the
    ''' table; chkAutoCopy is not reset here.
    ''' </summary>
    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbInvType.SelectedIndex = 0
        cmbOrdFileType.SelectedIndex = 0

        chkOrd.Checked = False
        chkSale.Checked = False

        dmBindSettingGrid()
    End Sub

    ''' <summary>
    ''' Splits the stored rows into control state and grid rows. Example: with InvoiceType,
    ''' OrderType and three path rows stored, the two combos get their values and those two rows are
    ''' removed. The three path rows then gain four blank export/import rows on top, giving seven
    ''' grid rows. With an empty table the grid gets the eight default names instead.
    ''' </summary>
    Sub dmBindSettingGrid()
        Dim sql As String
        Dim dt As New DataTable
        Dim dt_new As New DataTable

        sql = "select SettingName,Location from PMSIE_FILESETTING"

        dt = common.as_TableDataListInDataTable(sql, common.con)

        ' Each recognised name sets a control and has its row deleted; a flag row counts as
        ' checked just by being present, whatever its Location holds.
        For Each row As DataRow In dt.Rows()
            If row(0) = "InvoiceType" Then
                cmbInvType.SelectedItem = row(1)
                row.Delete()
            ElseIf row(0) = "OrderType" Then
                cmbOrdFileType.SelectedItem = row(1)
                row.Delete()
            ElseIf row(0) = "OrderTypeFlag" Then
                chkOrd.Checked = True
                row.Delete()
            ElseIf row(0) = "InvoiceTypeFlag" Then
                chkSale.Checked = True
                row.Delete()
            ElseIf row(0) = "AutoCopyDbFile" Then
                chkAutoCopy.Checked = True
                row.Delete()
            Else
            End If
        Next

        ' Commits the deletions so the counts below see only the path rows.
        dt.AcceptChanges()

        If dt.Rows.Count > 0 Then
            ' With three or fewer leftover rows, four blank export/import rows are inserted at
            ' indexes 0 to 3, ahead of the stored ones, which puts them in the range
            ' DGV_CellContentClick treats as folder rows.
            If dt.Rows.Count <= 3 Then
                Dim i_ As Integer = 0
                Dim j_ As Integer = 0

                For j_ = 0 To 3
                    Dim rw As DataRow = dt.NewRow()
                    If j_ = 0 Then
                        rw.Item(0) = "INVOICE FILE EXPORT"
                        rw.Item(1) = ""
                        dt.Rows.InsertAt(rw, 0)
                    ElseIf j_ = 1 Then
                        rw.Item(0) = "ORDER FILE EXPORT"
                        rw.Item(1) = ""
                        dt.Rows.InsertAt(rw, 1)
                    ElseIf j_ = 2 Then
                        rw.Item(0) = "INVOICE FILE IMPORT"
                        rw.Item(1) = ""
                        dt.Rows.InsertAt(rw, 2)
                    ElseIf j_ = 3 Then
                        rw.Item(0) = "ORDER FILE IMPORT"
                        rw.Item(1) = ""
                        dt.Rows.InsertAt(rw, 3)
                    End If
                Next
            End If

            DGV.DataSource = dt
        Else

            ' The same two column names as the query are used, so the save step's Cells(0) and
            ' Cells(1) read name and path the same way whichever table is bound.
            dt_new.Columns.Add("SettingName", Type.GetType("System.String"))
            dt_new.Columns.Add("Location", Type.GetType("System.String"))

            Dim j As Integer = 0

            For j = 0 To 7
                Dim rw As DataRow = dt_new.NewRow()
                If j = 0 Then
                    rw.Item(0) = "INVOICE FILE EXPORT"
                    rw.Item(1) = ""
                ElseIf j = 1 Then
                    rw.Item(0) = "ORDER FILE EXPORT"
                    rw.Item(1) = ""
                ElseIf j = 2 Then
                    rw.Item(0) = "INVOICE FILE IMPORT"
                    rw.Item(1) = ""
                ElseIf j = 3 Then
                    rw.Item(0) = "ORDER FILE IMPORT"
                    rw.Item(1) = ""
                ElseIf j = 4 Then
                    rw.Item(0) = "PARTY_TRANSFER"
                    rw.Item(1) = ""
                ElseIf j = 5 Then
                    rw.Item(0) = "PRODUCT_TRANSFER"
                    rw.Item(1) = ""
                ElseIf j = 6 Then
                    rw.Item(0) = "STOCK_TRANSFER"
                    rw.Item(1) = ""
                ElseIf j = 7 Then
                    rw.Item(0) = "GROUP_TRANSFER"
                    rw.Item(1) = ""
                End If
                dt_new.Rows.Add(rw)
            Next

            DGV.DataSource = dt_new
        End If
    End Sub

    ''' <summary>
    ''' Row index decides the picker: rows 0 to 3 get a folder dialog, and row 4 onward gets an
    ''' OpenFileDialog limited to .db files. Only cells whose value is "Browse" react, and the
    ''' chosen path goes into column 1 of the same row.
    ''' </summary>
    Private Sub DGV_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellContentClick
        If (e.RowIndex >= 0) Then
            If (e.RowIndex < 4) Then
                If DGV(e.ColumnIndex, e.RowIndex).Value = "Browse" Then
                    Dim Location As String = ""
                    Dim Browse As New FolderBrowserDialog

                    If Browse.ShowDialog() = DialogResult.OK Then
                        Location = Browse.SelectedPath
                        DGV.Rows(e.RowIndex).Cells(1).Value = Location
                    End If
                End If
            End If

            If (e.RowIndex >= 4) Then
                If DGV(e.ColumnIndex, e.RowIndex).Value = "Browse" Then
                    Dim Location As String = ""
                    Dim Browse As New OpenFileDialog

                    Browse.Filter = "*.DB|*.db"

                    If Browse.ShowDialog() = DialogResult.OK Then
                        Location = Browse.FileName
                        DGV.Rows(e.RowIndex).Cells(1).Value = Location
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' Any error escaping the save is swallowed here, since dmAcceptFileSetting reports its own
        ' errors.
        On Error GoTo Err

        Call dmAcceptFileSetting()
Err:
    End Sub

    Private Sub btnReject_Click(sender As Object, e As EventArgs) Handles btnReject.Click
        On Error GoTo Err
        Dim AnswerInvFilePath As DialogResult = Nothing
        AnswerInvFilePath = MessageBox.Show("Are you sure to reject?", "Reject", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If AnswerInvFilePath = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
Err:
    End Sub

    ''' <summary>
    ''' Replaces the whole table: it deletes everything, inserts one row per grid row, then adds the
    ''' combo values and only the checked flags. All of this runs in one transaction, so a failure
    ''' rolls back to the previous contents.
    ''' </summary>
    Private Sub dmAcceptFileSetting()
        On Error GoTo Err
        Dim sqlstr As String = ""
        Dim i_Flg As Boolean = False

        Dim cmd As New OleDb.OleDbCommand
        Dim tr As OleDb.OleDbTransaction = Nothing

        sqlstr = "delete * from PMSIE_FILESETTING"

        ' The transaction needs an open connection; the connection is closed again after commit.
        If common.con.State = ConnectionState.Closed Then common.con.Open()
        tr = common.con.BeginTransaction()

        cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
        cmd.ExecuteNonQuery()

        For i As Integer = 0 To DGV.Rows.Count - 1
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values (?,?)"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            ' OleDb binds ? markers by position, so these two parameters must stay in column
            ' order; prefixing with "" stores an empty cell as an empty string.
            cmd.Parameters.AddWithValue("@SettingName", "" & DGV.Rows(i).Cells(0).Value)
            cmd.Parameters.AddWithValue("@Location", "" & DGV.Rows(i).Cells(1).Value)
            cmd.ExecuteNonQuery()
            ' Records that at least one grid row was saved; with an empty grid no success message
            ' is shown.
            i_Flg = True
        Next

        If Not cmbInvType.SelectedItem.ToString.Trim() = "" Then
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values ('InvoiceType',?)"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            cmd.Parameters.AddWithValue("@Location", cmbInvType.SelectedItem.ToString())
            cmd.ExecuteNonQuery()
        End If

        If cmbOrdFileType.SelectedItem IsNot Nothing AndAlso Not cmbOrdFileType.SelectedItem.ToString.Trim() = "" Then
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values ('OrderType',?)"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            cmd.Parameters.AddWithValue("@Location", cmbOrdFileType.SelectedItem.ToString())
            cmd.ExecuteNonQuery()
        End If

        ' Unchecked flags get no row at all, matching the load step, which checks a box only when
        ' its row is present.
        If chkSale.Checked = True Then
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values ('InvoiceTypeFlag','True')"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            cmd.ExecuteNonQuery()
        End If

        If chkOrd.Checked = True Then
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values ('OrderTypeFlag','True')"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            cmd.ExecuteNonQuery()
        End If

        If chkAutoCopy.Checked = True Then
            sqlstr = "insert into PMSIE_FILESETTING (SettingName,Location) values ('AutoCopyDbFile','True')"

            cmd = New OleDb.OleDbCommand(sqlstr, common.con, tr)
            cmd.ExecuteNonQuery()
        End If

        tr.Commit()
        ' Clearing tr means a later failure, such as closing the connection, does not try to roll
        ' back a committed transaction.
        tr = Nothing

        If common.con.State = ConnectionState.Open Then common.con.Close()

        If i_Flg = True Then
            MessageBox.Show("Setting Completed successfully.")
        End If
Err:
        ' Reached both after success and through On Error; Err.Number is nonzero only on failure,
        ' where any open transaction is rolled back and the error text is shown.
        If Microsoft.VisualBasic.Information.Err.Number <> 0 Then
            If tr IsNot Nothing Then tr.Rollback()
            MessageBox.Show(Microsoft.VisualBasic.Information.Err.Description)
        End If
    End Sub

    Private Sub btnAccept_GotFocus(sender As Object, e As EventArgs) Handles btnAccept.GotFocus
        On Error GoTo Err
        ' The accept button shows green while focused and returns to light sky blue when focus
        ' leaves.
        Me.btnAccept.BackColor = Color.Green
Err:
    End Sub

    Private Sub btnAccept_LostFocus(sender As Object, e As EventArgs) Handles btnAccept.LostFocus
        On Error GoTo Err
        Me.btnAccept.BackColor = Color.LightSkyBlue
Err:
    End Sub

    Private Sub btnReject_GotFocus(sender As Object, e As EventArgs) Handles btnReject.GotFocus
        On Error GoTo Err

Err:
    End Sub

    Private Sub btnReject_LostFocus(sender As Object, e As EventArgs) Handles btnReject.LostFocus
        On Error GoTo Err

Err:
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens frmFileCreateSetting modally through its default instance; this form waits until
        ' that one closes.
        frmFileCreateSetting.ShowDialog()
    End Sub

End Class
