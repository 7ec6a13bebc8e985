' Imports one supplier invoice into the purchase tables: a single header row in Mdtable becomes a
' Purchase record, and each row of Ddtable becomes either a Purchasedetail line that adds stock or
' a PurReturnDetail line that adjusts the bill. Re-importing an invoice that already exists takes
' back the stock of its old lines and deletes them, then writes the new ones under the same serial
' number. Totals from purchase lines and from return lines are kept apart, then combined at the
' end to round the bill and fill the header's amount fields. Multi-unit rows are collected in a
' DataTable while the lines are written, and are saved once the header is closed.
Partial Public Class clsInvoiceIE
    ''' <summary>
    ''' _SELF switches product and party identification from supplier mapping to the codes carried
    ''' in the rows themselves. The incoming TaxLocal value is replaced on each purchase line before
    ''' it is read.
    ''' </summary>
    Sub DM_AcceptInvoicePur(ByVal Mdtable As DataTable, ByVal Ddtable As DataTable, ByVal TaxLocal As String, Optional ByVal _SELF As Boolean = False)
        Dim tmpdtable As New DataTable
        Dim Total As Double
        Dim snosave As Long
        Dim rssave As New ADODB.Recordset
        Dim rsinn As New ADODB.Recordset
        Dim ans
        Dim irow As Integer
        Dim CAmount, Cdis, Ctax, CGross As Double
        Dim PurExpReason As String
        Dim Taxp As Double
        Dim parnt As String
        Dim ecos As Object
        Dim netr, TR, SR, DED1 As Double
        Dim ipr, MRP1 As Object
        Dim expd As Nullable(Of Date)
        Dim sdiscount As Double
        Dim Tax, OtherAdj, ItemD, RoundOFF, BillTotal, CR4 As Double
        Dim pno As Long
        Dim Taxamt As Double
        Dim rowGuid As Guid
        Dim prolcode As Long
        Dim taxtp As String
        Dim mapping As New clsMapping
        Dim MultiuntUC As New pmsClsMultiUnit_UC
        Dim imultirow As Integer
        Dim dmultiunittable As New DataTable
        Dim strmultiunit As String = String.Empty
        Dim frmImport As frmInvoiceImport = frmInvoiceImport

        ' Only the first row of Mdtable is used as the invoice header, so Mdtable must hold at
        ' least one row.
        Dim Drrow1 As DataRow = Mdtable.Rows(0)
        Try
            OtherAdj = 0
            Total = 0
            CAmount = 0
            ItemD = 0
            Tax = 0
            BillTotal = 0
            CR4 = 0
            Cdis = 0
            RoundOFF = 0
            Ctax = 0
            CGross = 0
            irow = 0
            Dim billno As String = Drrow1(0).ToString
            ' The party code comes from mapping the header's CompName; in _SELF mode it is
            ' replaced by BuyerID from the first detail row, and a DBNull BuyerID gives 0.
            prolcode = mapping.dm_GetSenderCode(Drrow1("CompName"), False)
            If _SELF Then
                If Ddtable.Rows.Count > 0 Then
                    prolcode = IIf(Not (IsDBNull(Ddtable.Rows(0).Item("BuyerID"))), Ddtable.Rows(0).Item("BuyerID"), 0)
                End If
            End If


            ' An invoice is identified by both invoice number and party code, so the same number
            ' from two parties gives two separate records. Single quotes in billno are doubled to
            ' keep the SQL literal intact, for example O'Neil becomes O''Neil.
            rssave.Open("SELECT * FROM Purchase where Purchase.invno = '" & Replace(billno, "'", "''") & "' And pcode = " & prolcode, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            Dim RecCount As Integer
            ' A static cursor reports the real row count. If the count is negative, the header
            ' fields and every line are skipped and the code goes straight to the totals.
            If Not (rssave.RecordCount < 0) Then
                RecCount = rssave.RecordCount

                If RecCount = 0 Then ' new record
                    ' A new record takes the next serial number, and a result of 0 is turned into
                    ' 1 so the first invoice still gets a usable key.
                    snosave = SK_NewMultiIntSNo("sno", "Purchase", G_Con, "", "")
                    If snosave = 0 Then snosave = 1
                Else ' change record
                    ' Answering No leaves the existing invoice and its lines untouched, because
                    ' nothing has been written yet.
                    ans = MsgBox("Update BillNumber = " & rssave.Fields("sno").Value & " ???" & Chr(13) & "Are You Sure ?", vbQuestion + vbYesNo)
                    If ans = vbNo Then Exit Sub
                End If

                If RecCount = 0 Then
                    rssave.AddNew()
                End If

                If RecCount = 0 Then
                    rssave.Fields("Sno").Value = snosave
                Else
                    ' For an existing record, the serial number is read back from the stored row
                    ' so that the old lines can be found and replaced under that key.
                    rssave.Update()
                    snosave = rssave.Fields("Sno").Value
                End If

                ' On re-import, the old detail and return lines are removed first, so the lines
                ' below replace them instead of being added twice. Their stock is taken back
                ' first: purchased goods go out, and goods returned with status F come back in.
                If RecCount > 0 Then
                    ' The third column adds billed and free quantity, so the amount taken out
                    ' matches what the original import put in.
                    For Each oldLine As DataRow In dmFormTable("Select pno1, batchno, qtybilled + qtyfree From Purchasedetail Where sno = ?", CStr(snosave)).Rows
                        JK_SubtracttoStock(oldLine(0), oldLine(1), 0, 0, 0, oldLine(2), "", 0, Nothing, G_Con)
                    Next
                    For Each oldLine As DataRow In dmFormTable("Select pno1, batchno, quantity + quantityfree From PurReturnDetail Where creditno = ? And status = 'F'", CStr(snosave)).Rows
                        JK_AddtoStock(oldLine(0), oldLine(1), 0, 0, 0, oldLine(2), "", 0, Nothing, G_Con)
                    Next
                    rsinn.Open("Delete * From Purchasedetail Where sno = '" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                    rsinn.Open("Delete * FROM PurReturnDetail Where creditno ='" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                End If
                ' invno is written from BillNumber, while the lookup above used the header's first
                ' column.
                rssave.Fields("invno").Value = LTrim(RTrim(Drrow1("BillNumber")))
                If IsDate(Drrow1("BillDate")) Then
                    ' Valid dates are stored as dd/MM/yyyy text, and any value IsDate rejects
                    ' stores Nothing instead.
                    rssave.Fields("invdate").Value = Format(CDate(Drrow1("BillDate")), "dd/MM/yyyy")
                Else
                    rssave.Fields("invdate").Value = Nothing
                End If
                rssave.Fields("challanno").Value = Drrow1("ChallanNumber")
                If IsDate(Drrow1("ChallanDate")) Then
                    rssave.Fields("challandate").Value = Format(CDate(Drrow1("ChallanDate")), "dd/MM/yyyy")
                Else
                    rssave.Fields("challandate").Value = Nothing
                End If
                If IsDate(Drrow1("PaymentDueDate")) Then
                    rssave.Fields("duedate").Value = Format(CDate(Drrow1("PaymentDueDate")), "dd/MM/yyyy")
                Else
                    rssave.Fields("duedate").Value = Nothing
                End If
                rssave.Fields("remarks").Value = Drrow1("Remarks")

                rssave.Fields("pcode").Value = prolcode
                ' sdate is the day of the import, not a date from the invoice.
                rssave.Fields("sdate").Value = Format(DateTime.Now, "dd/MM/yyyy")
                rssave.Fields("noitem").Value = Drrow1("TotalItem")
                ' Total and ItemD keep the header's amount and discount as numbers for the bill
                ' total computed after the loop.
                rssave.Fields("total").Value = Format(Val(Drrow1("TotalAmount")), "########0.00")
                Total = Format(Val(Drrow1("TotalAmount")), "########0.00")
                rssave.Fields("proddis").Value = Format(Val(Drrow1("TotalDiscount")), "########0.00")
                ItemD = Format(Val(Drrow1("TotalDiscount")), "########0.00")

                For Each row As DataRow In Ddtable.Rows
                    taxtp = ""
                    Taxp = 0
                    Taxamt = 0
                    pno = 0
                    rowGuid = Nothing
                    ' A row with a blank or null Reason is a purchase line; any other Reason makes
                    ' it a return or adjustment line. DBNull.ToString gives an empty string, so
                    ' the first test already catches nulls.
                    If LTrim(RTrim(row.Item("Reason").ToString)) = "" Or IsDBNull(row.Item("Reason")) Then
                        TaxLocal = row.Item("TaxName")
                        If Not (_SELF) Then
                            ' Outside _SELF mode the supplier's tax name is translated for this
                            ' party, and in _SELF mode the name is used as sent.
                            taxtp = DM_GetLocalTaxName(G_Con, TaxLocal, prolcode)
                        Else
                            taxtp = TaxLocal
                        End If
                        ' The tax is rounded to two decimals before it is added to Tax. Tax sums
                        ' only purchase lines and feeds prodtax and the bill total.
                        Taxp = DM_GetProdTax(row.Item("VAT"), row.Item("MRPInclusiveTax"), row.Item("Rate"), row.Item("MRP"), row.Item("Quantity"), row.Item("FreeQuantity"), row.Item("Discount"), G_Con, row.Item("TaxName"), prolcode)
                        Taxp = Format(Val(Taxp), "########0.00")
                        Tax = Tax + Val(Taxp)
                        rsinn.Open("SELECT * FROM Purchasedetail", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                        rsinn.AddNew()
                        rsinn.Fields("sno").Value = CStr(snosave)
                        rsinn.Fields("pno").Value = 0
                        If _SELF Then
                            ' In _SELF mode SupplierProductCode already holds the local product
                            ' number. Otherwise it is mapped through the party code.
                            pno = row.Item("SupplierProductCode")
                        Else
                            pno = mapping.dm_GetPno1(prolcode, row.Item("SupplierProductCode"), False)
                        End If

                        rsinn.Fields("pno1").Value = pno
                        rsinn.Fields("batchno").Value = row.Item("Batch")
                        rsinn.Fields("qtybilled").Value = row.Item("Quantity")
                        rsinn.Fields("qtyfree").Value = row.Item("FreeQuantity")
                        rsinn.Fields("mrp").Value = row.Item("MRP")
                        rsinn.Fields("purchaserate").Value = row.Item("Rate")
                        rsinn.Fields("discountper").Value = row.Item("Discount")
                        rsinn.Fields("discountamount").Value = row.Item("DiscountAmount")
                        ' Scheme is stored as "base+free" text, for example 10 and 1 give "10+1".
                        rsinn.Fields("scheme").Value = row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity")
                        If IsDate(row.Item("expiry")) = True Then
                            rsinn.Fields("expdate").Value = row.Item("expiry")
                            expd = row.Item("expiry")
                        Else
                            rsinn.Fields("expdate").Value = Nothing
                            expd = Nothing
                        End If

                        rsinn.Fields("packing").Value = row.Item("SupplierProductPack")
                        rsinn.Fields("taxper").Value = taxtp
                        rsinn.Fields("TAX").Value = Val(Taxp)
                        SR = 0
                        sdiscount = 0
                        netr = 0
                        SR = Val(row.Item("DiscountAmount"))
                        sdiscount = Val(Taxp)
                        ' Net amount equals quantity × rate plus tax minus discount amount. For
                        ' example, 10 × 5 + 2.5 − 1 gives 51.5, so netrate is 5.15.
                        netr = Val(Val(row.Item("Quantity")) * Val(row.Item("Rate"))) + Val(sdiscount) - Val(SR)
                        rsinn.Fields("total").Value = Format(Val(Val(row.Item("Quantity")) * Val(row.Item("Rate"))), "########0.00")
                        rsinn.Fields("netrate").Value = Format(Val(netr) / Val(row.Item("Quantity")), "########0.00")
                        rsinn.Fields("netamount").Value = Format(Val(Val(Val(row.Item("Quantity")) * Val(row.Item("Rate"))) + Val(sdiscount) - Val(SR)), "########0.00")
                        ecos = 0
                        MRP1 = 0
                        ipr = 0

                        ' Stock rises by billed plus free quantity at the per-unit net rate. The
                        ' batch, MRP, scheme and expiry of the line are passed along with it.
                        JK_AddtoStock(pno, row.Item("Batch"), row.Item("MRP"), row.Item("Rate"), Val(Val(netr) / Val(row.Item("Quantity"))), row.Item("Quantity") + Val(row.Item("FreeQuantity")), row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity"), row.Item("Discount"), expd, G_Con, ipr, MRP1, ecos)

                        ' The values left in ecos, MRP1 and ipr after the stock call are stored as
                        ' sale, trade and institution rates, and DBNull becomes 0.
                        rsinn.Fields("salerate").Value = Val(IIf(IsDBNull(ecos), 0, ecos))
                        rsinn.Fields("traderate").Value = Val(IIf(IsDBNull(MRP1), 0, MRP1))
                        rsinn.Fields("instrate").Value = Val(IIf(IsDBNull(ipr), 0, ipr))

                        rsinn.Update()
                        rsinn.Update()

                        ' rsinn is closed after each line so the next row can reopen it on
                        ' whichever table that row needs.
                        rsinn.Close()
                        expd = Nothing
                    Else
                        PurExpReason = row.Item("Reason")
                        ' Return lines take their tax name as purchase lines do.
                        taxtp = If(_SELF, row.Item("TaxName"), DM_GetLocalTaxName(G_Con, row.Item("TaxName"), prolcode))
                        ' Reason codes become return status codes: S to F, D to P, and B, E and A
                        ' unchanged. Any other code gives an empty status.
                        Select Case PurExpReason
                            Case "S"
                                parnt = "F"
                            Case "B"
                                parnt = "B"
                            Case "E"
                                parnt = "E"
                            Case "D"
                                parnt = "P"
                            Case "A"
                                parnt = "A"
                            Case Else
                                parnt = ""
                        End Select
                        ' For status P the line's value per unit is DED1 minus Rate, where DED1 is
                        ' DeductableBeforeDiscount divided by quantity and rounded. For example,
                        ' 120 over 10 units at rate 8 gives DED1 12.00, 4 per unit and an amount
                        ' of 40.00.
                        If LTrim(RTrim(parnt)) = "P" Then
                            TR = row.Item("Rate")
                            DED1 = Format(Val(Val(row.Item("DeductableBeforeDiscount")) / Val(row.Item("Quantity"))), "########0.00")
                            ' The tax for this line is computed on that per-unit difference
                            ' instead of the plain rate.
                            Taxp = DM_GetProdTax(row.Item("VAT"), row.Item("MRPInclusiveTax"), Val(DED1 - TR), row.Item("MRP"), row.Item("Quantity"), row.Item("FreeQuantity"), row.Item("Discount"), G_Con, row.Item("TaxName"), prolcode)
                            Taxp = Format(Val(Taxp), "########0.00")
                            rsinn.Open("SELECT * FROM PurReturnDetail", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                            rsinn.AddNew()
                            rsinn.Fields("creditno").Value = CStr(snosave)
                            rsinn.Fields("quantity").Value = row.Item("Quantity")
                            rsinn.Fields("status").Value = parnt
                            rsinn.Fields("amount").Value = Format(Val(Val(DED1 - TR) * row.Item("Quantity")), "########0.00")
                            rsinn.Fields("taxamount").Value = Val(Taxp)
                            rsinn.Fields("rate1").Value = row.Item("Rate")
                            rsinn.Fields("rate2").Value = DED1
                            rsinn.Fields("scheme").Value = row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity")
                            rsinn.Fields("batchno").Value = row.Item("Batch")
                            If IsDate(row.Item("expiry")) = True Then
                                rsinn.Fields("expdate").Value = row.Item("expiry")
                                expd = row.Item("expiry")
                            Else
                                rsinn.Fields("expdate").Value = Nothing
                                expd = Nothing
                            End If
                            pno = If(_SELF, row.Item("SupplierProductCode"), mapping.dm_GetPno1(prolcode, row.Item("SupplierProductCode"), False))
                            ' An unmapped product code cancels the pending row and deletes every
                            ' detail and return line under this serial number. The method then
                            ' leaves before the header totals are written, and no success message
                            ' is shown.
                            If pno = 0 Then
                                If rsinn.State = 1 Then
                                    rsinn.CancelUpdate()
                                    rsinn.Close()
                                End If
                                rsinn.Open("Delete * From Purchasedetail Where sno = '" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                                rsinn.Open("Delete * FROM PurReturnDetail Where creditno ='" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                                Exit Sub
                            End If
                            rsinn.Fields("pno1").Value = pno
                            rsinn.Fields("discount").Value = Format(Val(row.Item("DiscountAmount")), "########0.00")
                            rsinn.Fields("discountper").Value = row.Item("Discount")
                            rsinn.Fields("taxtype").Value = taxtp
                            rsinn.Fields("mrp").Value = (row.Item("MRP"))
                            rsinn.Fields("packing").Value = row.Item("SupplierProductPack")
                            rsinn.Fields("quantityfree").Value = row.Item("FreeQuantity")

                            SR = 0
                            sdiscount = 0
                            netr = 0
                            SR = Val(row.Item("DiscountAmount"))
                            sdiscount = Val(Taxp)
                            ' Ctax, Cdis, CGross and CAmount collect return-line tax, discount,
                            ' net and gross amounts for the header's c-fields. OtherAdj sums the
                            ' same net amounts and is later subtracted from the rounded bill.
                            Ctax = Ctax + sdiscount
                            Cdis = Cdis + SR
                            netr = Val(Val(DED1 - TR) * Val(row.Item("Quantity"))) + Val(sdiscount) - Val(SR)
                            CGross = CGross + netr
                            CAmount = CAmount + Val(Val(DED1 - TR) * row.Item("Quantity"))
                            OtherAdj = OtherAdj + netr

                            If LTrim(RTrim(parnt)) = "F" Then
                                JK_SubtracttoStock(pno, row.Item("Batch"), row.Item("MRP"), row.Item("Rate"), Val(Val(netr) / Val(row.Item("Quantity"))), row.Item("Quantity") + Val(row.Item("FreeQuantity")), row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity"), row.Item("Discount"), expd, G_Con, ipr, MRP1, ecos)
                            End If
                            ' irow counts only return lines and is stored as cnoofitem.
                            irow = irow + 1

                            rsinn.Update()
                            rsinn.Update()
                            rsinn.Close()
                            expd = Nothing

                        Else


                            ' This branch covers every non-P status, and its tax and amount use
                            ' the plain rate.
                            Taxp = DM_GetProdTax(row.Item("VAT"), row.Item("MRPInclusiveTax"), row.Item("Rate"), row.Item("MRP"), row.Item("Quantity"), row.Item("FreeQuantity"), row.Item("Discount"), G_Con, row.Item("TaxName"), prolcode)
                            Taxp = Format(Val(Taxp), "########0.00")

                            rsinn.Open("SELECT * FROM PurReturnDetail", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                            rsinn.AddNew()
                            rsinn.Fields("creditno").Value = CStr(snosave)
                            rsinn.Fields("quantity").Value = row.Item("Quantity")
                            rsinn.Fields("status").Value = parnt
                            ' For example, rate 5 and quantity 4 give an amount of 20.00.
                            rsinn.Fields("amount").Value = Format(Val(row.Item("Rate") * row.Item("Quantity")), "########0.00")
                            rsinn.Fields("taxamount").Value = Val(Taxp)
                            rsinn.Fields("rate1").Value = row.Item("Rate")
                            rsinn.Fields("scheme").Value = row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity")
                            rsinn.Fields("batchno").Value = row.Item("Batch")
                            If IsDate(row.Item("expiry")) = True Then
                                rsinn.Fields("expdate").Value = row.Item("expiry")
                                expd = row.Item("expiry")
                            Else
                                rsinn.Fields("expdate").Value = Nothing
                                expd = Nothing
                            End If


                            ' This uses the same mapping as purchase lines and the same early exit
                            ' when no product is found.
                            pno = If(_SELF, row.Item("SupplierProductCode"), mapping.dm_GetPno1(prolcode, row.Item("SupplierProductCode"), False))
                            If pno = 0 Then
                                If rsinn.State = 1 Then
                                    rsinn.CancelUpdate()
                                    rsinn.Close()
                                End If
                                rsinn.Open("Delete * From Purchasedetail Where sno = '" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                                rsinn.Open("Delete * FROM PurReturnDetail Where creditno ='" & snosave & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                                Exit Sub
                            End If
                            rsinn.Fields("pno1").Value = pno

                            rsinn.Fields("discount").Value = Format(Val(row.Item("DiscountAmount")), "########0.00")
                            rsinn.Fields("discountper").Value = row.Item("Discount")
                            rsinn.Fields("taxtype").Value = taxtp
                            rsinn.Fields("mrp").Value = row.Item("MRP")
                            rsinn.Fields("packing").Value = row.Item("SupplierProductPack")
                            rsinn.Fields("quantityfree").Value = row.Item("FreeQuantity")

                            SR = 0
                            sdiscount = 0
                            netr = 0
                            SR = Val(row.Item("DiscountAmount"))
                            sdiscount = Val(Taxp)
                            Ctax = Ctax + sdiscount
                            Cdis = Cdis + SR
                            ' The net amount here is quantity × rate plus tax minus discount
                            ' amount, without the DED1 adjustment.
                            netr = Val(Val(row.Item("Quantity")) * Val(row.Item("Rate"))) + Val(sdiscount) - Val(SR)
                            CGross = CGross + netr
                            CAmount = CAmount + Val(row.Item("Rate") * row.Item("Quantity"))
                            OtherAdj = OtherAdj + netr

                            If LTrim(RTrim(parnt)) = "F" Then
                                ' Only status F, which comes from Reason S, takes goods out of
                                ' stock. Other statuses record the line without moving stock.
                                JK_SubtracttoStock(pno, row.Item("Batch"), row.Item("MRP"), row.Item("Rate"), Val(Val(netr) / Val(row.Item("Quantity"))), row.Item("Quantity") + Val(row.Item("FreeQuantity")), row.Item("BaseSchemeQuantity") & "+" & row.Item("BaseSchemeFreeQuantity"), row.Item("Discount"), row.Item("expiry"), G_Con, ipr, MRP1, ecos)
                            End If
                            irow = irow + 1

                            rsinn.Update()
                            rsinn.Update()
                            rsinn.Close()
                            expd = Nothing

                        End If
                    End If

                    ' Runs for every row of both kinds, reading pack2 for the product through the
                    ' common connection. It uses whichever pno the row left behind.
                    strmultiunit = common.as_GetValue("select pack2 from product where pno1=" & pno, common.con)
                    ' imultirow gives each collected row its own index within dmultiunittable,
                    ' whose rows are saved together after the header.
                    MultiuntUC.dmFillMultiUnitDatatable(dmultiunittable, pno, row.Item("Batch"), imultirow, strmultiunit, row.Item("Quantity"), row.Item("FreeQuantity"), 0, "", "", "")

                    imultirow = imultirow + 1

                Next
            End If


            ' Return-line totals are stored separately from the purchase totals.
            rssave.Fields("camount").Value = CAmount
            rssave.Fields("cprodtax").Value = Ctax
            rssave.Fields("cproddiscount").Value = Cdis
            rssave.Fields("cgross").Value = CGross
            rssave.Fields("cnoofitem").Value = irow


            ' The bill is rounded to the nearest half unit from the whole part. For 100.30, Fix
            ' gives 100 and 100.5 is above the total, so the result drops to 100.00 with a
            ' round-off of −0.30. For 100.70, 100.5 is below the total, so the result rises to
            ' 101.00 with +0.30. An exact 100.50 stays at 100.50.
            BillTotal = Total + Tax - ItemD
            CR4 = Fix(BillTotal)
            CR4 = CR4 + 0.5
            If Val(CR4) > Val(BillTotal) Then
                CR4 = CR4 - 0.5
            ElseIf Val(CR4) < Val(BillTotal) Then
                CR4 = CR4 + 0.5
            End If

            RoundOFF = Val(CR4) - Val(BillTotal)
            RoundOFF = Format(Val(RoundOFF), "########0.00")
            rssave.Fields("prodtax").Value = Format(Val(Tax), "########0.00")
            rssave.Fields("roundedoff").Value = RoundOFF
            rssave.Fields("invamt").Value = Format(Val(BillTotal), "########0.00")
            ' Gross is the rounded bill minus the return-line net, while otheradj stores that net
            ' as a negative value. For example, a rounded bill of 101 with OtherAdj 51.5 gives a
            ' gross of 49.50 and otheradj of −51.5.
            rssave.Fields("gross").Value = Format(Val(CR4 - OtherAdj), "########0.00")
            rssave.Fields("otheradj").Value = -OtherAdj
            ' A new row is committed with Update. An existing row is written back with UpdateBatch
            ' limited to the current record.
            If RecCount = 0 Then
                rssave.Update()
            Else
                rssave.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
            End If

            If RecCount = 0 Then
                rssave.Update()
            Else
                rssave.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
            End If
            rssave.Close()

            ' Multi-unit rows are saved under the invoice serial number as a purchase-invoice
            ' transaction only after the header has been committed and closed.
            MultiuntUC.dmAcceptMultiUnit(dmultiunittable, snosave.ToString, 0, TransType.enmTransType.PurchaseInvoiceEntry, 2, True)
            MsgBox("Records Imported Successfully.")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        frmImport = Nothing

    End Sub
End Class
