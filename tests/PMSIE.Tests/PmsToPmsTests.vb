Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

' The NEWPMSTOPMS windows, through the forms and classes they call.
Public Class PmsToPmsTests
    ' Runs act while a timer answers (OK / Yes) each message box it opens; returns how many it answered.
    Private Shared Function Answering(ByVal act As Action) As Integer
        ' The timer is a Windows Forms timer, so its Tick runs on the UI thread only while
        ' messages are pumped, for example by the message loop of a modal box that act opens.
        ' Because seen is a set of forms, a box still open across several ticks is counted once,
        ' and the count is the number of distinct modal forms found.
        Dim t As New Timer With {.Interval = 300}, seen As New HashSet(Of Form)
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot first, because clicking or closing a form
                               ' changes Application.OpenForms while the loop walks over it.
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   seen.Add(f)
                                   ' The AcceptButton gives the default answer. A modal form
                                   ' without one is closed instead.
                                   If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                               Next
                           End Sub
        ' The timer is stopped only after act returns, so a box that opens after that is not
        ' answered.
        t.Start() : act() : t.Stop()
        Return seen.Count
    End Function

    ' Points a PMSIE_FILESETTING folder at a fresh directory.
    Private Shared Function Folder(ByVal setting As String) As String
        ' The "N" format gives 32 hex digits without hyphens, so each call makes a new directory.
        ' A test that later calls Directory.GetFiles(d).Single() then sees only the files its own
        ' export wrote.
        Dim d = Path.Combine(Path.GetTempPath(), "pmsie-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ' The two values are bound in order to the two ? placeholders: the new location, then the
        ' name of the setting row. The export and import code under test then writes into, or
        ' reads from, d.
        dmFormExec("update PMSIE_FILESETTING set Location=? where SettingName=?", d, setting)
        Return d
    End Function

    ''' <summary>
    ''' Joins the fields of each row with ":" and the rows with ",". For example, rows (2,10,1) and
    ''' (3,5,0) give "2:10:1,3:5:0", and no rows gives "".
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As String
        Return String.Join(",", dmFormTable(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", r.ItemArray)))
    End Function

    ''' <summary>
    ''' Edits row 1 of the grid and the order file type, accepts, then opens a second frmSettings.
    ''' Both values must therefore come back from the database, not from the first form.
    ''' </summary>
    <Fact>
    Public Sub SettingsSaveAFolderAndATypeThatReadBack()
        SampleDb.OpenMain()
        Using f As New frmSettings
            f.Show()
            f.DGV.Rows(1).Cells(1).Value = "/tmp/orders"
            f.cmbOrdFileType.SelectedItem = "XML"
            ' The accept runs inside Answering so that any box it shows is closed and the click
            ' returns.
            Answering(Sub() f.btnAccept.PerformClick())
        End Using
        Using f As New frmSettings
            f.Show()
            ' Cell 0 holds the setting name, so the check ties the saved path to the ORDER FILE
            ' EXPORT row.
            Assert.Equal("ORDER FILE EXPORT|/tmp/orders", f.DGV.Rows(1).Cells(0).Value & "|" & f.DGV.Rows(1).Cells(1).Value)
            Assert.Equal("XML", f.cmbOrdFileType.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub SaleInvoiceXmlImportsBackAsAPurchaseWithItsLinesAndTotal()
        SampleDb.OpenMain()
        Dim d = Folder("INVOICE FILE EXPORT")
        Dim inv As New clsInvoiceIE
        ' Writes sale invoice S2 as XML into d. Reading it back, the test expects two lines that
        ' each carry a net invoice amount of 818, with quantities 10 and 5.
        inv.dm_CreateInvoiceFile("S2", "XML")
        Dim dt = inv.dmPrepareInvoiceDataFromFile(Directory.GetFiles(d).Single())
        Assert.Equal("818:10,818:5", String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("NetInvoiceAmount") & ":" & r("Quantity"))))
        ' frmInvoiceImport turns the parsed rows into a purchase table, which is then accepted.
        ' The expected purchase lines under invno S2 are product 2 with 10 billed and 1 free, and
        ' product 3 with 5 billed and none free.
        Answering(Sub() inv.DM_AcceptInvoicePur(New frmInvoiceImport().dmPreparePurchaseTable(dt), dt, "", True))
        Assert.Equal("2:10:1,3:5:0", Rows("select d.pno1,d.qtybilled,d.qtyfree from purchasedetail d inner join purchase p on d.sno=p.sno where p.invno='S2' order by d.pno1"))
    End Sub

    <Fact>
    Public Sub InvoiceExportKeepsEqualLinesAndReturnsAtTheirRate()
        SampleDb.OpenMain()
        Dim d = Folder("INVOICE FILE EXPORT")
        ' Adds a second S2 line for product 3, equal to the existing one (5 at 45), so the export
        ' must not merge the two.
        dmFormExec("insert into saledetail (invno,pno1,batchno,quantity,freequantity,taxper,tax,rate,orgrate,mrp,amount,netrate,netamount,productpos) values ('S2',3,'CZ2403',5,0,'GST 5%',11.25,45,45,55,225,47.25,236.25,3)")
        ' Adds a return of 2 units of product 3 against S2 at rate1 40, with an MRP of 55.
        dmFormExec("insert into salesreturndetail (creditno,pno1,batchno,quantity,rate1,amount,status,taxtype,mrp) values ('S2',3,'CZ2403',2,40,80,'B','GST 5%',55)")
        Dim inv As New clsInvoiceIE
        inv.dm_CreateInvoiceFile("S2", "XML")
        Dim dt = inv.dmPrepareInvoiceDataFromFile(Directory.GetFiles(d).Single())
        ' Two equal sale lines both stay, and the returned line keeps its rate of 40.
        Assert.Equal("10:52,2:40,5:45,5:45", String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("Quantity") & ":" & r("Rate"))))
    End Sub

    <Fact>
    Public Sub PurchaseOrderFileImportsBackAsASaleOrder()
        SampleDb.OpenMain()
        Dim d = Folder("ORDER FILE EXPORT")
        ' The export of order 1 as CSV is expected to return 1.
        Assert.Equal(1, DM_OrdersFromUserWindowsToCSV(1, "CSV"))
        ' The order date is written as yyyy-MM-dd, in the pipe variant too.
        Assert.Matches("^1\|\d{4}-\d\d-\d\d\|", File.ReadAllText(Directory.GetFiles(d).Single()))
        ' The pipe variant writes again into the same folder, and Single() requires the folder
        ' still to hold exactly one file afterwards.
        DM_OrdersFromUserWindowsToCSV_G191020(1, "CSV")
        Assert.Matches("^1\|\d{4}-\d\d-\d\d\|", File.ReadAllText(Directory.GetFiles(d).Single()))
        Dim ord As New clsOrderIE, dt As DataTable = Nothing
        ' dt is assigned inside the lambda, so the file is read while the timer answers any box
        ' that reading shows.
        Answering(Sub() dt = ord.dmPrepareOrderDatatableFromFile(Directory.GetFiles(d).Single()))
        ' The expected sale order has refno '1' and party 201, with product 1 at quantity 200 and
        ' 20 free, and product 2 at 50 and none free.
        ord.DM_Import_Orders(dt, True, True)
        Assert.Equal("1:200:20,2:50:0", Rows("select d.pno1,d.quantity,d.free from OrderIndetail d inner join OrderIn o on d.sno=o.sno where o.refno='1' and o.pcode=201 order by d.pno1"))
    End Sub

    ' Makes an order app database with order 501 of party 101 and the given detail rows, and
    ' imports it through the Sale Order window's own instances; returns how many boxes it showed.
    Private Shared Function AppDbImport(ByVal db As String, ByVal details As String) As Integer
        ' The SQLite connection creates the file at db if it does not exist, so the folder from
        ' Folder needs no file beforehand.
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            Using cmd = c.CreateCommand()
                ' One batch of statements builds the app tables. details is appended as a VALUES
                ' list: "(501,1,1,30,2)" means serialno 501, snodetail 1, pno_one 1, quantity 30
                ' and free 2.
                cmd.CommandText = "create table company(name,shortname,address1,address2,city,yearfrom,yearto,appallowed); insert into company(name) values('APP');" &
                    "create table party(pcode,pname,newCreated); insert into party values(101,'CITY MEDICAL STORES',0);" &
                    "create table product(pno1,pname); insert into product values(1,'PARACIP 500 TAB');" &
                    "create table orderin(serialno integer,[date] datetime,pcode,gross,noofitem,salespersonno); insert into orderin values(501,'2026-12-15',101,315,1,301);" &
                    "create table orderindetail(serialno integer,snodetail integer,pno_one,quantity,free); insert into orderindetail values" & details
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The program's own default instances, set as the Sale Order window's file pick sets them.
        Dim forms = GetType(frmSelectOrder).Assembly.GetType("PMS_IE.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim f As frmSelectOrder = forms.frmSelectOrder, oi As frmOrderImport = forms.frmOrderImport
        ' The path goes both into the import form's text box and into the select window's label,
        ' the two places the file pick fills.
        oi.TextBox1.Text = db
        f.lblFileStr.Text = db
        f.Show()
        ' Ticks the first grid row, order 501, before Button1 imports the ticked orders.
        f.DataGridView1.Rows(0).Cells(0).Value = True
        Return Answering(Sub() f.Button1.PerformClick())
    End Function

    <Fact>
    Public Sub AppDbOrderIsImportedThroughSelectOrderAndLeavesTheDb()
        SampleDb.OpenMain()
        Dim db = Path.Combine(Folder("ORDER FILE IMPORT"), "app.db")
        ' The test expects party 101, salesperson 301, and one line of product 1 with quantity 30
        ' and 2 free under refno '501'. After the import, orderin in the app database must be
        ' empty.
        AppDbImport(db, "(501,1,1,30,2)")
        Assert.Equal("101:301:1:30:2", Rows("select o.pcode,o.salespersonno,d.pno1,d.quantity,d.free from OrderIndetail d inner join OrderIn o on d.sno=o.sno where o.refno='501'"))
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            ' SQLite returns count(*) as a Long, so the expected value is 0L. A boxed Integer 0
            ' would not equal it.
            Assert.Equal(0L, New SqliteCommand("select count(*) from orderin", c).ExecuteScalar())
        End Using
    End Sub

    ' An order that stops at an unknown product keeps all its lines in the app database, and no
    ' box tells of success.
    <Fact>
    Public Sub AppDbOrderThatStopsAtAnUnknownProductStaysInTheDb()
        SampleDb.OpenMain()
        Dim db = Path.Combine(Folder("ORDER FILE IMPORT"), "app.db")
        ' The second detail line has pno_one 0, which matches no product. The test expects no box
        ' at all and both detail rows still in the app database.
        Assert.Equal(0, AppDbImport(db, "(501,1,1,30,2),(501,2,0,5,0)"))
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            Assert.Equal(2L, New SqliteCommand("select count(*) from orderindetail", c).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub PartnerAndProductMappingAreAddedAndRemovedInTheirLists()
        SampleDb.OpenMain()
        Using f As New frmPartnerList
            f.Show()
            f.txtPartner.Text = "APP PHARMA"
            ' FindStringExact returns -1 for a missing name. The check below expects MEDISUP
            ' DISTRIBUTORS to map to pcode 201.
            f.cmbParty.SelectedIndex = f.cmbParty.FindStringExact("MEDISUP DISTRIBUTORS")
            f.btnAdd.PerformClick()
            Assert.Equal("201:APP PHARMA", Rows("select pcode,partnerName from PARTNER_MAPPING where partnerName='APP PHARMA'"))
            ' The removal acts on the current cell, so row 0 is selected first. The new APP PHARMA
            ' mapping is expected to be that row.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
            Answering(Sub() f.btnRemove.PerformClick())
            Assert.Equal("", Rows("select pcode from PARTNER_MAPPING where partnerName='APP PHARMA'"))
        End Using
        Using f As New frmProductMappingList
            f.Show()
            ' The check below expects HEALWELL PHARMA as partnerID 202 and COTTON ROLL 100G as
            ' pno1 4.
            f.cmbParty.SelectedIndex = f.cmbParty.FindStringExact("HEALWELL PHARMA")
            f.cmbProduct.SelectedIndex = f.cmbProduct.FindStringExact("COTTON ROLL 100G")
            f.txtPartnerPno.Text = "77"
            f.btnAdd.PerformClick()
            Assert.Equal("202:77:4", Rows("select partnerID,partnerPno1,pno1 from PMSIE_PRDMAP where partnerPno1=77"))
            ' Here the new mapping is expected to be the last grid row, so that row is selected
            ' for removal.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(f.DataGridView1.Rows.Count - 1).Cells(0)
            Answering(Sub() f.btnRemove.PerformClick())
            Assert.Equal("", Rows("select pno1 from PMSIE_PRDMAP where partnerPno1=77"))
        End Using
    End Sub

    ' A product without a name goes out with a blank name, not another product's.
    <Fact>
    Public Sub PurchaseOrderLineOfAProductWithoutANameHasABlankName()
        SampleDb.OpenMain()
        Dim d = Folder("ORDER FILE EXPORT")
        ' Clears the name of product 2, the second line of order 1.
        dmFormExec("update product set pname=null where pno1=2")
        DM_OrdersFromUserWindowsToCSV(1, "CSV")
        ' Each line is split on "|", and fields 5 and 6 are taken. The expected "1:PARACIP 500
        ' TAB,2:" means product 2 carries an empty name.
        Assert.Equal("1:PARACIP 500 TAB,2:", String.Join(",", File.ReadAllLines(Directory.GetFiles(d).Single()).Select(Function(l) l.Split("|"c)(5) & ":" & l.Split("|"c)(6))))
    End Sub

    ' With the codes taken as given, a returned line comes back under its own product.
    <Fact>
    Public Sub SaleInvoiceReturnImportsBackUnderItsOwnProduct()
        SampleDb.OpenMain()
        Dim d = Folder("INVOICE FILE EXPORT")
        ' Adds a return of 2 units of product 3 against S2 before the export.
        dmFormExec("insert into salesreturndetail (creditno,pno1,batchno,quantity,rate1,amount,status,taxtype,mrp) values ('S2',3,'CZ2403',2,40,80,'B','GST 5%',55)")
        Dim inv As New clsInvoiceIE
        inv.dm_CreateInvoiceFile("S2", "XML")
        Dim dt = inv.dmPrepareInvoiceDataFromFile(Directory.GetFiles(d).Single())
        Answering(Sub() inv.DM_AcceptInvoicePur(New frmInvoiceImport().dmPreparePurchaseTable(dt), dt, "", True))
        ' Purchase return lines link to the purchase by sno through creditno. The test expects one
        ' line, product 3 with quantity 2.
        Assert.Equal("3:2", Rows("select pno1,quantity from purreturndetail where creditno in (select sno from purchase where invno='S2')"))
    End Sub
End Class
