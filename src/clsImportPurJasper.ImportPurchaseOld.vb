' Imports a supplier purchase invoice from a semicolon-separated text file, a comma CSV or an
' Excel workbook, and writes it to the purchase tables through the shared OleDb connection `con`.
' The column positions come from the parameter2 setting row named by the import form's setting
' combo. Each source line or sheet row is parsed into a DataTable row built by
' dmPrepareDatatableFromFile. Every parsed row is then matched to a product, written to
' purchasedetail and merged into stock by product number and batch. A purchase header carrying the
' accumulated totals is inserted last. The caller gets back "OK" or "NOT OK".
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class clsImportPurJasper

    ''' <summary>
    ''' compcode is stored as the header's pcode. csvfile and excelFile choose the parser; when both
    ''' are False the file is read as semicolon text whose first line is a header line.
    ''' </summary>
    Public Function dmImporPurchaseFrom_JasperFile_15112017(ByVal flLocation As String, ByVal compcode As Int64, Optional ByVal csvfile As Boolean = False, Optional ByVal excelFile As Boolean = False) As String
        Dim flgsuccess As Boolean = False
        Dim tblPur As DataTable = New DataTable
        Dim SPtext As String = String.Empty
        Dim StockPurchaseRate As Double = 0
        Dim totalamt As Double = 0
        Dim i As Integer = 0

        'Jasper Invoice
        Dim strSplitText() As String
        Dim drtemp As DataRow
        Dim purrate As Double = 0
        Dim grsamt As Double = 0
        Dim rdoff As Double = 0

        Dim billdate As Date
        Dim sdate As Date
        Dim slno, partyAcc As String
        Dim itemcount As Integer
        Dim ArrResult As ArrayList = New ArrayList()
        Dim newslno As String = ""
        Dim pr_pcode As String = ""
        Dim BaseAmt As Double = 0
        Dim RateExcludingTaxBeforeDis As Double = 0
        Dim detsql, headsql, invstockQry, tagsql As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim ErrorList As ArrayList = New ArrayList
        Dim affectColumn_tag As String = ""

        Dim dtTransportSetting As DataTable = New DataTable
        ' Single quotes in the setting name are doubled so the name stays inside the SQL string
        ' literal.
        Dim transportTextsettingQry As String = "select * from parameter2 where FieldName1='" & Replace(FrmPurchaseImport.ComboSetting.Text, "'", "''") & "'"
        dtTransportSetting = as_TableDataListInDataTable(transportTextsettingQry, con)

        Dim strheaderrow As String
        Dim pno, pname, pgroup, pbatch, qty, mrp, srate, prate, psize, pcolor As String
        If dtTransportSetting.Rows.Count > 0 Then
            ' FIELDVALUE3 holds three "/"-separated parts with all spaces removed. Only the second
            ' part (the Excel header-row flag) and the third part (the column keys) are read.
            Dim strheader As String = dtTransportSetting.Rows(0).Item("FIELDVALUE3").ToString()
            Dim arrTemp() As String = Split(strheader.Trim.Replace(" ", ""), "/")
            Dim strsplitbefortext As String
            Dim strsplitaftertext As String
            For n = 0 To arrTemp.Length - 1
                If n = 0 Then
                    strsplitbefortext = arrTemp(n)
                ElseIf n = 1 Then
                    strheaderrow = arrTemp(n)
                ElseIf n = 2 Then
                    strsplitaftertext = arrTemp(n)
                End If
            Next
            ' Keys are colon-separated in a fixed order: product no, name, group, batch, qty, MRP,
            ' sale rate, purchase rate, size, colour. A missing trailing key leaves its variable
            ' Nothing, which VB compares equal to "", so the later `<> ""` tests fall back to
            ' defaults.
            Dim strKeys() As String = Split(strsplitaftertext.Trim.Replace(" ", ""), ":")
            For c = 0 To strKeys.Length - 1
                If c = 0 Then
                    pno = strKeys(c)
                ElseIf c = 1 Then
                    pname = strKeys(c)
                ElseIf c = 2 Then
                    pgroup = strKeys(c)
                ElseIf c = 3 Then
                    pbatch = strKeys(c)
                ElseIf c = 4 Then
                    qty = strKeys(c)
                ElseIf c = 5 Then
                    mrp = strKeys(c)
                ElseIf c = 6 Then
                    srate = strKeys(c)
                ElseIf c = 7 Then
                    prate = strKeys(c)
                ElseIf c = 8 Then
                    psize = strKeys(c)
                ElseIf c = 9 Then
                    pcolor = strKeys(c)
                End If
            Next
        End If

        ' The name key may list up to three comma-separated columns whose values are joined with
        ' "-". For example, key "2,3" on the text line "a;b;Shirt;Blue" yields "SHIRT-BLUE".
        Dim pnamedetail() As String = Split(pname.Trim.Replace(" ", ""), ",")
        Dim pnamecol1, pnamecol2, pnamecol3 As String
        For c = 0 To pnamedetail.Length - 1
            If c = 0 Then
                pnamecol1 = pnamedetail(c)
            ElseIf c = 1 Then
                pnamecol2 = pnamedetail(c)
            ElseIf c = 2 Then
                pnamecol3 = pnamedetail(c)
            End If
        Next

        ' sdate, today's date, becomes the header's sdate, while billdate becomes its invdate.
        tblPur = dmPrepareDatatableFromFile()
        sdate = Now.Date

        If csvfile = False And excelFile = False Then
            'Open the text file And read it Like a stream
            For Each Line In System.IO.File.ReadLines(flLocation)

                i = i + 1

                ' In semicolon text the first line is the invoice header rather than an item.
                ' Field 6 supplies the bill date.
                If i = 1 Then
                    strSplitText = Split(Line, ";")
                    slno = strSplitText(5)
                    billdate = Format(CDate(strSplitText(6)), "dd/MM/yyyy")

                Else
                    strSplitText = Split(Line, ";")
                    drtemp = tblPur.NewRow

                    ' Setting numbers are zero-based indexes into the split line here, whereas the
                    ' Excel branch uses the same numbers as one-based cell columns. So "3" is the
                    ' fourth text field but column C in Excel.
                    If pno <> "" Then
                        drtemp("pno") = strSplitText(Val(pno))
                    Else
                        drtemp("pno") = 0
                    End If

                    If pname <> "" Then
                        If pnamedetail.Length = 1 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)))
                        ElseIf pnamedetail.Length = 2 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)) & "-" & strSplitText(Val(pnamecol2)))
                        ElseIf pnamedetail.Length >= 3 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)) & "-" & strSplitText(Val(pnamecol2)) & "-" & strSplitText(Val(pnamecol3)))
                        End If

                    Else
                        drtemp("pname") = " "
                    End If

                    If pgroup <> "" Then
                        drtemp("group") = UCase(strSplitText(Val(pgroup)))
                    Else
                        drtemp("group") = " "
                    End If

                    If pbatch <> "" Then
                        drtemp("batchno") = strSplitText(Val(pbatch))
                    Else
                        drtemp("batchno") = ""
                    End If

                    If qty <> "" Then
                        drtemp("qty") = Format(strSplitText(Val(qty)), "0.00")
                    Else
                        drtemp("qty") = Format(0, "0.00")
                    End If

                    If mrp <> "" Then
                        drtemp("MRP") = Format(strSplitText(Val(mrp)), "0.00")
                    Else
                        drtemp("MRP") = Format(0, "0.00")
                    End If

                    If srate <> "" Then
                        drtemp("SaleRate") = Format(strSplitText(Val(srate)), "0.00")
                    Else
                        drtemp("SaleRate") = Format(0, "0.00")
                    End If

                    If prate <> "" Then
                        drtemp("purRate") = Format(strSplitText(Val(prate)), "0.00")
                    Else
                        drtemp("purRate") = Format(0, "0.00")
                    End If

                    If psize <> "" Then
                        drtemp("Size") = strSplitText(Val(psize))
                    Else
                        drtemp("Size") = ""
                    End If

                    If pcolor <> "" Then
                        drtemp("Color") = strSplitText(Val(pcolor))
                    Else
                        drtemp("Color") = ""
                    End If

                    ' The line total is quantity times purchase rate. For example, qty 4 at 125.50
                    ' gives 502.
                    drtemp("TotalAmt") = Val(drtemp("qty")) * Val(drtemp("purRate"))

                    tblPur.Rows.Add(drtemp)
                End If
            Next
        ElseIf excelFile = True Then
            ' Only the first worksheet's used range is read, addressed by one-based row and
            ' column.
            Dim oExcel As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
            'open the workbook 
            Dim oBook As Object = oExcel.Workbooks.Open(flLocation)
            'Get the first worksheet. 
            Dim oSheet As Object = oBook.Sheets(1)
            'Get the range of the used data 
            Dim oRange As Object = oSheet.UsedRange()

            Dim row As Long


            Dim firstRow As Integer
            Dim qtycolumn As String = strheaderrow
            ' A header-row flag of "1" compares numerically equal to 1, so data starts at row 2.
            ' Any other value treats row 1 as data.
            If qtycolumn = 1 Then
                firstRow = 2
            Else
                firstRow = 1
            End If
            For row = firstRow To oRange.rows.count
                drtemp = tblPur.NewRow
                If pno <> "" Then
                    drtemp("pno") = UCase(oRange.cells(row, Val(pno)).value).ToString.Trim
                Else
                    drtemp("pno") = ""
                End If

                If pname <> "" Then
                    If pnamedetail.Length = 1 Then
                        drtemp("pname") = Trim(oRange.cells(row, Val(pnamecol1)).value).ToString.Trim
                    ElseIf pnamedetail.Length = 2 Then
                        drtemp("pname") = (Trim(oRange.cells(row, Val(pnamecol1)).value & "-" & oRange.cells(row, Val(pnamecol2)).value)).Replace(" ", "").ToString.Trim
                    Else
                        drtemp("pname") = Trim(oRange.cells(row, Val(pnamecol1)).value & "-" & oRange.cells(row, Val(pnamecol2)).value & "-" & oRange.cells(row, Val(pnamecol3)).value).Replace(" ", "").ToString.Trim
                    End If
                    ' A row whose joined name is blank or only separators is skipped. Three empty
                    ' name cells, for example, produce "--".
                    If drtemp("pname") = "" Or drtemp("pname") = "-" Or drtemp("pname") = "--" Then
                        Continue For
                    End If

                Else
                    drtemp("pname") = ""
                End If

                If pgroup <> "" Then
                    drtemp("group") = UCase(oRange.cells(row, Val(pgroup)).value).ToString.Trim
                Else
                    drtemp("group") = ""
                End If

                If pbatch <> "" Then
                    drtemp("batchno") = UCase(oRange.cells(row, Val(pbatch)).value).ToString.Trim
                Else
                    drtemp("batchno") = ""
                End If

                If qty <> "" Then
                    drtemp("qty") = Format(oRange.cells(row, Val(qty)).value, "0.00")
                Else
                    drtemp("qty") = Format(0, "0.00")
                End If

                If mrp <> "" Then
                    drtemp("MRP") = Format(oRange.cells(row, Val(mrp)).value, "0.00")
                Else
                    ' Unlike the text branches, a missing MRP key leaves MRP empty here instead of
                    ' "0.00".
                    drtemp("MRP") = ""
                End If

                If srate <> "" Then
                    drtemp("SaleRate") = Format(oRange.cells(row, Val(srate)).value, "0.00")
                Else
                    drtemp("SaleRate") = Format(0, "0.00")
                End If

                If prate <> "" Then
                    drtemp("purRate") = Format(oRange.cells(row, Val(prate)).value, "0.00")
                Else
                    drtemp("purRate") = Format(0, "0.00")
                End If
                If psize <> "" Then
                    drtemp("Size") = (oRange.cells(row, Val(psize)).value).ToString.Trim
                Else
                    drtemp("Size") = ""
                End If
                If pcolor <> "" Then
                    drtemp("Color") = (oRange.cells(row, Val(pcolor)).value).ToString.Trim
                Else
                    drtemp("Color") = ""
                End If

                drtemp("TotalAmt") = Val(drtemp("qty")) * Val(drtemp("purRate"))
                tblPur.Rows.Add(drtemp)
            Next
        Else
            ' CSV files carry no header line. Every line, including the first, is an item, and the
            ' bill date is today.
            slno = ""
            billdate = Format(Now(), "dd/MM/yyyy")

            For Each Line In System.IO.File.ReadLines(flLocation)
                i = i + 1
                ' Line contains the full content of the line as a String.
                strSplitText = Split(Line, ",")
                drtemp = tblPur.NewRow

                If pno <> "" Then
                        drtemp("pno") = strSplitText(Val(pno))
                    Else
                        drtemp("pno") = 0
                    End If

                    If pname <> "" Then
                        If pnamedetail.Length = 1 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)))
                        ElseIf pnamedetail.Length = 2 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)) & "-" & strSplitText(Val(pnamecol2)))
                        ElseIf pnamedetail.Length >= 3 Then
                            drtemp("pname") = UCase(strSplitText(Val(pnamecol1)) & "-" & strSplitText(Val(pnamecol2)) & "-" & strSplitText(Val(pnamecol3)))
                        End If

                    Else
                        drtemp("pname") = " "
                    End If

                    If pgroup <> "" Then
                        drtemp("group") = UCase(strSplitText(Val(pgroup)))
                    Else
                        drtemp("group") = " "
                    End If

                    If pbatch <> "" Then
                        drtemp("batchno") = strSplitText(Val(pbatch))
                    Else
                        drtemp("batchno") = ""
                    End If

                    If qty <> "" Then
                        drtemp("qty") = Format(strSplitText(Val(qty)), "0.00")
                    Else
                        drtemp("qty") = Format(0, "0.00")
                    End If

                    If mrp <> "" Then
                        drtemp("MRP") = Format(strSplitText(Val(mrp)), "0.00")
                    Else
                        drtemp("MRP") = Format(0, "0.00")
                    End If

                    If srate <> "" Then
                        drtemp("SaleRate") = Format(strSplitText(Val(srate)), "0.00")
                    Else
                        drtemp("SaleRate") = Format(0, "0.00")
                    End If

                    If prate <> "" Then
                        drtemp("purRate") = Format(strSplitText(Val(prate)), "0.00")
                    Else
                        drtemp("purRate") = Format(0, "0.00")
                    End If

                    If psize <> "" Then
                        drtemp("Size") = strSplitText(Val(psize))
                    Else
                        drtemp("Size") = ""
                    End If

                    If pcolor <> "" Then
                        drtemp("Color") = strSplitText(Val(pcolor))
                    Else
                        drtemp("Color") = ""
                    End If

                    drtemp("TotalAmt") = Val(drtemp("qty")) * Val(drtemp("purRate"))

                    tblPur.Rows.Add(drtemp)
            Next
        End If

        ' The new purchase serial comes from as_NewIndexNumber_Invoice. When that list has two
        ' items the second is used, otherwise the first. It becomes both the sno of every detail
        ' row and the header's sno and invno.
        ArrResult = as_NewIndexNumber_Invoice("purchase", "sno", "purchase", con)
        If ArrResult.Count = 2 Then
            newslno = ArrResult.Item(1)
            slno = newslno
        Else
            newslno = ArrResult.Item(0)
            slno = newslno
        End If
        If csvfile = True Then
            slno = newslno
        End If

        For Each drtemp In tblPur.Rows
            Dim prinfoArr As ArrayList = New ArrayList()
