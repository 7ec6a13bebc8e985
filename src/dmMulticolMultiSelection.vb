'Tick list dmOpenMultiSelection shows: Space or a click ticks a row, Enter accepts, Escape ticks
'chkEsc (cancel). With Panel1 shown, the company and group lists narrow the rows to those whose
'Company / Group column holds the chosen name ("" shows all).
Partial Class dmMulticolMultiSelection

    Private Sub dmMulticolMultiSelection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then chkEsc.Checked = True
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
            e.Handled = True
            DG.EndEdit()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ElseIf e.KeyCode = Keys.Space AndAlso DG.Focused AndAlso DG.CurrentRow IsNot Nothing Then
            e.Handled = True
            DG.CurrentRow.Cells(0).Value = Not CBool(If(DG.CurrentRow.Cells(0).Value, False))
        End If
    End Sub

    Private Sub cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged, cmbGroup.SelectedIndexChanged
        If Not Panel1.Visible OrElse Not DG.Columns.Contains("Company") OrElse Not DG.Columns.Contains("Group") Then Exit Sub
        DG.CurrentCell = Nothing
        For Each R As DataGridViewRow In DG.Rows
            R.Visible = (cmbCompany.Text = "" OrElse R.Cells("Company").Value & "" = cmbCompany.Text) AndAlso (cmbGroup.Text = "" OrElse R.Cells("Group").Value & "" = cmbGroup.Text)
        Next
    End Sub
End Class
