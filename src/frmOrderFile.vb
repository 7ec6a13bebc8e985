''' <summary>
''' Purchase orders (companyorder) of a date range; the ticked ones are written to files by
''' dm_ExportRecord.DM_OrdersFromUserWindowsToCSV in the chosen type (default: the OrderType setting).
''' </summary>
Public Class frmOrderFile

    Private Sub frmOrderFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtFrom.Value = Today.AddDays(-30)
        ' The ORDTYPE setting is used as it stands; unlike the invoice window, NOTEPAD is not
        ' renamed here, so a non-matching value falls back to the first item below.
        cmbType.SelectedItem = New clsMapping().dmGetFileSetting("ORDTYPE", common.con)
        If cmbType.SelectedIndex < 0 Then cmbType.SelectedIndex = 0
        dmFill()
    End Sub

    Private Sub dmFill() Handles btnShow.Click
        ' [date] is bracketed because date is a reserved word in Access SQL. Rows are ordered by
        ' order number only, not by date.
        DataGridView1.DataSource = dmFormTable("select o.sno as [Order No],o.[date] as [Order Date],p.pname as Party,o.narration as Remarks from companyorder as o left join party as p on o.pcode=p.pcode where o.[date] between ? and ? order by o.sno", dtFrom.Value.Date, dtTo.Value.Date)
        ' Every column after the first is made read-only, leaving only the tick column editable.
        For i As Integer = 1 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).ReadOnly = True
        Next
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For Each r As DataGridViewRow In DataGridView1.Rows
            r.Cells(colSel.Index).Value = chkAll.Checked
        Next
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim n As Integer = 0
        ' EndEdit commits a tick still in edit so the loop sees it.
        DataGridView1.EndEdit()
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' n adds up what DM_OrdersFromUserWindowsToCSV returns for each ticked order, so the
            ' final message reports those return values rather than the number of ticked rows.
            If r.Cells(colSel.Index).Value = True Then n += dm_ExportRecord.DM_OrdersFromUserWindowsToCSV(r.Cells("Order No").Value, cmbType.Text)
        Next
        MsgBox(n & " order(s) exported.", MsgBoxStyle.Information)
    End Sub
End Class