retryto:

            ' The product lookup is keyed by the trimmed name. Element 0 feeds TaxCal and is
            ' stored in taxper, element 1 is stored in packing, and element 2 is the product
            ' number used as pno1 in detail and stock. An empty result jumps back to retryto and
            ' repeats the same lookup.
            prinfoArr = dmReturnProductInfo(Trim(drtemp("pname")), 1)
            If prinfoArr.Count = 0 Then
                GoTo retryto
            End If
            pr_pcode = prinfoArr(0)
            partyAcc = prinfoArr(1)
            Dim productNo As Long
            productNo = prinfoArr(2)

            ' TaxCal's result is treated as the line's tax amount. The pre-discount rate spreads
            ' it over the quantity. For example, rate 100, qty 5 and tax 60 give (500+60)/5 = 112,
            ' and grsamt is then 560.
            BaseAmt = TaxCal(drtemp("purRate"), drtemp("MRP"), drtemp("qty"), 0, 0, pr_pcode, 0, 0, 0, 0, 0, 0)
            RateExcludingTaxBeforeDis = (Val(drtemp("purRate")) * Val(drtemp("qty")) + BaseAmt) / Val(drtemp("qty"))
            grsamt = RateExcludingTaxBeforeDis * Val(drtemp("qty"))

            ' OleDb binds "?" placeholders by position, not name. The five AddWithValue calls
            ' below must therefore stay in the order qtybilled, purchaserate, salerate, mrp,
            ' batchno. TAX receives the tax amount and netamount receives grsamt.
            detsql = "insert into purchasedetail(sno,pno1,qtybilled,total,netrate,purchaserate,salerate,mrp," & _
                    "batchno,TAX,taxper,packing,type,netamount)" & _
                    "values(" & newslno & "," & productNo & ",?," & drtemp("TotalAmt") & "," & _
                    "" & Format(RateExcludingTaxBeforeDis, "0.00") & ",?,?," & _
                    "?,?," & Format(BaseAmt, "0.00") & ",'" & Replace(pr_pcode, "'", "''") & "','" & Replace(partyAcc, "'", "''") & "','PUR'," & Format(grsamt, "0.00") & ")"

            ' These running sums become the header's prodtax (tax), total (plain line totals) and
            ' gross (tax-inclusive amounts). itemcount counts every table row, including those
            ' whose detail insert fails.
            StockPurchaseRate = StockPurchaseRate + BaseAmt
            itemcount = itemcount + 1
            totalamt = totalamt + drtemp("TotalAmt")
            purrate = purrate + grsamt

            Try
                cmd = New OleDbCommand(detsql, con)
                cmd.Parameters.AddWithValue("?", drtemp("qty"))
                cmd.Parameters.AddWithValue("?", drtemp("purRate"))
                cmd.Parameters.AddWithValue("?", drtemp("SaleRate"))
                cmd.Parameters.AddWithValue("?", drtemp("MRP"))
                cmd.Parameters.AddWithValue("?", Trim(drtemp("batchno")))
                cmd.ExecuteNonQuery()
                ' A single successful detail insert is enough to make the method return "OK".
                flgsuccess = True
            Catch ex As Exception
                ' A failed detail insert is recorded with its SQL, and the stock update for the
                ' row still runs.
                ErrorList.Add(ex.Message & ":-" & detsql)
            End Try

            'Insert Stock

            invstockQry = "select pno1 from stock where pno1=" & productNo & " and batchno ='" & Replace(Trim(drtemp("batchno")), "'", "''") & "'"

            ' Whether a stock row already exists for this product and trimmed batch decides
            ' between adding to it and inserting a new one.
            cmd = New OleDbCommand(invstockQry, con)
            Dim dr As OleDbDataReader
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                ' An existing row gets the quantity added, while its rates are overwritten with
                ' this invoice's values.
                invstockQry = "update stock set quantity=quantity + ?,purchaserate=?,salerate=?,mrp=?,instrate=?,netrate=?,traderate=? where pno1=" & productNo & " and batchno='" & Replace(drtemp("batchno").ToString.Trim, "'", "''") & "'"
            Else
                ' A new stock row stamps today's date as an Access #MM/dd/yyyy# literal and keeps
                ' the supplier's product number in bDesc5.
                invstockQry = "insert into stock (pno1,batchno,entdate,quantity,purchaserate,salerate,mrp,instrate,netrate,traderate,bDesc5)values (" & productNo & ",'" & Replace(Trim(drtemp("batchno")), "'", "''") & "',#" & Format(Now(), "MM/dd/yyyy") & "#,?,?,?,?,?,?,?,'" & Replace(Trim(drtemp("pno")), "'", "''") & "')"
            End If
            ' The reader is closed before the next command runs, because an open OleDbDataReader
            ' keeps the connection busy.
            dr.Close()
            cmd = New OleDbCommand(invstockQry, con)
            ' Both the update and the insert list quantity, purchaserate, salerate, mrp, instrate,
            ' netrate and traderate in the same order, so one parameter sequence serves either.
            ' The last three all take the sale rate.
            cmd.Parameters.AddWithValue("?", Format(drtemp("qty"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("purRate"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("SaleRate"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("MRP"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("SaleRate"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("SaleRate"), "0.00"))
            cmd.Parameters.AddWithValue("?", Format(drtemp("SaleRate"), "0.00"))

            ' Stock errors are discarded. They are not added to ErrorList and do not affect the
            ' returned status.
            Try
                cmd.ExecuteNonQuery()
            Catch exp As Exception

            End Try

        Next

        ' The gross is rounded to whole units and the difference is stored as roundedoff. For
        ' example, 1234.56 becomes 1235 with 0.44. Math.Round rounds halves to even, so 1234.5
        ' becomes 1234 with -0.5.
        rdoff = Math.Round(purrate, 0) - purrate
        purrate = Math.Round(purrate, 0)

        ' Header fields: noitem is the row count, total is the sum of qty times rate, gross is the
        ' rounded tax-inclusive sum and prodtax is the summed tax.
        headsql = "insert into purchase (sno,invno,invdate,noitem,total,gross,pcode,sdate,prodtax,[type],roundedoff) values ('" & newslno & "','" & Replace(slno, "'", "''") & "',#" & Format(billdate, "MM/dd/yyyy") & "#," & itemcount & "," & totalamt & "," & Format(purrate, "0.00") & "," & compcode & ",#" & Format(sdate, "MM/dd/yyyy") & "#," & Format(StockPurchaseRate, "0.00") & ",'PUR'," & Format(rdoff, "0.00") & ")"

        cmd = New OleDbCommand(headsql, con)
        Try
            cmd.ExecuteNonQuery()

            ' The xxx row tagged with "purchase" plus the serial (for example "purchase57") is
            ' deleted only after the header insert succeeds.
            tagsql = "delete * from xxx where sno ='purchase" & newslno & "'"
            cmd = New OleDbCommand(tagsql, con)
            cmd.ExecuteNonQuery()
            flgsuccess = True

        Catch ex As Exception
            ErrorList.Add(ex.Message & ":-" & headsql)
        End Try

        ' "OK" means at least one detail insert or the header step succeeded. Errors gathered in
        ' ErrorList are not returned.
        If flgsuccess = True Then
            Return "OK"
        Else
            Return "NOT OK"
        End If

    End Function

End Class
