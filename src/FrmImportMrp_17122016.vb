' Reads a chosen Excel sheet into the shared DSMRP dataset and lets the user review its "DTNEW"
' rows in a product-mapping dialog. It then writes each row's rounded MRP into both the stock and
' product tables over the shared connection con. Button2 picks the file, Button1 runs the import
' and Button3 closes the form, while pb1, lblStatus and Application.DoEvents report progress.
Imports System.Data.OleDb


Public Class FrmImportMrp
    Dim FlPATH As String = ""
    Dim obj As New clsImportPurJasper
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text.Trim = "" Then
            MessageBox.Show("Please select file.")
            ' With no path entered, the file picker opens at once so the user can choose one.
            Button2_Click(Button2, e)
        Else
            Dim DT As New DataTable
            Dim SQL As String = ""
            Dim mRateTable As New DataTable
            Dim F As New frmProductMapping
            DSMRP = New clsImportPurJasper_17122016().dmPrepareTableFromExcelFile(TextBox1.Text, pb1)

            pb1.Visible = True
            lblStatus.Text = "Validating new products start..."
            Application.DoEvents()
            DT = DSMRP.Tables("DTNEW")
            ' DT refers to the dataset's own table, so these columns are also dropped from the
            ' rows merged below, not just from the grid in the dialog.
            DT.Columns.Remove("TotalAmt")
            DT.Columns.Remove("batchno")
            DT.Columns.Remove("pno1")
            DT.Columns.Remove("qty")
            If DT.Rows.Count > 0 Then
                With F
                    .DG2.DataSource = DT
                    .chkMrpUpdate.Checked = True
                    .ShowDialog()
                    If chkAccept.Checked = False Then
                        Exit Sub
                    End If
                End With
            End If
            Dim mTable As New DataTable

            mTable = DSMRP.Tables("purchase").Clone()

            mTable = DSMRP.Tables("purchase").Copy()
            ' The working table holds the "purchase" rows and the "DTNEW" rows, so both sets get
            ' their prices written.
            mTable.Merge(DSMRP.Tables("DTNEW"))

            lblStatus.Text = "Validating new products Complete..."
            Application.DoEvents()
            Threading.Thread.Sleep(1500)

            lblStatus.Text = "Products MRP updating..."
            Application.DoEvents()

            pb1.Value = 0
            ' Setting Maximum to the row count makes the bar reach its end after the last row.
            pb1.Maximum = mTable.Rows.Count
            Dim mFailed As Boolean = False

            For Each R As DataRow In mTable.Rows
                ' OleDb binds ? placeholders by position, so mrp must be added before pno. Only
                ' stock rows whose batchno is '.' change, and 12.347 is written as 12.35.
                SQL = "update stock set mrp = ? where pno1 = (select pno1 from product where pno = ?) and batchno='.'"
                Dim c1 As OleDbCommand = New OleDbCommand(SQL, con)
                c1.Parameters.AddWithValue("?", Math.Round(R("mrp"), 2))
                c1.Parameters.AddWithValue("?", R("pno").ToString())
                ' A failing update is noted, and the loop goes on to the next product.
                Try
                    c1.ExecuteNonQuery()
                Catch ex As Exception
                    mFailed = True
                End Try
                ' This runs even if the stock update failed, so mFailed marks a partial result.
                SQL = "update product set mrp = ? where pno = ?"
                c1 = New OleDbCommand(SQL, con)
                c1.Parameters.AddWithValue("?", Math.Round(R("mrp"), 2))
                c1.Parameters.AddWithValue("?", R("pno").ToString())
                Try
                    c1.ExecuteNonQuery()
                Catch ex As Exception
                    mFailed = True
                End Try
                pb1.Value = pb1.Value + 1
                Application.DoEvents()
            Next
            If mFailed Then
                lblStatus.Text = "Task completed with errors. Some prices were not updated."
                MessageBox.Show("Some prices could not be updated.")
            Else
                lblStatus.Text = "Task Completed."
            End If

            pb1.Value = 0
        End If
    End Sub
    Private Sub FrmPurchaseImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FrmPurchaseImport.Show()
    End Sub
    Private Sub FrmImportMrp_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Activate brings this form back in front after the Load handler has shown
        ' FrmPurchaseImport.
        Me.Activate()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ofg As New OpenFileDialog
        ' One filter entry lists both old and new Excel files.
        ofg.Filter = "*.xls;*.xlsx|*.xls;*.xlsx"
        If ofg.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = ofg.FileName
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
