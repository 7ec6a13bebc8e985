''' <summary>
''' Maps the sender's tax name (txtTaxName) to one of the tax plans listed by clsMapping.dmCreateTax
''' (TaxNameMapping row).
''' </summary>
Public Class frmVATMAP

    ''' <summary>
    ''' A double-click on a plan maps it the same way as the Map button.
    ''' </summary>
    Private Sub btnMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMap.Click, DataGridView1.CellDoubleClick
        If DataGridView1.CurrentRow Is Nothing Then MsgBox("Please select a tax plan.") : Exit Sub
        ' The sender code is looked up from the name in lblPname, and the result is used without
        ' checking it.
        Dim pcode As Long = New clsMapping().dm_GetSenderCode(lblPname.Text)
        Try
            ' Delete then insert keeps one TaxNameMapping row for each sender code and partner tax
            ' name; mapping again replaces the old plan.
            dmFormExec("delete from TaxNameMapping where PartnerCode=? and PartnerTAX=?", pcode, txtTaxName.Text.Trim)
            ' The plan is read from the grid's taxname column.
            dmFormExec("insert into TaxNameMapping (PartnerCode,PartnerTAX,TaxName) values (?,?,?)", pcode, txtTaxName.Text.Trim, DataGridView1.CurrentRow.Cells("taxname").Value)
            MsgBox("Tax mapped.", MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
