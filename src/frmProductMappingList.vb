''' <summary>
''' The PMSIE_PRDMAP mappings (of the party in cmbParty when CheckBox1 is ticked): add one
''' (partner product name/code to our product) or remove the selected one.
''' </summary>
Public Class frmProductMappingList

    Private Sub frmProductMappingList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmFillProductCombo(cmbProduct)
        ' The party whose pcode equals lblParty.Text (compared with Val) is preselected.
        dmFillPartyCombo(cmbParty, lblParty.Text)
        ' The first fill runs before the handlers are attached, so filling and preselecting the
        ' combos does not start extra reloads.
        dmFill()
        ' From here on, a party change or a tick change on CheckBox1 reloads the list.
        AddHandler cmbParty.SelectedIndexChanged, AddressOf dmFill
        AddHandler CheckBox1.CheckedChanged, AddressOf dmFill
    End Sub

    Private Sub dmFill()
        ' The left join keeps mappings whose pno1 has no product; their Product Name is empty.
        Dim sql As String = "select m.partnerID as PartnerId, m.partnerPno1 as PartnerPno1, m.PartnerPrdName as [Partner Product], m.pno1 as Pno1, p.pname as [Product Name], m.mapDate as MapDate from PMSIE_PRDMAP as m left join product as p on m.pno1=p.pno1"
        If CheckBox1.Checked Then
            ' With no party selected, Val of the empty value gives 0 and the filter looks for
            ' partnerID 0.
            DataGridView1.DataSource = dmFormTable(sql & " where m.partnerID=?", Val(cmbParty.SelectedValue & ""))
        Else
            DataGridView1.DataSource = dmFormTable(sql)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If cmbParty.SelectedValue Is Nothing OrElse cmbProduct.SelectedValue Is Nothing Then MsgBox("Please select the party and the product.") : Exit Sub
        ' Either the partner's product name or its code is enough; both are read with And, so both
        ' are evaluated.
        If txtPrdName.Text.Trim = "" And txtPartnerPno.Text.Trim = "" Then MsgBox("Please enter the partner's product name or code.") : Exit Sub
        Try
            ' No delete runs first, so adding the same mapping twice stores two rows. The party's
            ' pcode is stored as partnerID, and a blank code is stored as 0 because of Val.
            dmFormExec("insert into PMSIE_PRDMAP (partnerID,partnerPno1,pno1,mapDate,PartnerPrdName) values (?,?,?,?,?)", cmbParty.SelectedValue, Val(txtPartnerPno.Text), cmbProduct.SelectedValue, Date.Today, txtPrdName.Text.Trim)
            txtPrdName.Text = "" : txtPartnerPno.Text = ""
            dmFill()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim r As DataGridViewRow = DataGridView1.CurrentRow
        If r Is Nothing Then MsgBox("Please select the mapping to remove.") : Exit Sub
        If MsgBox("Remove this mapping ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            ' The four key values are read from the column aliases set in dmFill. dmDeletePrdMap
            ' matches a null cell with "is null", so rows with missing values can still be
            ' removed.
            dmDeletePrdMap(r.Cells("PartnerId").Value, r.Cells("PartnerPno1").Value, r.Cells("Pno1").Value, r.Cells("Partner Product").Value)
            dmFill()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
