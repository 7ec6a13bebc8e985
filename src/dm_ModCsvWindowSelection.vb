' Lists order and invoice files from a folder in a selectable grid on DM_frmCsvSelectionWindow,
' returns the chosen paths, and imports the orders they hold. DM_Fill_FileListInGrid fills the
' shared form's grid, and Dm_GetSelectedFile reads its checked rows back as a comma-joined path
' list. DM_Fill_FileListInGridAuto builds the same kind of list from a fixed download folder
' without the form. The two save routines take paths split on ":::" and build order tables through
' clsOrderIE. They check senders and products through clsMapping, open the partner or product
' mapping dialogs when a check fails, and otherwise call DM_Import_Orders.
Imports System.Data
Imports System.IO


Public Class dm_ModCsvWindowSelection

    ''' <summary>
    ''' Backing store for _Bulk.
    ''' </summary>
    Private bulk As String



    Public Property _Bulk() As String
        Get
            Return bulk
        End Get
        Set(ByVal value As String)
            bulk = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the grid from scratch for Dir, keeping .TXT, .XML and .CSV files. ImType "ORD" or
    ''' "INV" keeps only names that start with that prefix; any other value keeps every such file.
    ''' The dialog opens modally only when _SelfClick is False; otherwise the grid is refilled in
    ''' place.
    ''' </summary>
    Sub DM_Fill_FileListInGrid(ByVal Dir As String, Optional ByVal ImType As String = "", Optional ByVal _SelfClick As Boolean = False)
        Dim CheckBoxColumn As DataGridViewCheckBoxColumn
        Dim TextColumn As DataGridViewTextBoxColumn
        Dim TextColumn1 As DataGridViewTextBoxColumn
        Dim dt As DataTable
        Dim myloc As String

        myloc = Dir
        DM_frmCsvSelectionWindow.TextBox1.Text = myloc

        dt = New DataTable()
        CheckBoxColumn = New DataGridViewCheckBoxColumn
        TextColumn = New DataGridViewTextBoxColumn
        TextColumn1 = New DataGridViewTextBoxColumn

        With DM_frmCsvSelectionWindow
            ' Columns and rows are cleared before the three columns are added, so repeated calls
            ' do not stack extra columns. Column 0 is the checkbox that Dm_GetSelectedFile and
            ' cbHeader_OnCheckBoxClicked read and write.
            .DataGridView1.Columns.Clear()
            .DataGridView1.Rows.Clear()
            .DataGridView1.Columns.Add(CheckBoxColumn)
            .DataGridView1.Columns.Add(TextColumn)
            .DataGridView1.Columns.Add(TextColumn1)

            .DataGridView1.Columns(1).HeaderText = "File Name"
            .DataGridView1.Columns(2).HeaderText = "File Location"
            .DataGridView1.Columns(1).ReadOnly = True
            .DataGridView1.Columns(2).ReadOnly = True
            .lblType.Text = ImType

            Dim di As New IO.DirectoryInfo(myloc)
            Dim aryFi() As IO.FileInfo = di.GetFiles


            ' The total counts every file in the folder before any filtering. For example, a
            ' folder of 5 files with 2 CSVs starting "ORD" shows 5 here while the grid holds 2
            ' rows.
            .lblnoofFile.Text = "Total files:- {" & di.GetFiles.Length & "} Selected files:- " & 0
            Dim Fil As System.IO.FileInfo

            For Each Fil In aryFi
                ' ToUpper makes the match case-insensitive, so ".Csv" passes as ".CSV".
                If Fil.Extension.ToUpper = ".TXT" Or Fil.Extension.ToUpper = ".XML" Or Fil.Extension.ToUpper = ".CSV" Then
                    If ImType = "ORD" Then
                        ' Mid with start 1 and length 3 takes the first three characters, so
                        ' "order_01.csv" gives "ORD" and is listed under ImType "ORD".
                        If Mid(Fil.Name, 1, 3).ToUpper = "ORD" Then
                            .DataGridView1.Rows.Add(False, Fil.Name, Fil.FullName)
                        End If
                    ElseIf ImType = "INV" Then
                        If Mid(Fil.Name, 1, 3).ToUpper = "INV" Then
                            .DataGridView1.Rows.Add(False, Fil.Name, Fil.FullName)
                        End If
                    Else
                        .DataGridView1.Rows.Add(False, Fil.Name, Fil.FullName)
                    End If
                End If
            Next

        End With

        If _SelfClick = False Then
            DM_frmCsvSelectionWindow.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Sets every row's checkbox to TF and rewrites the counter label to match. Selected equals the
    ''' row count when checking all, and 0 when clearing.
    ''' </summary>
    Private Sub cbHeader_OnCheckBoxClicked(ByVal TF As Boolean)
        Dim i As Integer

        With DM_frmCsvSelectionWindow
            For i = 0 To .DataGridView1.RowCount - 1
                .DataGridView1.Item(0, i).Value = TF
            Next

            If TF = True Then
                .lblnoofFile.Text = "Total files:- {" & .DataGridView1.Rows.Count & "} Selected files:- " & .DataGridView1.Rows.Count
            Else
                .lblnoofFile.Text = "Total files:- {" & .DataGridView1.Rows.Count & "} Selected files:- " & 0
            End If
        End With

    End Sub

    ''' <summary>
    ''' Joins the location cell of each checked row with commas, in grid order. Two checked rows
    ''' give "C:\d\a.csv,C:\d\b.csv". With no rows checked, path is never assigned.
    ''' </summary>
    Function Dm_GetSelectedFile() As String
        Dim path As String
        With DM_frmCsvSelectionWindow
            For Each r As DataGridViewRow In .DataGridView1.Rows
                If r.Cells(0).Value = True Then
                    If path <> "" Then
                        path = path & "," & r.Cells(2).Value
                    Else
                        path = r.Cells(2).Value
                    End If
                End If
            Next
        End With

        Return path
    End Function

    ''' <summary>
    ''' Returns the full names of all files in the Invoices or Orders download folder under the
    ''' startup path, joined with commas. No extension filter is applied here, unlike
    ''' DM_Fill_FileListInGrid.
    ''' </summary>
    Function DM_Fill_FileListInGridAuto(ByVal TYPE As String) As String
        Dim myloc As String
        If TYPE = "Invoice" Then
            myloc = Application.StartupPath & "\Zallatro\Download\Invoices"

        ElseIf TYPE = "Orders" Then
            myloc = Application.StartupPath & "\Zallatro\Download\Orders"
        End If

        Dim path As String

        Dim di As New IO.DirectoryInfo(myloc)
        Dim aryFi() As IO.FileInfo = di.GetFiles


        Dim fi As System.IO.FileInfo
        For Each fi In aryFi
            Dim file As String
            file = fi.FullName
            If path <> "" Then
                path = path & "," & file
            Else
                path = file
            End If
        Next

        Return path

    End Function


    ''' <summary>
    ''' Merges every file listed in filePath into one table and imports it in a single call. When
    ''' _Self is False, every row is checked first. An unknown sender stops the whole import. Any
    ''' unmapped product also blocks the import and opens the product mapping window instead.
    ''' </summary>
    Sub dmSaveBulkSaleOrder(ByVal filePath As String, ByVal _Self As Boolean)

        ' Runtime errors are skipped here; execution continues at the next statement rather than
        ' leaving the method.
        On Error Resume Next


        Dim dt As New DataTable
        Dim dm As New dm_ModCsvWindowSelection
        Dim fbdOrg As New FolderBrowserDialog
        Dim DOR As String = ""
        Dim DNR As String
        Dim rowCount As Integer = 0
        Dim strOrg As String = ""
        Dim rowCount2 As Integer = 0
        Dim strDes As String = ""
        Dim delimiters() As String
        Dim partnerSenderId As String
        Dim prdcode As Long

        Dim dtPrd As New DataTable
        Dim _ordData As New clsOrderIE
        Dim _IE As New clsMapping

        If filePath = "" Then
            Exit Sub
        Else
            ' Split always returns at least one element for a non-empty string, so "a.csv:::b.csv"
            ' yields two paths and a single path yields one.
            If Split(filePath, ":::").Length > 0 Then

                delimiters = Split(filePath, ":::")
            Else

            End If

        End If

        If delimiters IsNot Nothing Then
            For i = 0 To delimiters.Length - 1

                dtPrd = _ordData.dmPrepareOrderDatatableFromFile(delimiters(i), "")
                If dt.Columns Is Nothing Then
                    dt = dtPrd.Clone()
                End If

                ' Merge adds each file's columns and rows to the combined table.
                dt.Merge(dtPrd)
            Next
        End If


        Dim dtMap As New DataTable



        ' dtPrd is reused here to collect the unmapped products: name in column 0 and buyer code
        ' in column 1.
        dtPrd = New DataTable
        dtPrd.Columns.Add("Product Name", System.Type.GetType("System.String"))
        dtPrd.Columns.Add("Product Code", System.Type.GetType("System.String"))

        ' With _Self True the checks are skipped, so dtPrd stays empty and the import below always
        ' runs.
        If _Self = False Then
            For i = 0 To dt.Rows.Count - 1
                ' Relies on the column order built by dmPrepareOrderDatatableFromFile: 12 is the
                ' sender id and 6 the product name. A blank cell gives "" or 0, never the last
                ' row's value.
                partnerSenderId = dt.Rows(i).Item(12) & ""
                prdcode = Val(dt.Rows(i).Item("BuyerProductCode") & "")

                If _IE.dmVerifyPartner(partnerSenderId) = False Then
                    MessageBox.Show("File sender not found,Please Map.")
                    Call dmOpenPartnerMapWindow(partnerSenderId)
                    Exit Sub
                End If

                If _IE.dmVerifySenderProduct(partnerSenderId, prdcode) = False Then

                    Dim row As DataRow = dtPrd.NewRow()
                    row(0) = dt.Rows(i).Item(6)
                    row(1) = dt.Rows(i).Item("BuyerProductCode")
                    dtPrd.Rows.Add(row)
                End If

            Next
        End If

        If dtPrd.Rows.Count > 0 Then
            MessageBox.Show("Product Not Mapped,Please Map.")
            ' partnerSenderId here holds the sender of the last row checked.
            Call dmOpenProductMapWindow(partnerSenderId, dtPrd)
        Else
            If _Self = True Then
                _ordData.DM_Import_Orders(dt, True, False, "")
            Else
                _ordData.DM_Import_Orders(dt, False, False, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Processes each file on its own rather than merging them. It builds the table, runs the same
    ''' sender and product checks, and then imports with the third argument True. A file that
    ''' imports moves into a Processed subfolder beside it; a failed file stays where it is. Unlike
    ''' dmSaveBulkSaleOrder, a missing sender does not stop the loop, and the import is attempted
    ''' even after the mapping dialogs are shown.
    ''' </summary>
    Sub dmSaveBulkSaleOrder_BULK(ByVal filePath As String, ByVal _Self As Boolean)

        On Error Resume Next


        Dim dt As New DataTable
        Dim dm As New dm_ModCsvWindowSelection
        Dim fbdOrg As New FolderBrowserDialog
        Dim DOR As String = ""
        Dim DNR As String
        Dim rowCount As Integer = 0
        Dim strOrg As String = ""
        Dim rowCount2 As Integer = 0
        Dim strDes As String = ""
        Dim delimiters() As String
        Dim partnerSenderId As String
        Dim prdcode As Long

        Dim dtPrd As New DataTable
        Dim _ordData As New clsOrderIE
        Dim _IE As New clsMapping

        If filePath = "" Then
            Exit Sub
        Else
            If Split(filePath, ":::").Length > 0 Then

                delimiters = Split(filePath, ":::")
            Else

            End If

        End If

        If delimiters IsNot Nothing Then
            Dim importFailed As Boolean = False
            For i = 0 To delimiters.Length - 1

                dt = _ordData.dmPrepareOrderDatatableFromFile(delimiters(i), "")

                Dim dtMap As New DataTable

                dtPrd = New DataTable
                dtPrd.Columns.Add("Product Name", System.Type.GetType("System.String"))
                dtPrd.Columns.Add("Product Code", System.Type.GetType("System.String"))

                If _Self = False Then
                    For j = 0 To dt.Rows.Count - 1
                        partnerSenderId = dt.Rows(j).Item(12) & ""
                        prdcode = Val(dt.Rows(j).Item("BuyerProductCode") & "")

                        If _IE.dmVerifyPartner(partnerSenderId) = False Then
                            MessageBox.Show("File sender not found,Please Map.")
                            Call dmOpenPartnerMapWindow(partnerSenderId)
                        End If

                        If _IE.dmVerifySenderProduct(partnerSenderId, prdcode) = False Then

                            Dim row As DataRow = dtPrd.NewRow()
                            row(0) = dt.Rows(j).Item(6)
                            row(1) = dt.Rows(j).Item("BuyerProductCode")
                            dtPrd.Rows.Add(row)
                        End If

                    Next
                End If


                If dtPrd.Rows.Count > 0 Then
                    MessageBox.Show("Product Not Mapped,Please Map.")
                    Call dmOpenProductMapWindow(partnerSenderId, dtPrd)
                End If


                ' Err is cleared so that the check below reflects only the DM_Import_Orders call.
                ' Under Resume Next, an earlier error in this iteration would otherwise look like
                ' an import failure.
                Err.Clear()
                Dim imported As Boolean = False
                If _Self = True Then
                    imported = _ordData.DM_Import_Orders(dt, True, True, "")
                Else
                    imported = _ordData.DM_Import_Orders(dt, False, True, "")
                End If

                ' Continue For skips the move, so a failed file remains for a later run. The flag
                ' selects the closing message.
                If Err.Number <> 0 Or Not imported Then
                    importFailed = True
                    Continue For
                End If

                Dim DestinationFolder As String
                Dim filename As String

                DestinationFolder = Path.GetDirectoryName(delimiters(i))
                filename = Path.GetFileName(delimiters(i))

                If Not Directory.Exists(DestinationFolder & "\Processed") Then
                    Directory.CreateDirectory(DestinationFolder & "\Processed")
                End If
                ' The overwrite argument True replaces any same-named file already in Processed.
                My.Computer.FileSystem.MoveFile(delimiters(i), DestinationFolder & "\Processed" & "\" & filename, True)

            Next

            If importFailed Then
                MsgBox("Some order files could not be imported and were left in place.")
            Else
                MsgBox("Order Imported Successfully!")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the partner mapping form for the sender id, with the grid preloaded with parties whose
    ''' name contains the sender's first word.
    ''' </summary>
    Private Sub dmOpenPartnerMapWindow(ByVal partnerName As String)

        On Error Resume Next

        Dim frm As New frmPartnerMap
        Dim dt As New DataTable
        Dim PartnerBrand As String

        frm.TextBox1.Text = partnerName
        frm.lblPname.Text = partnerName

        ' The length is the index of the first space plus one, so "North Star" gives "North "
        ' (trailing space kept). With no space the length is 0, the text is empty, and the LIKE
        ' pattern matches every party name.
        PartnerBrand = Mid(partnerName, 1, partnerName.IndexOf(" ") + 1)

        ' Single quotes are doubled so the text stays inside the SQL string literal.
        Dim sql As String = "select pcode as [Party Code],pname as [Party Name] from party where pname like '%" & Replace(PartnerBrand, "'", "''") & "%'"
        dt = common.as_TableDataListInDataTable(sql, common.con)
        frm.DataGridView1.DataSource = dt

        With frm
            For i = 0 To .DataGridView1.Columns.Count - 1
                .DataGridView1.Columns(i).ReadOnly = True
            Next
        End With

        frm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Shows the unmapped product list built by the save routines, read-only, with the supplier id
    ''' as a label.
    ''' </summary>
    Private Sub dmOpenProductMapWindow(ByVal partnerName As String, dt As DataTable)

        On Error Resume Next

        Dim frm As New frmPrdMapping

        frm.lblSupp.Text = partnerName
        frm.dgvPrd.DataSource = dt

        With frm
            For i = 0 To .dgvPrd.Columns.Count - 1
                .dgvPrd.Columns(i).ReadOnly = True
            Next
        End With

        ' Widths assume the two-column layout (Product Name, Product Code) that both save routines
        ' build.
        frm.dgvPrd.Columns(0).Width = 500
        frm.dgvPrd.Columns(1).Width = 150
        frm.ShowDialog()

    End Sub


End Class
