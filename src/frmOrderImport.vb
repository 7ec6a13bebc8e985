''' <summary>
''' Picks an order file (TXT/CSV/XML, or an order app .db through frmSelectOrder) with
''' clsOrderIE, shows it, checks the sender and products unless Self is ticked, and imports each
''' order number of it through clsOrderIE.DM_Import_Orders.
''' </summary>
Public Class frmOrderImport
    Dim obj As New clsOrderIE

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The file type comes from the ORDIMP setting. A Nothing result clears the grid and skips
        ' the column hiding.
        Dim dt As DataTable = obj.dmPrepareOrderDatatableFromFile("", New clsMapping().dmGetFileSetting("ORDIMP", common.con))
        DataGridView1.DataSource = dt
        If dt IsNot Nothing Then obj.dm_HideOrdGridColumns(DataGridView1)
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim dt As DataTable = TryCast(DataGridView1.DataSource, DataTable)
        ' The check reads the grid's own table, so Import works on whatever Browse last loaded.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then MsgBox("Please select file.") : Exit Sub
        If Not chkSelf.Checked Then
            ' The sender is taken from the first row's CompName alone, and the whole file is
            ' checked against that one partner.
            Dim objMap As New clsMapping, partner As String = dt.Rows(0)("CompName") & ""
            If objMap.dmVerifyPartner(partner) = False Then
                MessageBox.Show("File sender not found,Please Map.")
                Dim pm As New frmPartnerMap
                pm.TextBox1.Text = partner
                pm.lblPname.Text = partner
                ' Import stops after the mapping dialog; pressing Import again repeats every check
                ' against the new mapping.
                pm.ShowDialog()
                Exit Sub
            End If
            Dim prd As New DataTable
            prd.Columns.Add("Product Name") : prd.Columns.Add("Product Code")
            For Each r As DataRow In dt.Rows
                ' Product codes go through Val, so a non-numeric code is checked as 0. A code that
                ' appears on several rows is listed once per row.
                If objMap.dmVerifySenderProduct(partner, Val(r("BuyerProductCode") & "")) = False Then prd.Rows.Add(r("BuyerProductName"), r("BuyerProductCode"))
            Next
            If prd.Rows.Count > 0 Then
                MessageBox.Show("Product Not Mapped,Please Map.")
                Dim pm As New frmPrdMapping
                pm.lblSupp.Text = partner
                pm.dgvPrd.DataSource = prd
                pm.ShowDialog()
                Exit Sub
            End If
        End If
        ' Each distinct OrderNumber is imported separately, with that order's rows copied into a
        ' table of their own. The filter uses Val of the number, so it matches numeric order
        ' numbers only.
        For Each no As Object In dt.AsEnumerable().Select(Function(r) r("OrderNumber")).Distinct().ToList()
            obj.DM_Import_Orders(dt.Select("OrderNumber=" & Val(no & "")).CopyToDataTable(), chkSelf.Checked)
        Next
    End Sub
End Class
