''' <summary>
''' The PARTNER_MAPPING rows (file sender name to party): add one or remove the selected one.
''' </summary>
Public Class frmPartnerList

    Private Sub frmPartnerList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A blank pcode leaves the party combo with nothing selected.
        dmFillPartyCombo(cmbParty, "")
        dmFill()
    End Sub

    Private Sub dmFill()
        ' The left join keeps mappings whose party no longer exists; these show with an empty
        ' Party Name.
        DataGridView1.DataSource = dmFormTable("select m.partnerName as [Partner Name], m.pcode as [Party Code], p.pname as [Party Name] from PARTNER_MAPPING as m left join party as p on m.pcode=p.pcode order by m.partnerName")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' SelectedValue is Nothing until a party is picked, because the combo fill sets
        ' SelectedIndex to -1.
        If txtPartner.Text.Trim = "" Or cmbParty.SelectedValue Is Nothing Then MsgBox("Please enter the partner name and select the party.") : Exit Sub
        Try
            ' Delete then insert makes Add an upsert by name: adding a name that is already mapped
            ' moves it to the new party instead of duplicating it.
            dmFormExec("delete from PARTNER_MAPPING where partnerName=?", txtPartner.Text.Trim)
            dmFormExec("insert into PARTNER_MAPPING (partnerName,pcode) values (?,?)", txtPartner.Text.Trim, cmbParty.SelectedValue)
            txtPartner.Text = ""
            dmFill()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If DataGridView1.CurrentRow Is Nothing Then MsgBox("Please select the partner to remove.") : Exit Sub
        If MsgBox("Remove this partner ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            ' Cells(0) is Partner Name, following the column order of the select in dmFill. The
            ' delete removes every row with that name, not only the selected one.
            dmFormExec("delete from PARTNER_MAPPING where partnerName=?", DataGridView1.CurrentRow.Cells(0).Value)
            ' The grid is refilled so it shows the table as it is now stored.
            dmFill()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
