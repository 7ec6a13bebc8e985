''' <summary>
''' New product names of a purchase or MRP file (DG2: pname with its best match mappname/mappno1).
''' Set maps the current row to the chosen product, "Create New" (F3 all, Ctrl+F3 none) adds the
''' name as a product; Accept saves them and ticks the caller's chkAccept.
''' </summary>
Public Class frmProductMapping

    Private Sub frmProductMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmFillProductCombo(cmbProduct)
    End Sub

    Private Sub frmProductMapping_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The handler acts only on F3: F3 alone ticks Create New on every row and Ctrl+F3 clears
        ' it, because the value is Not e.Control.
        If e.KeyCode <> Keys.F3 Then Exit Sub
        For Each r As DataGridViewRow In DG2.Rows
            r.Cells(colCreate.Index).Value = Not e.Control
        Next
    End Sub

    Private Sub btnSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSet.Click
        If DG2.CurrentRow Is Nothing OrElse cmbProduct.SelectedValue Is Nothing Then MsgBox("Please select the product to map.") : Exit Sub
        ' Set only changes the grid row; nothing is written until Accept.
        DG2.CurrentRow.Cells(colMapName.Index).Value = cmbProduct.Text
        DG2.CurrentRow.Cells(colMapNo.Index).Value = cmbProduct.SelectedValue
        ' Create New is cleared so that Accept maps this row instead of creating a product for it.
        DG2.CurrentRow.Cells(colCreate.Index).Value = False
    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Try
            For Each r As DataGridViewRow In DG2.Rows
                Dim pname As String = r.Cells(colPname.Index).Value & ""
                ' A blank map number becomes 0, which means the row has no mapping.
                Dim pno1 As Long = Val(r.Cells(colMapNo.Index).Value & "")
                If r.Cells(colCreate.Index).Value = True Then
                    ' The new number is the current maximum plus one (for example 250 gives 251);
                    ' an empty product table gives null, Val gives 0, and the first product gets
                    ' 1. Only pno1 and pname are written, and no mapping row is added for the new
                    ' product.
                    pno1 = Val(dmFormTable("select max(pno1) from product").Rows(0)(0) & "") + 1
                    dmFormExec("insert into product (pno1,pname) values (?,?)", pno1, pname)
                ElseIf pno1 <> 0 AndAlso pname <> (r.Cells(colMapName.Index).Value & "") Then
                    ' The key here is the partner and the partner's product name, and any earlier
                    ' mapping of that name is replaced.
                    dmFormExec("delete from PMSIE_PRDMAP where partnerID=? and PartnerPrdName=?", Val(lblPartnerID.Text), pname)
                    dmFormExec("insert into PMSIE_PRDMAP (partnerID,pno1,mapDate,PartnerPrdName) values (?,?,?,?)", Val(lblPartnerID.Text), pno1, Date.Today, pname)
                End If
            Next
        Catch ex As Exception
            ' On an error, rows already written stay written, and the caller's chkAccept is not
            ' ticked.
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' chkMrpUpdate decides which default form instance gets its chkAccept ticked: the MRP
        ' import or the purchase import.
        If chkMrpUpdate.Checked Then
            FrmImportMrp.chkAccept.Checked = True
        Else
            FrmPurchaseImport.chkAccept.Checked = True
        End If
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
