' Lets the user pick an order from a SQLite file whose path is read from lblFileStr, listing each
' orderin row with its party name (via pcode) in DataGridView1, where column 0 is a checkbox. Load
' opens the connection, fills the grid from one query and disposes the connection. Enter or a
' double-click writes the current row's serialno into snoLBL and closes the form. Button1 instead
' hands the same file path to obj.mkm_LocaldbIE and updates frmOrderImport. F3 and row-header
' clicks set every row's checkbox at once.
Imports Finisar.SQLite
Public Class frmSelectOrder

    ''' <summary>
    ''' Created with the form and used only by Button1.
    ''' </summary>
    Dim obj As New clsOrderIE


    Private Sub DataGridView1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        On Error Resume Next
        ' ColumnIndex -1 means the row header was clicked; a left click there checks every row and
        ' clears the selection.
        If e.ColumnIndex = -1 Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(0).Value = True
                    DataGridView1.Rows(i).Selected = False
                Next
            End If
        End If
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Only rows bound to a DataRowView carry serialno; otherwise the form closes with
            ' snoLBL unchanged.
            If DataGridView1.CurrentRow IsNot Nothing AndAlso TypeOf DataGridView1.CurrentRow.DataBoundItem Is DataRowView Then
                snoLBL.Text = CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView)("serialno").ToString
            End If
            Me.Close()
        End If
    End Sub

    Private Sub frmSelectOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F3 Then
            ' CheckBox1 holds the toggle state: checked means F3 checks all rows and clears the
            ' box, unchecked means it unchecks all and sets the box, so repeated presses
            ' alternate.
            If CheckBox1.Checked = True Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(0).Value = True
                Next
                CheckBox1.Checked = False
            Else
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(0).Value = False
                Next
                CheckBox1.Checked = True
            End If
        End If
    End Sub

    Private Sub frmSelectOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting at 1 leaves the checkbox column editable while every data column is read-only.
        For i = 1 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).ReadOnly = True
        Next

        Dim ChkStr As Boolean = False
        Dim grid As New DataTable
        Dim chkgrid As New DataTable
        Dim path As String

        path = lblFileStr.Text

        Dim conn As New SQLiteConnection()
        ' lblFileStr must already hold the database path when the form loads.
        conn.ConnectionString = "Data Source=" & path & ";Version=3"
        Try
        conn.Open()

        Dim q1 As String
        Dim wherestr As String = ""
        Dim dt1 As New DataTable
        q1 = "select O.serialno,O.[date],P.pname,O.gross,O.noofitem from orderin as O left outer join party as P on O.pcode = P.pcode"
        Dim adpt As New SQLiteDataAdapter(q1, conn)
        adpt.Fill(dt1)
        ' With auto-generation off, only designer-defined columns appear, bound to the query's
        ' columns by name.
        DataGridView1.AutoGenerateColumns = False
        DataGridView1.DataSource = dt1
        DataGridView1.Columns(0).Width = 20
        DataGridView1.Focus()
        Finally
            ' Runs even if Open or Fill throws; the filled DataTable stays usable after the
            ' connection is gone.
            conn.Dispose()
        End Try
    End Sub


    Private Sub DataGridView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        ' Requires a current row; with none the form stays open.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Index >= 0 Then
            If TypeOf DataGridView1.CurrentRow.DataBoundItem Is DataRowView Then snoLBL.Text = CType(DataGridView1.CurrentRow.DataBoundItem, DataRowView)("serialno").ToString
            Me.Close()
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmOrderImport.chkDB.Checked = True
        ' Passes the same file path used by Load, before the form closes.
        obj.mkm_LocaldbIE(lblFileStr.Text, True)
        frmOrderImport.TextBox1.Text = ""
        Me.Close()
    End Sub


    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
        On Error Resume Next
        ' A left double-click on a row header unchecks every row and clears the selection.
        If e.ColumnIndex = -1 Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                For i = 0 To DataGridView1.Rows.Count - 1

                    DataGridView1.Rows(i).Cells(0).Value = False
                    DataGridView1.Rows(i).Selected = False
                Next

            End If
        End If
    End Sub
End Class
