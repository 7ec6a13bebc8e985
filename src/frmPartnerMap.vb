''' <summary>
''' Maps an unknown file sender (lblPname) to a party: the grid lists parties, Enter in TextBox1
''' searches them by name, and Map writes the PARTNER_MAPPING row.
''' </summary>
Public Class frmPartnerMap

    Private Sub frmPartnerMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The party list is filled only if nothing is bound yet. frmOrderImport puts the sender
        ' name in TextBox1 before opening, so the first list is already filtered by that name.
        If DataGridView1.DataSource Is Nothing Then dmFillParty()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then dmFillParty()
    End Sub

    Private Sub dmFillParty()
        ' The text is wrapped in % on both sides for a contains match; an empty box lists every
        ' party.
        DataGridView1.DataSource = dmFormTable("select pcode as [Party Code],pname as [Party Name] from party where pname like ? order by pname", "%" & TextBox1.Text.Trim & "%")
    End Sub

    ''' <summary>
    ''' A double-click on a party cell maps it the same way as the Map button.
    ''' </summary>
    Private Sub btnMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMap.Click, DataGridView1.CellDoubleClick
        If DataGridView1.CurrentRow Is Nothing Then MsgBox("Please select a party.") : Exit Sub
        Try
            ' The mapped name is lblPname, not TextBox1, so editing the search text never changes
            ' which sender gets mapped.
            dmFormExec("delete from PARTNER_MAPPING where partnerName=?", lblPname.Text)
            ' Cells(0) is Party Code, following the column order of dmFillParty.
            dmFormExec("insert into PARTNER_MAPPING (partnerName,pcode) values (?,?)", lblPname.Text, DataGridView1.CurrentRow.Cells(0).Value)
            MsgBox("Partner mapped.", MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
