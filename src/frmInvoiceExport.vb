''' <summary>
''' Sale invoices of a date range; the ticked ones are written to files by
''' clsInvoiceIE.dm_CreateInvoiceFile in the chosen type (default: the InvoiceType setting).
''' </summary>
Public Class frmInvoiceExport

    Private Sub frmInvoiceExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the start date is moved back 30 days; dtTo keeps its own value, normally today.
        dtFrom.Value = Today.AddDays(-30)
        ' The INVTYPE setting, with NOTEPAD renamed TXT, is selected only if it matches a combo
        ' item exactly. With no match SelectedIndex stays -1, and the next line falls back to the
        ' first item.
        cmbType.SelectedItem = Replace(New clsMapping().dmGetFileSetting("INVTYPE", common.con), "NOTEPAD", "TXT")
        If cmbType.SelectedIndex < 0 Then cmbType.SelectedIndex = 0
        dmFill()
    End Sub

    Private Sub dmFill() Handles btnShow.Click
        ' Both bounds are passed as parameters with the time part dropped, so the range covers
        ' whole days from dtFrom to dtTo.
        DataGridView1.DataSource = dmFormTable("select s.invno as [Invoice No],s.invdate as [Invoice Date],p.pname as Party from sale as s left join party as p on s.pcode=p.pcode where s.invdate between ? and ? order by s.invdate,s.invno", dtFrom.Value.Date, dtTo.Value.Date)
        ' The loop starts at 1, so only the first column stays editable for the ticks and every
        ' bound column is read-only.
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
        Dim obj As New clsInvoiceIE, n As Integer = 0
        ' EndEdit commits a tick still being edited in the current cell; without it that row would
        ' be read with its old value.
        DataGridView1.EndEdit()
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' An untouched tick cell holds Nothing, which compares unequal to True, so only rows
            ' actually ticked are exported.
            If r.Cells(colSel.Index).Value = True Then
                obj.dm_CreateInvoiceFile(r.Cells("Invoice No").Value & "", cmbType.Text)
                n += 1
            End If
        Next
        MsgBox(n & " invoice(s) exported.", MsgBoxStyle.Information)
    End Sub
End Class
