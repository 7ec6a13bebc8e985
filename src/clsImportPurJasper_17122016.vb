Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

Public Class clsImportPurJasper_17122016

    ''' <summary>
    ''' Imports a supplier purchase file in one of three layouts picked by the flags: with neither
    ''' flag set, semicolon text whose first line holds the invoice; with excelFile, worksheet
    ''' "6065"; with only csvfile, comma text with no header line. If both flags are set, the Excel
    ''' branch reads the rows, but csvfile still makes the invoice number the new serial. All rows
    ''' are loaded into memory before any database write. Each row then gets a purchasedetail insert
    ''' and a stock update, followed by one purchase header insert.
    ''' </summary>
    Public Function dmImporPurchaseFrom_JasperFile(ByVal flLocation As String, ByVal compcode As Int64, Optional ByVal csvfile As Boolean = False, Optional ByVal excelFile As Boolean = False) As String
        Dim outPutflg As Boolean = False

        Dim dt As New DataTable
        Dim data() As String
        Dim dataStr As String = String.Empty
        Dim ntamnt As Double = 0
        Dim prodtax As Double = 0
        Dim LnCnt As Integer = 0
        Dim dtRow As DataRow
        Dim roundOffVal As Double = 0 'roundedoff  
        Dim SubtotalPurInclTax As Double = 0 'To be add to purchase table to have exact cal as per (vb,a4printing stkformula.vb)
        Dim GrosVal As Double = 0


        Dim ntdate, invDate As Date
        Dim invno As String
        Dim insertStockQty As String

        Dim lcl_strSql As String
        Dim r_det As OleDbDataReader
        Dim lstNum As New ArrayList
        Dim sno As String = ""
        Dim cmd As New OleDbCommand
        Dim itemsCount As Integer
        Dim taxname As String = ""
        Dim purTax As Double = 0
        Dim netPurRate As Double = 0
        Dim pack As String
        Dim redNoDt As New ArrayList
        Dim pno1Int As Int64
        Dim redcmdString As String = ""

        ' The column order of this table is fixed by dmPrepareDatatableFromFile, and
        ' dmPrepareTableFromExcelFile relies on it by index.
        dt = dmPrepareDatatableFromFile

        ' ntdate is the entry date and is stored in purchase.sdate, while invDate is the
        ' supplier's invoice date.
        ntdate = Now.Date

        If csvfile = False And excelFile = False Then

            For Each line As String In System.IO.File.ReadLines(flLocation)
                LnCnt = LnCnt + 1
                ' The header line carries the invoice number in field 5 and the invoice date in
                ' field 6. The formatted text is converted back to a Date on assignment, so the
                ' current culture decides how dd/MM/yyyy is read.
                If LnCnt = 1 Then
                    data = Split(line, ";")
                    invno = data(5)
                    invDate = Format(CDate(data(6)), "dd/MM/yyyy")
                Else
                    ' Split keeps empty fields, so the field positions stay fixed. A line with
                    ' fewer than 62 fields throws on data(61) and stops the import before anything
                    ' is written.
                    data = Split(line, ";")
                    dtRow = dt.NewRow()
                    dtRow("pno") = data(3).ToString
                    ' This placeholder is never read by the write loop below, which takes pno1
                    ' from the product lookup instead.
                    dtRow("pno1") = 0
                    dtRow("pname") = data(26).ToString & "-" & data(52).ToString
                    dtRow("batchno") = data(13).ToString

                    ' Val reads leading numeric characters and yields 0 for text it cannot read,
                    ' e.g. "12abc" gives 12 and "" gives 0.
                    dtRow("qty") = Val(data(14))
                    dtRow("purRate") = Val(data(15))
                    dtRow("MRP") = Val(data(17))
                    dtRow("SaleRate") = Val(data(17))
                    dtRow("group") = data(61).ToString
                    ' Line value before tax, e.g. qty 3 at rate 10.5 gives 31.5.
                    dtRow("TotalAmt") = (Val(data(14)) * Val(data(15)))

                    dt.Rows.Add(dtRow)
                End If

            Next


        ElseIf excelFile Then

            ' Cells are addressed relative to UsedRange. Rows 1 through count-1 are read, so with
            ' 11 used rows, rows 1 to 10 become items.
            Dim excelApp As New Excel.Application()
            Dim excelWB = excelApp.Workbooks.Open(flLocation)
            Dim excelWs = excelWB.Sheets("6065")
            Dim excelWsrng = excelWs.UsedRange
            Dim n As Int64
            Dim n1 As Int64 : Dim ndt As Int64
            n = excelWsrng.rows.count - 1
            n1 = n
            For ndt = 1 To n1
                LnCnt = LnCnt + 1

                dtRow = dt.NewRow()
                dtRow("pno") = CType(excelWsrng.cells(ndt, 4), Excel.Range).Value
                ' Placeholder only: the write loop uses pno1 from dmReturnProductInfo.
                dtRow("pno1") = 145
                dtRow("pname") = CType(excelWsrng.cells(ndt, 8), Excel.Range).Value & "-" & CType(excelWsrng.cells(ndt, 21), Excel.Range).Value
                dtRow("batchno") = CType(excelWsrng.cells(ndt, 13), Excel.Range).Value

                dtRow("qty") = CType(excelWsrng.cells(ndt, 9), Excel.Range).Value
                dtRow("purRate") = CType(excelWsrng.cells(ndt, 10), Excel.Range).Value
                dtRow("MRP") = CType(excelWsrng.cells(ndt, 11), Excel.Range).Value
                dtRow("SaleRate") = CType(excelWsrng.cells(ndt, 11), Excel.Range).Value
                dtRow("group") = CType(excelWsrng.cells(ndt, 6), Excel.Range).Value & "-" & CType(excelWsrng.cells(ndt, 17), Excel.Range).Value
                dtRow("TotalAmt") = (Val(dtRow("qty")) * Val(dtRow("purRate")))

                dt.Rows.Add(dtRow)
            Next
            ' The invoice number and date come from row 2, columns 1 and 3 of the used range. A
            ' conversion error is swallowed and leaves invno and invDate unset.
            Try
                invno = CType(excelWsrng.cells(2, 1), Excel.Range).Value
                invDate = CType(excelWsrng.cells(2, 3), Excel.Range).Value
            Catch ex As Exception

            End Try


        Else
            ' This layout has no header, so the invoice number stays blank until it is replaced by
            ' the serial at the csvfile check, and the invoice date is today.
            invno = ""
            invDate = Format(Now, "dd/MM/yyyy")
            For Each line As String In System.IO.File.ReadLines(flLocation)
                LnCnt = LnCnt + 1
                ' A plain comma split does not honour quoted fields, so a comma inside a value
                ' shifts every later index.
                data = Split(line, ",")
                dtRow = dt.NewRow()
                dtRow("pno") = data(0).ToString
                dtRow("pno1") = 0
                dtRow("pname") = data(6).ToString & "-" & data(19).ToString & "-" & data(23).ToString
                dtRow("batchno") = data(18).ToString
                dtRow("qty") = Val(data(14))
                dtRow("purRate") = Val(data(4))
                dtRow("MRP") = Val(data(5))
                dtRow("SaleRate") = Val(data(5))
                dtRow("group") = data(3).ToString & "-" & data(17).ToString
                dtRow("TotalAmt") = (Val(data(14)) * Val(data(4)))
                dt.Rows.Add(dtRow)
            Next
        End If

        ' Reserves the next purchase serial; when two entries come back, the second one is used.
        ' The same serial keys every detail row, the header and the xxx cleanup.
        lstNum = common.as_NewIndexNumber_Invoice("purchase", "sno", "purchase", con, 0, "")
        If lstNum.Count = 2 Then
            sno = lstNum(1)
        Else : sno = lstNum(0)
        End If
        If csvfile = True Then
            invno = sno
        End If
        Dim dtProdInfo As New ArrayList

        ' For each item, the barcode lookup supplies the tax name, the packing and pno1. TaxCal
        ' then gives the purchase tax, from which the net rate and the tax-inclusive line value
        ' are derived.
        For Each dr As DataRow In dt.Rows
            ' An unknown barcode returns an empty list, so dtProdInfo(0) throws. Rows handled
            ' before it stay written, and no header is inserted.
            dtProdInfo = dmReturnProductInfo(dr("pno"))
            taxname = dtProdInfo(0)
            pack = dtProdInfo(1)
            pno1Int = dtProdInfo(2)
            purTax = TaxCal(dr("purRate"), dr("MRP"), dr("qty"), 0, 0, taxname, 0, 0, 0, 0, 0, 0)
            ' Net rate spreads the tax over the quantity, e.g. rate 10, qty 4 and tax 2 give (40 +
            ' 2) / 4 = 10.5. A quantity of 0 gives a non-finite result.
            netPurRate = ((Val(dr("purRate")) * Val(dr("qty"))) + (purTax)) / (Val(dr("qty")))
            ' Tax-inclusive line value, e.g. 10.5 × 4 = 42, stored as netamount.
            GrosVal = netPurRate * Val(dr("qty"))

            ' Text values have single quotes doubled, so batch O'B is sent as O''B. Decimal
            ' columns are concatenated in their current-culture string form.
            lcl_strSql = "insert into purchasedetail(sno,pno1,qtybilled,total,netrate,purchaserate,salerate,mrp,batchno,TAX,taxper,packing,type,netamount)" &
                                  "values(" & sno & "," & pno1Int & "," & dr("qty") & "," & dr("TotalAmt") & "," & Format(netPurRate, "0.00") & "," & dr("purRate") & "," & dr("SaleRate") & "," & dr("MRP") & ",'" & Replace(dr("batchno").ToString, "'", "''") & "'," & Format(purTax, "0.00") & ",'" & Replace(taxname, "'", "''") & "','" & Replace(pack, "'", "''") & "','PUR'," & Format(GrosVal, "0.00") & ")"

            ' These running totals feed the header: tax, item count, pre-tax total and
            ' tax-inclusive subtotal.
            prodtax = prodtax + purTax
            itemsCount = itemsCount + 1
            ntamnt = ntamnt + dr("TotalAmt")
            SubtotalPurInclTax = SubtotalPurInclTax + GrosVal


            ' A failed detail insert is recorded with its SQL in redNoDt and the loop continues;
            ' the stock for that row is still updated.
            Try
                cmd = New OleDbCommand(lcl_strSql, con)
                cmd.ExecuteNonQuery()
                outPutflg = True
            Catch ex As Exception
                redNoDt.Add(ex.Message & ":-" & lcl_strSql)

            End Try

            ' Stock is keyed by pno1 plus the trimmed batch number. An existing batch gets its
            ' quantity increased and its rates overwritten; a new batch is inserted.
            insertStockQty = "select pno1 from stock where pno1=" & pno1Int & " and batchno ='" & Replace(Trim(dr("batchno")), "'", "''") & "'"
            cmd = New OleDbCommand(insertStockQty, con)
            r_det = cmd.ExecuteReader()

            If r_det.HasRows Then
                ' instrate, netrate and traderate all take the sale rate.
                insertStockQty = "update stock set quantity=quantity + " & Format(dr("qty"), "0.00") & ",purchaserate=" & Format(dr("purRate"), "0.00") & ",salerate=" & Format(dr("SaleRate"), "0.00") & ",mrp=" & Format(dr("MRP"), "0.00") & ",instrate=" & Format(dr("SaleRate"), "0.00") & ",netrate=" & Format(dr("SaleRate"), "0.00") & ",traderate=" & Format(dr("SaleRate"), "0.00") & " where pno1=" & pno1Int & " and batchno='" & Replace(dr("batchno").ToString.Trim, "'", "''") & "'"
            Else
                ' Dates are written as #MM/dd/yyyy# literals, which the database reads as month
                ' first regardless of the local format.
                insertStockQty = "insert into stock (pno1,batchno,entdate,quantity,purchaserate,salerate,mrp,instrate,netrate,traderate)values " &
                                 "(" & pno1Int & ",'" & Replace(Trim(dr("batchno")), "'", "''") & "',#" & Format(Now(), "MM/dd/yyyy") & "#," & Format(dr("qty"), "0.00") & "," & Format(dr("purRate"), "0.00") & "," & Format(dr("SaleRate"), "0.00") & "," & Format(dr("MRP"), "0.00") & "," & Format(dr("SaleRate"), "0.00") & "," & Format(dr("SaleRate"), "0.00") & "," & Format(dr("SaleRate"), "0.00") & ")"

            End If

            ' The reader must be closed before the next command runs on the same connection,
            ' because an open reader keeps the connection busy.
            r_det.Close()
            cmd = New OleDbCommand(insertStockQty, con)
            ' Stock write errors are discarded without being recorded.
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next

        ' Math.Round rounds half to even by default, e.g. 41.6 gives 0.4 and 42.5 gives -0.5.
        roundOffVal = Math.Round(GrosVal, 0) - GrosVal

        ' The header gross is a whole amount, e.g. 123.49 becomes 123 and 122.5 becomes 122.
        SubtotalPurInclTax = Math.Round(SubtotalPurInclTax, 0)

        ' The total column gets ntamnt unformatted. invdate comes from the file header, or today
        ' for the comma layout.
        lcl_strSql = "insert into purchase (sno,invno,invdate,noitem,total,gross,pcode,sdate,prodtax,type,roundedoff) values" &
                    " ('" & sno & "','" & Replace(invno, "'", "''") & "',#" & Format(invDate, "MM/dd/yyyy") & "#," & itemsCount & "," & ntamnt & "," & Format(SubtotalPurInclTax, "0.00") & "," & compcode & ",#" & Format(ntdate, "MM/dd/yyyy") & "#," & Format(prodtax, "0.00") & ",'PUR'," & Format(roundOffVal, "0.00") & ")"


        cmd = New OleDbCommand(lcl_strSql, con)
        Try
            cmd.ExecuteNonQuery()

            ' Runs only after the header insert succeeds, and removes the xxx row keyed "purchase"
            ' plus the serial, e.g. 'purchase57'.
            lcl_strSql = "delete * from xxx where sno =" & "'" & "purchase" & sno & "'"
            cmd = New OleDbCommand(lcl_strSql, con)
            cmd.ExecuteNonQuery()
            outPutflg = True
        Catch ex As Exception
            redNoDt.Add(ex.Message & ":-" & lcl_strSql)
        End Try

        ' "OK" means at least one detail insert or the header insert succeeded, so a partial
        ' import also reports OK.
        If outPutflg = True Then
            Return "OK"
        Else
            Return "NOT OK"
        End If
    End Function

    ''' <summary>
    ''' Returns the rows whose product code is not yet in the product table, using the same three
    ''' layouts as the import. Worksheet "6065" of flLocation is opened before the layout is
    ''' checked, so Excel must be able to open the file even for the text layouts.
    ''' </summary>
    Public Function dmNewArrivalProducts(ByVal flLocation As String, Optional ByVal csvType As Boolean = False, Optional ByVal excelFile As Boolean = False) As DataTable
        Dim dt As New DataTable
        Dim data() As String
        Dim dataStr As String = String.Empty
        Dim ntamnt As Double = 0
        Dim prodtax As Double = 0
        Dim LnCnt As Integer = 0
        Dim dtRow As DataRow
        Dim excelApp As New Microsoft.Office.Interop.Excel.Application
        Dim excelWB = excelApp.Workbooks.Open(flLocation)
        Dim excelWs = excelWB.Sheets("6065")
        Dim excelWsrng = excelWs.UsedRange

        dt = dmPrepareDatatableFromFile()

        Dim n As Int64
        Dim ndt As Int64

        If excelFile Then
            n = excelWsrng.rows.count - 1
            For ndt = 1 To n
                ' A row is created before the check, but a skipped row is never added to the
                ' table.
                dtRow = dt.NewRow()
                ' dmValidateNewProduct returns "NO" when the code already exists, so only unknown
                ' codes continue.
                If dmValidateNewProduct(CType(excelWsrng.cells(ndt, 4), Excel.Range).Value, 1) = "NO" Then
                    Continue For
                End If
                dtRow("pno") = CType(excelWsrng.cells(ndt, 4), Excel.Range).Value
                dtRow("pno1") = 145
                dtRow("pname") = CType(excelWsrng.cells(ndt, 8), Excel.Range).Value & "-" & CType(excelWsrng.cells(ndt, 21), Excel.Range).Value
                dtRow("batchno") = CType(excelWsrng.cells(ndt, 13), Excel.Range).Value
                dtRow("qty") = CType(excelWsrng.cells(ndt, 9), Excel.Range).Value
                dtRow("purRate") = CType(excelWsrng.cells(ndt, 10), Excel.Range).Value
                dtRow("MRP") = CType(excelWsrng.cells(ndt, 11), Excel.Range).Value
                dtRow("SaleRate") = CType(excelWsrng.cells(ndt, 11), Excel.Range).Value
                dtRow("group") = CType(excelWsrng.cells(ndt, 6), Excel.Range).Value & "-" & CType(excelWsrng.cells(ndt, 17), Excel.Range).Value
                dtRow("TotalAmt") = (Val(dtRow("qty")) * Val(dtRow("purRate")))
                dt.Rows.Add(dtRow)
            Next
            Return dt
        Else
            If csvType = False Then
                For Each line As String In System.IO.File.ReadLines(flLocation)
                    LnCnt = LnCnt + 1
                    If LnCnt <> 1 Then
                        data = Split(line, ";")
                        dtRow = dt.NewRow()
                        If dmValidateNewProduct(data(3), 1) = "NO" Then
                            Continue For
                        End If
                        dtRow("pno") = data(3)
                        dtRow("pno1") = 145
                        dtRow("pname") = data(26) & "-" & data(52)
                        dtRow("batchno") = data(13)
                        ' Raw text goes into Decimal columns, so the DataRow converts it and
                        ' throws on text such as "abc" or an empty field, unlike the Val calls
                        ' elsewhere.
                        dtRow("qty") = data(14)
                        dtRow("purRate") = data(15)
                        dtRow("MRP") = data(17)
                        dtRow("SaleRate") = data(17)
                        dtRow("group") = data(61)
                        dtRow("TotalAmt") = (Val(data(14)) * Val(data(15)))
                        dt.Rows.Add(dtRow)
                    End If
                Next
                Return dt
            Else
                For Each line As String In System.IO.File.ReadLines(flLocation)
                    LnCnt = LnCnt + 1
                    data = Split(line, ",")
                    dtRow = dt.NewRow()
                    ' Same existence test written the other way round. This layout has no header
                    ' line to skip.
                    If dmValidateNewProduct(data(0), 1) <> "NO" Then
                        dtRow("pno") = data(0)
                        dtRow("pno1") = 145
                        dtRow("pname") = data(6) & "-" & data(19) & "-" & data(23)
                        dtRow("batchno") = data(18)
                        dtRow("qty") = data(14)
                        dtRow("purRate") = data(4)
                        dtRow("MRP") = data(5)
                        dtRow("SaleRate") = data(5)
                        dtRow("group") = data(3) & "-" & data(17)
                        dtRow("TotalAmt") = (Val(data(14)) * Val(data(4)))
                        dt.Rows.Add(dtRow)
                    End If
                Next
                Return dt
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns purchase tax, packing text and pno1, in that order, from the first product with the
    ''' given code, or an empty list when none matches. Str adds a leading space to positive
    ''' numbers, so pack1 10 and pack2 1 give " 10X 1".
    ''' </summary>
    Private Function dmReturnProductInfo(ByVal barCode As String) As ArrayList
        Dim dt As New ArrayList
        Dim dtr As New DataTable
        Dim prodstr As String = "select PURCHASETAX,str(pack1) + 'X' + str(pack2) as pack,pno1 from product where pno ='" & Replace(barCode, "'", "''") & "'"
        dtr = common.as_TableDataListInDataTable(prodstr, con)
        If dtr.Rows.Count > 0 Then
            dt.Add(dtr.Rows(0).Item("purchasetax"))
            dt.Add(dtr.Rows(0).Item("pack"))
            dt.Add(dtr.Rows(0).Item("pno1"))
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Column positions are 0 pno, 1 pno1, 2 pname, 3 batchno, 4 qty, 5 purRate, 6 MRP, 7 SaleRate,
    ''' 8 group, 9 TotalAmt. dmPrepareTableFromExcelFile fills rows by these indexes, so reordering
    ''' the columns changes what it writes.
    ''' </summary>
    Private Function dmPrepareDatatableFromFile() As DataTable
        Dim dt As New DataTable("purchase")
        Dim dc As DataColumn
        dc = New DataColumn("pno", Type.GetType("System.String"))
        dt.Columns.Add(dc)
        dc = New DataColumn("pno1", Type.GetType("System.Int32"))
        dt.Columns.Add(dc)

        dc = New DataColumn("pname", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("batchno", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("qty", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("purRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("MRP", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("SaleRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("group", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("TotalAmt", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)


        Return dt
    End Function

    ''' <summary>
    ''' Looks the group up by trimmed name and creates it with a new gno when it is absent, then
    ''' removes the matching xxx row. Either way the name is returned as passed, untrimmed, and
    ''' insert errors are swallowed.
    ''' </summary>
    Public Function dmSaveAndGetGroupCode(ByVal groupName As String) As String
        Dim lcl_strSql As String = ""
        Dim r_det As OleDbDataReader
        Dim lstNum As New ArrayList
        Dim sno As Integer
        Dim cmd As OleDbCommand

        lcl_strSql = "select groupname from [group] where groupname='" & Replace(groupName.Trim, "'", "''") & "'"
        cmd = New OleDbCommand(lcl_strSql, con)
        r_det = cmd.ExecuteReader()
        If r_det.HasRows = True Then
            r_det.Read()
            Return groupName
        Else
            lstNum = common.as_NewIndexNumber_Invoice("[group]", "gno", "group", con, 0, "")
            If lstNum.Count = 2 Then
                sno = lstNum(1)
            Else : sno = lstNum(0)
            End If

            lcl_strSql = "insert into [group] (gno,groupname) values (" & sno & ",'" & Replace(groupName, "'", "''") & "')"
            cmd = New OleDbCommand(lcl_strSql, con)
            Try
                cmd.ExecuteNonQuery()
                lcl_strSql = "delete * from xxx where Name ='group' and no in (" & sno & ")"
                cmd = New OleDbCommand(lcl_strSql, con)
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            Return groupName
        End If
    End Function

    ''' <summary>
    ''' validateOn 0 matches the name and 1 matches the code. The result is "NO" when a product
    ''' matches and "YES" otherwise. Any other validateOn leaves the command text empty, so
    ''' ExecuteReader throws.
    ''' </summary>
    Public Function dmValidateNewProduct(ByVal productName As String, ByVal validateOn As Integer) As String
        Dim lcl_strSql As String = ""
        lcl_strSql = ""
        If validateOn = 0 Then 'Product Name
            lcl_strSql = "select pno1 from product where pname='" & Replace(productName.Trim, "'", "''") & "'"
        ElseIf validateOn = 1 Then 'Product Code
            lcl_strSql = "select pno1 from product where pno='" & Replace(productName.Trim, "'", "''") & "'"
        End If
        Dim cmd As OleDbCommand
        Dim r_det As OleDbDataReader

        cmd = New OleDbCommand(lcl_strSql, con)
        r_det = cmd.ExecuteReader()
        If r_det.HasRows = True Then
            Return "NO"
        Else
            Return "YES"
        End If
    End Function
    ''' <summary>
    ''' Reads worksheet "MRP" into a DataSet with two tables of the shared schema. "purchase" holds
    ''' rows whose code already exists (code, name, MRP). "DTNEW" holds new codes, filled with the
    ''' default group, batch "." and zero quantity and purchase rate.
    ''' </summary>
    Public Function dmPrepareTableFromExcelFile(ByVal fileName As String, ByVal pb As ProgressBar) As DataSet
        Dim dsNew As New DataSet("MRP")
        Dim dt As New DataTable
        Dim dt_New As New DataTable

        Dim lcl_rCnt As Int64
        Dim lcl_Excel As New Microsoft.Office.Interop.Excel.Application
        Dim lcl_Wb = lcl_Excel.Workbooks.Open(fileName)
        Dim lcl_Ws = lcl_Wb.Sheets("MRP")
        Dim lcl_rng As Object

        Dim dtRow As DataRow
        Dim defaultGrp As String = "GEN"


        dt = dmPrepareDatatableFromFile()

        Dim dsGroup As New DataTable
        ' The default group is the first group whose name starts with GEN, or the literal "GEN"
        ' when there is none.
        dsGroup = common.as_TableDataListInDataTable("select top 1 groupname  from [group] where groupname like 'GEN%'", con)
        If dsGroup.Rows.Count > 0 Then defaultGrp = dsGroup.Rows(0).Item(0)

        ' Clone copies the columns but no rows, so both tables share the index layout relied on
        ' below.
        dt_New = dt.Clone
        dt_New.TableName = "DTNEW"

        lcl_rng = lcl_Ws.UsedRange
        ' Row 1 is treated as a header and the last used row is not read. For 101 used rows, rows
        ' 2 to 100 are read and Maximum is 100, so Value never exceeds it.
        pb.Maximum = (lcl_rng.rows.count - 1)
        For lcl_rCnt = 2 To (lcl_rng.rows.count - 1)

            pb.Value = lcl_rCnt
            ' "YES" means no product has this code. A lookup error counts as "NO", which puts the
            ' row in the existing-products table.
            If dmValidateNewProductMRPUpdate(CType(lcl_rng.cells(lcl_rCnt, 2), Excel.Range).Value, 1) = "YES" Then 'pname and groupName updation

                dtRow = dt_New.NewRow()
                dtRow(0) = CType(lcl_rng.cells(lcl_rCnt, 2), Excel.Range).Value
                ' A new product's name is its code joined to column 3, e.g. code A1 and Soap give
                ' "A1-Soap".
                dtRow(2) = dtRow(0) & "-" & CType(lcl_rng.cells(lcl_rCnt, 3), Excel.Range).Value
                dtRow(6) = CType(lcl_rng.cells(lcl_rCnt, 4), Excel.Range).Value
                dtRow(8) = defaultGrp
                dtRow(3) = "."
                ' The sale rate comes from column 5, while the MRP at index 6 comes from column 4.
                dtRow(7) = CType(lcl_rng.cells(lcl_rCnt, 5), Excel.Range).Value
                dtRow(5) = 0
                dtRow(4) = 0
                dt_New.Rows.Add(dtRow)

            Else

                dtRow = dt.NewRow()
                dtRow(0) = CType(lcl_rng.cells(lcl_rCnt, 2), Excel.Range).Value
                ' For existing products the name is column 3 alone, with no code prefix.
                dtRow(2) = CType(lcl_rng.cells(lcl_rCnt, 3), Excel.Range).Value
                dtRow(6) = CType(lcl_rng.cells(lcl_rCnt, 4), Excel.Range).Value
                dt.Rows.Add(dtRow)

            End If
        Next

        dsNew.Tables.Add(dt)
        dsNew.Tables.Add(dt_New)
        lcl_Wb.close()


        Return dsNew
    End Function
    ''' <summary>
    ''' Same test as dmValidateNewProduct, but it runs through as_TableDataListInDataTable and turns
    ''' any exception into "NO".
    ''' </summary>
    Public Function dmValidateNewProductMRPUpdate(ByVal productName As String, ByVal validateOn As Integer) As String
        Dim lcl_strSql As String = ""
        lcl_strSql = ""
        If validateOn = 0 Then 'Product Name
            lcl_strSql = "select pno1 from product where pname='" & Replace(productName.Trim, "'", "''") & "'"
        ElseIf validateOn = 1 Then 'Product Code
            lcl_strSql = "select pno1 from product where pno='" & Replace(productName.Trim, "'", "''") & "'"
        End If
        Dim cmd As OleDbCommand
        Dim r_det As OleDbDataReader
        Dim dt As New DataTable
        Try
            dt = common.as_TableDataListInDataTable(lcl_strSql, con)
            If dt.Rows.Count > 0 Then
                Return "NO"
            Else
                Return "YES"
            End If
        Catch ex As Exception
            Return "NO"
        End Try
    End Function

End Class
