''' <summary>
''' Lets the user pick a SQLite .db file, shows which operators from the main database already exist
''' in that file, and copies the checked operators into it. When the form loads, LoadOperator fills
''' the grid through common.as_TableDataListInDataTable. Button1 sets each row's checkbox and status
''' text from a count query against the file's operator table. Button2 replaces that table with the
''' checked rows inside a transaction, creates a folder per operator under PMS-IE, and then reruns
''' the status check. All handlers share the grid layout: column 0 holds the True/False selection,
''' and columns 1 to 5 are SNO, User Name, Status, pwd and pcode.
''' </summary>
Public Class frmOperatorTransfer


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strFile As String = ""
        Dim ofd As New OpenFileDialog
        ofd.Filter = "*.DB|*.db"

        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            strFile = ofd.FileName
            TextBox1.Text = strFile
        End If
        ' This call runs before the empty-path check, so after a cancelled dialog it receives an
        ' empty string.
        clsExportStockPartyProduct.mkm_CompanyImport(strFile)

        Dim sqlLiteConn As New Finisar.SQLite.SQLiteConnection
        ' A cancelled dialog leaves TextBox1 unchanged, so a previously chosen file is checked
        ' again.
        If TextBox1.Text = "" Then
            Exit Sub
        End If
        sqlLiteConn.ConnectionString = "Data Source=" & TextBox1.Text & ";Version=3"
        sqlLiteConn.Open()
        Try

        For intPcnt As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim intCnt As Integer = 0
            ' SNO is joined into the SQL without quotes, so it must be numeric text. The query
            ' returns a single row whose count is 0 or more.
            Dim cmdV As New Finisar.SQLite.SQLiteCommand("select count(sno) as sno from operator where sno=" & DataGridView1.Item(1, intPcnt).Value & "", sqlLiteConn)
            Dim drV As Finisar.SQLite.SQLiteDataReader
            drV = cmdV.ExecuteReader
            drV.Read()
            intCnt = Val(drV("sno"))
            drV.Close()
            ' A count of 0 unchecks the row and marks it as not transferred. A count of 1 or more
            ' checks it, so the checkboxes mirror the file's contents.
            If intCnt <= 0 Then
                DataGridView1.Item(0, intPcnt).Value = False
                DataGridView1.Item(3, intPcnt).Value = "Not Transfered Yet.Select to transfer."
            Else
                DataGridView1.Item(0, intPcnt).Value = True
                DataGridView1.Item(3, intPcnt).Value = "Already Transfered.Deselect to remove."
            End If
        Next
        Finally
            sqlLiteConn.Close()
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim cmdTransferRecordSQLite As Finisar.SQLite.SQLiteCommand
        Dim clsExp As New clsExportStockPartyProduct
        If TextBox1.Text = "" Then
            MsgBox("Select database file.", MsgBoxStyle.Information, "Information")
            Button1.Focus()
            Exit Sub
        End If
        Dim intFlg As Integer = 0
        For intPcnt As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Item(0, intPcnt).Value = True Then
                intFlg = 1
                Exit For
            End If
        Next
        If intFlg <= 0 Then
            MsgBox("Select operator to import.", MsgBoxStyle.Information, "Information")
            DataGridView1.Focus()
            Exit Sub
        End If

        Dim sqlLiteConn As New Finisar.SQLite.SQLiteConnection
        sqlLiteConn.ConnectionString = "Data Source=" & TextBox1.Text & ";Version=3"
        sqlLiteConn.Open()
        Try
        Dim trnOperator As Finisar.SQLite.SQLiteTransaction = sqlLiteConn.BeginTransaction()
        Try

        ' Every existing operator row is deleted first. Rows that were transferred before and are
        ' now unchecked disappear, which is the "Deselect to remove" behaviour. A failure later in
        ' this block rolls the deletion back.
        cmdTransferRecordSQLite = New Finisar.SQLite.SQLiteCommand("delete from operator", sqlLiteConn)
        cmdTransferRecordSQLite.ExecuteNonQuery()
        If IO.Directory.Exists(Application.StartupPath & "\PMS-IE") = False Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\PMS-IE")
        End If
        For intPcnt As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Item(0, intPcnt).Value = True Then
                ' Single quotes in the user name and password are doubled to keep the literals
                ' valid. SNO and pcode are inserted as raw text. The active and allowapplogin
                ' fields are always written as 1.
                cmdTransferRecordSQLite = New Finisar.SQLite.SQLiteCommand("insert into operator(sno,username,password,active,allowapplogin,pcode) values(" & DataGridView1.Item(1, intPcnt).Value & ", '" & Convert.ToString(DataGridView1.Item(2, intPcnt).Value).Replace("'", "''") & "','" & Convert.ToString(DataGridView1.Item(4, intPcnt).Value).Replace("'", "''") & "',1,1," & DataGridView1.Item(5, intPcnt).Value & ")", sqlLiteConn)
                cmdTransferRecordSQLite.ExecuteNonQuery()
                ' The folder name comes from dmGetOperatorFileName applied to pcode. Folders are
                ' created outside the database transaction, so a rollback does not remove the ones
                ' already made.
                Dim strOpPath As String = clsExp.dmGetOperatorFileName(DataGridView1.Item(5, intPcnt).Value)
                If IO.Directory.Exists(Application.StartupPath & "\PMS-IE\" & strOpPath) = False Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\" & strOpPath)
                End If
            End If
        Next
        trnOperator.Commit()
        Catch
            trnOperator.Rollback()
            Throw
        End Try
        ' This repeats Button1's check so the grid shows exactly what now exists in the file.
        For intPcnt As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim intCnt As Integer = 0
            Dim cmdV As New Finisar.SQLite.SQLiteCommand("select count(sno) as sno from operator where sno=" & DataGridView1.Item(1, intPcnt).Value & "", sqlLiteConn)
            Dim drV As Finisar.SQLite.SQLiteDataReader
            drV = cmdV.ExecuteReader
            drV.Read()
            intCnt = Val(drV("sno"))
            drV.Close()
            If intCnt <= 0 Then
                DataGridView1.Item(0, intPcnt).Value = False
                DataGridView1.Item(3, intPcnt).Value = "Not Transfered Yet.Select to transfer."
            Else
                DataGridView1.Item(0, intPcnt).Value = True
                DataGridView1.Item(3, intPcnt).Value = "Already Transfered.Deselect to remove."
            End If
        Next
        Finally
            sqlLiteConn.Close()
        End Try
        MsgBox("Operator transfered successfully.")
    End Sub
    ''' <summary>
    ''' Builds the selectable operator list from the main database and hides the pwd and pcode
    ''' columns. These stay in the grid because Button2 reads them.
    ''' </summary>
    Private Sub LoadOperator()
        Try
            Dim DtLoadOperator As New DataTable
            DtLoadOperator.Columns.Add("SNO")
            DtLoadOperator.Columns.Add("User Name")
            DtLoadOperator.Columns.Add("Status")
            DtLoadOperator.Columns.Add("pwd")
            DtLoadOperator.Columns.Add("pcode")
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            DtLoadOperator = common.as_TableDataListInDataTable("SELECT sno as SNO,[UserName] as [User Name],'' as [Status],[password] as pwd,pcode from Operator", common.con)

            DataGridView1.DataSource = DtLoadOperator
            ' These indices are shifted by one from the query's columns because grid column 0 is
            ' the selection column.
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(3).Width = 250
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).Visible = False
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).Visible = False
            DataGridView1.Columns(5).ReadOnly = True
            DataGridView1.Columns(5).Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub frmOperatorTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadOperator()
    End Sub
    ''' <summary>
    ''' This flag records whether the last F3 press checked every row. Each F3 press flips between
    ''' checking all rows and clearing all rows.
    ''' </summary>
    Dim flagF3 As Boolean = False
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' Any error while setting a cell is skipped, and execution continues with the next
        ' statement.
        On Error Resume Next
        If e.KeyCode = Keys.F3 Then
            If flagF3 = True Then
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Item(0, i).Value = False
                Next
                flagF3 = False
            Else
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Item(0, i).Value = True
                Next
                flagF3 = True
            End If
        End If
        ' Escape clears every checkbox and resets the flag, so the next F3 press checks all rows
        ' again.
        If e.KeyCode = Keys.Escape Then
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Item(0, i).Value = False
            Next
            flagF3 = False
        End If
    End Sub

End Class
