' Imports one purchase bill from the rows already loaded into FrmPurchaseImport's grid. For each
' mapped product it writes one purchasedetail row and either adds to or creates a stock row, then
' it writes a single purchase header row. The grid is first copied into tempdt. For CSV or text
' input it also fills a one-row BillDt with the party details and bill totals, taken from fixed
' grid rows. The line loop then reads tempdt, gets each product's mapping from
' dmReturnProductMapInfo and its tax from TaxCal, and builds running bill totals that the header
' insert uses at the end. Every command shares the connection common.con and runs under On Error
' Resume Next, and the returned ArrayList holds a status, the purchase serial and the invoice
' number.
Imports System
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class clsImportPurJasper

    ''' <summary>
    ''' The csvfile/txtFile and excelFile flags choose how the grid is read. flLocation is not read
    ''' in this method. compcode becomes the header's pcode and is also the party shown on the
    ''' mapping form.
    ''' </summary>
    Public Function dmImporPurchaseFrom_JasperFile(ByVal flLocation As String, ByVal compcode As Long, Optional ByVal csvfile As Boolean = False, Optional ByVal excelFile As Boolean = False, Optional ByVal txtFile As Boolean = False) As ArrayList
        ' Any statement that throws is skipped and execution continues at the next statement. A
        ' bad cell or a failed SQL command therefore leaves its target unchanged instead of ending
        ' the import.
        On Error Resume Next
        Dim vl As Object, vl1 As Object
        Dim res As Boolean = False
        Dim tempdt As DataTable = New DataTable
        ' tempdt gets one row per product line. The column names written below (pno, pname, qty,
        ' purRate, ExpDate, TotalAmt and the rest) must exist in the table that
        ' RjPrepareDatatableFromFile returns.
        tempdt = RjPrepareDatatableFromFile()

        ' BillDt holds the bill-level values from the CSV/text grid. Only its first row is read
        ' later, and only the csvfile/txtFile branch fills it.
        Dim BillDt As DataTable = dtCteateForPur()
        Dim dr As DataRow
        Dim sno1 As String = String.Empty
        Dim ntamount As Double = 0, total As Double = 0, noitm As Integer = 0, ProdTax As Double = 0, Frieght As Double = 0, PurCharges As Double = 0, Add2bill As Double = 0
        Dim ci As Integer = 0, ln As Long = 0, tax As Double = 0, PType As String = "", purcode As String = "", sdate As String = "", sdate12 As String = "", texpdate As String = "", count As Integer = 0, sddate As Date
        Dim taxcal As Double = 0, taxrate As Double = 0, paytotal As Double = 0, msg As String = "", typ As String = "", advancerefund As Double = 0, disc1 As Double = 0
        Dim BillDate1 As Date, netamount As Double = 0, netRate As Double = 0, SchemeDisc As String = "", disc As Double = 0, totalQTY As Double = 0
        Dim netramount As Double = 0, unrate As Double = 0, amountW As Double = 0, amountwo As Double = 0, netrateW As Double = 0, mainNetrate As Double = 0, mainAmountWO As Double = 0, MainnetAmount As Double = 0, StoreTAmt As Double = 0
        Dim TempNETR As Double, TempNETAMT As Double
        Dim TempMNETR As Double, TempMNETAMT As Double, TotalTemp As Double, StoreTotTemp As Double, TotalFreeQty As Double = 0
        Dim Advanceref As Double = 0, B4ITC As Double = 0, B4DIS As Double = 0, unqty As Double = 0, untax As Double = 0, mdistype As String = ""
        Dim MainGTR As Double = 0, TempLN As Long, GRT As Double, MainGRT As Double = 0

        Dim optDisc As Double = 0, optDiscval As Double = 0
        Dim CDISCPER As Double = 0, CDISC As Double = 0

        Dim MPNO As Long, MBNO As String
        Dim Total2Store As Double = 0, Stock1 As String = "", MainTotal2Store As Double = 0
        Dim BillSTO As Double = 0, Sdateupd As String = "", UnitRate2 As Double = 0, TotalTax2 As Double = 0, DiscPerAmt As Double = 0
        Dim Query1 As String = "", Query4 As String = "", Query3 As String = "", Query5 As String = "", Store As String = "", Group2 As String = ""
        Dim Stock10 As New OleDbCommand, ARRYNUMBER As ArrayList
        Dim arrPurList As New ArrayList
        Dim PLocation As String = ""
        Dim CompID As Long, Batch As String, Compname As String = ""
        Dim NewCostging As ArrayList
        Dim tempstr As String = ""
        Dim ValueArrayList As New ArrayList
        Dim Datetemp As String
        Dim companyid As String

        Dim GstinNos As String = ""
        Dim TotalDiscount As Double = 0, TotalTaxable As Double = 0, DISCPER As Double = 0, SingleDiscount As Double = 0, NewTax As Double = 0, SingleProductNewTotal As Double = 0, TotalNewTax As Double = 0
        Dim CST1 As String = ""

        Dim BillTotal As Double = 0
        Dim inctax As Double = 0
        Dim AddDisc As Double = 0, AddGr As Double = 0, AddBillAmt As Double = 0, AddTaxOnTaxableAmt As Double = 0, AddFrieght As Double = 0, AddBillDisAmt As Double = 0, AddTotalProdDis As Double = 0, AddRoundoff As Double = 0
        Dim BillTDisc As Double = 0

        ' DBNull.Value makes a blank expiry date go to the database as NULL rather than as an
        ' empty string.
        Dim ExpDate As Object = DBNull.Value

        BillDate1 = Now.Date

        ' CSV and text grids share one layout. Product lines start at row 3 and stop before the
        ' last row, row 1 carries the party and invoice details, and the last row carries the bill
        ' totals.
        If csvfile = True Or txtFile = True Then
            With FrmPurchaseImport
                For iCount = 3 To .dg.Rows.Count - 2
                    ' Rows whose product name is blank are not imported.
                    If .dg.Rows(iCount).Cells("pname").Value.ToString.Trim = "" Then
                        Continue For
                    Else

                        dr = tempdt.NewRow
                        vl = .dg.Rows(iCount).Cells("pname").Value
                        vl = vl.Replace("'", "")
                        dr("pno") = .dg.Rows(iCount).Cells("pno").Value.ToString
                        dr("pname") = .dg.Rows(iCount).Cells("pname").Value.ToString
                        dr("group") = .dg.Rows(iCount).Cells("group").Value.ToString
                        dr("batchno") = .dg.Rows(iCount).Cells("batchno").Value.ToString
                        ' The format stores numeric text with two decimals and no thousands
                        ' separator, e.g. 1234.5 becomes "1234.50", so Val can read the whole
                        ' value back later.
                        dr("qty") = Format(.dg.Rows(iCount).Cells("qty").Value, "########0.00")
                        dr("qtyFree") = Format(.dg.Rows(iCount).Cells("qtyFree").Value, "########0.00")
                        dr("MRP") = Format(.dg.Rows(iCount).Cells("MRP").Value, "########0.00")
                        dr("SaleRate") = Format(.dg.Rows(iCount).Cells("SaleRate").Value, "########0.00")
                        dr("purRate") = Format(.dg.Rows(iCount).Cells("purRate").Value, "########0.00")
                        dr("tradeRate") = Format(.dg.Rows(iCount).Cells("tradeRate").Value, "########0.00")
                        dr("instRate") = Format(.dg.Rows(iCount).Cells("instRate").Value, "########0.00")
                        dr("Size") = .dg.Rows(iCount).Cells("Size").Value.ToString
                        dr("Color") = .dg.Rows(iCount).Cells("Color").Value.ToString
                        dr("HSN_Code") = .dg.Rows(iCount).Cells("HSN_Code").Value.ToString
                        dr("PurTax") = .dg.Rows(iCount).Cells("PurTax").Value.ToString
                        dr("S.Disc") = Format(.dg.Rows(iCount).Cells("S.Disc").Value, "########0.00")
                        dr("Discount") = Format(.dg.Rows(iCount).Cells("Discount").Value, "########0.00")
                        dr("DiscPer") = .dg.Rows(iCount).Cells("DiscPer").Value.ToString
                        dr("Scheme") = .dg.Rows(iCount).Cells("Scheme").Value.ToString
                        ' An empty expiry cell is stored as DBNull, so the later ExpDate check and
                        ' the database parameter both see NULL.
                        If .dg.Rows(iCount).Cells("ExpDate").Value.ToString <> "" Then
                            dr("ExpDate") = .dg.Rows(iCount).Cells("ExpDate").Value
                        Else
                            dr("ExpDate") = DBNull.Value
                        End If

                        ' TotalAmt is the gross line value before tax and discount, e.g. qty 20 ×
                        ' purRate 12.50 = 250. Val reads back the formatted text written just
                        ' above.
                        dr("TotalAmt") = Val(dr("qty")) * Val(dr("purRate"))

                        tempdt.Rows.Add(dr)
                    End If

                Next
                ' The totals row reuses the product column names by position, so its pname, group,
                ' batchno, qty, MRP, SaleRate and purRate cells hold Total, Gross, ProdTax,
                ' ProdDisc, Freight, CashDiscount and Excise.
                Dim countrow As Integer = .dg.Rows.Count - 1
                Dim count1 As Integer = 1
                dr = BillDt.NewRow
                ' Row 1 also reuses product columns: group holds the address, batchno the city,
                ' Color the state, HSN_Code the GSTIN, PurTax the invoice number and Scheme the
                ' invoice date.
                dr("Address") = .dg.Rows(count1).Cells("group").Value.ToString
                dr("City") = .dg.Rows(count1).Cells("batchno").Value.ToString
                dr("State") = .dg.Rows(count1).Cells("Color").Value.ToString
                dr("GSTIN") = .dg.Rows(count1).Cells("HSN_Code").Value.ToString
                dr("INVNo") = .dg.Rows(count1).Cells("PurTax").Value.ToString
                ' A blank invoice date falls back to today's date as dd/MM/yyyy text, which the
                ' header step later turns back into a Date.
                If .dg.Rows(count1).Cells("Scheme").Value <> "" Then
                    dr("INV Date") = .dg.Rows(count1).Cells("Scheme").Value
                Else
                    dr("INV Date") = Format(Now, "dd/MM/yyyy")
                End If


                dr("Total") = Format(.dg.Rows(countrow).Cells("pname").Value, "########0.00")
                dr("Gross") = Format(.dg.Rows(countrow).Cells("group").Value, "########0.00")
                dr("ProdTax") = Format(.dg.Rows(countrow).Cells("batchno").Value, "########0.00")
                dr("ProdDisc") = Format(.dg.Rows(countrow).Cells("qty").Value, "########0.00")
                dr("Freight") = Format(.dg.Rows(countrow).Cells("MRP").Value, "########0.00")
                dr("CashDiscount") = Format(.dg.Rows(countrow).Cells("SaleRate").Value, "########0.00")
                dr("Excise") = Format(.dg.Rows(countrow).Cells("purRate").Value, "########0.00")
                BillDt.Rows.Add(dr)

            End With
        Else

            ' Excel grids have no header or totals rows. Every row becomes a line, even one with a
            ' blank name, and no BillDt row is created. PurTax and ExpDate are copied as raw cell
            ' values rather than as text.
            If excelFile = True Then
                With FrmPurchaseImport
                    For iCount = 0 To .dg.Rows.Count - 1
                        dr = tempdt.NewRow
                        vl = .dg.Rows(iCount).Cells("pname").Value
                        vl = vl.Replace("'", "")
                        dr("pno") = .dg.Rows(iCount).Cells("pno").Value.ToString
                        dr("pname") = .dg.Rows(iCount).Cells("pname").Value.ToString
                        dr("group") = .dg.Rows(iCount).Cells("group").Value.ToString
                        dr("batchno") = .dg.Rows(iCount).Cells("batchno").Value.ToString
                        dr("qty") = Format(.dg.Rows(iCount).Cells("qty").Value, "########0.00")
                        dr("qtyFree") = Format(.dg.Rows(iCount).Cells("qtyFree").Value, "########0.00")
                        dr("MRP") = Format(.dg.Rows(iCount).Cells("MRP").Value, "########0.00")
                        dr("SaleRate") = Format(.dg.Rows(iCount).Cells("SaleRate").Value, "########0.00")
                        dr("purRate") = Format(.dg.Rows(iCount).Cells("purRate").Value, "########0.00")
                        dr("tradeRate") = Format(.dg.Rows(iCount).Cells("tradeRate").Value, "########0.00")
                        dr("instRate") = Format(.dg.Rows(iCount).Cells("instRate").Value, "########0.00")
                        dr("Size") = .dg.Rows(iCount).Cells("Size").Value.ToString
                        dr("Color") = .dg.Rows(iCount).Cells("Color").Value.ToString
                        dr("HSN_Code") = .dg.Rows(iCount).Cells("HSN_Code").Value.ToString
                        dr("PurTax") = .dg.Rows(iCount).Cells("PurTax").Value
                        dr("S.Disc") = Format(.dg.Rows(iCount).Cells("S.Disc").Value, "########0.00")
                        dr("Discount") = Format(.dg.Rows(iCount).Cells("Discount").Value, "########0.00")
                        dr("DiscPer") = Format(.dg.Rows(iCount).Cells("DiscPer").Value, "########0.00")
                        dr("Scheme") = .dg.Rows(iCount).Cells("Scheme").Value.ToString
                        dr("ExpDate") = .dg.Rows(iCount).Cells("ExpDate").Value


                        dr("TotalAmt") = Val(dr("qty")) * Val(dr("purRate"))

                        tempdt.Rows.Add(dr)

                    Next
                End With
            End If

        End If


        Dim ValueAl As New ArrayList
        ' as_NewIndexNumber_Invoice supplies the purchase serial. When it returns two items the
        ' second one is used, otherwise the first. The same serial keys every detail row and the
        ' header.
        ValueAl = common.as_NewIndexNumber_Invoice("purchase", "sno", "purchase", common.con, 0, "")
        If ValueAl.Count = 2 Then
            tempstr = ValueAl.Item(1)
            sno1 = tempstr
        Else
            tempstr = ValueAl.Item(0)
            sno1 = tempstr
        End If

        If csvfile = True Then
            sno1 = tempstr
        End If


        ' Each tempdt row is handled on its own: map the product, work out the discount and tax,
        ' insert the detail line, then update or create its stock batch. Jumping to nexti skips
        ' every write and total for that line.
        For Each vDr As DataRow In tempdt.Rows
            ValueArrayList = New ArrayList
            ' Repeats until the product maps. On Yes the mapping dialog opens modally for this
            ' party and the lookup is retried once it closes; answering Yes without adding a
            ' mapping brings the same prompt back. On No the line is dropped.
            While True
                ValueArrayList = dmReturnProductMapInfo(Trim(vDr("pname")), 1)
                If ValueArrayList.Count = 0 Then
                    vl = MsgBox("Product: '" & Trim(vDr("pname")) & "'  Can Not Mapped Please Map First." & vbCr & vbCr & _
                                "Do You Want To Continue Map This Product, Press Yes ??? " & vbCr & " Press No Then Can not Import " & _
                                "'" & Trim(vDr("pname")) & "' Product.", vbQuestion + vbYesNo)
                    If vl = vbYes Then
                        frmProductMappingList.CheckBox1.Checked = True
                        frmProductMappingList.lblParty.Text = compcode
                        frmProductMappingList.ShowDialog()
                    Else
                        GoTo nexti
                    End If

                Else
                    Exit While
                End If
            End While


            ' The shared connection is reopened if it is closed, since the detail insert, the
            ' stock reader and the stock write all run on it.
            If common.con.State = ConnectionState.Closed Then common.con.Open()
            companyid = compcode
            ' The mapping result is read by position. Item 0 is the tax code, stored as taxper and
            ' passed to TaxCal. Item 1 is stored as packing. Item 2 is the product number used as
            ' pno1 in purchasedetail and stock. Item 3 is stored as HSNCODE.
            purcode = ValueArrayList(0).ToString
            Compname = ValueArrayList(1).ToString
            CompID = ValueArrayList(2)

            Dim TypeBatch As String = ValueArrayList(3).ToString
            ' Percent discount. DiscPer takes priority. Otherwise the Discount amount is turned
            ' into a percent of TotalAmt, e.g. 25 on 250 gives 10. A blank cell counts as 0.
            If Val(vDr("DiscPer") & "") <> 0 Then
                disc = vDr("DiscPer")
            Else
                If Val(vDr("Discount") & "") <> 0 Then
                    disc = vDr("Discount") * 100 / vDr("TotalAmt")
                Else
                    disc = Format(0, "0.00")
                End If
            End If

            ' DiscPerAmt is the same discount expressed as money. DiscPer 10 on a TotalAmt of 250
            ' gives 25, while a plain Discount amount is used as it is.
            If Val(vDr("DiscPer") & "") <> 0 Then
                DiscPerAmt = (vDr("TotalAmt") * vDr("DiscPer")) / 100
            Else
                If Val(vDr("Discount") & "") <> 0 Then
                    DiscPerAmt = vDr("Discount")
                Else
                    DiscPerAmt = Format(0, "0.00")
                End If
            End If


            ' disc is rounded to two decimals before it goes to TaxCal and into discountper.
            ' AddDisc sums the money discounts and becomes the Excel header's proddis, or the CSV
            ' fallback for it.
            disc = Format(disc, "0.00")
            AddDisc = AddDisc + DiscPerAmt


            ' noitm counts only lines that mapped. It gives each line's ProductPos, starting at 1,
            ' and the header's item count.
            noitm = noitm + 1
            If vDr("ExpDate").ToString() = "" Then
                ExpDate = DBNull.Value
            Else
                ExpDate = vDr("ExpDate")
            End If

            ' The line's net amount after tax and discount, and its per-unit net rate. For example,
            ' purRate 12.50, qty 20, tax 30 and discount 25 give untax 250 + 30 − 25 = 255 and a
            ' rate of 12.75. A line of free goods only (qty 0) gets rate 0.
            taxcal = Me.TaxCal(vDr("purRate"), vDr("MRP"), vDr("qty"), 0, disc, purcode, 0, 0, 0, 0, 0, 0)
            untax = ((Val(vDr("purRate")) * Val(vDr("qty"))) + taxcal) - DiscPerAmt
            unrate = IIf(Val(vDr("qty")) <> 0, untax / Val(vDr("qty")), 0)


            ' OLE DB parameters are positional ? markers, so the AddWithValue calls below must
            ' stay in this exact column order. The names passed to AddWithValue are not used for
            ' matching.
            Query1 = "insert into purchasedetail(sno,pno1,qtybilled,total,netrate,purchaserate,salerate,mrp,batchno,TAX,taxper,packing,type,netamount,HSNCODE, discountamount, scheme, ProductPos, discountper, qtyfree,expdate,traderate,instrate)" & _
   "values(?,?,?,?,?,?,?,?,?,?,?,?,'PUR',?,?,?,?,?,?,?,?,?,?)"


            ' ProdTax sums each line's tax for the header's prodtax column.
            ProdTax = ProdTax + taxcal

            ln = ln + 1

            ln = CompID

            batch = vDr("batchno")

            paytotal = paytotal + vDr("TotalAmt")


            MainNetAmount = MainNetAmount + (unrate - taxcal)
            mainGrt = mainGrt + (unrate)

            unrate = Format(unrate, "0.00")
            mainAmountWO = Val(mainAmountWO) + Val(amountWO)

            totalQTY = Val(totalQTY) + Val(vDr("qty"))


            Dim Query12 As String
            DISCPER = DISCPER + DiscPerAmt

            TotalDiscount = TotalDiscount + DISCPER
            TotalTaxable = TotalTaxable + (Val(vDr("purRate")) * Val(vDr("qty")))

            ' AddBillAmt sums each line's net amount after tax and discount. After rounding it
            ' becomes the Excel header's gross and the CSV fallback for gross.
            AddBillAmt = AddBillAmt + untax
            AddBillDisAmt = AddBillDisAmt + DiscPerAmt
            AddTotalProdDis = AddTotalProdDis + disc
            amountW = amountW + vDr("TotalAmt")
            ntamount = ntamount + MainTotal2Store
            netramount = netramount + amountW
            netrate = netrate + unrate
            ' Total sums the gross line values (qty × purRate) and is stored as the header total
            ' in both formats.
            Total = Total + vDr("TotalAmt")

            Dim comman2 As New OleDbCommand(Query1, common.con)
            comman2.Parameters.AddWithValue("@sno", sno1)
            comman2.Parameters.AddWithValue("@pno1", CompID)
            comman2.Parameters.AddWithValue("@qtybilled", vDr("qty"))
            comman2.Parameters.AddWithValue("@total", vDr("TotalAmt"))
            comman2.Parameters.AddWithValue("@netrate", Format(unrate, "0.00"))
            comman2.Parameters.AddWithValue("@purchaserate", vDr("purRate"))
            comman2.Parameters.AddWithValue("@salerate", vDr("SaleRate"))
            comman2.Parameters.AddWithValue("@mrp", vDr("MRP"))
            comman2.Parameters.AddWithValue("@batchno", Trim(vDr("batchno")))
            comman2.Parameters.AddWithValue("@TAX", Format(taxcal, "0.00"))
            comman2.Parameters.AddWithValue("@taxper", purcode)
            comman2.Parameters.AddWithValue("@packing", Compname)
            comman2.Parameters.AddWithValue("@netamount", Format(untax, "0.00"))
            comman2.Parameters.AddWithValue("@HSNCODE", TypeBatch)
            comman2.Parameters.AddWithValue("@discountamount", DiscPerAmt)
            comman2.Parameters.AddWithValue("@scheme", vDr("Scheme"))
            comman2.Parameters.AddWithValue("@ProductPos", noitm)
            comman2.Parameters.AddWithValue("@discountper", disc)
            comman2.Parameters.AddWithValue("@qtyfree", vDr("qtyFree"))
            comman2.Parameters.AddWithValue("@expdate", ExpDate)
            comman2.Parameters.AddWithValue("@traderate", vDr("tradeRate"))
            comman2.Parameters.AddWithValue("@instrate", vDr("instRate"))
            ' res is replaced by the error check at the end, so this assignment does not decide
            ' the returned status.
            comman2.ExecuteNonQuery()
            res = True
            ' Looks for an existing stock row for this product and batch. The trimmed batch number
            ' is used here and on insert, so a later import of the same batch matches it.
            Stock1 = "select pno1 from stock where pno1=? and batchno =?"

            Stock10 = New OleDbCommand(Stock1, common.con)
            Stock10.Parameters.AddWithValue("@pno1", CompID)
            Stock10.Parameters.AddWithValue("@batchno", Trim(vDr("batchno")))
            Dim BReader As OleDbDataReader = Stock10.ExecuteReader
            ' Stock grows by the billed plus the free quantity, e.g. qty 20 with qtyFree 2 adds
            ' 22.
            Dim totalQtyAndFreeQty As Double = Val(vDr("qty")) + Val(vDr("qtyFree"))
            Dim comman1 As OleDbCommand

            ' For an existing batch the quantity is added to, while the rates and the expiry date
            ' are overwritten with this line's values. The stock netrate is set from SaleRate, not
            ' from the computed per-unit net rate.
            If BReader.HasRows Then
                Stock1 = "update stock set quantity=quantity + ?,purchaserate=?" & _
                    ",salerate=?,mrp=?" & _
                    ",instrate=?,netrate=?" & _
                    ",traderate=?, expdate= ?" & _
                    " where pno1=? and batchno=? "
                comman1 = New OleDbCommand(Stock1, common.con)
                comman1.Parameters.AddWithValue("@quantity", totalQtyAndFreeQty)
                comman1.Parameters.AddWithValue("@purchaserate", Format(vDr("purRate"), "0.00"))
                comman1.Parameters.AddWithValue("@salerate", Format(vDr("SaleRate"), "0.00"))
                comman1.Parameters.AddWithValue("@mrp", Format(vDr("MRP"), "0.00"))
                comman1.Parameters.AddWithValue("@instrate", Format(vDr("instRate"), "0.00"))
                comman1.Parameters.AddWithValue("@netrate", Format(vDr("SaleRate"), "0.00"))
                comman1.Parameters.AddWithValue("@traderate", Format(vDr("tradeRate"), "0.00"))
                comman1.Parameters.AddWithValue("@expdate", ExpDate)
                comman1.Parameters.AddWithValue("@pno1", CompID)
                comman1.Parameters.AddWithValue("@batchno", vDr("batchno").ToString.Trim)
            Else
                ' A new batch row gets today's date written into the SQL as a #MM/dd/yyyy# date
                ' literal, plus the file's own product code in bDesc5 alongside the same rates.
                Stock1 = "insert into stock (pno1,batchno,entdate,quantity,purchaserate,salerate,mrp,instrate,netrate,traderate,bDesc5,expdate)values (" & _
                "?,?,#" & Format(Now, "MM/dd/yyyy") & "#," & _
               "?,?,?,?,?,?,?,?,?)"
                comman1 = New OleDbCommand(Stock1, common.con)
                comman1.Parameters.AddWithValue("@pno1", CompID)
                comman1.Parameters.AddWithValue("@batchno", Trim(vDr("batchno")))
                comman1.Parameters.AddWithValue("@quantity", totalQtyAndFreeQty)
                comman1.Parameters.AddWithValue("@purchaserate", Format(vDr("purRate"), "0.00"))
                comman1.Parameters.AddWithValue("@salerate", Format(vDr("SaleRate"), "0.00"))
                comman1.Parameters.AddWithValue("@mrp", Format(vDr("MRP"), "0.00"))
                comman1.Parameters.AddWithValue("@instrate", Format(vDr("instRate"), "0.00"))
                comman1.Parameters.AddWithValue("@netrate", Format(vDr("SaleRate"), "0.00"))
                comman1.Parameters.AddWithValue("@traderate", Format(vDr("tradeRate"), "0.00"))
                comman1.Parameters.AddWithValue("@bDesc5", Trim(vDr("pno")))
                comman1.Parameters.AddWithValue("@expdate", ExpDate)

            End If
            ' The reader is closed before the write runs, so the next command can execute on the
            ' same connection.
            BReader.Close()
            comman1.ExecuteNonQuery()

' Target of the No answer in the mapping prompt. A skipped line adds nothing to noitm or to any
' running total.
nexti:
        Next

        ' The bill is rounded to a whole amount and the difference is kept as the round-off, e.g.
        ' 1234.56 gives gross 1235 and round-off 0.44. Math.Round rounds an exact .5 to the even
        ' number by default.
        AddRoundoff = Math.Round(AddBillAmt, 0) - AddBillAmt
        AddBillAmt = Math.Round(AddBillAmt, 0)

        PType = ""
        companyid = compcode

        Dim curr As String = sno1
        Dim CASHDISPER As Double = 0
        BillDate1 = Now.Date
        sddate = Now.Date
        ' In the Excel header the invoice number is the serial itself, both dates are today, and
        ' gross is the rounded sum of the line net amounts.
        If excelFile = True Then
            Query1 = "insert into purchase (sno,invno,invdate,noitem,total,gross,pcode,sdate,prodtax,[type],roundedoff,proddis) values (?,?,?," & _
                   "?,?,?,?,?,?,'PUR',?, ?)"
            Stock10 = New OleDbCommand(Query1, common.con)
            Stock10.Parameters.AddWithValue("@sno", sno1)
            Stock10.Parameters.AddWithValue("@invno", curr)
            Stock10.Parameters.AddWithValue("@invdate", BillDate1)
            Stock10.Parameters.AddWithValue("@noitem", noitm)
            Stock10.Parameters.AddWithValue("@total", Total)
            Stock10.Parameters.AddWithValue("@gross", Format(AddBillAmt, "0.00"))
            Stock10.Parameters.AddWithValue("@pcode", companyid)
            Stock10.Parameters.AddWithValue("@sdate", sddate)
            Stock10.Parameters.AddWithValue("@prodtax", Format(ProdTax, "0.00"))
            Stock10.Parameters.AddWithValue("@roundedoff", Format(AddRoundoff, "0.00"))
            Stock10.Parameters.AddWithValue("@proddis", AddDisc)

        ElseIf csvfile = True Then
            ' BillDt's column names are reused here. vTaxType holds the address and vGSTNO the
            ' city; neither is written below. vSTATENAME (the state) goes to statecode and vState
            ' (the GSTIN) goes to bstno.
            Dim vTaxType As String = BillDt.Rows(0)("Address")
            Dim vGSTNO As String = BillDt.Rows(0)("City")
            Dim vSTATENAME As String = BillDt.Rows(0)("State")
            Dim vState As String = BillDt.Rows(0)("GSTIN")


            ' A non-empty invoice date string is converted to a Date using the current culture's
            ' date rules. Both invdate and sdate then take the file's invoice date instead of
            ' today.
            Dim vINVDate As String = BillDt.Rows(0)("INV Date")
            If vINVDate <> "" Then

                BillDate1 = vINVDate
                BillDate1 = Format(BillDate1, "dd/MM/yyyy")
                sddate = BillDate1
            Else
                BillDate1 = Now.Date
            End If

            Dim vTotal As String = BillDt.Rows(0)("Total")
            Dim vGross As String = BillDt.Rows(0)("Gross")
            Dim vProdTax As String = BillDt.Rows(0)("ProdTax")
            Dim vProdDisc As String = BillDt.Rows(0)("ProdDisc")
            Dim vFreight As String = BillDt.Rows(0)("Freight")
            Dim vCashDiscount As String = BillDt.Rows(0)("CashDiscount")
            Dim vExcise As String = BillDt.Rows(0)("Excise")


            curr = BillDt.Rows(0)("INVNo")

            ' Values from the file's totals row take precedence. Only a zero or blank product
            ' discount or gross falls back to the sums built from the lines.
            If vProdDisc = "0.00" Or vProdDisc = "" Then
                vProdDisc = AddDisc
            End If

            vGross = Format(vGross, "0.00")
            If vGross = "0.00" Or vGross = "" Then
                vGross = Format(AddBillAmt, "0.00")
            End If


            ' A blank invoice number from the file falls back to the purchase serial.
            If curr <> "" Then
                curr = curr
            Else
                curr = sno1
            End If



            ' The CSV header adds state, GSTIN, cash discount (written to both cash discount
            ' columns), freight and excise, all taken from the totals row. total, prodtax and
            ' roundedoff still come from the line sums.
            Query1 = "insert into purchase (sno,invno,invdate,noitem,total,gross,pcode,sdate,prodtax,[type],roundedoff, statecode, bstno, cashdiscountamount, cashdiscount, proddis, frieght, ExciseAmt) values (?,?,?," & _
                   "?,?,?,?,?,?,'PUR',?, ?, ?, ?, ?, ?,?,?)"
            Stock10 = New OleDbCommand(Query1, common.con)
            Stock10.Parameters.AddWithValue("@sno", sno1)
            Stock10.Parameters.AddWithValue("@invno", curr)
            Stock10.Parameters.AddWithValue("@invdate", BillDate1)
            Stock10.Parameters.AddWithValue("@noitem", noitm)
            Stock10.Parameters.AddWithValue("@total", Total)
            Stock10.Parameters.AddWithValue("@gross", vGross)
            Stock10.Parameters.AddWithValue("@pcode", companyid)
            Stock10.Parameters.AddWithValue("@sdate", sddate)
            Stock10.Parameters.AddWithValue("@prodtax", Format(ProdTax, "0.00"))
            Stock10.Parameters.AddWithValue("@roundedoff", Format(AddRoundoff, "0.00"))
            Stock10.Parameters.AddWithValue("@statecode", vSTATENAME)
            Stock10.Parameters.AddWithValue("@bstno", vState)
            Stock10.Parameters.AddWithValue("@cashdiscountamount", vCashDiscount)
            Stock10.Parameters.AddWithValue("@cashdiscount", vCashDiscount)
            Stock10.Parameters.AddWithValue("@proddis", vProdDisc)
            Stock10.Parameters.AddWithValue("@frieght", vFreight)
            Stock10.Parameters.AddWithValue("@ExciseAmt", vExcise)

        End If

        ' Errors skipped on the lines above leave the status alone; a failed header insert, or
        ' the cleanup below, reports NOT OK.
        Err.Clear()
        Stock10.ExecuteNonQuery()


        ' Deletes the xxx row keyed by "purchase" followed by the serial, e.g. serial 57 gives the
        ' key "purchase57".
        Query3 = "delete * from xxx where sno =?"
        Stock10 = New OleDbCommand(Query3, common.con)
        Stock10.Parameters.AddWithValue("@sno", "purchase" & sno1)
        Stock10.ExecuteNonQuery()
        res = (Err.Number = 0)

        ' Both outcomes return the same three items in the same order, so callers must check item
        ' 0 for the status. The serial and the invoice number come back even when the status is
        ' NOT OK.
        If res = True Then
            arrPurList.Add("OK")
            arrPurList.Add(sno1)
            arrPurList.Add(curr)
            Return arrPurList
        Else
            arrPurList.Add("NOT OK")
            arrPurList.Add(sno1)
            arrPurList.Add(curr)

            Return arrPurList
        End If
    End Function

End Class
