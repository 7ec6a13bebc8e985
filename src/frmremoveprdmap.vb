''' <summary>
''' Lists the PMSIE_PRDMAP rows the purchase import put in dg and deletes the selected ones.
''' </summary>
Public Class frmremoveprdmap

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' SelectedRows counts only rows selected as whole rows; a grid with only cells selected
        ' gives 0 here.
        If dg.SelectedRows.Count = 0 Then MsgBox("Please select the mapping to remove.") : Exit Sub
        If MsgBox("Remove the selected mapping ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim gone As New List(Of DataRowView)
        Try
            For Each r As DataGridViewRow In dg.SelectedRows
                ' The fourth key value, the partner product name, is taken from the grid's Product
                ' Name column.
                dmDeletePrdMap(r.Cells("PartnerId").Value, r.Cells("PartnerPno1").Value, r.Cells("Pno1").Value, r.Cells("Product Name").Value)
                ' Rows are collected now and deleted after the loop, so the bound table does not
                ' change while SelectedRows is being walked.
                gone.Add(r.DataBoundItem)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This loop also runs after an error, so rows already deleted from the database leave the
        ' grid, and the row that failed stays.
        For Each rv As DataRowView In gone
            rv.Row.Delete()
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
