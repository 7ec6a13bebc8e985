' Loads a sample purchase file (Excel workbook, CSV or comma-separated text) into the dgfile grid
' so the user can map each purchase field to a 1-based column of that file. Button2_Click fills
' the grid, numbers its rows and columns, and looks for a heading row marked "H" in the first
' cell. The field text boxes and the grid's context menu items record column positions, and each
' TextChanged handler passes the parsed position to dmChangeGridHeadCaption to relabel the grid. A
' grid click stores the clicked 1-based column and row in TNo and TRno, and each field's GotFocus
' clears TNo. The expiry date field also needs a format from ComboExp, so it is relabelled only
' once a format is set, and its handlers do nothing while mIsReadingSetting is True.
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft



Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dgfile from the chosen file and picks a branch by extension. The Excel and .csv1
    ''' branches rebuild the data as an all-string table with positional column names; the .txt/.csv
    ''' branch parses the lines itself.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal rstr As String = "") Handles Button2.Click
        Dim d As New OpenFileDialog()
        ' With rstr = "R" no dialog is shown, and the path already in txtFileName is loaded again.
        If rstr = "R" Then
        Else
            d.Filter = "*.csv|*.CSV|Excel 2003(*.xls)|*.xls|Excel 2007(*.xlsx)|*.xlsx"
            d.Multiselect = False
            If d.ShowDialog = Windows.Forms.DialogResult.OK Then
                lblFlName.Text = d.SafeFileName
                txtFileName.Text = d.FileName
            Else
                ' Cancelling the dialog leaves the grid and the stored path as they were.
                Exit Sub
            End If
        End If
        Dim filepath As String = txtFileName.Text
        Dim ext As String = IO.Path.GetExtension(filepath)
        Dim SrcFile As String = txtFileName.Text
        Dim conndb As OleDbConnection
        Dim SRECD As OleDbDataReader, SADP As OleDbDataAdapter
        Dim SCMD As OleDbCommand
        Dim dt As DataTable
        Dim strsheetename As String
        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkSheet1 As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim strall As String
        Dim counts
        Dim s() As String
        Dim Sheetnames As String
        Dim xdt As DataTable
        ' An empty path stops here, before any Excel instance is created.
        If Trim(txtFileName.Text) = "" Then
            Exit Sub
        End If
        ' An Excel instance is started for every branch, even an unsupported extension, and is
        ' quit only at the end of the method.
        app = New Microsoft.Office.Interop.Excel.Application
        xdt = New DataTable
        ' The extension test is case-sensitive apart from the listed spellings, so a name ending
        ' in ".Xlsx" falls through to the format error message.
        If ext = ".xls" Or ext = ".xlsx" Or ext = ".XLS" Or ext = ".XLSX" Then
            combofiletype.SelectedIndex = 0
            Dim fl As System.IO.FileInfo = New System.IO.FileInfo(txtFileName.Text)
            lblsourcefile.Text = fl.Name
            ' The ACE provider takes the sheet's first row as column names by default, which is
            ' why those names are put back into the grid as a data row further down.
            conndb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=" + SrcFile + ";Extended Properties=Excel 12.0;") 'xls database connection is create here
            ' xls database connection is create here
            xlWorkBook = app.Workbooks.Open(SrcFile)
            ' The sheet names are joined with "/" and split again, and only the first sheet is
            ' read. For example, "Sheet1/Sheet2/" gives s(0) = "Sheet1".
            For Each xlWorkSheet1 In xlWorkBook.Worksheets
                strall = strall & xlWorkSheet1.Name & "/"
            Next
            Sheetnames = strall
            s = Split(Sheetnames, "/")
            strsheetename = s(0)
            SADP = New OleDbDataAdapter("select * from [" & strsheetename & "$]", conndb) 'select query is create here
            dt = New DataTable
            ' Fill opens the closed connection itself and closes it again once the rows are read.
            SADP.Fill(dt)
            Dim newrow As DataRow
            Dim heads(dt.Columns.Count - 1) As String
            newrow = dt.NewRow()
            For c As Integer = 0 To dt.Columns.Count - 1
                ' Names of two characters or fewer are replaced by their 1-based position, e.g.
                ' the fourth column becomes "4"; longer names are kept here. Every original name
                ' except the provider's default "F" name is moved into the reinserted first row below.
                heads(c) = dt.Columns(c).ColumnName
                If dt.Columns(c).ColumnName.Length <= 2 Then
                    dt.Columns(c).ColumnName = c + 1
                End If
                xdt.Columns.Add(dt.Columns(c).ColumnName, Type.GetType("System.String"))
            Next

            ' Every cell is copied as text, and DBNull values become empty strings, so xdt holds
            ' only String columns.
            For r As Integer = 0 To dt.Rows.Count - 1
                newrow = xdt.NewRow()
                For C As Integer = 0 To dt.Columns.Count - 1
                    newrow(C) = dt.Rows(r).Item(C).ToString
                Next
                xdt.Rows.Add(newrow)
            Next
            newrow = xdt.NewRow()
            For c As Integer = 0 To dt.Columns.Count - 1
                ' A header equal to the provider's default name for its position, such as "F3" in
                ' the third column, becomes a blank cell. A real header such as "Qty" is kept.
                If heads(c) <> "F" & (c + 1) Then
                    newrow(c) = heads(c)
                Else
                    newrow(c) = ""
                End If
                ' After the header row is built, every column is renamed to its 1-based position,
                ' so the grid headers read 1, 2, 3 and so on.
                xdt.Columns(c).ColumnName = c + 1

            Next
            ' Putting the header row at index 0 makes grid row 1 show the sheet's first line
            ' again.
            xdt.Rows.InsertAt(newrow, 0)
            dgfile.DataSource = xdt
            For r As Integer = 0 To dgfile.Rows.Count - 1
                ' The first grid row whose first cell is "H" sets txtHeading to its 1-based row
                ' number. For example, "H" in grid row index 1 gives "2".
                If dgfile.Rows(r).Cells(0).Value.ToString.Trim.ToUpper = "H" Then
                    txtHeading.Text = r + 1
                    Exit For
                End If
            Next
            conndb.Close()
            ' Passing False closes the workbook without saving and without a prompt.
            xlWorkBook.Close(False)
            ' Sorting is turned off so the grid keeps the file's row order and the row numbers set
            ' below stay true.
            For S1 As Integer = 0 To dgfile.ColumnCount.ToString - 1
                dgfile.Columns(S1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For R = 0 To dgfile.Rows.Count - 1
                dgfile.Rows(R).HeaderCell.Value = (R + 1).ToString
            Next
        ElseIf ext = ".csv1" Or ext = ".CSV1" Then
            ' Only the ".csv1" extension reaches this branch. The Jet text driver uses the file's
            ' folder as the data source and the file name as the table.
            combofiletype.SelectedIndex = 1
            Try

                Dim fl As System.IO.FileInfo = New System.IO.FileInfo(txtFileName.Text)
                lblsourcefile.Text = fl.Name
                conndb = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Text;Data Source=" & fl.DirectoryName)
                conndb.Open()
                SCMD = New OleDbCommand("select * from " & fl.Name, conndb)
                SADP = New OleDbDataAdapter(SCMD)
                dt = New DataTable
                SADP.Fill(dt)
                Dim newrow As DataRow = dt.NewRow
                For c As Integer = 0 To dt.Columns.Count - 1
                    xdt.Columns.Add(dt.Columns(c).ColumnName, Type.GetType("System.String"))
                Next

                For r As Integer = 0 To dt.Rows.Count - 1
                    newrow = xdt.NewRow()
                    For C As Integer = 0 To dt.Columns.Count - 1
                        newrow(C) = dt.Rows(r).Item(C).ToString
                    Next
                    xdt.Rows.Add(newrow)
                Next
                newrow = xdt.NewRow()
                For c As Integer = 0 To dt.Columns.Count - 1
                    ' A column name that contains a dot keeps only the part after the first dot.
                    ' For example, "x.Qty" becomes "Qty".
                    Dim str As String = dt.Columns(c).ColumnName
                    Dim sts() As String = Split(str, ".")
                    If sts.Length > 1 Then
                        newrow(c) = sts(1)
                    Else
                        newrow(c) = dt.Columns(c).ColumnName
                    End If
                    ' "0" is joined to c + 1, so the names run "01" to "09" and then "010", "011".
                    xdt.Columns(c).ColumnName = "0" & c + 1
                Next
                xdt.Rows.InsertAt(newrow, 0)
                dgfile.DataSource = xdt
                conndb.Close()
                For S1 As Integer = 0 To dgfile.ColumnCount.ToString - 1
                    dgfile.Columns(S1).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                For R = 0 To dgfile.Rows.Count - 1
                    dgfile.Rows(R).HeaderCell.Value = (R + 1).ToString
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf ext = ".txt" Or ext = ".TXT" Or ext = ".csv" Or ext = ".CSV" Then
            combofiletype.SelectedIndex = 1 ''' Comma seprated text Files
            Try
                Dim fl As System.IO.FileInfo = New System.IO.FileInfo(txtFileName.Text)
                lblsourcefile.Text = fl.Name
                dt = New DataTable()
                dt = New DataTable("purchase")
                Dim line As String
                ' Lines are read one at a time, and the line counter counts blank lines as well.
                For Each line In System.IO.File.ReadLines(txtFileName.Text)
                    counts = counts + 1
                    ' A line that is blank or holds only null characters adds no grid row.
                    If Replace(line, vbNullChar, "").Trim = "" Then

                    Else
                        ' Fields are split on every comma, and null characters are removed before
                        ' the split.
                        Dim lines() As String = Split(Replace(line, vbNullChar, ""), ",")
                        ' The first non-blank line sets the starting columns, named "1" to "n".
                        ' For example, a line with four fields creates "1" to "4".
                        If dt.Columns.Count = 0 Then
                            Dim column As DataColumn
                            For colc = 1 To lines.Length
                                column = New DataColumn(colc, Type.GetType("System.String"))
                                dt.Columns.Add(column)
                            Next
                        End If
                        Dim dtrows As DataRow = dt.NewRow()
                        For dc As Integer = 0 To lines.Length - 1
                            Dim column As DataColumn
                            ' A line longer than any seen so far adds columns named by position.
                            ' Shorter lines leave their trailing cells empty.
                            If dc > (dt.Columns.Count - 1) Then
                                column = New DataColumn(dc + 1, Type.GetType("System.String"))
                                dt.Columns.Add(column)
                            End If
                            dtrows(dc) = lines(dc).ToString.Trim.Replace(vbNullChar, "")
                        Next
                        dt.Rows.Add(dtrows)
                    End If

                Next
                ' No header row is put back here, so the file's first non-blank line is grid row 1
                ' as it stands.
                dgfile.DataSource = dt
                For S1 As Integer = 0 To dgfile.ColumnCount.ToString - 1
                    dgfile.Columns(S1).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                For R = 0 To dgfile.Rows.Count - 1
                    dgfile.Rows(R).HeaderCell.Value = (R + 1).ToString
                    ' This loop does not stop at the first match, so the last "H" row wins. For
                    ' example, "H" in rows 1 and 5 gives txtHeading "5".
                    If dgfile.Rows(R).Cells(0).Value.ToString.Trim.ToUpper = "H" Then
                        txtHeading.Text = R + 1
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            MessageBox.Show("Your File Format is Incorrect. " & vbCrLf & vbCrLf & " Browse only Excel File or CSV File")
        End If
        ' The Excel instance is quit on every path that gets past the empty-path check.
        app.Quit()
    End Sub


    ''' <summary>
    ''' This is the usual GotFocus pattern: select the text, highlight the box, show help for the
    ''' field in lblDiscription, and clear TNo.
    ''' </summary>
    Private Sub txtDisPer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.GotFocus
        On Error Resume Next
        txtDisPer.SelectAll()
        txtDisPer.BackColor = Color.Lime
        lblDiscription.Text = "Enter Discount Percent No's Position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        ' TNo holds the 1-based column from the last grid click, so focusing a field discards that
        ' pending click.
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        On Error Resume Next
        KeyF(e)
        ' Only txtDisPer, txtExpdate and txtinvdate also pass key presses through
        ' KeyValidateOnlyNumber. The other fields call only KeyF.
        KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtDisPer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.LostFocus
        On Error Resume Next
        txtDisPer.BackColor = Color.White

    End Sub


    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        On Error Resume Next
        ' Val reads only the leading number, so a merged entry "3,5" passes 3. An empty or
        ' non-numeric box passes 0.
        dmChangeGridHeadCaption(Val(txtDisPer.Text), "Dis%", txtDisPer, 1)
    End Sub

    Private Sub txtinvno_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvno.GotFocus
        On Error Resume Next
        txtinvno.SelectAll()
        txtinvno.BackColor = Color.Lime
        lblDiscription.Text = " Enter INV No's Column position located  in your Excel file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub

    Private Sub txtinvno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtinvno.KeyPress
        On Error Resume Next
        KeyF(e)

    End Sub

    Private Sub txtinvno_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvno.LostFocus
        On Error Resume Next
        txtinvno.BackColor = Color.White
    End Sub

    Private Sub txtinvno_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvno.TextChanged

    End Sub

    Private Sub txtqtyfree_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtqtyfree.GotFocus
        On Error Resume Next
        txtqtyfree.SelectAll()
        txtqtyfree.BackColor = Color.Lime
        lblDiscription.Text = "Enter Quantity Free No's Position located  in your file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub

    Private Sub txtqtyfree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtqtyfree.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub txtqtyfree_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtqtyfree.LostFocus
        On Error Resume Next
        txtqtyfree.BackColor = Color.White
    End Sub


    Private Sub txtqtyfree_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtqtyfree.TextChanged
        On Error Resume Next
        dmChangeGridHeadCaption(Val(txtqtyfree.Text), "Qty Free", txtqtyfree, 1)
    End Sub


    Private Sub txtExpdate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpdate.GotFocus
        On Error Resume Next
        txtExpdate.SelectAll()
        txtExpdate.BackColor = Color.Lime
        dmShowExpDateHelp()
        If TNo <> 0 Then
            TNo = 0
        End If
        ' ComboExp, the expiry date format picker, is shown only while a column position is
        ' entered.
        If txtExpdate.Text = "" Then
            ComboExp.Visible = False
        Else
            ComboExp.Visible = True
        End If
    End Sub

    Private Sub txtExpdate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpdate.KeyPress
        On Error Resume Next
        KeyF(e)
        KeyValidateOnlyNumber(e)
    End Sub

    Private Sub txtExpdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpdate.LostFocus
        On Error Resume Next
        ' While mIsReadingSetting is True, leaving the box neither prompts for a format nor
        ' relabels the grid.
        If mIsReadingSetting = True Then
            Exit Sub
        End If
        txtExpdate.BackColor = Color.White
        If (txtExpdate.Text.Trim <> "") Then
            ' With a column but no format, the user is sent to the format selector. The grid is
            ' relabelled only once a format is set.
            If ComboExp.Text.Trim = "" Then
                dmShowExpDateFormatSelector()
            Else
                ' Expiry date passes 2 as the last argument, where the single-value fields pass 1.
                dmChangeGridHeadCaption(Val(txtExpdate.Text), "Exp. Date", txtExpdate, 2)
            End If
        End If
    End Sub

    Private Sub txtExpdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpdate.TextChanged
        On Error Resume Next
        If txtExpdate.Text = "" Then
            ComboExp.Visible = False
        Else
            ComboExp.Visible = True
            Call dmShowExpDateHelp()
        End If
    End Sub


    Private Sub ComboExp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboExp.GotFocus
        On Error Resume Next
        Call dmShowExpDateHelp()
    End Sub


    Private Sub ComboExp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboExp.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub

    Private Sub ComboExp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboExp.SelectedIndexChanged
        On Error Resume Next
        ' A format change made while mIsReadingSetting is True is ignored. Otherwise the caption
        ' is reapplied, so a new format updates the grid at once.
        If mIsReadingSetting Then
            Exit Sub
        End If
        If (txtExpdate.Text.Trim <> "") Then
            dmChangeGridHeadCaption(Val(txtExpdate.Text), "Exp. Date", txtExpdate, 2)
        End If
    End Sub
    Private Sub txttraderate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttraderate.GotFocus
        On Error Resume Next
        txttraderate.SelectAll()
        txttraderate.BackColor = Color.Lime
        lblDiscription.Text = "Enter Trade Rate No's Position located  in your file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub


    Private Sub txttraderate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttraderate.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub


    Private Sub txttraderate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttraderate.LostFocus
        On Error Resume Next
        txttraderate.BackColor = Color.White
    End Sub


    Private Sub txttraderate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttraderate.TextChanged
        On Error Resume Next
        dmChangeGridHeadCaption(Val(txttraderate.Text), "Trade Rate", txttraderate, 1)
    End Sub


    Private Sub txtinstrate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinstrate.GotFocus
        On Error Resume Next
        txtinstrate.SelectAll()
        txtinstrate.BackColor = Color.Lime
        lblDiscription.Text = "Enter INST Rate No's Position located  in your file e.i.  If Column(1) then Enter 1 or Column(2) then Enter 2."
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub

    Private Sub txtinstrate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtinstrate.KeyPress
        On Error Resume Next
        KeyF(e)

    End Sub


    Private Sub txtinstrate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinstrate.LostFocus
        On Error Resume Next
        txtinstrate.BackColor = Color.White
    End Sub

    Private Sub txtinstrate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinstrate.TextChanged
        On Error Resume Next
        dmChangeGridHeadCaption(Val(txtinstrate.Text), "INST Rate", txtinstrate, 1)
    End Sub

    Private Sub txtdiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdiscount.TextChanged
        On Error Resume Next
        dmChangeGridHeadCaption(Val(txtdiscount.Text), "Discount", txtdiscount, 1)
    End Sub

    Private Sub txtFreight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreight.TextChanged

    End Sub
    ''' <summary>
    ''' Unlike the other fields, focusing the invoice date box leaves the help text in
    ''' lblDiscription unchanged.
    ''' </summary>
    Private Sub txtinvdate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvdate.GotFocus
        On Error Resume Next
        txtinvdate.SelectAll()
        txtinvdate.BackColor = Color.Lime
        If TNo <> 0 Then
            TNo = 0
        End If
    End Sub

    Private Sub txtinvdate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtinvdate.KeyPress
        On Error Resume Next
        KeyF(e)
        KeyValidateOnlyNumber(e)

    End Sub

    Private Sub txtinvdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvdate.LostFocus
        On Error Resume Next
        txtinvdate.BackColor = Color.White
    End Sub

    Private Sub txtinvdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtinvdate.TextChanged
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to ComboInvdateformat.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboInvdateformat.KeyPress
        On Error Resume Next
        KeyF(e)

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboInvdateformat.SelectedIndexChanged

    End Sub

    Private Sub dgfile_CellContentClick_1(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgfile.CellContentClick

    End Sub

    ''' <summary>
    ''' Records where the user clicked so later actions can use it. Both values are reset first, so
    ''' a click on a green-headed column leaves them at zero.
    ''' </summary>
    Private Sub dgfile_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgfile.CellMouseClick
        On Error Resume Next
        TNo = 0
        TRno = 0
        If dgfile.Columns.Item(e.ColumnIndex).HeaderCell.Style.BackColor = Color.Green Then

        Else
            TNo = 0
            ' Positions are 1-based. For example, a click on row index 0, column index 2 gives TNo
            ' = 3 and TRno = 1. A header click has row index -1 and gives TRno = 0.
            TNo = (e.ColumnIndex) + 1
            TRno = 0
            TRno = (e.RowIndex) + 1
        End If
    End Sub

    Private Sub HIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvNoToolStripMenuItem.Click
        dmSelectFieldValuePosition(InvNoToolStripMenuItem, txtinvno)
    End Sub

    Private Sub ProductNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductNameToolStripMenuItem.Click
        dmSelectFieldValuePosition(ProductNameToolStripMenuItem, txtpname)
    End Sub

    ''' <summary>
    ''' Assigns the column of dgfile's current cell to a field. AccessibleName holds the item's
    ''' plain label, AccessibleDescription holds the assigned positions, and Text shows "label &gt;
    ''' positions" while assigned. The matching text box mirrors AccessibleDescription, which fires
    ''' its TextChanged handler.
    ''' </summary>
    Public Sub dmSelectFieldValuePosition(ByRef menuObj As ToolStripMenuItem, ByRef txtObj As TextBox)
        Dim c As Integer
        ' Text differs from AccessibleName only while a position is already assigned, so this
        ' question is asked only for assigned items.
        If menuObj.Text <> menuObj.AccessibleName Then
            Dim result As DialogResult = DialogResult.None
            result = MessageBox.Show("This Field Already Assigned With Other Field." & vbCrLf & " Do You Want To Merge Field?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' Merging appends the current column to the existing list. For example, "3" with
                ' the current cell in column index 4 becomes "3,5", and Text becomes "label >
                ' 3,5".
                menuObj.AccessibleDescription = menuObj.AccessibleDescription & "," & dgfile.CurrentCell.ColumnIndex + 1
                txtObj.Text = menuObj.AccessibleDescription
                menuObj.Text = menuObj.AccessibleName & " > " & menuObj.AccessibleDescription
                menuObj.Checked = True
                If txtObj Is txtExpdate And ComboExp.Text.Trim = "" Then
                    dmShowExpDateFormatSelector()
                End If
                ' After a merge the method returns here. Answering No falls through to the
                ' replace-or-clear logic below.
                Exit Sub
            End If
        End If
        ' When the item is checked, any earlier positions are replaced by the current cell's
        ' single 1-based column.
        If menuObj.Checked = True Then
            menuObj.AccessibleDescription = dgfile.CurrentCell.ColumnIndex + 1
            txtObj.Text = menuObj.AccessibleDescription
            menuObj.Text = menuObj.AccessibleName & " > " & (Val(dgfile.CurrentCell.ColumnIndex) + 1).ToString
            ' For the expiry date field, the grid is relabelled only when a format is already
            ' chosen. Otherwise the format selector is shown.
            If txtObj Is txtExpdate Then
                If ComboExp.Text.Trim = "" Then
                    dmShowExpDateFormatSelector()
                Else
                    dmChangeGridHeadCaption(Val(txtExpdate.Text), "Exp. Date", txtExpdate, 2)
                End If
            End If
        Else
            If menuObj.Text.Trim <> "" Then
                If Split(menuObj.Text, ">").Length > 1 Then
                    c = Val(Split(menuObj.Text, ">").GetValue(1))
                End If
            End If
            ' An unchecked item is cleared. The text box becomes empty, and its TextChanged
            ' handler then passes position 0, because Val of an empty string is 0.
            menuObj.AccessibleDescription = ""
            txtObj.Text = menuObj.AccessibleDescription
            menuObj.Text = menuObj.AccessibleName
        End If
    End Sub

    Private Sub InvDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvDateToolStripMenuItem.Click
        dmSelectFieldValuePosition(InvDateToolStripMenuItem, txtinvdate)
    End Sub

    Private Sub BarCodePnoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarCodePnoToolStripMenuItem.Click
        dmSelectFieldValuePosition(BarCodePnoToolStripMenuItem, txtpno)
    End Sub

    Private Sub GroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupToolStripMenuItem.Click
        dmSelectFieldValuePosition(GroupToolStripMenuItem, txtgroup)
    End Sub

    Private Sub BatchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dmSelectFieldValuePosition(BatchNoToolStripMenuItem, txtbatchno)
    End Sub

    Private Sub BatchNoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatchNoToolStripMenuItem.Click
        dmSelectFieldValuePosition(BatchNoToolStripMenuItem, txtbatchno)
    End Sub

    Private Sub QuantityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuantityToolStripMenuItem.Click
        dmSelectFieldValuePosition(QuantityToolStripMenuItem, txtqty)
    End Sub
End Class
