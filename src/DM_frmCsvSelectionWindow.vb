' Lets the user pick import files listed in DataGridView1, where column 0 is a check box and
' column 2 holds the file name. On load, an ORD window gets its source folder from the ORDIMP
' setting, or from a folder dialog, and fills the grid from it. The checked names are joined with
' ":::" and passed either to the bulk sale-order save or, for INV, to the invoice import form.
' Dragging Label2 moves the window.
Imports System.Data.OleDb
Public Class DM_frmCsvSelectionWindow
    ''' <summary>
    ''' Set to 1 while a mouse button is held down on Label2, and MouseMove only moves the form
    ''' while it is 1.
    ''' </summary>
    Dim bit As Integer
    Dim p1, p2 As Point

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim mdlbulk As New dm_ModCsvWindowSelection
        mdlbulk._Bulk = "PMS"

        Dim Filename As String = ""
        ' Joins the checked names in grid order. For example, checked rows named a.csv and c.csv
        ' give "a.csv:::c.csv", and with nothing checked an empty string is still passed on.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            If Me.DataGridView1.Rows(i).Cells(0).Value = True Then
                If Filename <> "" Then
                    Filename = Filename & ":::" & Me.DataGridView1.Rows(i).Cells(2).Value
                Else
                    Filename = Me.DataGridView1.Rows(i).Cells(2).Value
                End If
            End If
        Next
        ' This always passes True as the second argument, whatever lblType or chkSelf hold.
        mdlbulk.dmSaveBulkSaleOrder_BULK(Filename, True)

    End Sub
    Private Sub DM_frmCsvSelectionWindow_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dm_ModCsvWindowSelection As New dm_ModCsvWindowSelection
        Dim orig_setpath As String
        orig_setpath = ""
        If lblType.Text = "ORD" Then
            orig_setpath = dmGetFileSetting("ORDIMP", con)
            ' An empty setting falls back to a folder dialog that starts at the application
            ' folder. If that still yields no path, the load ends after the message and the grid
            ' is not filled.
            If orig_setpath = "" Then
                Dim fbd As FolderBrowserDialog
                fbd = New FolderBrowserDialog
                fbd.SelectedPath = Application.StartupPath
                fbd.Description = "Choose Source Path Where File(s) Available To Import In Sale Order"
                fbd.ShowDialog()
                orig_setpath = fbd.SelectedPath
                If orig_setpath = "" Then MsgBox("Please Set Default Path Using Setting (ORDER FILE IMPORT) Where Your Sale Order Data Will Present To Import.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Sale Order Import") : Exit Sub
            End If

            dm_ModCsvWindowSelection.DM_Fill_FileListInGrid(orig_setpath, "ORD", True)
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim result1 As New DialogResult()
        result1 = MessageBox.Show("Are you sure?", "Cancel!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Not result1 = DialogResult.Yes Then : Exit Sub
        Else : Me.Close()
        End If
    End Sub

    Private Sub DM_frmCsvSelectionWindow_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        On Error GoTo ErrHandler
        Dim mdlbulk As New dm_ModCsvWindowSelection()

        Dim Filename As String = ""
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(i).Cells(0).Value = True Then
                If Filename <> "" Then
                    Filename = Filename & ":::" & DataGridView1.Rows(i).Cells(2).Value
                Else
                    Filename = DataGridView1.Rows(i).Cells(2).Value
                End If
            End If
        Next
        If lblType.Text = "ORD" Then
            ' For ORD, chkSelf chooses the second argument of the bulk save. Unlike the other
            ' branch, an empty selection is not rejected here.
            If chkSelf.Checked = True Then
                mdlbulk.dmSaveBulkSaleOrder_BULK(Filename, True)
                Me.Close()
            Else
                mdlbulk.dmSaveBulkSaleOrder_BULK(Filename, False)
                Me.Close()
            End If

        Else
            If Filename.Trim = "" Then
                MessageBox.Show("Please select file.")
            Else
                If lblType.Text = "INV" Then
                    Form1.Show()
                    frmInvoiceImport.lblPath.Text = Filename
                    frmInvoiceImport.Show()
                    ' Runs the invoice form's Button1 handler straight after its path label is
                    ' set, passing this form's Button1 as sender.
                    frmInvoiceImport.Button1_Click(Button1, Nothing)
                End If

                Me.Close()
            End If
        End If


        ' Keeps normal runs out of ErrHandler. Any runtime error above jumps there and only shows
        ' the error text.
        Exit Sub
ErrHandler:
        MsgBox(Err.Description, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Import")
    End Sub

    Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If Me.lblType.Text = "INV" Then
            Dim i As Long
            Dim c As Long = 0
            ' For INV only one file may be checked. Clicking a box in column 0 clears every other
            ' row, so Button2 hands on a single name with no ":::".
            If e.ColumnIndex = 0 Then
                Dim ind As Long
                ind = e.RowIndex
                For i = 0 To Me.DataGridView1.Rows.Count - 1
                    If i <> ind Then
                        Me.DataGridView1.Rows(i).Cells(0).Value = False
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub Label2_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown
        bit = 1
        p1 = Me.Location
        p2 = e.Location
    End Sub

    Private Sub Label2_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        If bit = 1 Then
            ' Moves the form by the cursor's offset from the grab point. Because e.Location is
            ' relative to Label2, which moves with the form, the offset stays measured from where
            ' it was pressed. For example, grabbed at (10,5) and now at (14,8), the form shifts by
            ' (4,3).
            Me.Location = Me.Location + (e.Location - p2)
        End If
    End Sub

    Private Sub Label2_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseUp
        bit = 0
    End Sub

End Class
