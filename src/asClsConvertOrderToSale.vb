Imports System.Data.OleDb

''' <summary>
''' Turns stored orders (orderin headers with orderindetail lines) into invoices, one invoice per
''' order, in either the sale/saledetail or the pack/packdetail tables. For each order line, the
''' main method picks stock batches under the expiry and negative-billing settings. It prices the
''' taken quantity with scheme free goods, party discount and tax-plan tax, then writes a detail
''' row, takes the quantity out of stock and adds it to the line's released quantity. The header
''' with rounded totals follows, and cash sales also get a receipt posted against the party and
''' party code 1. The private helpers supply the data access, invoice numbering, discount and scheme
''' lookups and tax arithmetic that the main method calls.
''' </summary>
Public Class asClsConvertOrderToSale
    ''' <summary>
    ''' OrderNo is a comma-separated list of orderin sno values. convType is compared
    ''' case-insensitively with SALE and PACK and chooses the header and detail tables. The result
    ''' is the number of the last invoice written, an empty string when no order matched, or "ERROR
    ''' FOUND" when an exception reached the outer handler.
    ''' </summary>
    Public Function asConvertOrderToSale(ByVal OrderNo As String, ByVal asCon As OleDbConnection, Optional convType As String = "SALE") As String
        ' convType = "pack" is for distributrion app 
        Dim asQuery As String, orderrs As String, batch As String
        ' These late-bound working values are shared across all loops. The per-line set
        ' (asPrdRsAmt, MltAdsAc, MltAdsFrome, MltAdsFree, asFactor, DismasterStr) is reset at the
        ' start of every order line; most of the others are reassigned on each stock row.
        Dim AutoSchedule As Object, nearexpirydays As Object, zerostock As Object, multidisc As Object, entdate As Object, salerate As Object, sts As Object, asPrdRsAmt As Object, asSts As Object, MltAdsAc As Object, MltAdsFrome As Object, MltAdsFree As Object, asFactor As Object, DismasterStr As Object, cashcrd As Object, saletax As Object, dsrows As Object, qty As Object, MaxDays As Object, gstock As Object, gqty As Object, asQty As Object, AsStock As Object, asPrdAmt As Object, asPrdFree As Object, AsCC As Object, sFreonePart As Object, sFreone As Object, sFreOneQty As Object, sFreOneReq As Object, freeNew1 As Object, freeNewReq As Object, freQty1 As Object, Cfree As Object, remQty As Object, amount As Object, Gross As Object, DisamtNew As Object, TaxAmount As Object, exciseAmt As Object, rsCalAmtVal As Object, freeChargeAmt As Object, NetRateCal As Object, NetAmtCal As Object, NetAmtWithoutPP As Object, NetAmtPP As Object
        Try
            asQuery = ""
            batch = ""
            orderrs = OrderNo
            ' asOrderNoList parses each entry as a Long, so the IN list carries only integers: "
            ' 12, 015" becomes "12,15". An empty or non-numeric entry throws and ends the run with
            ' "ERROR FOUND".
            asQuery = "select * from orderin where sno in (" & asOrderNoList(OrderNo) & ")"
            Dim tblorderno As New DataTable
            tblorderno = asFillDataTable(asQuery, asCon)
            Dim tblparam As New DataTable
            ' Only the first parameter row is read, and the settings taken from it apply to every
            ' order in the call.
            tblparam = asFillDataTable("select * from parameter", asCon)
            AutoSchedule = tblparam.Rows(0).Item("AutoSchemeSaleFrom")
            nearexpirydays = tblparam.Rows(0).Item("nearexpirydays")

            ' zerostock mirrors the negativebilling switch. 0 means stock must exist and limits
            ' the quantity taken; 1 means the whole requested quantity is billed from the first
            ' usable batch, even when its stock is zero or negative.
            If tblparam.Rows(0).Item("negativebilling") = True Then
                zerostock = 1
            Else
                zerostock = 0
            End If
            If tblparam.Rows(0).Item("multidiscount") = True Then
                multidisc = 1
            Else
                multidisc = 0
            End If
            Dim cashcreditstatus As Integer = 0
            ' 1 means cash and 2 means credit. The value chooses the discount column, decides
            ' whether a money receipt is posted and is stored as INVOICETYPE. Fill opens and
            ' closes a closed connection by itself, but when asCon arrives closed, as_GetValue
            ' opens it here and leaves it open. The later ExecuteNonQuery calls on asCon rely on
            ' that.
            cashcreditstatus = as_GetValue("select iif(defaultcashcredit=true,1,2) as tot from parameter", asCon)
            Dim inv As Integer = 0
            Dim mpcode As Long = 0
            Dim Available As String = ""
            Dim tblMult As New DataTable
            Dim locationCode As String = String.Empty
            ' objPMS gathers multi-unit rows into tblMult while detail rows are written. It
            ' commits them per invoice with dmAcceptMultiUnit after the header insert.
            Dim objPMS As New pmsClsMultiUnit_UC
            Dim srcTable As String
            Dim destTable As String
            ' srcTable receives the invoice header and destTable its detail rows.
            If convType.ToUpper = "SALE" Then
                srcTable = "sale"
                destTable = "saledetail"
            ElseIf convType.ToUpper = "PACK" Then
                srcTable = "pack"
                destTable = "packdetail"
            End If

            Dim igFun As New PmsInvoiceNoGenerating

            ' entdate is today's date and serves as the expiry cutoff in two of the
            ' negative-billing stock queries; the other queries use Now.Date directly, which is
            ' the same day.
            entdate = Now.Date

            ' Each orderin row becomes one invoice. The totals and item counter below are declared
            ' inside the loop, so nothing carries over between orders.
            For zz As Integer = 0 To tblorderno.Rows.Count - 1
                mpcode = 0
                mpcode = tblorderno.Rows(zz).Item("pcode")
                Dim salegrandtot As Double = 0
                Dim saletaxtot As Double = 0
                Dim salediscount As Double = 0
                Dim salenetAmount As Double = 0
                Dim saleRoundOff As Double = 0
                Dim nitem As Integer = 0

                Dim dtbl As New DataTable
                ' The left join brings in the product's Pack2, which becomes the location code
                ' handed to the multi-unit rows.
                asQuery = "Select A.*,B.pack2 from orderindetail  as A left join product as B on A.pno1=B.pno1 where A.sno=" & tblorderno.Rows(zz).Item("sno")
                dtbl = asFillDataTable(asQuery, asCon)
                Dim newitem As String()
                Dim SaleCash As String = ""
                Dim issuedate As String = ""
                Dim TableSno As String = ""
                If convType.ToUpper = "SALE" Then
                    ' asSaleInvoice returns "number::series::current". For series "A" and next
                    ' number "A15", the parts are "A15", "A" and "15", later stored as INVNO,
                    ' SERIESNAME and CSNO. JK_AcceptSale is then called with the chosen number
                    ' under invnoList.
                    newitem = Split(asSaleInvoice(asCon, srcTable, tblorderno.Rows(zz).Item("PCODE")), "::")
                    TableSno = newitem(0)
                    Available = TableSno
                    SaleCash = newitem(1)
                    issuedate = newitem(2)
                    igFun.JK_AcceptSale(TableSno, "invnoList", "1111112")
                ElseIf convType.ToUpper = "PACK" Then
                    ' Pack invoices have no series. The new number from SK_NewMultiIntSNo, taken
                    ' over common.G_Con rather than asCon, serves as both INVNO and CSNO.
                    TableSno = SK_NewMultiIntSNo("invno", "pack", common.G_Con, "", "")
                    Available = TableSno
                    SaleCash = ""
                    issuedate = TableSno
                End If

                Dim paidAmt As Double
                For i As Integer = 0 To dtbl.Rows.Count - 1
                    Dim pno1 As String = "0"
                    pno1 = dtbl.Rows(i).Item("pno1")
                    salerate = dtbl.Rows(i).Item("rate")
                    ' sts is the full quantity to take from stock, billed and free together: 10
                    ' ordered with 2 free gives 12.
                    sts = dtbl.Rows(i).Item("QUANTITY") + dtbl.Rows(i).Item("FREE")
                    batch = dtbl.Rows(i).Item("batchno").ToString

                    ' asPrdRsAmt counts how much of sts the batch loop below has already covered,
                    ' so it must start at 0 for each line.
                    asPrdRsAmt = 0 : asSts = 0 : MltAdsAc = 0 : MltAdsFrome = 0 : MltAdsFree = 0 : asFactor = 0 : DismasterStr = ""
                    locationCode = dtbl.Rows(i).Item("Pack2")

                    ' The dictionary holds the keys less, dis, dis1, dis2, dis3, rsdis and disamt,
                    ' all 0 when no discount rule or no product matched.
                    Dim DisMaster As IDictionary = DiscountMasterDistribution_ReturnVal(asCon, tblorderno.Rows(zz).Item("pcode"), dtbl.Rows(i).Item("pno1"))

                    Dim disPer As Object, OntopaySch As Object, OntopayRenew As Object, OntopayDis2 As Object, OntopayRs As Object
                    Dim disFlag As Integer = 0
                    ' A cash invoice uses the rule's cash column (dis) and a credit invoice its
                    ' credit column (dis1).
                    If cashcreditstatus = 1 Then
                        disPer = DisMaster.Item("dis")
                    Else
                        disPer = DisMaster.Item("dis1")
                    End If
                    OntopaySch = Val(DisMaster.Item("dis"))
                    OntopayRenew = Val(DisMaster.Item("dis1"))
                    OntopayDis2 = Val(DisMaster.Item("dis2"))
                    OntopayRs = Val(DisMaster.Item("rsdis"))
                    disFlag = 0

                    Dim advd As String = ""
                    Dim advd1 As String = ""
                    ' With multi-discount on, the credit and credit2 columns are chained as "a+b"
                    ' and compounded by MultiDisc, replacing the cash/credit choice above. Credit
                    ' 10 and credit2 5 give "10+5", a discount of 14.5 percent. MltAdsAc and
                    ' MltAdsFrome are 0 at this point, so they add nothing.
                    If tblparam.Rows(0).Item("multidiscount") = True Then
                        advd1 = Val(MltAdsAc) + Val(OntopayRenew) & "+" & Val(MltAdsFrome) + Val(OntopayDis2)
                        advd = advd1
                        disPer = MultiDisc(advd1)
                    End If

                    Dim ds As New DataTable
                    ' The batch number goes in as a parameter. Each query repeats the batch test
                    ' on both sides of its OR, so the same value is bound twice, in order.
                    Dim batchArgs As Object() = New Object() {}
                    ' A line that names a batch is filled only from that batch. Otherwise every
                    ' batch of the product is a candidate, ordered by entdate so the oldest stock
                    ' entry is used first.
                    If batch.Trim <> "" Then
                        If zerostock = 0 Then
                            ' Jet evaluates AND before OR, so this reads as (product, batch, not
                            ' yet expired) or (product, batch, no expiry date). The date literal
                            ' uses the #MM/dd/yyyy# form Access expects.
                            asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And batchno=? And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And batchno=? And ExpDate is Null"
                            batchArgs = New Object() {batch, batch}
                        Else
                            If cashcrd = 1 Then
                                If tblparam.Rows(0).Item("negativebilling") = False Then
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And batchno=? And Quantity > (0) And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And batchno=? And Quantity > (0) And ExpDate is Null"
                                    batchArgs = New Object() {batch, batch}
                                Else
                                    asQuery = "Select * From Stock Where (Pno1 = (" & Val(pno1) & ") And batchno=?  And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "#) Or (Pno1 = (" & Val(pno1) & ") and batchno=?  And ExpDate is Null)"
                                    batchArgs = New Object() {batch, batch}
                                End If
                            Else
                                If tblparam.Rows(0).Item("negativebilling") = False Then
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And batchno=? And Quantity >= (" & Val(sts) & ") And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And batchno=? And Quantity >= (" & Val(sts) & ") And ExpDate Is Null"
                                    batchArgs = New Object() {batch, batch}
                                Else
                                    ' The quantity is not filtered here, so batches with zero or
                                    ' negative stock come back as well; the loop below turns their
                                    ' quantity positive.
                                    asQuery = "Select * From Stock Where (Pno1 = (" & Val(pno1) & ") And batchno=? And ExpDate > #" & Format(entdate, "MM/dd/yyyy") & "#) Or (Pno1 = (" & Val(pno1) & ") and batchno=? And ExpDate Is Null)"
                                    batchArgs = New Object() {batch, batch}
                                End If
                            End If
                        End If
                    Else
                        If zerostock = 0 Then
                            ' Without negative billing, any unexpired batch is returned whatever
                            ' its quantity. Rows with no stock are later skipped by the quantity
                            ' test in the loop.
                            asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And ExpDate is Null Order BY entdate"
                        Else
                            If cashcrd = 1 Then
                                If tblparam.Rows(0).Item("negativebilling") = False Then
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And Quantity > (0) And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And Quantity > (0) And ExpDate is Null Order BY entdate"
                                Else
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And Quantity > (0) And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ")  And ExpDate is Null Order BY entdate"
                                End If
                            Else
                                If tblparam.Rows(0).Item("negativebilling") = False Then
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And Quantity >= (" & Val(sts) & ") And ExpDate > #" & Format(Now.Date, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And Quantity >= (" & Val(sts) & ") And ExpDate Is Null Order BY entdate"
                                Else
                                    asQuery = "Select * From Stock Where Pno1 = (" & Val(pno1) & ") And ExpDate > #" & Format(entdate, "MM/dd/yyyy") & "# Or Pno1 = (" & Val(pno1) & ") And ExpDate Is Null Order BY entdate"
                                End If
                            End If
                        End If
                    End If
                    ' The product's saletax value is a tax plan name. It feeds TaxCal and the
                    ' inclusive-rate check, and it is written to the detail row as taxper.
                    saletax = CStr(as_GetValue("select saletax from product where pno1=" & pno1, asCon))
                    ' When batchArgs is empty no parameter is added, which suits the queries
                    ' without a placeholder. Errors inside the fill are swallowed and give an
                    ' empty table.
                    ds = asFillDataTableWithParams(asQuery, asCon, batchArgs)

                    ' A line with no matching stock rows writes nothing, and its order line keeps
                    ' its released quantity unchanged.
                    dsrows = ds.Rows.Count
                    If dsrows > 0 Then

                        ' k numbers the detail rows as productpos and starts again for each order
                        ' line. l counts stock rows skipped for having no quantity.
                        Dim l As Integer = 0
                        Dim k As Integer = 0
                        For y As Integer = 0 To ds.Rows.Count - 1

                            qty = ds.Rows(y).Item("Quantity")
                            ' Under negative billing, a batch at or below zero gets a positive
                            ' working quantity (-3 becomes 4, 0 becomes 1) so it still passes the
                            ' next test. The stock row itself is not changed here.
                            If tblparam.Rows(0).Item("negativebilling") = True Then
                                If Val(qty) <= 0 Then
                                    qty = (Val(qty) * -1) + 1
                                End If
                            End If

                            If Val(qty) > 0 Then
                                ' An order line priced at 0 takes the batch sale rate (0 when
                                ' null). salerate then stays set for the line's later batches,
                                ' because it is only reloaded at the start of the next line.
                                If salerate = 0 Then
                                    salerate = Format(IIf(IsDBNull(ds.Rows(y).Item("Salerate")), 0, ds.Rows(y).Item("Salerate")), "########0.00")
                                End If

                                Dim exciseon As String = ""
                                Dim stkBatch As String = ""
                                Dim stkMrp As String = ""
                                Dim billRate As String = ""
                                Dim billQty As Double = 0
                                Dim billFree As Double = 0
                                Dim grossAmt As String = "0"
                                Dim discPer As String = "0"
                                Dim discAmt As String = "0"
                                Dim taxPer As String = ""
                                Dim taxAmt As String = "0"
                                Dim multiDiscStr As String = ""
                                Dim schemeStr As String = ""
                                Dim NetRate As String = "0"
                                Dim NetAmt As String = "0"
                                Dim exciseRs As String = "0"
                                Dim rsDiscount As String = "0"
                                Dim rsCalAmt As String = "0"
                                Dim freeChargeRs As String = "0"

                                ' exciseon holds the product number as text and is used as pno1 in
                                ' the detail insert and in the stock and order updates.
                                exciseon = Val(pno1)
                                stkBatch = ds.Rows(y).Item("Batchno")
                                stkMrp = Format(ds.Rows(y).Item("mrp"), "########0.00")
                                MaxDays = Format(ds.Rows(y).Item("mrp"), "########0.00")

                                Dim ExciseDutyAmount As String
                                Dim GetMrp As String = ""
                                ' The helper answers "__" unless the tax plan treats the rate or
                                ' MRP as tax-inclusive and the stock row confirms it. Val("__") is
                                ' 0, so in that case salerate keeps its value.
                                GetMrp = SaleRateInclusiveRateSale(saletax, salerate, exciseon, stkBatch, mpcode, Val(stkMrp), asCon, tblparam.Rows(0).Item("decimalupto"))
                                If Val(GetMrp) > 0 Then
                                    salerate = Val(GetMrp)
                                End If

                                ' billRate is rounded to the decimalupto setting: 3 to 6 places
                                ' for those values, 2 places for any other.
                                ExciseDutyAmount = as_DecimalUpto24Num(Val(salerate), tblparam.Rows(0).Item("decimalupto"))
                                billRate = ExciseDutyAmount

                                ' Without negative billing, each batch supplies at most the
                                ' still-missing quantity. With sts 12 and batches of 8 and 10, it
                                ' takes 8 (AsStock 0, keep looking) and then 4 (AsStock 5, done).
                                ' AsStock 5 is what stops the batch loop.
                                If zerostock = 0 Then
                                    gstock = ds.Rows(y).Item("Quantity")
                                    gqty = Val(sts) - Val(asPrdRsAmt)
                                    If Val(gstock) < Val(gqty) Then
                                        asQty = gstock
                                        AsStock = 0
                                    Else
                                        asQty = gqty
                                        AsStock = 5
                                    End If
                                    ' Formatting with "0.00##" and reading the text back keeps at
                                    ' most four decimals.
                                    asQty = Format(Val(asQty), "########0.00##")
                                    asQty = Val(asQty)
                                    asPrdAmt = 0
                                Else
                                    ' With negative billing, the whole request comes from the
                                    ' first usable batch, and AsStock 5 ends the batch loop after
                                    ' it.
                                    asQty = Format(Val(sts), "########0.00##")
                                    asQty = Val(asQty)
                                    asPrdAmt = 0
                                    AsStock = 5
                                End If
                                asPrdRsAmt = Val(asPrdRsAmt) + Val(asQty)

                                ' Scheme mode 2 asks the party/product scheme table for a free
                                ' count on asQty. Otherwise the batch's own Scheme text in
                                ' "buy+free" form, such as "10+1", is used.
                                If AutoSchedule = 2 Then
                                    asPrdFree = Sk_PartyProductScheme(asCon, tblorderno.Rows(zz).Item("pcode"), pno1, asQty, Now.Date)
                                Else
                                    asPrdFree = ds.Rows(y).Item("Scheme")
                                End If
                                ' Blank scheme text leaves asPrdAmt at 0, so the whole quantity is
                                ' billed.
                                If LTrim(RTrim(asPrdFree)) <> "" Then
                                    If AutoSchedule = 2 Then
                                        ' The ordered quantity includes the free goods. Their
                                        ' share of it, free / (ordered + free) in whole units, is
                                        ' given free: 20 ordered on 10+1 (2 free) bill 19 and
                                        ' give 1 free.
                                        asPrdAmt = Val(asPrdFree) / (Val(asQty) + Val(asPrdFree)) * Val(asQty)
                                        asPrdAmt = Fix(Val(asPrdAmt))
                                        asQty = Val(asQty) - Val(asPrdAmt)
                                    Else
                                        If asPrdFree <> "0" And asPrdFree <> "" Then
                                            sFreonePart = Split(asPrdFree, "+")

                                            sFreone = Val(sFreonePart(0))
                                            sFreOneQty = Val(sFreonePart(1))

                                            ' Only quantities above the buy count earn free goods.
                                            ' For scheme "10+1" and 25 units, 2 whole lots of 11
                                            ' take 22, leaving 3, so 23 are billed and 2 are free,
                                            ' together still the 25 taken.
                                            If Val(asQty) > Val(sFreone) Then
                                                sFreOneReq = Val(sFreone) + Val(sFreOneQty)

                                                freeNew1 = Val(asQty) / Val(sFreOneReq)
                                                freeNew1 = Fix(Val(freeNew1))
                                                freeNewReq = Val(sFreone) * Val(freeNew1)
                                                freQty1 = Val(sFreOneQty) * Val(freeNew1)
                                                Cfree = Val(freeNewReq) + Val(freQty1)

                                                remQty = Val(asQty) - Val(Cfree)
                                                freeNewReq = Val(freeNewReq) + Val(remQty)
                                                asQty = Val(freeNewReq)
                                                asPrdAmt = Val(freQty1)
                                            End If
                                        End If
                                    End If
                                End If
                                ' billQty plus billFree equals the quantity taken from this batch,
                                ' and that sum is what stock and the order line are reduced by.
                                billQty = Val(asQty)
                                billFree = Val(asPrdAmt)

                                ' Only billed units are charged; free units carry no amount. With
                                ' 23 billed at 10.00, the amount is 230.00, and a 5 percent
                                ' discount gives 11.50.
                                amount = Val(asQty) * Val(billRate)
                                Gross = Gross + amount
                                grossAmt = Format(Val(amount), "########0.00")
                                DisamtNew = Val(amount) * Val(disPer) / 100
                                DisamtNew = Format(Val(DisamtNew), "########0.00")
                                discPer = Format(Val(disPer), "########0.00")
                                discAmt = Format(Val(DisamtNew), "########0.00")
                                taxPer = saletax
                                If multidisc = 1 Then
                                    multiDiscStr = advd
                                Else
                                    multiDiscStr = " "
                                End If
                                ' TaxCal gets zero for its last four numeric arguments. It
                                ' therefore returns the total of the plan's tax rows, each on the
                                ' discounted or undiscounted base that row asks for.
                                TaxAmount = TaxCal(billRate, stkMrp, asQty, asPrdAmt, disPer, saletax, 0, 0, 0, 0, asCon)
                                taxAmt = Format(Val(TaxAmount), "########0.00")
                                ' The scheme text is stored on the detail row only in scheme mode
                                ' 1.
                                If AutoSchedule = 1 Then
                                    schemeStr = asPrdFree
                                Else
                                    schemeStr = " "
                                End If
                                exciseRs = Format(Val(exciseAmt), "########0.00")
                                ' MltAdsFree is reset to 0 per line and not changed afterwards in
                                ' this method, so these amount columns come out as 0.00.
                                rsCalAmtVal = Val(MltAdsFree) * Val(asQty)
                                rsDiscount = Format(Val(MltAdsFree), "########0.00")
                                rsCalAmt = Format(Val(rsCalAmtVal), "########0.00")
                                freeChargeRs = Format(Val(freeChargeAmt), "########0.00")
                                NetRateCal = 0
                                NetAmtCal = 0
                                ' The net rate spreads the net amount over billed and free units.
                                ' 230.00 plus 26.22 tax minus 11.50 discount gives 244.72, which
                                ' over 25 units is 9.79.
                                NetRateCal = (Val(amount) + Val(taxAmt) - (Val(discAmt) + Val(rsCalAmt) + Val(freeChargeRs))) / (Val(billQty) + Val(billFree))
                                NetRate = Format(Val(NetRateCal), "########0.00")
                                NetAmtCal = Val(amount) + Val(taxAmt) - (Val(discAmt) + Val(rsCalAmt) + Val(freeChargeRs))
                                NetAmt = Format(Val(NetAmtCal), "########0.00")

                                k = k + 1
                                salegrandtot = salegrandtot + Val(amount)
                                saletaxtot = saletaxtot + Val(TaxAmount)
                                salediscount = salediscount + Val(DisamtNew)

                                ' The batch is bound through the single placeholder, and every
                                ' number is concatenated as text. The type column is written as
                                ' 'SALE' for pack rows too, and rsDiscount fills both discountrs
                                ' and rscalamtdis.
                                asQuery = "insert into " & destTable & " (invno,pno1,batchno,quantity,freequantity,taxper,tax,rate,mrp,amount,netrate,NETAMOUNT,scheme,type,excise, discountrs,rscalamt,rscalamtdis,productpos,orderno,discount,discountper) values('" & TableSno & "'," & exciseon & ",?," & billQty & "," & billFree & ",'" & taxPer & "'," & taxAmt & "," & billRate & "," & stkMrp & "," & amount & "," & NetRate & "," & NetAmt & ",'" & schemeStr & "','SALE'," & exciseRs & "," & rsDiscount & "," & rsCalAmt & "," & rsDiscount & "," & k & "," & tblorderno.Rows(zz).Item("sno") & "," & discAmt & "," & discPer & ")"
                                asRunInsertUpdateQueryWithParams(asQuery, asCon, stkBatch)
                                nitem = nitem + 1

                                ' Stock falls by billed plus free units on this product and batch,
                                ' so under negative billing it can drop below zero.
                                asQuery = "UPDATE STOCK SET QUANTITY=QUANTITY- " & (billQty + billFree) & " WHERE BATCHNO=? AND PNO1=" & exciseon
                                asRunInsertUpdateQueryWithParams(asQuery, asCon, stkBatch)

                                ' The order line's released quantity grows by the same amount. The
                                ' update matches on order and product, so every line of the order
                                ' with that product receives it.
                                asQuery = "update orderindetail set releaseqty=releaseqty+" & (billQty + billFree).ToString & " where sno=" & tblorderno.Rows(zz).Item("sno") & " and pno1=" & exciseon
                                asRunInsertUpdateQuery(asQuery, asCon)

                                ' The net total is rebuilt from the running totals after each
                                ' detail row and then rounded; only the value from the last row
                                ' written reaches the header.
                                salenetAmount = salegrandtot + saletaxtot - salediscount
                                ' Multi-unit rows are gathered only when the sector is 5, and any
                                ' error there is ignored so the sale continues.
                                If CDbl(common.sectorId) = 5 Then
                                    Try
                                        objPMS.dmFillMultiUnitDatatable(tblMult, exciseon, stkBatch, i, locationCode, billQty + billFree, 0, 0, "", "", "")
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' Rounds to the nearest whole amount, with halves going up. 123.40
                                ' gives 123 (round-off -0.40), and 123.50 or 123.60 gives 124. Fix
                                ' followed by adding 0.5 shows which side of the half the value
                                ' lies on.
                                NetAmtWithoutPP = salenetAmount
                                NetAmtPP = Fix(salenetAmount)
                                NetAmtPP = NetAmtPP + 0.5
                                If Val(NetAmtPP) > salenetAmount Then
                                    NetAmtPP = NetAmtPP - 0.5
                                Else
                                    NetAmtPP = NetAmtPP + 0.5
                                End If
                                salenetAmount = Val(NetAmtPP)
                                saleRoundOff = Val(NetAmtPP) - Val(NetAmtWithoutPP)
                                ' Leaves the batch loop once AsStock marks the request as covered.
                                If Val(AsStock) > 0 Then
                                    Exit For
                                End If
                            Else
                                l = l + 1
                            End If

                        Next
                    End If
                Next

                ' Credit invoices and pack invoices record nothing paid; a cash sale sets this to
                ' the rounded net total.
                paidAmt = 0
                If cashcreditstatus = 1 And convType.ToUpper = "SALE" Then
                    Dim masterAvailable As String = ""
                    Dim ledger_sno As Long = 0

                    ' The receipt number comes from the same numbering helper as invoices and is
                    ' accepted under moneyInvnoList. A numeric value of 0 falls back to "1".
                    masterAvailable = igFun.JK_MissingStrSnoOnly("moneyInvnoList", Now, "mdate", "", "mno", "[MONEY]", "SeriesName", "1111112", "MONEY", "CSNO")
                    igFun.JK_AcceptSale(masterAvailable, "moneyInvnoList", "1111112")
                    If Val(masterAvailable) = 0 Then
                        masterAvailable = "1"
                    End If

                    Dim CreditFrom1 As Double = 0
                    Dim DebitFrom1 As Double = 0

                    Dim AmtupdCredit1 As Double = 0
                    Dim AmtupdDebit1 As Double = 0

                    asQuery = "Select debit from party where pcode=1"
                    DebitFrom1 = as_GetValue(asQuery, asCon)

                    asQuery = "Select credit from party where pcode=1"
                    CreditFrom1 = as_GetValue(asQuery, asCon)

                    AmtupdCredit1 = CreditFrom1 - salenetAmount
                    AmtupdDebit1 = AmtupdDebit1 - salenetAmount

                    ' The party gets a credit entry whose amount, adjustment and paid columns all
                    ' equal the invoice net, settling the bill in full.
                    asQuery = "insert into moneydetail(mno,acctype,pcode,cramount,mdate,padjustment,paid)values('" & masterAvailable & "','Cr'," & tblorderno.Rows(zz).Item("pcode") & "," & salenetAmount & ",#" & Format(Now.Date, "MM/dd/yyyy") & "#," & salenetAmount & "," & salenetAmount & ")"
                    asRunInsertUpdateQuery(asQuery, asCon)

                    asQuery = ""
                    asQuery = "Update party set credit=credit+" & salenetAmount & " where pcode=" & tblorderno.Rows(zz).Item("pcode")
                    asRunInsertUpdateQuery(asQuery, asCon)

                    asQuery = ""
                    ' The matching debit goes to party code 1, so both entries of this receipt
                    ' carry the same amount.
                    asQuery = "insert into moneydetail(mno,acctype,pcode,dramount,mdate)values('" & masterAvailable & "','Dr',1," & salenetAmount & ",#" & Format(Now.Date, "MM/dd/yyyy") & "#)"
                    asRunInsertUpdateQuery(asQuery, asCon)

                    asQuery = ""
                    asQuery = "Update party set debit=debit+" & salenetAmount & " where pcode=1"
                    asRunInsertUpdateQuery(asQuery, asCon)

                    asQuery = ""
                    Dim mremarks As String = ""
                    ' The money remark comes from the message table as text, empty when null, and
                    ' is stored as the receipt narration.
                    mremarks = as_GetValue("Select iif(moneyremarks is null,'',moneyremarks) as moneyremarks from [message]", asCon)
                    Dim locationCodeM As Long = 0

                    ' noofitem 2 matches the credit and debit entries written above.
                    asQuery = "Insert into [money](mno, numberd,mop,mdate,noofitem,narration,SalesPersonNo,fromwhere,csno) values('" & masterAvailable & "',0,'C',#" & Format(Now.Date, "MM/dd/yyyy") & "#,2,'" & mremarks & "'," & tblorderno.Rows(zz).Item("salespersonno") & ",1," & masterAvailable & ")"
                    asRunInsertUpdateQuery(asQuery, asCon)

                    asQuery = ""
                    ' This row links the receipt (fromno) to the invoice (tono) for the net
                    ' amount.
                    asQuery = "Insert into adjustvalue (orderby,type,fromno,tono,amount,totype)values(1,15,'" & masterAvailable & "','" & TableSno & "'," & salenetAmount & ",'Distribution')"
                    asRunInsertUpdateQuery(asQuery, asCon)
                    asQuery = ""
                    paidAmt = salenetAmount
                End If

                Dim appOrderNo As String = ""
                ' The app order number, empty when null, is appended to the header remark.
                appOrderNo = IIf(IsDBNull(tblorderno.Rows(zz).Item("apporderno")), "", tblorderno.Rows(zz).Item("apporderno"))
                asQuery = ""
                ' GROSS holds the rounded net, and TOTAL holds the sum of line amounts before tax
                ' and discount. PRODWISETAX and PRODWISEDISCOUNT get the tax and discount sums,
                ' ROUNDEDOFF the round-off and INVOICETYPE the cash/credit status. An order with
                ' no stock written still gets a header with zero totals.
                asQuery = "INSERT INTO " & srcTable & " (INVNO,SERIESNAME,CSNO,INVDATE,INVTIME,PCODE,GROSS, NOITEM,PAID,TOTAL,REMARKS,INVOICETYPE,PRODWISETAX,PRODWISEDISCOUNT,ADDRESS1, ROUNDEDOFF,SALESPERSONNO,ORDERNO)VALUES('" & TableSno & "','" & SaleCash & "'," & issuedate & ",#" & Format(Now.Date, "MM/dd/yyyy") & "#,#" & Format(Now, "hh:mm tt") & "#," & tblorderno.Rows(zz).Item("pcode") & "," & salenetAmount & "," & nitem.ToString & "," & paidAmt & "," & salegrandtot & ",'CONVERTED FROM APP ORDER -" & appOrderNo & "'," & cashcreditstatus & "," & saletaxtot & "," & salediscount & ",''," & saleRoundOff & "," & tblorderno.Rows(zz).Item("SALESPERSONNO") & "," & tblorderno.Rows(zz).Item("SNO") & ")"
                asRunInsertUpdateQuery(asQuery, asCon)
                asQuery = ""

                ' Deletes the xxx row keyed by "SALE" and the invoice number, the same key shape
                ' that the reservation insert in asSaleInvoice_G03032020 writes.
                asQuery = "DELETE * FROM XXX WHERE SNO='SALE" & TableSno & "'"
                asRunInsertUpdateQuery(asQuery, asCon)

                asQuery = ""
                inv = inv + 1

                ' The gathered multi-unit rows are committed under this invoice number.
                objPMS.dmAcceptMultiUnit(tblMult, TableSno, 0, 1101, 1, True)
            Next
            ' asCon is closed after all orders, so a caller that keeps using it must open it
            ' again.
            asCon.Close()
            ' Available holds the number of the last invoice written, or "" when the order list
            ' matched no rows.
            asConvertOrderToSale = Available
        Catch ex As Exception
            ' Rows written before the exception stay in the database, since the method runs
            ' without a transaction.
            MessageBox.Show(ex.Message)
            asConvertOrderToSale = "ERROR FOUND"
        End Try
    End Function
    '*****************************************************************************************'
    '-------------------------------Fill Data Table Function ---------------------------------'
    '*****************************************************************************************'
    Public Function asFillDataTable(ByVal Query As String, ByVal con As OleDbConnection) As DataTable
        ' Errors are swallowed, so a bad query returns an empty or partly filled table instead of
        ' throwing. Fill opens and closes a closed connection on its own.
        On Error Resume Next
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        da = New OleDbDataAdapter(Query, con)
        da.Fill(ds)
        da.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Picks the invoice series, then takes the highest CSNO in that series plus one and steps past
    ''' any number already reserved in xxx. It reserves the chosen number there with machine name,
    ''' date and time, and returns "seriesnumber::series::number".
    ''' </summary>
    Private Function asSaleInvoice_G03032020(asCon As OleDbConnection, TabelName As String, PCODE As String) As String
        On Error Resume Next
        Dim Available As String = ""
        Dim computer As String = ""
        computer = SystemInformation.ComputerName
        Dim DATE1 As Date = Nothing
        DATE1 = Today.Date
        Dim TIME1 As Date = Nothing
        TIME1 = Format(Now, "h:m:s")
        Dim FromWhere As String = TabelName
        Dim asQuery As String = ""
        Dim asTmp As String = ""
        Dim InvSNO As String = ""
        Dim InvoiceSeriesName As String = ""
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        Dim asIsParty As Boolean = False
        '*********************************************************
        'find party bstno is null or not 

        asQuery = "SELECT IIF(BSTNO IS NULL,'',BSTNO) AS VATNO  FROM PARTY WHERE PCODE=" & PCODE
        ' A party whose BSTNO is not empty prefers the series of invoice type 1.
        ds = asFillDataTable(asQuery, asCon)
        If ds.Rows.Count > 0 Then
            If ds.Rows(0).Item("vatno") <> "" Then
                asIsParty = True
            End If
        End If
        ' Resetting the table makes Rows.Count 0 unless the type 1 query below finds a series, so
        ' the type 2 search runs in every other case.
        ds.Clear()
        ds.Dispose()
        ds = New DataTable
        '*********************************************************

        If asIsParty = True Then
            asQuery = "Select * from billseries where billtype='SALE' AND INVOICETYPE=1"
            ds = asFillDataTable(asQuery, asCon)
        End If

        InvoiceSeriesName = ""
        If ds.Rows.Count > 0 Then
            InvoiceSeriesName = ds.Rows(0).Item("seriesname")
        End If
        '*********************************************************
        If InvoiceSeriesName = "" Then
            ' The fallbacks run in order: an invoice type 2 series, then any SALE series. With
            ' none, the number is taken across the whole table.
            asQuery = "Select * from billseries where billtype='SALE' AND INVOICETYPE=2"
            ds.Clear()
            ds.Dispose()
            ds = New DataTable
            ds = asFillDataTable(asQuery, asCon)
            If ds.Rows.Count > 0 Then
                InvoiceSeriesName = ds.Rows(0).Item("seriesname")
            Else
                InvoiceSeriesName = ""
            End If
        End If
        '*********************************************************

        If InvoiceSeriesName = "" Then

            asQuery = "Select * from billseries where billtype='SALE'"
            ds.Clear()
            ds.Dispose()
            ds = New DataTable
            ds = asFillDataTable(asQuery, asCon)
            If ds.Rows.Count > 0 Then
                InvoiceSeriesName = ds.Rows(0).Item("seriesname")
            Else
                InvoiceSeriesName = ""
            End If
        End If

        asQuery = ""

        If InvoiceSeriesName <> "" Then
            ' A null maximum (no invoice yet) counts as 0, so the first number is 1.
            asQuery = "Select max(csno) from " & TabelName & " where seriesname = '" & InvoiceSeriesName & "'"
        Else
            asQuery = "Select max(csno) from " & TabelName
        End If

        Dim com As New OleDbCommand

        com = New OleDbCommand(asQuery, asCon)
        Dim lastindex As Object = com.ExecuteScalar

        If IsDBNull(lastindex) Then
            lastindex = 0
        End If

        InvSNO = Val(lastindex) + 1
        com.Dispose()

        asTmp = InvSNO

' Loops until no reservation exists for the candidate. A highest CSNO of 14 gives 15, and if xxx
' already holds "saleA15", the candidate becomes 16.
PROC_PARENT:
        If InvoiceSeriesName <> "" Then

            asQuery = "Select [No] from xxx where [sno]='" & TabelName & InvoiceSeriesName & asTmp.ToString & "'"

        Else
            asQuery = "Select [No] from xxx where [sno]='" & TabelName & asTmp & "'"

        End If

        com = New OleDbCommand(asQuery, asCon)
        Dim idr = com.ExecuteReader
        If idr.Read Then
            asTmp = Val(asTmp) + 1
            idr.Close()
            GoTo PROC_PARENT
        End If

        asTmp = asTmp

        Dim Varudhina As String = TabelName & InvoiceSeriesName & asTmp.ToString
        Dim PCHK As String = ""
        If InvoiceSeriesName <> "" Then
            PCHK = InvoiceSeriesName & asTmp.ToString
        Else
            PCHK = asTmp.ToString
        End If
        asQuery = ""
        asQuery = "Insert into xxx ([Sno],[Name],[No],[CL],[Date],[Time])values('" & Varudhina & "','" & TabelName & "','" & PCHK & "','" & computer & "','" & Format(DATE1, "MM/dd/yyyy") & "','" & TIME1 & "')"
        com = New OleDbCommand(asQuery, asCon)
        com.ExecuteNonQuery()
        ' For series "A" and number 16, the result is "A16::A::16".
        Return InvoiceSeriesName.Trim + asTmp.ToString.Trim & "::" & InvoiceSeriesName & "::" & asTmp.ToString

    End Function
    ''' <summary>
    ''' Selects the series by the same three-step rule as asSaleInvoice_G03032020: type 1 for a
    ''' party with a BSTNO, then type 2, then any SALE series. The number itself is left to
    ''' JK_MissingStrSnoOnly, and the result keeps the "number::series::current" shape the main
    ''' method splits.
    ''' </summary>
    Private Function asSaleInvoice(asCon As OleDbConnection, TabelName As String, PCODE As String) As String
        On Error Resume Next

        Dim CSNO As String = ""

        Dim computer As String = ""
        computer = SystemInformation.ComputerName
        Dim DATE1 As Date = Nothing
        DATE1 = Today.Date
        Dim TIME1 As Date = Nothing
        TIME1 = Format(Now, "h:m:s")
        Dim FromWhere As String = TabelName
        Dim asQuery As String = ""

        Dim InvSNO As String = ""
        Dim InvoiceSeriesName As String = ""
        Dim InvCurrNo As String = ""
        Dim da As New OleDbDataAdapter
        Dim ds As New DataTable
        Dim asIsParty As Boolean = False
        '*********************************************************
        'find party bstno is null or not 

        asQuery = "SELECT IIF(BSTNO IS NULL,'',BSTNO) AS VATNO  FROM PARTY WHERE PCODE=" & PCODE
        ds = asFillDataTable(asQuery, asCon)
        If ds.Rows.Count > 0 Then
            If ds.Rows(0).Item("vatno") <> "" Then
                asIsParty = True
            End If
        End If
        ds.Clear()
        ds.Dispose()
        ds = New DataTable
        '*********************************************************

        If asIsParty = True Then
            asQuery = "Select * from billseries where billtype='SALE' AND INVOICETYPE=1"
            ds = asFillDataTable(asQuery, asCon)
        End If

        InvoiceSeriesName = ""
        If ds.Rows.Count > 0 Then
            InvoiceSeriesName = ds.Rows(0).Item("seriesname")
        End If
        '*********************************************************
        If InvoiceSeriesName = "" Then
            asQuery = "Select * from billseries where billtype='SALE' AND INVOICETYPE=2"
            ds.Clear()
            ds.Dispose()
            ds = New DataTable
            ds = asFillDataTable(asQuery, asCon)
            If ds.Rows.Count > 0 Then
                InvoiceSeriesName = ds.Rows(0).Item("seriesname")
            Else
                InvoiceSeriesName = ""
            End If
        End If
        '*********************************************************

        If InvoiceSeriesName = "" Then

            asQuery = "Select * from billseries where billtype='SALE'"
            ds.Clear()
            ds.Dispose()
            ds = New DataTable
            ds = asFillDataTable(asQuery, asCon)
            If ds.Rows.Count > 0 Then
                InvoiceSeriesName = ds.Rows(0).Item("seriesname")
            Else
                InvoiceSeriesName = ""
            End If
        End If

        Dim igFun As New PmsInvoiceNoGenerating
        Dim asfun = igFun.JK_MissingStrSnoOnly("invnoList", Now, "invdate", InvoiceSeriesName, "invno", "sale", "seriesname", "1111112", "sale", "csno")
        Dim newInvoiceCurrent As String = ""
        If InvoiceSeriesName <> "" Then
            Dim pcount As Integer
            ' The numeric part is the text after the last occurrence of the series name: "A16"
            ' under series "A" gives "16". With no series, the part stays empty.
            pcount = asfun.LastIndexOf(InvoiceSeriesName) + Len(InvoiceSeriesName)
            newInvoiceCurrent = asfun.Substring(pcount)
        End If

        Return asfun & "::" & InvoiceSeriesName & "::" & newInvoiceCurrent

    End Function
    ''' <summary>
    ''' Returns the first matching discount rule for a party and product, trying twelve levels from
    ''' most to least specific. It tries the party with the product, group and company; then the
    ''' party's state with the product, group, company and all; then the product, group, company and
    ''' party alone; and finally a rule with every key 0. Every level requires FromAmt and ToAmt to
    ''' be 0, and only the first row of a match is read.
    ''' </summary>
    Private Function DiscountMasterDistribution_ReturnVal(asCon As OleDbConnection, P_PCODE As Long, P_PNo1 As Long) As IDictionary
        ' Errors are swallowed, so a failed read leaves the earlier value, 0 at first, in that
        ' variable.
        On Error Resume Next
        Dim asQueStGroup As Object, asQueStAll As Object
        Dim prodcode As Long
        Dim pcode As Integer
        Dim CompanyCode As Integer
        Dim GroupCode As String
        Dim FillDis As Integer
        Dim asQue As String
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim com As New OleDbCommand
        Dim Dis As Double = 0
        Dim Dis1 As Double = 0
        Dim Dis2 As Double = 0
        Dim Dis3 As Double = 0
        Dim rsdis As Double = 0
        Dim disamt As Double = 0
        Dim lessby As Double = 0
        FillDis = 1
        pcode = P_PCODE
        prodcode = P_PNo1

        asQue = "select * from product where pno1=" & prodcode
        ds = asFillDataTable(asQue, asCon)
        If ds.Rows.Count > 0 Then
            CompanyCode = ds.Rows(0).Item("company")
            GroupCode = ds.Rows(0).Item("groupname")
        Else
            ' An unknown product skips the search and returns all zeros.
            GoTo rrr
        End If

        ''Group/Compan Wise Discount..............
        asQue = "select discount.* from discount where partycode = " & LTrim(RTrim(Str(pcode))) & " and prodcode=" & LTrim(RTrim(Str(prodcode))) & " and companycode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or Groupname=Null) And FromAmt=0 And ToAmt=0 "

        ds.Dispose()
        ds.Clear()
        ds = New DataTable
        ds = asFillDataTable(asQue, asCon)
        If ds.Rows.Count > 0 Then
            lessby = ds.Rows(0).Item("lessby")
            Dis = ds.Rows(0).Item("cash")
            Dis1 = ds.Rows(0).Item("credit")
            Dis2 = ds.Rows(0).Item("credit2")
            Dis3 = ds.Rows(0).Item("credit3")
            rsdis = ds.Rows(0).Item("rsdis")
            disamt = ds.Rows(0).Item("disamt")

        Else 'Group Wise discount
            asQue = "select discount.* from discount where partycode = " & LTrim(RTrim(Str(pcode))) & " and groupname='" & LTrim(RTrim(GroupCode)) & "' and prodcode=0 and companycode=0 And FromAmt=0 And ToAmt=0"

            ds.Dispose()
            ds.Clear()
            ds = New DataTable
            ds = asFillDataTable(asQue, asCon)
            If ds.Rows.Count > 0 Then
                lessby = ds.Rows(0).Item("lessby")
                Dis = ds.Rows(0).Item("cash")
                Dis1 = ds.Rows(0).Item("credit")
                Dis2 = ds.Rows(0).Item("credit2")
                Dis3 = ds.Rows(0).Item("credit3")
                rsdis = ds.Rows(0).Item("rsdis")
                disamt = ds.Rows(0).Item("disamt")
            Else
                asQue = "select discount.* from discount where partycode = " & LTrim(RTrim(Str(pcode))) & " and companycode=" & LTrim(RTrim(Str(CompanyCode))) & " and (LEN(LTRIM(RTRIM(groupname)))=0 or Groupname=Null) and prodcode=0 And FromAmt=0 And ToAmt=0"

                ds.Dispose()
                ds.Clear()
                ds = New DataTable
                ds = asFillDataTable(asQue, asCon)
                If ds.Rows.Count > 0 Then
                    lessby = ds.Rows(0).Item("lessby")
                    Dis = ds.Rows(0).Item("cash")
                    Dis1 = ds.Rows(0).Item("credit")
                    Dis2 = ds.Rows(0).Item("credit2")
                    Dis3 = ds.Rows(0).Item("credit3")
                    rsdis = ds.Rows(0).Item("rsdis")
                    disamt = ds.Rows(0).Item("disamt")
                Else
                    'On State Wise ALL DisMaster
                    asQue = "select discount.* from discount WHERE statecode in (select state.stateno from ((state left join area on state.stateno = area.stateno) left join district on area.areano = district.areano) left join party on district.districtno = party.partydistrict where party.pcode = " & LTrim(RTrim(Str(pcode))) & ") And partycode = 0  and prodcode=" & LTrim(RTrim(Str(prodcode))) & " and companycode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or GroupName=Null) And FromAmt=0 And ToAmt=0"
                    ds.Dispose()
                    ds.Clear()
                    ds = New DataTable
                    ds = asFillDataTable(asQue, asCon)
                    If ds.Rows.Count > 0 Then

                        lessby = ds.Rows(0).Item("lessby")
                        Dis = ds.Rows(0).Item("cash")
                        Dis1 = ds.Rows(0).Item("credit")
                        Dis2 = ds.Rows(0).Item("credit2")
                        Dis3 = ds.Rows(0).Item("credit3")
                        rsdis = ds.Rows(0).Item("rsdis")
                        disamt = ds.Rows(0).Item("disamt")
                    Else
                        'On State Wise Group DisMaster
                        asQueStGroup = "select discount.* from discount WHERE statecode in (select state.stateno from ((state left join area on state.stateno = area.stateno) left join district on area.areano = district.areano) left join party on district.districtno = party.partydistrict where party.pcode = " & LTrim(RTrim(Str(pcode))) & ") And partycode = 0  and groupname='" & LTrim(RTrim(GroupCode)) & "' and prodcode=0 and companycode=0 And FromAmt=0 And ToAmt=0"

                        ds.Dispose()
                        ds.Clear()
                        ds = New DataTable
                        ds = asFillDataTable(asQueStGroup, asCon)
                        If ds.Rows.Count > 0 Then
                            lessby = ds.Rows(0).Item("lessby")
                            Dis = ds.Rows(0).Item("cash")
                            Dis1 = ds.Rows(0).Item("credit")
                            Dis2 = ds.Rows(0).Item("credit2")
                            Dis3 = ds.Rows(0).Item("credit3")
                            rsdis = ds.Rows(0).Item("rsdis")
                            disamt = ds.Rows(0).Item("disamt")
                        Else
                            'On State Wise Company DisMaster
                            asQue = "select discount.* from discount WHERE statecode in (select state.stateno from ((state left join area on state.stateno = area.stateno) left join district on area.areano = district.areano) left join party on district.districtno = party.partydistrict where party.pcode = " & LTrim(RTrim(Str(pcode))) & ") And partycode = 0 and companycode=" & LTrim(RTrim(Str(CompanyCode))) & " and (LEN(LTRIM(RTRIM(groupname)))=0 or GroupName=Null) and prodcode=0 And FromAmt=0 And ToAmt=0 "

                            ds.Dispose()
                            ds.Clear()
                            ds = New DataTable
                            ds = asFillDataTable(asQue, asCon)
                            If ds.Rows.Count > 0 Then
                                lessby = ds.Rows(0).Item("lessby")
                                Dis = ds.Rows(0).Item("cash")
                                Dis1 = ds.Rows(0).Item("credit")
                                Dis2 = ds.Rows(0).Item("credit2")
                                Dis3 = ds.Rows(0).Item("credit3")
                                rsdis = ds.Rows(0).Item("rsdis")
                                disamt = ds.Rows(0).Item("disamt")
                            Else
                                asQueStAll = "select discount.* from discount WHERE statecode in (select state.stateno from ((state left join area on state.stateno = area.stateno) left join district on area.areano = district.areano) left join party on district.districtno = party.partydistrict where party.pcode = " & LTrim(RTrim(Str(pcode))) & ") And partycode = 0 and companycode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or groupname=null) and prodcode=0 And FromAmt=0 And ToAmt=0 "

                                ds.Dispose()
                                ds.Clear()
                                ds = New DataTable
                                ds = asFillDataTable(asQueStAll, asCon)
                                If ds.Rows.Count > 0 Then
                                    lessby = ds.Rows(0).Item("lessby")
                                    Dis = ds.Rows(0).Item("cash")
                                    Dis1 = ds.Rows(0).Item("credit")
                                    Dis2 = ds.Rows(0).Item("credit2")
                                    Dis3 = ds.Rows(0).Item("credit3")
                                    rsdis = ds.Rows(0).Item("rsdis")
                                    disamt = ds.Rows(0).Item("disamt")
                                Else
                                    'On Prod Only
                                    asQue = "select discount.* from discount where partycode = 0 and companycode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or GroupName=Null) And Statecode =0 And FromAmt=0 And ToAmt=0 and prodcode =" & LTrim(RTrim(Str(prodcode)))
                                    ds.Dispose()
                                    ds.Clear()
                                    ds = New DataTable
                                    ds = asFillDataTable(asQue, asCon)
                                    If ds.Rows.Count > 0 Then
                                        lessby = ds.Rows(0).Item("lessby")
                                        Dis = ds.Rows(0).Item("cash")
                                        Dis1 = ds.Rows(0).Item("credit")
                                        Dis2 = ds.Rows(0).Item("credit2")
                                        Dis3 = ds.Rows(0).Item("credit3")
                                        rsdis = ds.Rows(0).Item("rsdis")
                                        disamt = ds.Rows(0).Item("disamt")

                                    Else
                                        'On GroupWise Only
                                        asQue = "select discount.* from  discount where partycode = 0 and groupname ='" & LTrim(RTrim(GroupCode)) & "' and prodcode=0 and companycode=0 And Statecode =0 And FromAmt=0 And ToAmt=0 "

                                        ds.Dispose()
                                        ds.Clear()
                                        ds = New DataTable
                                        ds = asFillDataTable(asQue, asCon)
                                        If ds.Rows.Count > 0 Then
                                            lessby = ds.Rows(0).Item("lessby")
                                            Dis = ds.Rows(0).Item("cash")
                                            Dis1 = ds.Rows(0).Item("credit")
                                            Dis2 = ds.Rows(0).Item("credit2")
                                            Dis3 = ds.Rows(0).Item("credit3")
                                            rsdis = ds.Rows(0).Item("rsdis")
                                            disamt = ds.Rows(0).Item("disamt")

                                        Else
                                            'On Company Wise Discount Wise
                                            asQue = "select discount.* from discount where partycode = 0 and companycode =" & LTrim(RTrim(Str(CompanyCode))) & " and prodcode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or GroupName=Null) And Statecode =0 And FromAmt=0 And ToAmt=0"

                                            ds.Dispose()
                                            ds.Clear()
                                            ds = New DataTable
                                            ds = asFillDataTable(asQue, asCon)
                                            If ds.Rows.Count > 0 Then
                                                lessby = ds.Rows(0).Item("lessby")
                                                Dis = ds.Rows(0).Item("cash")
                                                Dis1 = ds.Rows(0).Item("credit")
                                                Dis2 = ds.Rows(0).Item("credit2")
                                                Dis3 = ds.Rows(0).Item("credit3")
                                                rsdis = ds.Rows(0).Item("rsdis")
                                                disamt = ds.Rows(0).Item("disamt")

                                            Else
                                                'On Party Wise Discount Wise
                                                asQue = "select discount.* from discount where partycode =" & LTrim(RTrim(Str(pcode))) & " and companycode =0 and prodcode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or GroupName=Null) And Statecode =0 And FromAmt=0 And ToAmt=0 "
                                                ds.Dispose()
                                                ds.Clear()
                                                ds = New DataTable
                                                ds = asFillDataTable(asQue, asCon)
                                                If ds.Rows.Count > 0 Then
                                                    lessby = ds.Rows(0).Item("lessby")
                                                    Dis = ds.Rows(0).Item("cash")
                                                    Dis1 = ds.Rows(0).Item("credit")
                                                    Dis2 = ds.Rows(0).Item("credit2")
                                                    Dis3 = ds.Rows(0).Item("credit3")
                                                    rsdis = ds.Rows(0).Item("rsdis")
                                                    disamt = ds.Rows(0).Item("disamt")

                                                Else
                                                    asQue = "select discount.* from " & common.DbFile & ".discount where partycode=0 and companycode=0 and prodcode=0 and (LEN(LTRIM(RTRIM(groupname)))=0 or Groupname=Null) And Statecode =0 And FromAmt=0 And ToAmt=0 "

                                                    ds.Dispose()
                                                    ds.Clear()
                                                    ds = New DataTable
                                                    ds = asFillDataTable(asQue, asCon)
                                                    If ds.Rows.Count > 0 Then
                                                        lessby = ds.Rows(0).Item("lessby")
                                                        Dis = ds.Rows(0).Item("cash")
                                                        Dis1 = ds.Rows(0).Item("credit")
                                                        Dis2 = ds.Rows(0).Item("credit2")
                                                        Dis3 = ds.Rows(0).Item("credit3")
                                                        rsdis = ds.Rows(0).Item("rsdis")
                                                        disamt = ds.Rows(0).Item("disamt")
                                                    Else
                                                        ' When no rule matches at any level, all values stay
                                                        ' 0.
                                                        GoTo rrr
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
' The column mapping is: less from lessby, dis from cash, dis1 from credit, dis2 from credit2,
' dis3 from credit3, plus rsdis and disamt under their own names.
rrr:

        Dim ldict As New Specialized.ListDictionary
        ldict.Add("less", lessby)
        ldict.Add("dis", Dis)
        ldict.Add("dis1", Dis1)
        ldict.Add("dis2", Dis2)
        ldict.Add("dis3", Dis3)
        ldict.Add("rsdis", rsdis)
        ldict.Add("disamt", disamt)
        Return ldict
    End Function
    ''' <summary>
    ''' Backs tax out of a tax-inclusive rate using the plan rows whose TaxOnRate is "1". Each row's
    ''' base is the rate divided by (100 + percent) times 100, less its LessPerOnAmt percent, and
    ''' its tax part is added up. The result is the rate minus all tax parts, to two decimals: with
    ''' one 12 percent row, 112 gives 100.00. Rows with another TaxOnRate add nothing.
    ''' </summary>
    Private Function Sk_RateWithoutTax(ByRef P_Rate As Object, ByRef P_TaxPlan As Object, g_con As OleDbConnection)
        On Error Resume Next
        On Error Resume Next
        Dim product_taxRate As Object, RateLess As Object, TaxPer As Object, AmountLess As Object, TaxAmount As Object, TaxPart As Object, PerTemp As Object, tax_RCount As Object
        Dim ds As New DataTable, da As New OleDbDataAdapter
        TaxAmount = 0

        da = New OleDbDataAdapter("Select * From Taxplan Where Taxname = '" & P_TaxPlan & "'", g_con)

        da.Fill(ds) : da.Dispose()
        tax_RCount = ds.Rows.Count

        If tax_RCount > 0 Then
            Dim li As Long = 0
            For li = 0 To ds.Rows.Count - 1

                PerTemp = 0
                If ds.Rows(li).Item("Percent") <> "" Then
                    TaxPer = ds.Rows(li).Item("Percent")
                Else
                    TaxPer = 0
                End If
                If ds.Rows(li).Item("LessPerOnAmt") <> "" Then
                    RateLess = Format(ds.Rows(li).Item("LessPerOnAmt"), "########0.00")
                Else
                    RateLess = 0
                End If

                ' A row with CalculateOn "2" and TaxSur "1" starts the tax total again from 0.
                If ds.Rows(li).Item("CalculateOn") = "2" And ds.Rows(li).Item("TaxSur") = "1" Then
                    TaxAmount = 0
                End If

                If ds.Rows(li).Item("TaxOnRate") = "1" Then

                    product_taxRate = (Val(P_Rate) / (100 + Val(TaxPer))) * 100
                    If Val(RateLess) > 0 Then
                        PerTemp = Val(product_taxRate) * Val(RateLess) / 100
                        PerTemp = Format(Val(PerTemp), "########0.00")
                    End If
                    product_taxRate = Val(product_taxRate) - Val(PerTemp)

                    product_taxRate = Val(product_taxRate) + Val(TaxAmount)
                    ' A TaxSur 2 row takes the tax so far as its base: 12.00 of tax followed by a
                    ' 10 percent surcharge row adds 1.20.
                    If ds.Rows(li).Item("TaxSur") = 2 Then
                        product_taxRate = TaxAmount
                    End If
                    TaxPart = Val(product_taxRate) * Val(TaxPer) / 100
                    TaxPart = Format(Val(TaxPart), "########0.00")
                    TaxAmount = Val(TaxAmount) + Val(TaxPart)

                End If

            Next
        End If
        ds.Clear()
        ds.Dispose()
        AmountLess = Val(P_Rate) - Val(TaxAmount)
        Return Format(Val(AmountLess), "########0.00")

    End Function
    ''' <summary>
    ''' Works through the plan rows in orderby order, choosing each base from TaxOnRate: 1 for the
    ''' rate, 2 for the MRP, 3 for the MRP without that row's percent. Each row compounds onto the
    ''' tax already summed, with TaxOnRate 1 tax collected in Ced and the rest in st. The rate minus
    ''' st is then scaled by itself over itself plus Ced. With one 12 percent rate row, 112 gives
    ''' Ced 13.44, and 112 x 112 / 125.44 = 100.
    ''' </summary>
    Private Function Sk_RateWithoutTax_250310(ByVal P_Rate As Double, ByVal P_TaxPlan As String, ByVal P_Mrp As Double, asCon As OleDbConnection) As String
        On Error Resume Next

        Dim TaxAmount As Object = 0, tax_Per As Object, otherAmt As Object, taxAmt As Object, taxAmt1 As Object
        Dim Ced As Object, st As Object, tax_rCount As Object, RateLess As Object
        Dim Rate As Object
        Dim TaxOn As Object
        Dim local_Taxplan As New DataTable
        Dim local_Taxplan_da As New OleDbDataAdapter

        Dim asQuery As String = ""
        asQuery = "Select * From Taxplan Where Taxname = '" & P_TaxPlan & "' Order By [orderby]"
        local_Taxplan_da = New OleDbDataAdapter(asQuery, asCon)
        local_Taxplan_da.Fill(local_Taxplan)
        tax_rCount = local_Taxplan.Rows.Count
        If tax_rCount > 0 Then
            For Each lirr As DataRow In local_Taxplan.Rows
                otherAmt = 0
                If lirr.Item("Percent") <> "" Then
                    tax_Per = lirr.Item("Percent")
                Else
                    tax_Per = 0
                End If
                If lirr.Item("LessPerOnAmt") <> "" Then
                    RateLess = Format(lirr.Item("LessPerOnAmt"), "########0.00")
                Else
                    RateLess = 0
                End If
                If lirr.Item("CalculateOn") = "2" And lirr.Item("TaxSur") = "1" Then
                    TaxAmount = 0
                End If

                If lirr.Item("TaxOnRate") = "1" Then
                    Rate = P_Rate
                End If
                If lirr.Item("TaxOnRate") = "2" Then
                    Rate = P_Mrp
                End If
                If lirr.Item("TaxOnRate") = "3" Then
                    Rate = Val(P_Mrp) / (100 + Val(tax_Per)) * 100
                End If
                If Val(RateLess) > 0 Then
                    otherAmt = Val(Rate) * Val(RateLess) / 100
                    otherAmt = Format(Val(otherAmt), "########0.00")
                End If
                Rate = Val(Rate) - Val(otherAmt)
                ' Adding the tax summed so far makes each later row tax the base plus the earlier
                ' tax.
                Rate = Val(Rate) + Val(TaxAmount)

                ' Surcharge rows (TaxSur 2) tax the total so far when CalculateOn is "1",
                ' otherwise the first row's tax saved in taxAmt.
                If lirr.Item("TaxSur") = 2 Then
                    If lirr.Item("CalculateOn") = "1" Then
                        Rate = TaxAmount
                    Else
                        Rate = taxAmt
                    End If
                End If

                taxAmt1 = Val(Rate) * Val(tax_Per) / 100
                TaxAmount = Val(TaxAmount) + Val(taxAmt1)
                If lirr.Item("orderby") = 1 Then
                    taxAmt = Val(taxAmt1)
                End If

                If lirr.Item("TaxOnRate") = "1" Then
                    Ced = Val(Ced) + Val(taxAmt1)
                Else
                    st = Val(st) + Val(taxAmt1)
                End If

            Next
        End If

        If Val(st) > 0 Then
            TaxOn = P_Rate - Val(st)
        Else
            TaxOn = P_Rate
        End If
        If Val(Ced) > 0 Then
            TaxOn = Val(TaxOn) / (Val(TaxOn) + Val(Ced)) * Val(TaxOn)
        End If

        ' The Double is returned as text; the main method's caller rounds it with
        ' as_DecimalUpto24Num.
        Return Val(TaxOn)
    End Function
    ''' <summary>
    ''' Formats to 3, 4, 5 or 6 decimals for those settings and to 2 for anything else: 12.345678
    ''' with 4 gives "12.3457".
    ''' </summary>
    Private Function as_DecimalUpto24Num(ByRef target As Object, ParamValue As Long) As String
        On Error Resume Next
        If ParamValue = 4 Then
            Return Format(target, "########0.0000")
        ElseIf ParamValue = 3 Then
            Return Format(target, "########0.000")
        ElseIf ParamValue = 5 Then
            Return Format(target, "########0.00000")
        ElseIf ParamValue = 6 Then
            Return Format(target, "########0.000000")
        Else
            Return Format(target, "########0.00")
        End If

    End Function
    ''' <summary>
    ''' Finds the largest scheme slab for the party and product whose buy quantity (Scheme1) fits
    ''' into P_Qty, trying date-bound slabs covering P_Date first and then undated ones. The free
    ''' count is Scheme2 when pnofrom is this product, plus Scheme3 when pnofrom1 is, times the
    ''' whole lots in P_Qty. When P_Fraction is positive, it is a proportional share to one decimal
    ''' instead. Slab 10 with 1 free and 25 ordered gives "2", P_Rtype 1 returns "10+2", and no slab
    ''' gives "".
    ''' </summary>
    Private Function Sk_PartyProductScheme(asCon As OleDbConnection, P_PCODE As Long, P_Pno As Long, P_Qty As Double, P_Date As Date, Optional P_Fraction As Long = 0, Optional P_Rtype As Long = 0) As String
        On Error Resume Next
        Dim returnString As String = "", asQuery As String
        Dim tbl_Sch As New DataTable, Sch As Integer = 0, Sch1 As Integer = 0, Sch2 As Integer = 0, schproval As Double = 0.0
        If IsDate(P_Date) Then
            ' Dates are compared as 'yyyy-MM-dd' text in the query, and Order By Scheme1 DESC puts
            ' the largest slab that fits first.
            asQuery = "Select * From scheme Where Pcode = (" & P_PCODE & ") And Pnoon = (" & P_Pno & ") And [from] <= '" & Format(P_Date, "yyyy-MM-dd") & "' And [To] >= '" & Format(P_Date, "yyyy-MM-dd") & "' And Scheme1 <= (" & P_Qty & ") Order By Scheme1 DESC"
            tbl_Sch = common.as_TableDataListInDataTable(asQuery, asCon)
            If tbl_Sch.Rows.Count > 0 Then
                If tbl_Sch.Rows(0).Item("scheme1") > 0 Then
                    Sch = tbl_Sch.Rows(0).Item("Scheme1")
                Else
                    Sch = 0
                End If
                If tbl_Sch.Rows(0).Item("scheme2") > 0 Then
                    Sch1 = tbl_Sch.Rows(0).Item("Scheme2")
                Else
                    Sch1 = 0
                End If
                If tbl_Sch.Rows(0).Item("scheme3") > 0 Then
                    Sch2 = tbl_Sch.Rows(0).Item("Scheme3")
                Else
                    Sch2 = 0
                End If
                If tbl_Sch.Rows(0).Item("pnofrom") = Val(P_Pno) Then
                    schproval = Val(schproval) + Val(Sch1)
                End If
                If tbl_Sch.Rows(0).Item("pnofrom1") = Val(P_Pno) Then
                    schproval = Val(schproval) + Val(Sch2)
                End If
                If P_Fraction > 0 Then
                    schproval = Val(schproval) / Sch * Val(P_Qty)
                    schproval = Format(Val(schproval), "########0.0")
                Else
                    Dim schemeLots As Double = Val(P_Qty) / Val(Sch)
                    schemeLots = Fix(Val(schemeLots))
                    schproval = Val(schproval) * Val(schemeLots)
                End If
                If P_Rtype = 1 Then
                    returnString = Val(Sch) & "+" & Val(schproval)
                Else
                    returnString = Val(schproval)
                End If

            End If
            tbl_Sch = New DataTable
            ' Undated slabs are tried only when no dated slab produced a result.
            If LTrim(RTrim(returnString)) = "" Then
                asQuery = "Select * From scheme Where Pcode = (" & P_PCODE & ") And Pnoon = (" & P_Pno & ") And Scheme1 <= (" & P_Qty & ") And [from] is Null And [To] is Null Order By Scheme1 DESC"
                tbl_Sch = common.as_TableDataListInDataTable(asQuery, asCon)
                If tbl_Sch.Rows.Count > 0 Then
                    If tbl_Sch.Rows(0).Item("scheme1") > 0 Then
                        Sch = tbl_Sch.Rows(0).Item("Scheme1")
                    Else
                        Sch = 0
                    End If
                    If tbl_Sch.Rows(0).Item("scheme2") > 0 Then
                        Sch1 = tbl_Sch.Rows(0).Item("Scheme2")
                    Else
                        Sch1 = 0
                    End If
                    If tbl_Sch.Rows(0).Item("scheme3") > 0 Then
                        Sch2 = tbl_Sch.Rows(0).Item("Scheme3")
                    Else
                        Sch2 = 0
                    End If
                    If tbl_Sch.Rows(0).Item("pnofrom") = Val(P_Pno) Then
                        schproval = Val(schproval) + Val(Sch1)
                    End If
                    If tbl_Sch.Rows(0).Item("pnofrom1") = Val(P_Pno) Then
                        schproval = Val(schproval) + Val(Sch2)
                    End If
                    If P_Fraction > 0 Then
                        schproval = Val(schproval) / Sch * Val(P_Qty)
                        schproval = Format(Val(schproval), "########0.0")
                    Else
                        Dim schemeLots As Double = Val(P_Qty) / Val(Sch)
                        schemeLots = Fix(Val(schemeLots))
                        schproval = Val(schproval) * Val(schemeLots)
                    End If
                    If P_Rtype = 1 Then
                        returnString = Val(Sch) & "+" & Val(schproval)
                    Else
                        returnString = Val(schproval)
                    End If
                End If

            End If
            tbl_Sch.Dispose()
        Else
            asQuery = "Select * From scheme Where Pcode = (" & P_PCODE.ToString & ") And Pnoon = (" & P_Pno.ToString & ") And Scheme1 <= (" & P_Qty.ToString & ") Order By Scheme1 DESC"
            tbl_Sch = New DataTable
            tbl_Sch = common.as_TableDataListInDataTable(asQuery, asCon)
            If tbl_Sch.Rows.Count > 0 Then
                If tbl_Sch.Rows(0).Item("scheme1") > 0 Then
                    Sch = tbl_Sch.Rows(0).Item("Scheme1")
                Else
                    Sch = 0
                End If
                If tbl_Sch.Rows(0).Item("scheme2") > 0 Then
                    Sch1 = tbl_Sch.Rows(0).Item("Scheme2")
                Else
                    Sch1 = 0
                End If
                If tbl_Sch.Rows(0).Item("scheme3") > 0 Then
                    Sch2 = tbl_Sch.Rows(0).Item("Scheme3")
                Else
                    Sch2 = 0
                End If
                If tbl_Sch.Rows(0).Item("pnofrom") = Val(P_Pno) Then
                    schproval = Val(schproval) + Val(Sch1)
                End If
                If tbl_Sch.Rows(0).Item("pnofrom1") = Val(P_Pno) Then
                    schproval = Val(schproval) + Val(Sch2)
                End If
                If P_Fraction > 0 Then
                    schproval = Val(schproval) / Sch * Val(P_Qty)
                    schproval = Format(Val(schproval), "########0.0")
                Else
                    Dim schemeLots As Double = Val(P_Qty) / Val(Sch)
                    schemeLots = Fix(Val(schemeLots))
                    schproval = Val(schproval) * Val(schemeLots)
                End If
                If P_Rtype = 1 Then
                    returnString = Val(Sch) & "+" & Val(schproval)
                Else
                    returnString = Val(schproval)
                End If
            End If
        End If
        Return returnString
    End Function
    ''' <summary>
    ''' Adds up the tax of each row of the named plan in orderby order. The base comes from
    ''' TaxOnRate: 1 for rate x quantity, 2 for MRP x quantity, 3 for MRP without that row's
    ''' percent, with free units included when taxonfree is set. Rate-based rows also carry a
    ''' discount of Dis1 percent (or the fixed ddd) plus RsDis, and rows with afterbefore 1 tax the
    ''' base less that discount. The result is the summed tax, or with acname set only the tax of
    ''' rows posted to that account. An empty plan gives 0.
    ''' </summary>
    Private Function TaxCal(ByVal Rate1 As Double, ByVal Mrp1 As Double, ByVal Qty1 As Double, ByVal Free1 As Double, ByVal Dis1 As Single, ByVal Taxplan1 As String, ByVal Addl As Double, ByVal acname As Short, ByVal ddd As Double, ByVal RsDis As Double, ByVal con As OleDbConnection) As Double
        On Error Resume Next
        Dim ced As Double = 0.0
        Dim TaxAmount As Double = 0.0
        Dim tmpAmt As Double = 0.0
        Dim dis2 As Double = 0.0
        Dim rsdisAmt As Double = 0.0
        Dim RateAmount As Double = 0.0
        Dim AmountExcluding As Double = 0.0
        Dim AmountLess As Long = 0
        Dim RateLess As Long = 0
        Dim TaxOnfree As Long = 0
        Dim TaxOnrRate As Long = 0
        Dim less_but_Type As Long = 0
        Dim TaxSur As Long = 0
        Dim actCount As Long = 0
        Dim acTaxAmt As Double = 0.0
        Dim tmpceddAmt As Double = 0.0
        Dim tmpSDRate As Double = 0.0
        Dim STLSHARE As Double = 0.0
        Dim tmpsttttAmt As Double = 0.0
        Dim local_Taxplan As New DataTable
        Dim local_Taxplan_da As New OleDbDataAdapter
        tmpsttttAmt = 0
        acTaxAmt = 0
        tmpSDRate = 0
        local_Taxplan_da = New OleDbDataAdapter("select taxplan.* from taxplan where (taxname ='" & LTrim(RTrim(Taxplan1)) & "') order by orderby", con)
        local_Taxplan_da.Fill(local_Taxplan)
        local_Taxplan_da.Dispose()
        If local_Taxplan.Rows.Count > 0 Then
        Else
            local_Taxplan.Clear()
            local_Taxplan.Dispose()
            Return 0
        End If
        Dim li As Long = 0
        Dim snm2New As Double
        Dim tmpRate As Double
        ' When an account is given but no plan row is posted to it, the method returns 0 at once.
        If acname > 0 Then
            actCount = 0
            If local_Taxplan.Rows.Count > 0 Then
                li = 0
                For li = 0 To local_Taxplan.Rows.Count - 1
                    If local_Taxplan.Rows(li).Item("account") = acname Then
                        actCount = actCount + 1
                    End If
                Next
            End If
            If actCount = 0 Then
                Return 0
            End If
        End If
        For li = 0 To local_Taxplan.Rows.Count - 1
            TaxSur = local_Taxplan.Rows(li).Item("taxsur")
            less_but_Type = local_Taxplan.Rows(li).Item("afterbefore")
            TaxOnrRate = local_Taxplan.Rows(li).Item("taxonrate")
            TaxOnfree = local_Taxplan.Rows(li).Item("taxonfree")
            RateLess = local_Taxplan.Rows(li).Item("calculateon")
            AmountLess = local_Taxplan.Rows(li).Item("LessPerOnAmt")

            If TaxOnrRate = 1 Then
                If TaxOnfree = 0 Then
                    AmountExcluding = Rate1 * Qty1
                    RateAmount = Rate1 * Qty1
                Else
                    AmountExcluding = Rate1 * (Qty1 + Free1)
                    RateAmount = Rate1 * (Qty1 + Free1)
                End If
                If ddd > 0 Then
                    rsdisAmt = ddd
                Else
                    rsdisAmt = Format(RateAmount * Dis1 / 100, "#########0.00")
                End If
                If RsDis > 0 Then
                    rsdisAmt = rsdisAmt + RsDis
                End If
            ElseIf TaxOnrRate = 2 Then

                If TaxOnfree = 0 Then
                    AmountExcluding = Mrp1 * Qty1
                Else
                    AmountExcluding = Mrp1 * (Qty1 + Free1)
                End If
                rsdisAmt = 0
            ElseIf TaxOnrRate = 3 Then

                If TaxOnfree = 0 Then
                    AmountExcluding = 100 / (100 + Val(local_Taxplan.Rows(li).Item("percent"))) * Mrp1 * Qty1
                Else
                    AmountExcluding = 100 / (100 + Val(local_Taxplan.Rows(li).Item("percent"))) * Mrp1 * (Qty1 + Free1)
                End If
                rsdisAmt = 0
            End If

            ' Unless CalculateOn is 2, tax from earlier rows is added to the base, so later rows
            ' compound on it.
            If RateLess = 2 Then
                AmountExcluding = AmountExcluding
            Else
                AmountExcluding = AmountExcluding + tmpSDRate
            End If
            If AmountLess <> 0 Then
                AmountExcluding = AmountExcluding - (AmountExcluding * AmountLess / 100)
            End If

            If TaxOnrRate = 1 Then
                If Addl <> 0 Then
                    AmountExcluding = AmountExcluding + (Addl * Qty1)
                End If
            End If
            If dis2 > 0 Then
                rsdisAmt = rsdisAmt - (rsdisAmt * dis2 / 100)
            End If
            snm2New = 0
            tmpAmt = 0
            STLSHARE = AmountExcluding
            TaxAmount = STLSHARE
            If Val(local_Taxplan.Rows(li).Item("percent")) <> 0 Then

                ' TaxSur 2 rows tax an earlier tax instead: the first taxed row's total when
                ' CalculateOn is 2, otherwise the running ced.
                If local_Taxplan.Rows(li).Item("taxsur") = 2 Then
                    If RateLess = 2 Then
                        TaxAmount = tmpsttttAmt
                    Else
                        TaxAmount = ced
                    End If
                End If

                If local_Taxplan.Rows(li).Item("afterbefore") = 1 Then

                    ' TaxSur 3 rows go to tmpceddAmt instead of tmpSDRate and leave tmpAmt at 0,
                    ' so they are not part of the returned total.
                    If local_Taxplan.Rows(li).Item("taxsur") = 3 Then
                        snm2New = ced - snm2New + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpceddAmt = tmpceddAmt + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        STLSHARE = STLSHARE - (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                    Else
                        ' For example, a 230.00 base with an 11.50 discount and a 12 percent row
                        ' with afterbefore 1 gives (230 - 11.50) x 12 / 100 = 26.22.
                        ced = ced - snm2New + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpSDRate = tmpSDRate + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpAmt = (TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent") / 100
                        STLSHARE = STLSHARE + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                    End If

                Else
                    If local_Taxplan.Rows(li).Item("taxsur") = 3 Then
                        snm2New = ced - snm2New + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpceddAmt = tmpceddAmt + (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                        STLSHARE = STLSHARE - (((TaxAmount - rsdisAmt) * local_Taxplan.Rows(li).Item("percent")) / 100)
                    Else
                        ced = ced - snm2New + ((TaxAmount * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpSDRate = tmpSDRate + ((TaxAmount * local_Taxplan.Rows(li).Item("percent")) / 100)
                        tmpAmt = TaxAmount * local_Taxplan.Rows(li).Item("percent") / 100
                        STLSHARE = STLSHARE + ((TaxAmount * local_Taxplan.Rows(li).Item("percent")) / 100)
                    End If
                End If
                ' tmpsttttAmt keeps the tax total as it stood at the first row that produced tax.
                If tmpsttttAmt = 0 Then
                    tmpsttttAmt = tmpSDRate
                End If
                If local_Taxplan.Rows(li).Item("taxsur") = 1 Then
                    TaxAmount = STLSHARE
                ElseIf local_Taxplan.Rows(li).Item("taxsur") = 3 Then
                    TaxAmount = STLSHARE
                End If
                If local_Taxplan.Rows(li).Item("account") = acname Then
                    acTaxAmt = acTaxAmt + tmpAmt
                End If
            End If
        Next
        ' Without an account, the summed tax of all rows other than TaxSur 3 is returned.
        tmpRate = 0.0
        If acname > 0 Then
            tmpRate = Val(acTaxAmt)
        Else
            tmpRate = tmpSDRate
        End If
        Return tmpRate
    End Function
    ''' <summary>
    ''' Raises the batch's fquantity by quantity when WhatToDo is 1 and lowers it for any other
    ''' value. Errors are swallowed.
    ''' </summary>
    Private Sub asUpdateFakeStockQuantity(asCon As OleDbConnection, ProductCode As Long, BatchNo As String, quantity As Double, WhatToDo As Integer)
        On Error Resume Next
        Dim asQuery As String
        If WhatToDo = 1 Then
            asQuery = "Update stock set fQuantity=fquantity+" & Trim(quantity) & " where pno1=" & Trim(ProductCode) & " and batchno='" & BatchNo & "'"
        Else
            asQuery = "Update stock set fQuantity=fquantity-" & Trim(quantity) & " where pno1=" & Trim(ProductCode) & " and batchno='" & BatchNo & "'"
        End If
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand(asQuery, asCon)
        cmd.ExecuteNonQuery()
        cmd.Dispose()

    End Sub
    ''' <summary>
    ''' Opens the connection if it is closed and leaves it open. Returns the first column of the
    ''' first row, or Nothing when the query finds no row or any error occurs.
    ''' </summary>
    Private Function as_GetValue(strQuery As String, con As OleDbConnection) As Object
        On Error Resume Next
        Dim ret As Object = Nothing
        Dim cmd As New OleDbCommand
        If con.State = ConnectionState.Closed Then con.Open()
        cmd = New OleDbCommand(strQuery, con)
        ret = cmd.ExecuteScalar
        cmd.Dispose()
        Return ret
    End Function
    ''' <summary>
    ''' Compounds a chain of percentages written as "a+b+...". Working from the right, each step
    ''' takes its percent of what the previous steps left, and the result is 100 minus the
    ''' remainder. For "10+5", the 5 leaves 95 and then the 10 leaves 85.5, giving "14.5"; "10"
    ''' gives "10.0", and an empty string skips the loop and gives "100.0".
    ''' </summary>
    Private Function MultiDisc(tar As String) As String
        On Error Resume Next
        On Error Resume Next
        Dim rest, arr, amt, act, ii, tot As Object
        Dim ln As Object = Len(tar)
        tot = 100
        Dim restVal As Double
        While ln > 0
            ' Scans back to the last "+". When none is left, ii ends at 0 and Right takes the
            ' whole remaining text as the final percent.
            For ii = ln To 1 Step -1
                act = Mid(tar, ii, 1)
                If act = "+" Then Exit For
            Next
            amt = Val(Right(tar, ln - ii))
            arr = tot * amt / 100
            rest = tot - arr
            restVal = rest
            If act <> "+" Then
                tar = ""
                Exit While
            End If
            tar = Left(tar, ii - 1)
            ln = Len(tar)
            tot = restVal
        End While

        Return Format(100 - restVal, "#######0.0###")
    End Function
    ''' <summary>
    ''' Has no error handling, so a failing statement throws into the main method's handler. The
    ''' connection must already be open.
    ''' </summary>
    Private Sub asRunInsertUpdateQuery(asQuery As String, asCon As OleDbConnection)
        Dim cmd As New OleDbCommand(asQuery, asCon)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Values bind to the ? placeholders in the order given, because OleDb parameters are
    ''' positional.
    ''' </summary>
    Private Sub asRunInsertUpdateQueryWithParams(asQuery As String, asCon As OleDbConnection, ByVal ParamArray values() As Object)
        Dim cmd As New OleDbCommand(asQuery, asCon)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same positional binding for a select. Errors are swallowed and give an empty table.
    ''' </summary>
    Private Function asFillDataTableWithParams(ByVal Query As String, ByVal con As OleDbConnection, ByVal ParamArray values() As Object) As DataTable
        On Error Resume Next
        Dim ds As New DataTable
        Dim cmd As New OleDbCommand(Query, con)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("?", v)
        Next
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(ds)
        da.Dispose()
        cmd.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Normalises each entry through Long.Parse, so surrounding spaces and leading zeros go: "0042"
    ''' gives "42". An empty or non-numeric entry throws FormatException, and one too large for a
    ''' Long throws OverflowException.
    ''' </summary>
    Private Function asOrderNoList(ByVal OrderNo As String) As String
        Dim parts() As String = OrderNo.Split(","c)
        For i As Integer = 0 To parts.Length - 1
            parts(i) = Long.Parse(parts(i).Trim).ToString
        Next
        Return String.Join(",", parts)
    End Function
    ''' <summary>
    ''' Returns the rate without tax when the plan's highest-orderby row marks prices as
    ''' tax-inclusive and the stock row confirms the price; otherwise it returns "__", including for
    ''' any missing input. For InclusiveInSaleRate, the given rate must equal the stock column named
    ''' in the party's billingon (SaleRate when empty) and goes through Sk_RateWithoutTax_250310.
    ''' For InclusiveInMrp, the given MRP must equal the batch's Mrp and goes through
    ''' Sk_RateWithoutTax, so that path returns the MRP without tax.
    ''' </summary>
    Private Function SaleRateInclusiveRateSale(ByVal QTax As String, ByVal QRate As Double, ByVal Product As Long, ByVal batch As String, ByVal PartyAC As Long, ByVal QMrp As Double, asCon As OleDbConnection, ByVal decimalupto As Long) As String

        On Error Resume Next
        Dim Mrp As Object, sourceId As Object, MrpinclusiveOfTax As Object, RateInclusiveOfTax As Object, RateWithoutxax As Object, TaxPercent As Object, partySourceId As Object

        Dim DTInfo As New DataTable
        If QTax = "" Then
            Return "__"
        End If
        If QRate = 0 Then
            Return "__"
        End If

        If Product = 0 Then
            Return "__"
        End If
        If batch = "" Then
            Return "__"
        End If
        If PartyAC = 0 Then
            Return "__"
        End If
        Mrp = QMrp
        Dim lookOn As String = ""
        Dim asQuery As String = ""
        Dim dsView As New DataTable
        Dim asAdapter As New OleDbDataAdapter
        ' Ordering descending makes row 0 the plan row with the highest orderby, and its flags
        ' decide both checks.
        asQuery = "select taxplan.* from taxplan where taxname='" & LTrim(RTrim(QTax)) & "' order by orderby desc"
        asAdapter = New OleDbDataAdapter(asQuery, asCon)
        asAdapter.Fill(dsView)
        If dsView.Rows.Count = 0 Then
            Return "__"
        End If

        If dsView.Rows(0).Item("InclusiveInSaleRate") = True Then
            Dim tbl As New DataTable
            asQuery = "select party.billingon from party where pcode=" & PartyAC
            asAdapter = New OleDbDataAdapter(asQuery, asCon)
            asAdapter.Fill(tbl)
            ' The party's billingon text names the stock column that is compared with the rate.
            lookOn = tbl.Rows(0).Item("BILLINGON")
            If lookOn = "" Then
                lookOn = "SaleRate"
            End If
            sourceId = 0
            sourceId = Product
            asQuery = "select stock." & LTrim(RTrim(lookOn)) & " as BillMy from stock where (pno1=" & LTrim(RTrim(Str(sourceId))) & " and batchno=?)"
            asAdapter = New OleDbDataAdapter(asQuery, asCon)
            asAdapter.SelectCommand.Parameters.AddWithValue("?", LTrim(RTrim(batch)))
            asAdapter.Fill(DTInfo)
            If DTInfo.Rows.Count > 0 Then
            Else
                Return "__"
            End If

            MrpinclusiveOfTax = DTInfo.Rows(0).Item("BillMy")
            RateInclusiveOfTax = QRate
            ' For example, stock SaleRate 112, order rate 112 and a single 12 percent rate row
            ' give "100.00" at two decimals.
            If RateInclusiveOfTax = MrpinclusiveOfTax Then
                RateWithoutxax = RateInclusiveOfTax
                TaxPercent = QTax
                Mrp = Val(QMrp)
                If RateInclusiveOfTax <= 0 Then
                    Return "__"
                End If
                RateWithoutxax = RateInclusiveOfTax
                RateWithoutxax = Sk_RateWithoutTax_250310(Val(RateWithoutxax), QTax, Val(Mrp), asCon)
                Return as_DecimalUpto24Num(Val(RateWithoutxax), decimalupto)
            End If
        End If
        If dsView.Rows(0).Item("InclusiveInMrp") = True Then

            partySourceId = 0
            partySourceId = PartyAC
            lookOn = "Mrp"
            sourceId = 0
            sourceId = Product
            asQuery = "select stock." & LTrim(RTrim(lookOn)) & " as BillMy from " & common.DbFile & ".stock where (pno1=" & LTrim(RTrim(Str(sourceId))) & " and batchno=?)"
            DTInfo = New DataTable
            asAdapter = New OleDbDataAdapter(asQuery, asCon)
            asAdapter.SelectCommand.Parameters.AddWithValue("?", LTrim(RTrim(batch)))

            asAdapter.Fill(DTInfo)
            If DTInfo.Rows.Count > 0 Then
            Else
                Return "__"
            End If

            MrpinclusiveOfTax = DTInfo.Rows(0).Item("BillMy")

            RateInclusiveOfTax = Val(QMrp)
            If RateInclusiveOfTax = MrpinclusiveOfTax Then
                RateWithoutxax = RateInclusiveOfTax
                TaxPercent = QTax
                Mrp = Val(QMrp)
                If RateInclusiveOfTax <= 0 Then
                    Return "__"
                End If

                RateWithoutxax = RateInclusiveOfTax
                RateWithoutxax = Sk_RateWithoutTax(RateWithoutxax, QTax, asCon)
                Return as_DecimalUpto24Num(Val(RateWithoutxax), decimalupto)

            End If
        End If

        ' Neither flag led to a matching stock price, so the caller keeps its own rate.
        Return "__"
    End Function

End Class
