' Reads pipe-delimited invoice or order lines, or invoice XML, from a file and turns them into
' DataTables, with one row per non-rejected line. Each text line must have an exact field count:
' 13 for the untyped order table, and 42 for the typed invoice table built by
' dmPrepareInvoiceDatatableSchema. On any mismatch a message box is shown and the function returns
' Nothing. dmPrepareInvoiceInfo then condenses a filled invoice table into a single header row.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class clsInvoiceIE
    ''' <summary>
    ''' Builds an untyped table from a user-chosen text file in which every line must hold exactly
    ''' 13 pipe-separated fields. It returns Nothing if the dialog is cancelled or any line fails
    ''' the count.
    ''' </summary>
    Public Function dmPrepareInvoiceDatatableFromFile() As DataTable
        Dim dt As New DataTable
        Dim dr As DataRow

        Dim str As String = ""
        Dim fln As String = ""
        Dim ofd As New OpenFileDialog
        Dim fltr As String = ""
        Dim ext As String = ""
        Dim tmpString() As String
        Dim fileContent As String = ""
        Dim result() As String
        Dim i As Integer
        Dim sList As String = ""
        Dim InvalidFile As Boolean = False
        ofd.Filter = "*.TXT|*.txt|*.XML|*.xml|*.CSV|*csv"
        If ofd.ShowDialog = DialogResult.OK Then
            fln = ofd.FileName
            fltr = ofd.Filter(ofd.FilterIndex).ToString
            ' Mid is 1-based and LastIndexOf is 0-based, so this returns the extension including
            ' its dot. For example, "C:\a\b.txt" has its dot at index 6, so Mid starts at
            ' character 7 and yields ".txt". An overlong length argument only truncates.
            fltr = Mid(fln, fln.LastIndexOf(".") + 1, fln.Length - 1)
            If fltr.ToUpper = ".TXT" Then
                fln = System.IO.File.ReadAllText(ofd.FileName)
            ElseIf fltr.ToUpper = ".CSV" Then
                fln = System.IO.File.ReadAllText(ofd.FileName)
            ElseIf fltr.ToUpper = ".XML" Then
            End If
            ' Lines are split on carriage return only, so in CRLF files every line after the first
            ' keeps a leading line feed. A trailing blank line yields a single field, which fails
            ' the count check.
            tmpString = fln.Split(New String() {vbCr}, StringSplitOptions.None)
            For i = 0 To tmpString.Length - 1
                result = tmpString(i).Split(New String() {"|"}, StringSplitOptions.None)
                If result.Length <> 13 Then
                    InvalidFile = True
                    Exit For
                End If
                ' Columns are created from the first valid line only. They get the default
                ' DataTable names, Column1 to Column13, so later code must address them by
                ' position.
                If dt.Columns.Count = 0 Then
                    For c As Integer = 0 To result.Length - 1
                        dt.Columns.Add()
                    Next
                End If
                dr = dt.NewRow
                For k As Integer = 0 To result.Length - 1
                    dr(k) = result(k)
                Next
                dt.Rows.Add(dr)
            Next
            If InvalidFile = True Then
                MessageBox.Show("Invalid file,Please select valid file of Order.")
            Else
                ' When InvalidFile is set, no Return runs, and the function ends with its default
                ' value, Nothing.
                Return dt
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads invoice rows into the 42-column typed schema, either from a dialog choice or from
    ''' autoPath when one is given. Both branches run the same parse, and the chosen path is echoed
    ''' to frmInvoiceImport.TextBox1 before any reading.
    ''' </summary>
    Public Function dmPrepareInvoiceDataFromFile(Optional ByVal autoPath As String = "") As DataTable
        ' With Resume Next, any failing statement is skipped silently. A field that cannot be
        ' converted to its column's type therefore leaves that column at DBNull rather than
        ' stopping the import.
        On Error Resume Next
        Dim dtInvoice, dtDatatable As New DataTable
        Dim dr As DataRow
        Dim fullStr As String = ""
        Dim fileName As String = ""
        Dim ofd As New OpenFileDialog
        Dim filter As String = ""
        Dim ext As String = ""
        Dim tmpString() As String
        Dim fileContent As String = ""
        Dim result() As String
        Dim i As Long
        Dim sList As String = ""

        Dim InvalidFile As Boolean = False
        ' The schema must exist before reading, because the XML branch checks the column count and
        ' the text branches fill cells by position.
        dtDatatable = dmPrepareInvoiceDatatableSchema(dtDatatable)
        ofd.Filter = "*.TXT|*.txt|*.XML|*.xml|*.CSV|*csv"
        If autoPath = "" Then
            If ofd.ShowDialog = DialogResult.OK Then
                fullStr = ofd.FileName
                frmInvoiceImport.TextBox1.Text = fullStr

                filter = ofd.Filter(ofd.FilterIndex).ToString
                filter = Mid(fullStr, fullStr.LastIndexOf(".") + 1, fullStr.Length - 1)
                If filter.ToUpper = ".TXT" Then
                    fullStr = System.IO.File.ReadAllText(ofd.FileName)
                ElseIf filter.ToUpper = ".CSV" Then
                    fullStr = System.IO.File.ReadAllText(ofd.FileName)
                ElseIf filter.ToUpper = ".XML" Then
                    ' Err is cleared here so that the check below reflects only ReadXml and not an
                    ' earlier skipped error.
                    Err.Clear()
                    dtDatatable.ReadXml(ofd.FileName)
                    ' The XML is accepted only if it loaded without error, still has exactly the
                    ' 42 schema columns, and produced at least one row. Otherwise the code falls
                    ' through to the text parse below.
                    If Err.Number <> 0 OrElse dtDatatable.Columns.Count <> 42 OrElse dtDatatable.Rows.Count = 0 Then
                        InvalidFile = True
                    Else
                        Return dtDatatable
                    End If

                End If
                tmpString = fullStr.Split(New String() {vbCr}, StringSplitOptions.None)
                For i = 0 To tmpString.Length - 1
                    ' Whitespace-only lines, including the bare line feed left by splitting CRLF
                    ' text on vbCr, are skipped, so trailing newlines do not invalidate the file.
                    If tmpString(i).Trim = "" Then Continue For
                    result = tmpString(i).Split(New String() {"|"}, StringSplitOptions.None)
                    ' One wrong field count rejects the whole file. Rows already added stay in the
                    ' table, but that table is not returned.
                    If result.Length <> 42 Then
                        InvalidFile = True
                        Exit For
                    End If
                    dr = dtDatatable.NewRow
                    For k As Integer = 0 To result.Length - 1
                        ' Trim strips stray spaces and line feeds before each value is converted
                        ' to its column type, such as DateTime or Double for the cell at index k.
                        dr(k) = result(k).Trim()
                    Next
                    dtDatatable.Rows.Add(dr)
                Next
                If InvalidFile = True Then
                    MessageBox.Show("Invalid file,Please select valid file of Invoice.")
                Else
                    Return dtDatatable
                End If
            End If
        Else
            ' In this branch autoPath is used as given, with no dialog. The extension test below
            ' mirrors the dialog branch.
            fullStr = autoPath
            frmInvoiceImport.TextBox1.Text = fullStr
            filter = Mid(fullStr, fullStr.LastIndexOf(".") + 1, fullStr.Length - 1)
            If filter.ToUpper = ".TXT" Then
                fullStr = System.IO.File.ReadAllText(autoPath)
            ElseIf filter.ToUpper = ".CSV" Then
                fullStr = System.IO.File.ReadAllText(autoPath)
            ElseIf filter.ToUpper = ".XML" Then
                Err.Clear()
                dtDatatable.ReadXml(autoPath)
                If Err.Number <> 0 OrElse dtDatatable.Columns.Count <> 42 OrElse dtDatatable.Rows.Count = 0 Then
                    InvalidFile = True
                Else
                    Return dtDatatable
                End If

            End If
            tmpString = fullStr.Split(New String() {vbCr}, StringSplitOptions.None)
            For i = 0 To tmpString.Length - 1
                If tmpString(i).Trim = "" Then Continue For
                result = tmpString(i).Split(New String() {"|"}, StringSplitOptions.None)
                If result.Length <> 42 Then
                    InvalidFile = True
                    Exit For
                End If
                dr = dtDatatable.NewRow
                For k As Integer = 0 To result.Length - 1
                    dr(k) = result(k).Trim()
                Next
                dtDatatable.Rows.Add(dr)
            Next

            If InvalidFile = True Then
                MessageBox.Show("Invalid file,Please select valid file of Invoice.")
            Else
                Return dtDatatable
            End If

        End If

    End Function

    ''' <summary>
    ''' Appends the 42 invoice columns, in the order in which pipe-delimited fields are mapped by
    ''' position, and names the table "Invoice" for XML loading.
    ''' </summary>
    Public Function dmPrepareInvoiceDatatableSchema(ByVal dt As DataTable) As DataTable
        ' If dt already has any of these column names, Add raises an error, and Resume Next skips
        ' only that column.
        On Error Resume Next
        dt.TableName = "Invoice"
        dt.Columns.Add("BillNumber", System.Type.GetType("System.String"))
        dt.Columns.Add("BillDate", System.Type.GetType("System.DateTime"))
        dt.Columns.Add("ChallanNumber", System.Type.GetType("System.String"))
        dt.Columns.Add("ChallanDate", System.Type.GetType("System.DateTime"))
        dt.Columns.Add("BuyerID", System.Type.GetType("System.String"))
        dt.Columns.Add("Reason", System.Type.GetType("System.String"))
        ' Product codes are Int32. A non-numeric code in a text line therefore fails conversion
        ' and leaves the cell null under the caller's Resume Next.
        dt.Columns.Add("BuyerProductCode", System.Type.GetType("System.Int32"))
        dt.Columns.Add("UPC", System.Type.GetType("System.String"))
        dt.Columns.Add("SupplierProductCode", System.Type.GetType("System.Int32"))
        dt.Columns.Add("SupplierProductName", System.Type.GetType("System.String"))
        dt.Columns.Add("SupplierProductPack", System.Type.GetType("System.String"))
        dt.Columns.Add("MRP", System.Type.GetType("System.Double"))
        dt.Columns.Add("Batch", System.Type.GetType("System.String"))
        dt.Columns.Add("Expiry", System.Type.GetType("System.DateTime"))
        dt.Columns.Add("Quantity", System.Type.GetType("System.Double"))
        dt.Columns.Add("FreeQuantity", System.Type.GetType("System.Double"))
        dt.Columns.Add("Rate", System.Type.GetType("System.Double"))
        dt.Columns.Add("Amount", System.Type.GetType("System.Double"))
        dt.Columns.Add("Discount", System.Type.GetType("System.Double"))
        dt.Columns.Add("DiscountAmount", System.Type.GetType("System.Double"))
        dt.Columns.Add("AddlScheme", System.Type.GetType("System.String"))
        dt.Columns.Add("AddlSchemeAmount", System.Type.GetType("System.Double"))
        dt.Columns.Add("AddlDiscount", System.Type.GetType("System.Double"))
        dt.Columns.Add("AddlDiscountAmount", System.Type.GetType("System.Double"))
        dt.Columns.Add("DeductableBeforeDiscount", System.Type.GetType("System.Double"))
        dt.Columns.Add("MRPInclusiveTax", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("VATApplication", System.Type.GetType("System.String"))
        dt.Columns.Add("VAT", System.Type.GetType("System.Single"))
        dt.Columns.Add("AddlTax", System.Type.GetType("System.Single"))
        dt.Columns.Add("CST", System.Type.GetType("System.Single"))
        dt.Columns.Add("SGST", System.Type.GetType("System.Single"))
        dt.Columns.Add("CGST", System.Type.GetType("System.Single"))
        dt.Columns.Add("IGST", System.Type.GetType("System.Single"))
        dt.Columns.Add("BaseSchemeQuantity", System.Type.GetType("System.Double"))
        dt.Columns.Add("BaseSchemeFreeQuantity", System.Type.GetType("System.Double"))
        dt.Columns.Add("PaymentDueDate", System.Type.GetType("System.DateTime"))
        dt.Columns.Add("Remarks", System.Type.GetType("System.String"))
        dt.Columns.Add("CompanyName", System.Type.GetType("System.String"))
        dt.Columns.Add("NetInvoiceAmount", System.Type.GetType("System.Double"))
        dt.Columns.Add("compCode", System.Type.GetType("System.Int32"))
        dt.Columns.Add("CompName", System.Type.GetType("System.String"))
        dt.Columns.Add("TaxName", System.Type.GetType("System.String"))


        Return dt
    End Function

    ''' <summary>
    ''' Produces a one-row summary of an invoice table, with header fields taken from its first row
    ''' and Items set to the number of line rows. For example, a 5-line invoice gives Items = 5. An
    ''' empty input returns the 8 columns with no rows.
    ''' </summary>
    Public Function dmPrepareInvoiceInfo(ByVal dt As DataTable) As DataTable
        Dim objDT As New DataTable

        objDT.Columns.Add("BillNumber", System.Type.GetType("System.String"))
        objDT.Columns.Add("BillDate", System.Type.GetType("System.DateTime"))
        objDT.Columns.Add("ChallanNumber", System.Type.GetType("System.String"))
        objDT.Columns.Add("ChallanDate", System.Type.GetType("System.DateTime"))
        objDT.Columns.Add("Items", System.Type.GetType("System.Single"))
        objDT.Columns.Add("NetInvoiceAmount", System.Type.GetType("System.Double"))
        objDT.Columns.Add("Supplier", System.Type.GetType("System.String"))
        objDT.Columns.Add("Remarks", System.Type.GetType("System.String"))


        If dt.Rows.Count > 0 Then
            Dim ndr As DataRow
            ' Values are passed positionally in the order of the columns added above. "compName"
            ' resolves to the CompName column because DataTable name lookup falls back to a
            ' case-insensitive match.
            objDT.Rows.Add(dt.Rows(0)("BillNumber"), dt.Rows(0)("BillDate"), dt.Rows(0)("ChallanNumber"), dt.Rows(0)("ChallanDate"), dt.Rows.Count, dt.Rows(0)("NetInvoiceAmount"), dt.Rows(0)("compName"), dt.Rows(0)("Remarks"))

        End If


        Return objDT
    End Function


End Class
