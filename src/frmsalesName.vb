' Lets the user pick a sales person from the party records with account type 30, find that
' person's pmsapp.db under the PMS-IE folder beside the executable, and import chosen data sets
' from it through shared methods of clsExportStockPartyProduct. Load fills the combo, the check
' boxes choose which imports run, and Button2 checks the selection and the file, then runs the
' imports one after another. PB1 and lblProgress show progress, with DoEvents letting the label
' repaint between steps. chkflag holds the result for whoever reads the form after it closes: Load
' and Button1 leave it False, while Button2 (once the file is found) and Button3 set it True.
Imports System.IO
Public Class frmsalesName
    Dim obj As New clsMapping
    Private Sub frmsalesName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start each opening of the form with the flag cleared, so closing without an import reads
        ' as not done.
        chkflag.Checked = False

        Try
            Dim dtSM As New DataTable
            Dim strsql As String = ""
            strsql = "select pcode,pname from party where accounttype = 30 order by pname"
            dtSM = as_TableDataListInDataTable(strsql, con)
            ' pcode becomes SelectedValue, which dmValidateSalesManDbFile uses to find the sales
            ' person's folder.
            ComboBox1.DataSource = dtSM
            ComboBox1.ValueMember = "pcode"
            ComboBox1.DisplayMember = "pname"

        Catch ex As Exception
            ' On a query error only the message is shown, and the combo stays empty.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        chkflag.Checked = False
        ' Closes with chkflag False, marking the form as cancelled.
        Me.Close()
    End Sub
    Private Sub ComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.GotFocus
        ComboBox1.DroppedDown = True
    End Sub
    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Button1.Focus()
        End If
    End Sub
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ' Checking All clears and locks the single boxes, so the single-item part of Button2 finds
        ' none checked and only the All block runs. Unchecking All unlocks them but leaves them
        ' cleared.
        If chkAll.Checked = True Then
            chkProduct.Checked = False
            chkProduct.Enabled = False
            chkParty.Checked = False
            chkParty.Enabled = False
            chkGroup.Checked = False
            chkGroup.Enabled = False
            chkStock.Checked = False
            chkStock.Enabled = False
            chkHdQtr.Checked = False
            chkHdQtr.Enabled = False
        Else
            chkProduct.Enabled = True
            chkParty.Enabled = True
            chkGroup.Enabled = True
            chkStock.Enabled = True
            chkHdQtr.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the full path of the sales person's pmsapp.db when it exists, otherwise an empty
    ''' string. The folder name comes from dmGetOperatorFileName for the selected pcode.
    ''' </summary>
    Function dmValidateSalesManDbFile() As String
        Dim filesize As Long = 0
        Dim strFileName As String = ""
        Dim objExportStockPartyProduct As New clsExportStockPartyProduct
        strFileName = objExportStockPartyProduct.dmGetOperatorFileName(CLng(ComboBox1.SelectedValue))
        If File.Exists(Application.StartupPath + "\PMS-IE\" & strFileName & "\pmsapp.db") Then
            Return Application.StartupPath + "\PMS-IE\" & strFileName & "\pmsapp.db"
        Else
            Return ""
        End If
    End Function
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim pathSource As String
        Dim total As Integer
        ' At least one box must be checked; otherwise nothing is imported and chkflag is left
        ' unchanged.
        If chkAll.Checked = False And chkStock.Checked = False And chkProduct.Checked = False And chkParty.Checked = False And chkGroup.Checked = False And chkHdQtr.Checked = False Then
            MessageBox.Show("Please select at least one option.")
            Exit Sub
        End If
        pathSource = ""

        If dmValidateSalesManDbFile() = "" Then
            MessageBox.Show("File not found to transfer, please check file in specified directory of sales personnel.")
            Exit Sub
        Else
            ' The path is checked and built a second time here and kept for every import below.
            pathSource = dmValidateSalesManDbFile()
            ' The flag is set before any import runs, so it stays True even if a later import step
            ' fails.
            chkflag.Checked = True
            If chkAll.Checked = True Then

                ' The All path always has five steps. The bar is reset to 0 after the last step,
                ' so the finished bar shows empty.
                PB1.Maximum = 5
                lblProgress.Text = "Transfering::Group"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportGroup(pathSource, True)
                PB1.Value = 1
                lblProgress.Text = "Transfering::Party"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportParty(pathSource, True)
                PB1.Value = 2
                lblProgress.Text = "Transfering::Product"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportProduct(pathSource, True)
                PB1.Value = 3
                lblProgress.Text = "Transfering::Stock"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportStock(pathSource, True)
                PB1.Value = 4
                lblProgress.Text = "Transfering::Head Quarter"
                Application.DoEvents()
                Call clsExportStockPartyProduct.Dm_ImportDistrict(pathSource, True)
                PB1.Value = 5
                lblProgress.Text = "Transfering::Completed!"
                PB1.Value = 0
                Application.DoEvents()

            End If

            ' Counts the single boxes for the bar's range. For example, with Party and Stock
            ' checked, total is 2 and the bar goes to 1, then to 2. When All is checked, total
            ' stays 0.
            If chkParty.Checked = True Then total = total + 1
            If chkProduct.Checked = True Then total = total + 1
            If chkGroup.Checked = True Then total = total + 1
            If chkStock.Checked = True Then total = total + 1
            If chkHdQtr.Checked = True Then total = total + 1

            PB1.Maximum = total
            PB1.Value = 0

            ' Single items run in the order party, product, stock, group, head quarter, not in the
            ' group-first order of the All block.
            If chkParty.Checked = True Then
                ' The bar is advanced before each import starts, so it is full while the last
                ' import is still running.
                PB1.Value = PB1.Value + 1
                lblProgress.Text = "Transfering::Party"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportParty(pathSource, True)
            End If
            If chkProduct.Checked = True Then
                PB1.Value = PB1.Value + 1
                lblProgress.Text = "Transfering::Product"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportProduct(pathSource, True)
            End If
            If chkStock.Checked = True Then
                PB1.Value = PB1.Value + 1
                lblProgress.Text = "Transfering::Stock"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportStock(pathSource, True)
            End If
            If chkGroup.Checked = True Then
                PB1.Value = PB1.Value + 1
                lblProgress.Text = "Transfering::Group"
                Application.DoEvents()
                Call clsExportStockPartyProduct.mkm_ImportGroup(pathSource, True)
            End If
            If chkHdQtr.Checked = True Then
                PB1.Value = PB1.Value + 1
                lblProgress.Text = "Transfering::Head Quarter"
                Application.DoEvents()
                Call clsExportStockPartyProduct.Dm_ImportDistrict(pathSource, True)
            End If
            ' Clears the boxes before closing, so they start cleared if the same form instance is
            ' shown again.
            Call dmClearForm()
            Me.Close()
        End If
    End Sub

    Private Sub dmClearForm()
        chkAll.Checked = False
        chkGroup.Checked = False
        chkParty.Checked = False
        chkProduct.Checked = False
        chkHdQtr.Checked = False
        chkStock.Checked = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Closes with chkflag True without importing anything.
        chkflag.Checked = True
        Me.Close()
    End Sub
End Class
