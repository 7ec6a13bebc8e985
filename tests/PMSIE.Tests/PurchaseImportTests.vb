Imports System.IO

' The PI purchase import, through clsImportPurJasper as FrmPurchaseImport joins it.
Public Class PurchaseImportTests
    ''' <summary>
    ''' One importer is shared by every test in the class. Setting uses its UR connection, and
    ''' Preview and the imports run through it.
    ''' </summary>
    Private Shared ReadOnly Imp As New clsImportPurJasper

    ' Saves a PurImportSetting row for supplier 201 in the UR database; cols names the positions given.
    Private Shared Sub Setting(ByVal name As String, ByVal type As String, ByVal cols As String, ByVal vals As String)
        ' The SQL is built by concatenation, so cols and vals must line up by position. For
        ' example, "prdNamePos,expDatePos,expDateFormat" goes with "'2',3,0". prdNamePos is quoted
        ' because it can hold a list such as '2,3,4,5'.
        common.RunQuery("insert into PurImportSetting (sname,pcode,pname,fileType," & cols & ") values ('" & name & "',201,'MEDISUP DISTRIBUTORS','" & type & "'," & vals & ")", Imp.dmGetPmsUrConnection(True))
    End Sub

    ' Previews a file with the named setting into FrmPurchaseImport's grid, as Button2 does.
    Private Shared Function Preview(ByVal name As String, ByVal file As String, ByVal excel As Boolean, Optional ByVal text As Boolean = False) As DataTable
        ' Reflection gets the program's default FrmPurchaseImport instance, the same way
        ' AppDbImport does for the order forms.
        Dim forms As Object = GetType(common).Assembly.GetType("PMS_IE.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim f As FrmPurchaseImport = forms.FrmPurchaseImport
        ' A one-element array with the setting name as the data source makes that setting the
        ' combo box's selection.
        f.ComboSetting.DataSource = {name}
        ' The three flags are csv, excel and text. The default gives (True, False, False), excel
        ' gives (False, True, False), and text gives (False, False, True).
        f.dg.DataSource = Imp.dmImporPurchaseFromPreview(file, 201, Not excel And Not text, excel, text)
        f.Show()
        ' The grid's DataSource is an Object, which is converted to the DataTable return type on
        ' the way out.
        Return f.dg.DataSource
    End Function

    Private Shared Function Data(ByVal file As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", file)
    End Function

    <Fact>
    Public Sub CsvIsImportedAsOnePurchaseWithTheFileInvoiceItsLinesAndStock()
        SampleDb.OpenMain()
        ' The values line up with the columns: headPos 1, invnoPos 3, invDatePos 4, barcodePos 2,
        ' prdNamePos '3', and so on up to footerPos 3. Product 5 is added so the NEWCOUGH line
        ' finds a product.
        Setting("PUR1 CSV", "CSVFILE", "headPos,invnoPos,invDatePos,barcodePos,prdNamePos,batchPos,expDatePos,qtyPos,freeQtyPos,mrpPos,purRatePos,saleRatePos,footerPos", "1,3,4,2,'3',4,5,6,7,8,9,10,3")
        dmFormExec("insert into product (pno1,pname,PURCHASETAX) values (5,'NEWCOUGH SYRUP 100ML','P GST 12%')")
        ' The preview runs before the import, as the window does. Its table is not checked here.
        Preview("PUR1 CSV", Data("pur1.csv"), False)
        Dim res = Imp.dmImporPurchaseFrom_JasperFile(Data("pur1.csv"), 201, True)
        ' The expected result is OK, purchase sno 2 and the file's invoice number INV-7781.
        Assert.Equal("OK|2|INV-7781", String.Join("|", res.ToArray()))
        Dim p = dmFormTable("select invno,invdate,noitem,gross,roundedoff from purchase where sno='2'").Rows(0)
        ' Purchase 2 is expected to be dated 15/03/2026, with 2 items, a gross of 431 and a
        ' rounding of -0.2.
        Assert.Equal("INV-7781|15/03/2026|2|431|-0.2", p(0) & "|" & Format(p(1), "dd/MM/yyyy") & "|" & p(2) & "|" & p(3) & "|" & p(4))
        ' Stock is joined to the purchase lines by product and batch. The test expects 11 units of
        ' PB001 for product 1 and 5 units of NS001 for product 5.
        Assert.Equal("1:PB001:11,5:NS001:5", String.Join(",", dmFormTable("select s.pno1,s.batchno,s.quantity from stock s inner join purchasedetail d on d.pno1=s.pno1 and d.batchno=s.batchno where d.sno='2' order by s.pno1").Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", r.ItemArray))))
    End Sub

    ' A text file without an F line keeps its last product, and a line of free goods only adds
    ' nothing to the gross.
    <Fact>
    Public Sub TextFileWithoutFooterImportsEveryLine()
        SampleDb.OpenMain()
        Setting("PUR1 TXT", "OTHERFILE", "headPos,invnoPos,invDatePos,barcodePos,prdNamePos,batchPos,expDatePos,qtyPos,freeQtyPos,mrpPos,purRatePos,saleRatePos", "1,3,4,2,'3',4,5,6,7,8,9,10")
        dmFormExec("insert into product (pno1,pname,PURCHASETAX) values (5,'NEWCOUGH SYRUP 100ML','P GST 12%')")
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        ' The file holds the first two lines of pur1.csv, then an AMOXY line with quantity 0
        ' (field 6) and free 5 (field 7), then the third pur1.csv line. It has no footer.
        IO.File.WriteAllLines(file, IO.File.ReadAllLines(Data("pur1.csv")).Take(2).Concat({"T,8901000000028,AMOXY 250 CAP,AX009,31122027,0,5,60.00,42.00,52.00,12,30041010,0"}).Concat(IO.File.ReadAllLines(Data("pur1.csv")).Skip(2).Take(1)))
        Preview("PUR1 TXT", file, False, True)
        Assert.Equal("OK|2|INV-7781", String.Join("|", Imp.dmImporPurchaseFrom_JasperFile(file, 201, True).ToArray()))
        ' The item count rises to 3, but the gross stays 431, as in the CSV test.
        Assert.Equal("3|431", String.Join("|", dmFormTable("select noitem,gross from purchase where sno='2'").Rows(0).ItemArray))
    End Sub

    ' A line that ends before its discount column gets no discount, not the line above's.
    <Fact>
    Public Sub LineWithoutADiscountCellGetsNoDiscount()
        SampleDb.OpenMain()
        ' Same as the CSV setting, plus a discount percentage at column 11.
        Setting("PUR1 DISC", "CSVFILE", "headPos,invnoPos,invDatePos,barcodePos,prdNamePos,batchPos,expDatePos,qtyPos,freeQtyPos,mrpPos,purRatePos,saleRatePos,footerPos,disPerPos", "1,3,4,2,'3',4,5,6,7,8,9,10,3,11")
        dmFormExec("insert into product (pno1,pname,PURCHASETAX) values (5,'NEWCOUGH SYRUP 100ML','P GST 12%')")
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        ' The NS001 line is cut just before its first ",12,", so it ends before column 11.
        IO.File.WriteAllLines(file, IO.File.ReadAllLines(Data("pur1.csv")).Select(Function(l) If(l.Contains("NS001"), l.Substring(0, l.IndexOf(",12,")), l)))
        ' The preview shows a box for each cell past the end of the short line; a timer closes them.
        Dim t As New Windows.Forms.Timer With {.Interval = 300}
        ' Unlike Answering, this closes each modal form without clicking it and counts nothing.
        AddHandler t.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
        t.Start() : Preview("PUR1 DISC", file, False) : t.Stop()
        Imp.dmImporPurchaseFrom_JasperFile(file, 201, True)
        ' The test expects product 1 to keep 12% and an amount of 10.2, while product 5 gets 0 and
        ' 0.
        Assert.Equal("1:12:10.2,5:0:0", String.Join(",", dmFormTable("select pno1,discountper,discountamount from purchasedetail where sno='2' order by pno1").Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", r.ItemArray))))
    End Sub

    <Fact>
    Public Sub ExcelRowsStartBelowTheHeadingRowNotTheBarcodeColumn()
        SampleDb.OpenMain()
        ' The Excel setting gives only six positions, with the heading row at 1.
        Setting("PUR1 XLSX", "EXCELFILE", "headPos,barcodePos,prdNamePos,batchPos,qtyPos,purRatePos", "1,2,'3',4,6,9")
        Dim dt = Preview("PUR1 XLSX", Data("pur1.xlsx"), True)
        ' The rows are expected to start below the heading row: AMOXY with batch AX001 and
        ' quantity 4, then NEWGEL with NG001 and 6. Val turns the quantity cell into a number.
        Assert.Equal("AMOXY 250 CAP:AX001:4,NEWGEL 30G:NG001:6", String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("pname") & ":" & r("batchno") & ":" & Val(r("qty")))))
    End Sub

    ''' <summary>
    ''' Each case gives a format code, the raw cell text and the expected date. For example, code 6
    ''' reads "1122027" as 01/12/2027, and code 7 reads "1012028" as 10/01/2028.
    ''' </summary>
    <Theory>
    <InlineData(0, "31122027", "31/12/2027")>
    <InlineData(1, "2027-12-31", "31/12/2027")>
    <InlineData(2, "12312027", "31/12/2027")>
    <InlineData(6, "1122027", "01/12/2027")>
    <InlineData(7, "1012028", "10/01/2028")>
    Public Sub ExpiryDateFormatsReadTheDayMonthAndYear(ByVal fmt As Integer, ByVal raw As String, ByVal expected As String)
        SampleDb.OpenMain()
        ' The name is at column 2 and the expiry at column 3, read with the format code under
        ' test.
        Setting("EXP", "CSVFILE", "prdNamePos,expDatePos,expDateFormat", "'2',3," & fmt)
        ' GetTempFileName creates an empty file, which the next line overwrites with the one-line
        ' CSV.
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, "T,PARACIP 500 TAB," & raw & vbCrLf)
        Assert.Equal(expected, Format(Preview("EXP", csv, False).Rows(0)("ExpDate"), "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub SettingWithFourNameColumnsJoinsTheFirstThree()
        SampleDb.OpenMain()
        ' Names four name columns, 2 to 5. The check expects only the first three, joined with
        ' "-".
        Setting("N4", "CSVFILE", "prdNamePos", "'2,3,4,5'")
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, "T,PARACIP,500,TAB,X" & vbCrLf & "T,AMOXY,250,CAP,Y" & vbCrLf)
        ' A timer closes any error box, so a failing row shows in the names rather than hanging.
        Dim t As New Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
        t.Start()
        Dim dt = Preview("N4", csv, False)
        t.Stop()
        ' Only the first two rows are compared, one for each line of the file.
        Assert.Equal("PARACIP-500-TAB|AMOXY-250-CAP", String.Join("|", dt.Rows.Cast(Of DataRow).Take(2).Select(Function(r) r("pname"))))
    End Sub

    <Fact>
    Public Sub ProductNamesMatchByMappingNameOrMostWords()
        SampleDb.OpenMain()
        ' Each result is the matched product name, "PMS" and a number. A name with no match, such
        ' as NEWCOUGH, gives "".
        Assert.Equal("PARACIP 500 TAB|PMS|1", Imp.dmGetMostMatchedProductName("PARACIP-500 TABS"))
        Assert.Equal("AMOXY 250 CAP|PMS|2", Imp.dmGetMostMatchedProductName("AMOXY 250 CAPSULES"))
        Assert.Equal("", Imp.dmGetMostMatchedProductName("NEWCOUGH SYRUP 100ML"))
    End Sub

    <Fact>
    Public Sub UpdateMrpTakesTheMrpSheetIntoProductAndStock()
        SampleDb.OpenMain()
        Dim f As New FrmImportMrp
        ' The path is set before Button1 runs the update. The test expects an MRP of 33.5 for
        ' product 4, both on the product row and on stock batch '.'.
        f.TextBox1.Text = Data("mrp.xlsx")
        f.Show()
        f.Button1.PerformClick()
        ' CDbl and then ToString make the two MRP columns compare as the same text, whatever
        ' numeric type each column has.
        Assert.Equal("33.5|33.5", dmFormTable("select p.mrp, s.mrp from product p, stock s where p.pno1=4 and s.pno1=4 and s.batchno='.'").Rows(0).ItemArray.Select(Function(v) CDbl(v).ToString()).Aggregate(Function(a, b) a & "|" & b))
    End Sub

    ' A stored MRP plan loads back with its file type as saved, space included.
    <Fact>
    Public Sub MrpPlanLoadsItsFileTypeAsSaved()
        SampleDb.OpenMain()
        ' FIELDVALUE3 holds colon-separated fields. The check expects "EXCEL FILE" as the file
        ' type, space included, and 2 in txtPno.
        dmFormExec("insert into parameter2 (FieldName1,FieldValue1,FiledValue2,FIELDVALUE3) values ('PLAN A',1,'MRPRATEUPDATE','EXCEL FILE:1:2:3:4::::')")
        Using f As New frmMrpConfig
            ' Only the plan name is typed, and no button is clicked before the check.
            f.txtPlan.Text = "PLAN A"
            Assert.Equal("EXCEL FILE|2", f.ComboFiletype.Text & "|" & f.txtPno.Text)
        End Using
    End Sub
End Class
