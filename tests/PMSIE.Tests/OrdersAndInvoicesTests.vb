Imports System.IO
Imports System.Windows.Forms

' App orders into sales (frmOrderApp), invoice files into purchases (frmInvoiceImport),
' order files into orders (bulk import); then the rules they rest on.
Public Class OrdersAndInvoicesTests
    ''' <summary>
    ''' Each call makes a new empty folder named by a GUID under the temp path. Input files and
    ''' Processed subfolders of one test therefore never meet another's.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "pmsie-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Flattens a query result to one string so a single Assert.Equal checks it all: fields are
    ''' joined by "|" and rows by ";". For example, rows (101, APP1, 730) and (102, APP2, 180) give
    ''' "101|APP1|730;102|APP2|180". A connection left closed by a form is reopened first.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As String
        If common.con.State = ConnectionState.Closed Then common.con.Open()
        Dim dt = common.as_TableDataListInDataTable(sql, common.con)
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Function

    ' Runs a path that shows message boxes; a timer closes each one.
    Private Shared Sub ClosingBoxes(ByVal run As Action)
        ' Every 300 ms while run executes, any open form whose type name contains MessageBox is
        ' closed, so a path that asks or reports does not wait for a user.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        run()
        t.Stop()
    End Sub

    ''' <summary>
    ''' Writes an order file with its schema inlined: an orderin header row and orderindetail lines.
    ''' Each entry of lines is {pno1, quantity, free, rate, batchno}. Amount is quantity × rate, and
    ''' total sums the amounts: APP1 gives 20 × 10.5 + 10 × 52 = 210 + 520 = 730.
    ''' </summary>
    Private Shared Sub AppOrder(ByVal file As String, ByVal no As String, ByVal pcode As Integer, ByVal lines As Object(,))
        Dim ds As New DataSet("NewDataSet")
        Dim o = ds.Tables.Add("orderin"), d = ds.Tables.Add("orderindetail")
        o.Columns.Add("apporderno") : o.Columns.Add("date", GetType(Date)) : o.Columns.Add("pcode", GetType(Integer))
        o.Columns.Add("noofitem", GetType(Integer)) : o.Columns.Add("total", GetType(Double)) : o.Columns.Add("salespersonno", GetType(Integer))
        For Each c In {"pno1", "quantity", "free", "rate", "amount"}
            d.Columns.Add(c, GetType(Double))
        Next
        d.Columns.Add("apporderno") : d.Columns.Add("batchno")
        Dim total = 0.0
        For i = 0 To lines.GetUpperBound(0)
            ' The values follow the column order of d: the five Double columns first, then
            ' apporderno and batchno.
            d.Rows.Add(lines(i, 0), lines(i, 1), lines(i, 2), lines(i, 3), lines(i, 1) * lines(i, 3), no, lines(i, 4))
            total += lines(i, 1) * lines(i, 3)
        Next
        ' noofitem is the number of detail lines. Every order gets the same date and salesperson
        ' 301.
        o.Rows.Add(no, New Date(2026, 12, 15), pcode, d.Rows.Count, total, 301)
        ds.WriteXml(file, XmlWriteMode.WriteSchema)
    End Sub

    ' As dmMainLoad leaves them.
    Private Shared Sub OpenMain()
        SampleDb.OpenMain()
        ' The code under test reads these shared fields, so they are set again in every test after
        ' the sample database is opened.
        common.DbFile = "[" & common.con.DataSource & "]"
        common.sectorId = common.GetValue("sectorid", "company")
    End Sub

    ''' <summary>
    ''' Inserts order 9 for the party straight into orderin and orderindetail and converts it to a
    ''' sale, returning the invoice number. Each entry of lines is {pno1, quantity, rate}, with free
    ''' 0 and no batch. The values are concatenated into SQL, so they must be numbers.
    ''' </summary>
    Private Shared Function ConvertOrder(ByVal pcode As Integer, ByVal lines As Object(,)) As String
        common.RunQuery("insert into orderin (sno,[date],pcode,salespersonno,apporderno) values (9,#12/15/2026#," & pcode & ",301,'T9')", common.con)
        For i = 0 To lines.GetUpperBound(0)
            common.RunQuery("insert into orderindetail (sno,pno1,quantity,free,rate,batchno) values (9," & lines(i, 0) & "," & lines(i, 1) & ",0," & lines(i, 2) & ",'')", common.con)
        Next
        Dim inv As String = Nothing
        ' The conversion runs inside ClosingBoxes, so the invoice number is passed out through the
        ' captured variable.
        ClosingBoxes(Sub() inv = New asClsConvertOrderToSale().asConvertOrderToSale("9", common.con, "SALE"))
        Return inv
    End Function

    ' Two app orders of two parties, saved and converted in frmOrderApp.
    <Fact>
    Public Sub AppOrdersOfTwoPartiesBecomeTwoSalesWithTaxDiscountAndStock()
        OpenMain()
        ' The APPXMLFILEPATH parameter is pointed at the new folder. The form then reads orders
        ' from its PMS-IE\App\Download subfolder, where both files are written.
        Dim dir = NewFolder(), dl = Path.Combine(dir, "PMS-IE", "App", "Download")
        Directory.CreateDirectory(dl)
        common.RunQuery("update parameter2 set FiledValue2='" & dir & "' where FieldName1='APPXMLFILEPATH'", common.con)
        AppOrder(Path.Combine(dl, "o1.xml"), "APP1", 101, {{1, 20, 0, 10.5, "PC2401"}, {2, 10, 1, 52, "AM2402"}})
        AppOrder(Path.Combine(dl, "o2.xml"), "APP2", 102, {{3, 4, 0, 45, ""}})
        Using f As New frmOrderApp
            f.Show()
            ' Both listed orders are ticked and chkSale is checked, so one click of Button1 saves
            ' and converts both.
            For Each r As DataGridViewRow In f.DG.Rows
                r.Cells(0).Value = True
            Next
            f.chkSale.Checked = True
            ClosingBoxes(AddressOf f.Button1.PerformClick)
        End Using
        ' Numbers above 2 are the orders added after the sample ones.
        Assert.Equal("101|APP1|730;102|APP2|180", Rows("select pcode,apporderno,total from orderin where sno>2 order by pcode"))
        Dim sale = "from sale as s inner join orderin as o on s.orderno=o.sno where s.invno in ('S4','S5') and s.remarks='CONVERTED FROM APP ORDER -' & o.apporderno"
        ' The expected figures fit gross = total − discount + tax, rounded. For party 101, 730 −
        ' 2.1 + 87.348 = 815.248, which gives 815; here 2.1 is 1% of 210 and 87.348 is 12% of
        ' 207.9 plus 12% of 520. For party 102, 180 + 9 = 189.
        Assert.Equal("101|815|730|87.348|2.1;102|189|180|9|0", Rows("select s.pcode,s.gross,s.total,s.prodwisetax,s.prodwisediscount " & sale & " order by s.pcode"))
        ' The line taxes 24.95 (12% of 207.9, rounded) and 62.4 (12% of 520) make up the 87.348
        ' above. The free goods of APP1's second line reach freequantity.
        Assert.Equal("1|PC2401|20|0|24.95|2.1;2|AM2402|10|1|62.4|0;3|CZ2403|4|0|9|0", Rows("select d.pno1,d.batchno,d.quantity,d.freequantity,d.tax,d.discount from saledetail as d inner join sale as s on d.invno=s.invno where s.invno in ('S4','S5') order by s.pcode,d.productpos"))
        ' Sold and free quantities both leave the batch: 500 − 20 = 480 and 200 − (10 + 1) = 189.
        ' These starting quantities are borne out by the oldest-batch and invoice tests.
        Assert.Equal("480|189|116", Rows("select (select quantity from stock where batchno='PC2401'),(select quantity from stock where batchno='AM2402'),(select quantity from stock where batchno='CZ2403')"))
        ' A converted order file is moved into a processed subfolder of the download folder.
        Assert.True(File.Exists(Path.Combine(dl, "processed", "o2.xml")))
    End Sub

    ' An invoice file of two purchase lines and a return, imported in frmInvoiceImport; the same
    ' bill imported again replaces its lines, and the stock counts them once.
    <Fact>
    Public Sub InvoiceFileBecomesPurchaseWithReturnAndStock()
        OpenMain()
        Dim file = Path.Combine(NewFolder(), "INV_MS2701.txt")
        ' head and tail hold the fields every line shares. Between them each line sets its line
        ' number, product, batch, quantities and amounts. The third line puts S in the field after
        ' head, which makes it the return line.
        Dim head = "MS/2701|20/12/2026|CH2701|20/12/2026|DPD|"
        Dim tail = "|0|0||0|0|0|0|False||12|0|0|6|6|0|"
        ' The same file is imported twice. The later asserts show the second pass replaced the
        ' bill's lines rather than adding to them, and stock counts the goods once.
        For Each pass In {1, 2}
            IO.File.WriteAllText(file, head & "|1||9001|PARACIP-500 TABS|10X10|12.5|PC2701|31/12/2028|100|10|8.5|850" & tail & "10|1|19/01/2027||ALPHA LABS LTD|1764.00|201|MEDISUP DISTRIBUTORS|GST12" & vbCrLf &
                head & "|2||9002|AMOXY-250 CAPS|1X10|60|AM2701|31/03/2028|20|0|42|840" & tail & "0|0|19/01/2027||BETA REMEDIES|1764.00|201|MEDISUP DISTRIBUTORS|GST12" & vbCrLf &
                head & "S|3||9002|AMOXY-250 CAPS|1X10|60|AM2402|31/03/2028|5|0|42|210" & tail & "0|0|19/01/2027||BETA REMEDIES|1764.00|201|MEDISUP DISTRIBUTORS|GST12" & vbCrLf)
            Using f As New frmInvoiceImport
                f.Show()
                f.lblPath.Text = file
                ' Button1_Click is called directly to load the file named in lblPath into DGV. The
                ' first row is then ticked so Button2 saves it.
                f.Button1_Click(Nothing, EventArgs.Empty)
                f.DGV(0, 0).Value = True
                ClosingBoxes(AddressOf f.Button2.PerformClick)
            End Using
        Next
        ' Only the two purchase lines are counted: noitem 2 and total 850 + 840 = 1690. The 210
        ' return is kept apart.
        Assert.Equal("MS/2701|201|2|1690", Rows("select invno,pcode,noitem,total from purchase where invno='MS/2701'"))
        ' Tax is 12% of each line amount: 850 gives 102 and 840 gives 100.8.
        Assert.Equal("1|PC2701|100|10|102|10+1;2|AM2701|20|0|100.8|0+0", Rows("select pno1,batchno,qtybilled,qtyfree,tax,scheme from purchasedetail where batchno like '%2701' order by pno1"))
        ' The return of 5 at 42 is 210, and 12% of it gives the 25.2 tax.
        Assert.Equal("2|AM2402|5|210|25.2|P GST 12%", Rows("select pno1,batchno,quantity,amount,taxamount,taxtype from PurReturnDetail"))
        ' PC2701 holds 100 billed + 10 free = 110 and AM2701 holds 20. AM2402 falls from 200 by
        ' the 5 returned to 195.
        Assert.Equal("110|20|195", Rows("select (select quantity from stock where batchno='PC2701'),(select quantity from stock where batchno='AM2701'),(select quantity from stock where batchno='AM2402')"))
        Assert.True(IO.File.Exists(Path.Combine(Path.GetDirectoryName(file), "Processed", "INV_MS2701.txt")))
    End Sub

    ' Two order files imported in bulk.
    <Fact>
    Public Sub TwoOrderFilesBecomeTwoOrdersWithTheirLines()
        OpenMain()
        Dim dir = NewFolder(), f1 = Path.Combine(dir, "ORD_5001.txt"), f2 = Path.Combine(dir, "ORD_5002.txt")
        ' Order 5001 has two lines and 5002 has one. Both paths go to a single call joined by
        ' ":::", and each file becomes its own order, numbered 3 and 4, for party 201.
        File.WriteAllText(f1, "5001|20/12/2026|DPD|1||9001|PARACIP-500 TABS|10X10|50|5|URGENT|0|MEDISUP DISTRIBUTORS" & vbCrLf & "5001|20/12/2026|DPD|2||9002|AMOXY-250 CAPS|1X10|20|0|URGENT|0|MEDISUP DISTRIBUTORS" & vbCrLf)
        File.WriteAllText(f2, "5002|21/12/2026|DPD|2||9002|AMOXY-250 CAPS|1X10|30|3||0|MEDISUP DISTRIBUTORS" & vbCrLf)
        ClosingBoxes(Sub() Call New dm_ModCsvWindowSelection().dmSaveBulkSaleOrder_BULK(f1 & ":::" & f2, False))
        Assert.Equal("3|201;4|201", Rows("select sno,pcode from orderin where sno>2 order by sno"))
        Assert.Equal("3|1|50|5;3|2|20|0;4|2|30|3", Rows("select sno,pno1,quantity,free from orderindetail where sno>2 order by sno,pno1"))
        ' An imported file is moved into a Processed subfolder beside it.
        Assert.True(File.Exists(Path.Combine(dir, "Processed", "ORD_5002.txt")))
    End Sub

    ' An order line without a product code is listed for mapping, not checked as the line above.
    <Fact>
    Public Sub OrderLineWithoutAProductCodeIsListedForMapping()
        OpenMain()
        Dim file = Path.Combine(NewFolder(), "ORD_5003.xml"), listed = ""
        ' The second Order element has no BuyerProductCode, so only its name can identify the
        ' product.
        IO.File.WriteAllText(file, "<DocumentElement><Order><OrderNumber>5003</OrderNumber><BuyerProductCode>9001</BuyerProductCode><BuyerProductName>PARACIP-500 TABS</BuyerProductName><Quantity>50</Quantity><CompName>MEDISUP DISTRIBUTORS</CompName></Order>" &
            "<Order><OrderNumber>5003</OrderNumber><BuyerProductName>AMOXY-250 CAPS</BuyerProductName><Quantity>20</Quantity><CompName>MEDISUP DISTRIBUTORS</CompName></Order></DocumentElement>")
        ' This timer is separate from ClosingBoxes because the mapping window must be read before
        ' it is closed. Every modal form is closed, and from frmPrdMapping the first-column names
        ' are recorded, skipping the new-row placeholder.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If TypeOf f Is frmPrdMapping Then listed = String.Join(",", CType(f, frmPrdMapping).dgvPrd.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value & ""))
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Call New dm_ModCsvWindowSelection().dmSaveBulkSaleOrder_BULK(file, False)
        t.Stop()
        Assert.Equal("AMOXY-250 CAPS", listed)
        ' Left unmapped, the order is not imported: no line is kept and the file stays to be tried again.
        Assert.Equal("", Rows("select sno from orderindetail where sno>2"))
        Assert.True(IO.File.Exists(file))
    End Sub

    ' Discount falls from the party-product rule to the company rule to the default rule.
    <Fact>
    Public Sub ConversionTakesDiscountFromTheMostParticularRule()
        OpenMain()
        ' The company rule for 502 and the default rule give cash 4 or 6 and credit 3 or 5. The
        ' expected 3 and 5 are their credit values, so the sale is on credit. Product 1's expected
        ' 1 matches neither inserted rule.
        common.RunQuery("insert into discount (partycode,companycode,cash,credit) values (0,502,4,3)", common.con)
        common.RunQuery("insert into discount (partycode,cash,credit) values (0,6,5)", common.con)
        ConvertOrder(101, {{1, 10, 10.5}, {2, 10, 52}, {3, 10, 45}})
        Assert.Equal("1|1;2|3;3|5", Rows("select pno1,discountper from saledetail where invno='S4' order by pno1"))
    End Sub

    ' A cash sale is paid at once: the party is credited and the cash account (pcode 1) debited.
    <Fact>
    Public Sub CashSaleCreditsThePartyAndDebitsTheCashAccount()
        OpenMain()
        ' The cash account starts at debit 2000 and credit 1000, and party 102 at credit 300. A
        ' 189 sale paid in full should add 189 to each: debit 2189 for pcode 1 and credit 489 for
        ' 102.
        common.RunQuery("update parameter set defaultcashcredit=true", common.con)
        common.RunQuery("update party set credit=1000, debit=2000 where pcode=1", common.con)
        common.RunQuery("update party set credit=300 where pcode=102", common.con)
        ConvertOrder(102, {{3, 4, 45}})
        Assert.Equal("189|189", Rows("select gross,paid from sale where invno='S4'"))
        Assert.Equal("1|2189|1000;102|0|489", Rows("select pcode,debit,credit from party where pcode in (1,102) order by pcode"))
        ' Two money lines are expected: Cr for the party carrying the 189, and Dr for the cash
        ' account with cramount 0.
        Assert.Equal("Cr|102|189;Dr|1|0", Rows("select acctype,pcode,cramount from moneydetail order by acctype"))
    End Sub

    ' Without a batch the quantity is taken from the oldest batches first.
    <Fact>
    Public Sub ConversionTakesStockFromTheOldestBatchFirst()
        OpenMain()
        ' 600 ordered with no batch takes all 500 of PC2401 and then 100 of PC2405. PC2405's
        ' remaining 200 shows it held 300.
        Assert.Equal("S4", ConvertOrder(102, {{1, 600, 10.5}}))
        Assert.Equal("PC2401|500;PC2405|100", Rows("select batchno,quantity from saledetail where invno='S4' order by productpos"))
        Assert.Equal("0|200", Rows("select (select quantity from stock where batchno='PC2401'),(select quantity from stock where batchno='PC2405')"))
    End Sub

    ' A claimed number is held for its window until accepted, then marked used; none comes twice.
    <Fact>
    Public Sub NumberPoolHandsOutEachNumberOnce()
        OpenMain()
        Dim g As New PmsInvoiceNoGenerating
        ' Each call claims the next free order number from the orderininvnoList pool for
        ' workstation W1.
        Dim claim = Function() g.JK_MissingStrSnoOnly("orderininvnoList", Now, "date", "", "sno", "orderin", "", "W1", "ORDERIN", "sno")
        Assert.Equal("3", claim())
        Assert.Equal("4", claim())
        g.JK_AcceptSale("3", "orderininvnoList", "W1")
        ' Number 4 is still held though not accepted, so the claim after 3 is accepted gives 5,
        ' not 4.
        Assert.Equal("5", claim())
        ' The pool lives in a separate SQLite file. Its connection string is the second
        ' ";"-separated part of ConStrWt.
        Using wt As New Mono.Data.Sqlite.SqliteConnection(common.ConStrWt.Split(";"c)(1)), cmd = wt.CreateCommand()
            wt.Open()
            cmd.CommandText = "select group_concat(invno || '|' || usingstatus, ';') from (select * from orderininvnoList where usingstatus>0 order by csno)"
            ' usingstatus is 1 for the accepted number 3 and 2 for the held numbers 4 and 5.
            Assert.Equal("3|1;4|2;5|2", cmd.ExecuteScalar())
        End Using
    End Sub

    ' A line with the wrong number of fields makes the whole invoice file refused.
    <Fact>
    Public Sub InvoiceFileWithAShortLineIsRefused()
        OpenMain()
        Dim file = Path.Combine(NewFolder(), "INV_BAD.txt")
        ' The single line stops after party code 201. It lacks the two fields that close each good
        ' line of the invoice test, so dmPrepareInvoiceDataFromFile is expected to give no table.
        IO.File.WriteAllText(file, "MS/2701|20/12/2026|CH2701|20/12/2026|DPD||3||9003|CETZINE SYRUP 60ML|1X1|55|CZ2701|30/11/2028|20|0|38|760|0|0||0|0|0|0|False||5|0|0|2.5|2.5|0|0|0|19/01/2027||ALPHA LABS LTD|1764.00|201" & vbCrLf)
        Dim dt As DataTable = Nothing
        ClosingBoxes(Sub() dt = New clsInvoiceIE().dmPrepareInvoiceDataFromFile(file))
        Assert.Null(dt)
    End Sub

    ' With schemes taken from the party's own list (AutoSchemeSaleFrom 2), the ordering party's scheme
    ' applies and its free goods come out of the ordered quantity.
    <Fact>
    Public Sub ConversionFindsTheOrderingPartysScheme()
        OpenMain()
        common.RunQuery("update parameter set AutoSchemeSaleFrom=2", common.con)
        ' Party 101 gets a scheme of 10 + 1 on product 1. From an order of 20, 19 are billed and 1
        ' is given free, so the free goods come out of the 20 rather than on top.
        common.RunQuery("insert into scheme (Pcode,Pnoon,Scheme1,Scheme2,pnofrom) values (101,1,10,1,1)", common.con)
        ConvertOrder(101, {{1, 20, 10.5}})
        Assert.Equal("19|1", Rows("select quantity,freequantity from saledetail where invno='S4'"))
    End Sub

    ' An order line naming a batch is billed from that batch, not from one without an expiry date.
    <Fact>
    Public Sub ConversionTakesANamedBatchOnly()
        OpenMain()
        ' Two batches are added: NX without an expiry date and PC2412 with one. The line names
        ' PC2412, so all 10 must come from it.
        common.RunQuery("insert into stock (pno1,batchno,quantity) values (1,'NX',50)", common.con)
        common.RunQuery("insert into stock (pno1,batchno,quantity,expdate) values (1,'PC2412',40,#12/31/2028#)", common.con)
        common.RunQuery("insert into orderin (sno,[date],pcode,salespersonno,apporderno) values (9,#12/15/2026#,101,301,'T9')", common.con)
        common.RunQuery("insert into orderindetail (sno,pno1,quantity,free,rate,batchno) values (9,1,10,0,10.5,'PC2412')", common.con)
        ClosingBoxes(Sub() Call New asClsConvertOrderToSale().asConvertOrderToSale("9", common.con, "SALE"))
        Assert.Equal("PC2412|10", Rows("select batchno,quantity from saledetail where invno='S4'"))
    End Sub

    ' A receipt naming two invoices pays each what is due on it, not the whole amount twice.
    <Fact>
    Public Sub MoneyReceiptIsSharedOutOverItsInvoices()
        OpenMain()
        ' S1 has 200 due (300 − 100) and S2 has 500. The 400 receipt pays S1's 200, making it paid
        ' 300, and gives S2 the remaining 200.
        common.RunQuery("update sale set gross=300, paid=100 where invno='S1'", common.con)
        common.RunQuery("update sale set gross=500, paid=0 where invno='S2'", common.con)
        Dim g As New DataGridView
        For i = 1 To 14
            g.Columns.Add("Column" & i, "")
        Next
        ' The row fills the grid's 14 columns in order: a tick, a date, the amount 400, CASH,
        ' party 101 in the eleventh column, the invoices "S1,S2" in the thirteenth and a file name
        ' in the last.
        g.Rows.Add(True, "", #12/15/2026#, 400, "CASH", "", "", "", "", "", 101, 0, "S1,S2", "none.xml")
        ClosingBoxes(Sub() Call New clsAppMoney().dmSaveMoney(g))
        Assert.Equal("S1|300;S2|200", Rows("select invno,paid from sale where invno in ('S1','S2') order by invno"))
    End Sub
End Class
