' Loads invoice data from a file into two grids and imports the checked invoices as purchases.
' DGVDetail holds the line rows and DGV holds one summary row per invoice built from them; ticking
' an invoice in DGV ticks its detail rows, and F3 toggles every invoice. The import button first
' checks the partner, product and tax mappings of each checked detail row (unless self import is
' ticked) and stops to open a mapping dialog when one is missing. It then builds a purchase
' header, hands header and details to DM_AcceptInvoicePur, and moves the source file into a
' Processed folder. Button1 must run before Button2, which reads the grids' bound tables.
Imports System.IO
Public Class frmInvoiceImport

    ''' <summary>
    ''' Shared by every handler; obj reads and accepts invoices, objMap checks mappings and formats
    ''' grids.
    ''' </summary>
    Private obj As New clsInvoiceIE
    Private objMap As New clsMapping
    ''' <summary>
    ''' Records the last F3 direction; starting False makes the first F3 tick every invoice.
    ''' </summary>
    Dim flagF3 As Boolean = False
    Public Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dtSupp As New DataTable
        Dim dtInvoiceInfo As New DataTable

        If lblPath.Text <> "" Then
            dtSupp = obj.dmPrepareInvoiceDataFromFile(lblPath.Text)
        Else
            dtSupp = obj.dmPrepareInvoiceDataFromFile("")
        End If
        ' When no table comes back, dtInvoiceInfo stays an empty table, so DGV shows no rows and
        ' Button2 stops at its first check.
        If IsNothing(dtSupp) = False Then
            dtInvoiceInfo = obj.dmPrepareInvoiceInfo(dtSupp)
        End If

        DGVDetail.DataSource = dtSupp
        DGV.DataSource = dtInvoiceInfo

        objMap.dmMakeGridColumnReadOnlyTrue(DGV, 0)
        objMap.dmMakeGridColumnReadOnlyTrue(DGVDetail, 0)
    End Sub

#Region "Self Import"
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim verifySupplier As String
        Dim taxName As String
        Dim verifyTax As String
        Dim dtPurchase As DataTable
        Dim dtPurchaseDetail As DataTable

        If DGV.RowCount = 0 Then
            MsgBox("There Is No Invoice Found To Import", MsgBoxStyle.Information, "Purchase Import")
            Exit Sub
        End If

        If DGVDetail.RowCount = 0 Then
            MsgBox("There Is No Invoice DetailsFound To Import", MsgBoxStyle.Information, "Purchase Import")
            Exit Sub
        End If


        'Check Party is mapped or not 'Check Product is mapped or not
        dtPurchase = New DataTable
        dtPurchaseDetail = New DataTable
        ' Unmapped products from all checked rows are gathered so one dialog lists them all,
        ' whereas a missing partner aborts at the first row.
        Dim UnMappedProduct As New DataTable("Product")
        UnMappedProduct.Columns.Add("Product Name", System.Type.GetType("System.String"))
        UnMappedProduct.Columns.Add("Product Code", System.Type.GetType("System.String"))

        Dim rw As DataRow
        Dim senderProductId As Long


        ' With self import ticked no mapping is checked, so verifySupplier and verifyTax are still
        ' Nothing when passed on below.
        If chkSelf.Checked = False Then
            For i As Integer = 0 To DGVDetail.Rows.Count - 1
                ' Only checked rows are validated; detail columns 41, 9, 42 and 10 hold the
                ' supplier, product code, tax name and product name.
                If DGVDetail(0, i).Value = True Then

                    verifySupplier = DGVDetail(41, i).Value
                    senderProductId = DGVDetail(9, i).Value
                    taxName = DGVDetail(42, i).Value
                    If objMap.dmVerifyPartner(verifySupplier) = False Then
                        MessageBox.Show("File sender not found,Please Map.")
                        dmOpenPartnerMapWindow(verifySupplier)
                        Exit Sub
                    End If

                    If objMap.dmVerifySenderProduct(verifySupplier, senderProductId) = False Then
                        rw = UnMappedProduct.NewRow
                        rw(0) = DGVDetail(10, i).Value
                        rw(1) = DGVDetail(9, i).Value
                        UnMappedProduct.Rows.Add(rw)
                    End If

                    ' verifyTax is overwritten on each checked row, so the value passed to
                    ' DM_AcceptInvoicePur comes from the last one.
                    verifyTax = obj.dmValidateTaxName(verifySupplier, taxName)

                    ' A blank tax lookup result means the tax is unknown for this supplier, so it
                    ' is created from the grid before import.
                    If verifyTax.Trim = "" Then

                        objMap.dmCreateTax(DGVDetail, taxName)

                    End If

                End If
            Next
        End If

        If UnMappedProduct.Rows.Count > 0 Then
            MessageBox.Show("Product Not Mapped,Please Map.")
            ' verifySupplier here is the supplier of the last checked row.
            dmOpenProductMapWindow(verifySupplier, UnMappedProduct)
            Exit Sub
        End If

        Dim dtPurchaseDetail1 As New DataTable
        Dim dtPurchase1 As New DataTable

        ' The header and the details come from the whole bound table, unchecked rows included.
        dtPurchase1 = dmPreparePurchaseTable(DirectCast(DGVDetail.DataSource, DataTable))
        dtPurchaseDetail1 = DirectCast(DGVDetail.DataSource, DataTable)
        If chkSelf.Checked = True Then
            obj.DM_AcceptInvoicePur(dtPurchase1, dtPurchaseDetail1, verifyTax, True)
        Else
            obj.DM_AcceptInvoicePur(dtPurchase1, dtPurchaseDetail1, verifyTax, False)
        End If

        ' Only a file-based import is moved; overwrite True replaces a same-named file already in
        ' Processed, and clearing lblPath stops a second click from moving it again.
        If lblPath.Text <> "" Then
            Dim sourceFolder As String = ""
            Dim fileName As String = ""

            sourceFolder = System.IO.Path.GetDirectoryName(lblPath.Text)
            fileName = System.IO.Path.GetFileName(lblPath.Text)

            If System.IO.Directory.Exists(sourceFolder + "\Processed") = False Then
                System.IO.Directory.CreateDirectory(sourceFolder + "\Processed")
            End If
            My.Computer.FileSystem.MoveFile(lblPath.Text, sourceFolder + "\Processed\" + fileName, True)
            lblPath.Text = ""
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Opens a modal dialog that lists parties whose names look like the file sender, so the user
    ''' can map one.
    ''' </summary>
    Private Sub dmOpenPartnerMapWindow(ByVal partnerName As String)
        Dim obj As New frmPartnerMap
        Dim dt As New DataTable
        obj.TextBox1.Text = partnerName
        obj.lblPname.Text = partnerName

        ' Keeps the text up to and including the first space, so "Acme Traders" searches "Acme ";
        ' with no space IndexOf gives -1, Mid takes zero characters and the pattern '%%' lists
        ' every party.
        Dim temp As String = Mid(partnerName, 1, partnerName.IndexOf(" ") + 1)
        ' Single quotes are doubled so the name stays inside the SQL literal.
        Dim queryPcode As String = "select pcode as [Party Code],pname as [Party Name] from party where pname like '%" & Replace(temp, "'", "''") & "%'"
        dt = common.as_TableDataListInDataTable(queryPcode, common.con)

        obj.DataGridView1.DataSource = dt

        For i As Integer = 0 To obj.DataGridView1.Columns.Count - 1
            obj.DataGridView1.Columns(i).ReadOnly = True
        Next
        obj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a one-row purchase header whose bill fields come from the first row of dt and whose
    ''' totals cover only rows of that same bill with Reason equal to a single space. An empty dt
    ''' fails at Rows(0), and Remarks is left null.
    ''' </summary>
    Public Function dmPreparePurchaseTable(ByVal dt As DataTable) As DataTable
        Dim dtPurchase As New DataTable("Purchase")
        Dim totalAmount As Double
        Dim totalDiscount As Double
        Dim totalQty As Integer
        Dim totalItems As Integer
        dtPurchase.Columns.Add("BillNumber", System.Type.GetType("System.String"))
        dtPurchase.Columns.Add("BillDate", System.Type.GetType("System.DateTime"))
        dtPurchase.Columns.Add("ChallanNumber", System.Type.GetType("System.String"))
        dtPurchase.Columns.Add("ChallanDate", System.Type.GetType("System.DateTime"))
        dtPurchase.Columns.Add("PaymentDueDate", System.Type.GetType("System.DateTime"))
        dtPurchase.Columns.Add("Remarks", System.Type.GetType("System.String"))
        dtPurchase.Columns.Add("TotalItem", System.Type.GetType("System.Single"))
        dtPurchase.Columns.Add("TotalAmount", System.Type.GetType("System.Double"))
        dtPurchase.Columns.Add("TotalDiscount", System.Type.GetType("System.Double"))
        dtPurchase.Columns.Add("CompName", System.Type.GetType("System.String"))

        Dim drNEw As DataRow = dtPurchase.NewRow
        drNEw("BillNumber") = dt.Rows(0)("BillNumber")
        drNEw("BillDate") = dt.Rows(0)("BillDate")
        drNEw("ChallanNumber") = dt.Rows(0)("ChallanNumber")
        drNEw("ChallanDate") = dt.Rows(0)("ChallanDate")
        drNEw("PaymentDueDate") = dt.Rows(0)("PaymentDueDate")
        drNEw("BillNumber") = dt.Rows(0)("BillNumber")
        drNEw("CompName") = dt.Rows(0)("CompName")
        ' For example, three rows of bill B1 with Reason ' ' and amounts 10, 20 and 30.5 give
        ' TotalItem 3 and TotalAmount 60.5; rows of other bills are ignored.
        totalItems = CType(dt.Compute("Count(BillNumber)", "Reason = ' ' And BillNumber ='" & dt.Rows(0)("BillNumber") & "'"), Integer)
        drNEw("TotalItem") = totalItems
        ' Sum over no rows yields DBNull, whose ToString is empty, and Val turns that into 0.
        totalQty = Val(dt.Compute("Sum(quantity)", "Reason = ' ' And BillNumber ='" & dt.Rows(0)("BillNumber") & "'").ToString)
        totalAmount = Val(dt.Compute("Sum(Amount)", "Reason = ' ' And BillNumber ='" & dt.Rows(0)("BillNumber") & "'").ToString)
        ' Totals are rounded to three decimals.
        drNEw("TotalAmount") = (Math.Round(IIf(Not IsDBNull(totalAmount), totalAmount, 0), 3))
        totalDiscount = Val(dt.Compute("Sum(discountamount)", "Reason = ' ' And BillNumber ='" & dt.Rows(0)("BillNumber") & "'").ToString)
        drNEw("TotalDiscount") = (Math.Round(IIf(Not IsDBNull(totalDiscount), totalDiscount, 0), 3))
        dtPurchase.Rows.Add(drNEw)

        Return dtPurchase
    End Function

    ''' <summary>
    ''' Opens a modal dialog listing the unmapped products for the given supplier.
    ''' </summary>
    Private Sub dmOpenProductMapWindow(ByVal partnerName As String, ByVal dt As DataTable)

        Dim obj As New frmPrdMapping
        obj.lblSupp.Text = partnerName
        obj.dgvPrd.DataSource = dt

        For i As Integer = 0 To obj.dgvPrd.Columns.Count - 1
            obj.dgvPrd.Columns(i).ReadOnly = True
        Next
        ' The widths assume exactly two columns, product name then product code, as built in
        ' Button2_Click.
        obj.dgvPrd.Columns(0).Width = 500
        obj.dgvPrd.Columns(1).Width = 150
        obj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Errors while focusing are ignored so activation never fails.
    ''' </summary>
    Private Sub frmInvoiceImport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        Call Button1.Focus()
    End Sub

    ''' <summary>
    ''' F3 sets column 0 of every invoice row; each change fires DGV_CellValueChanged, which ticks
    ''' or clears the matching detail rows.
    ''' </summary>
    Private Sub frmOrderImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.F3 Then
            If flagF3 = True Then
                For i As Integer = 0 To (DGV.Rows.Count - 1)
                    DGV(0, i).Value = False
                Next
                flagF3 = False
            Else
                For i As Integer = 0 To (DGV.Rows.Count - 1)
                    DGV(0, i).Value = True
                Next
                flagF3 = True
            End If
        End If
    End Sub

    Private Sub frmInvoiceImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Mirrors the tick of an invoice row onto every detail row whose trimmed invoice number in
    ''' column 1 matches the one in DGV column 1.
    ''' </summary>
    Private Sub DGV_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellValueChanged
        Dim invnum As String = ""

        If e.ColumnIndex = 0 Then
            If DGV(0, e.RowIndex).Value = True Then
                invnum = DGV(1, e.RowIndex).Value.ToString.Trim
                For i As Integer = 0 To (DGVDetail.Rows.Count - 1)
                    If DGVDetail(1, i).Value.ToString.Trim = invnum Then
                        DGVDetail(0, i).Value = True
                    End If
                Next
            Else
                invnum = DGV(1, e.RowIndex).Value.ToString.Trim
                For i As Integer = 0 To (DGVDetail.Rows.Count - 1)
                    If DGVDetail(1, i).Value.ToString.Trim = invnum Then
                        DGVDetail(0, i).Value = False
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rejecting only closes the form after a Yes; nothing is imported and the file is not moved.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim msg As DialogResult
        msg = New DialogResult
        msg = MessageBox.Show("Are you sure for reject?", "Reject", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msg = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
End Class
