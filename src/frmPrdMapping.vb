''' <summary>
''' Maps the sender's (lblSupp) unknown products listed in dgvPrd (name, code) to our products,
''' one PMSIE_PRDMAP row each.
''' </summary>
Public Class frmPrdMapping

    Private Sub frmPrdMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The product combo starts with nothing selected, so Map refuses to run until a product is
        ' picked.
        dmFillProductCombo(cmbProduct)
    End Sub

    Private Sub btnMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMap.Click
        If dgvPrd.CurrentRow Is Nothing OrElse cmbProduct.SelectedValue Is Nothing Then MsgBox("Please select the product to map.") : Exit Sub
        ' The sender must already be in PARTNER_MAPPING; a result of 0 is treated as not found.
        Dim partnerID As Long = New clsMapping().dm_GetSenderCode(lblSupp.Text)
        If partnerID = 0 Then MsgBox("File sender not found,Please Map.") : Exit Sub
        ' Column 1 is the code column of the table frmOrderImport builds (name, code).
        Dim code As Object = dgvPrd.CurrentRow.Cells(1).Value
        Try
            ' The key is the partner plus Val of the code, so each partner code has at most one
            ' mapping and mapping it again replaces the old one.
            dmFormExec("delete from PMSIE_PRDMAP where partnerID=? and partnerPno1=?", partnerID, Val(code & ""))
            dmFormExec("insert into PMSIE_PRDMAP (partnerID,partnerPno1,pno1,mapDate,PartnerPrdName) values (?,?,?,?,?)", partnerID, Val(code & ""), cmbProduct.SelectedValue, Date.Today, dgvPrd.CurrentRow.Cells(0).Value & "")
            ' Every listed row with the same code is removed, so duplicate lines disappear
            ' together. The form closes once the list is empty.
            dmRemoveGridRows(dgvPrd, 1, code)
            If dgvPrd.Rows.Count = 0 Then
                MsgBox("All products mapped.", MsgBoxStyle.Information)
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
