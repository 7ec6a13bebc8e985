' Keeps stock quantities per item and batch, and works out the tax on one invoice line.
' JK_AddtoStock either adds to the quantity of an existing stock row, handing that row's sale,
' institutional and trade rates back through its ByRef parameters, or inserts a new batch row.
' TaxCal_NET loads the taxplan table through pmsFillDataTable and takes the named plan's
' components in orderby sequence. Each component can build on the taxable amount and tax of the
' ones before it. It returns either the two-decimal sum of all components or only the tax posted
' to one account, and fills TaxDetails with a breakdown per component.
Imports PMS_IE.clsCompanyIE
Imports ADODB
Imports PMS_IE.clsItemMasterIE
Imports Ionic.Zip
Imports System.Data.OleDb

Partial Public Class clsInvoiceIE

    ''' <summary>
    ''' Adds P_Qty to the Stock row matching pno1 and batchno, or inserts a new row for that batch
    ''' when none matches. A failed open or update raises an error to the caller.
    ''' </summary>
    Function JK_AddtoStock(ByVal P_Pno As Object, ByVal P_Batchno As Object, ByVal P_Mrp As Object, ByVal P_Prate As Object, ByVal P_netrate As Object, ByVal P_Qty As Object, ByVal P_Scheme As Object, ByVal P_Dis As Object, ByVal P_ExpDate As Date?, ByVal Gconnection As ADODB.Connection, Optional ByRef P_Instrate As Object = 0, Optional ByRef P_Traderate As Object = 0, Optional ByRef P_Srate As Object = 0)
        On Error GoTo 0
        ' A static cursor gives a dependable RecordCount, and the pessimistic lock lets the
        ' matched row's fields be edited in place.
        Dim RsStock As New ADODB.Recordset

        'check batch no and pno record in stock
        RsStock.Open("Select * From Stock Where Val(pno1) = " & Val(P_Pno) & " And batchno = '" & Replace(P_Batchno & "", "'", "''") & "'", Gconnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

        Dim LoVal
        Dim LoValue
        ' When several rows match, only the first one, the current record after Open, gets the
        ' added quantity.
        LoVal = RsStock.RecordCount
        'IF RECORD FOUND IN STOCK THEN ADD QTY IN STOCK
        If LoVal > 0 Then
            'update old batchno record with additional quantity
            LoValue = RsStock.Fields("quantity").Value
            ' Val turns a null or blank value into 0, so an existing 10 plus a P_Qty of "5" stores
            ' 15.
            LoValue = Val(LoValue) + Val(P_Qty)
            RsStock.Fields("quantity").Value = Val(LoValue)

            ' On this path the stored rates overwrite the caller's ByRef rates. On the insert path
            ' the caller's rates are written to the new row instead.
            P_Srate = RsStock.Fields("Salerate").Value
            P_Instrate = RsStock.Fields("instrate").Value
            P_Traderate = RsStock.Fields("traderate").Value

            RsStock.UpdateBatch(AffectEnum.adAffectCurrent)
            RsStock.UpdateBatch(AffectEnum.adAffectCurrent)

        Else

            'IF RECORD NOT FOUND THEN ADD NEW RECORD FOR NEW BATCHNO IN STOCK AS UPDATING RECORD WITH DATE CAUSES PROBLEMS
            RsStock.AddNew()
            RsStock.Fields("pno1").Value = P_Pno
            RsStock.Fields("batchno").Value = P_Batchno
            RsStock.Fields("quantity").Value = Val(P_Qty)

            ' If the expiry date is Nothing, expdate is left unset on the new row.
            If IsDate(P_ExpDate) Then

                RsStock.Fields("expdate").Value = Format(P_ExpDate.Value, "dd/MM/yyyy")
            End If
            RsStock.Fields("entdate").Value = Format(Date.Now(), "dd/MM/yyyy")
            ' A rate that is zero, negative or not numeric leaves its column at the table default.
            If Val(P_Mrp) > 0 Then RsStock.Fields("mrp").Value = Val(P_Mrp)

            If Val(P_Prate) > 0 Then RsStock.Fields("purchaserate").Value = Val(P_Prate)

            If Val(P_Srate) > 0 Then RsStock.Fields("Salerate").Value = Val(P_Srate)
            If Val(P_Instrate) > 0 Then RsStock.Fields("instrate").Value = Val(P_Instrate)
            If Val(P_netrate) > 0 Then RsStock.Fields("netrate").Value = Val(P_netrate)

            If Val(P_Traderate) > 0 Then RsStock.Fields("traderate").Value = Val(P_Traderate)

            ' The scheme is stored only when it is non-blank after trimming.
            If LTrim(RTrim(P_Scheme)) <> "" Then RsStock.Fields("scheme").Value = P_Scheme
            If Val(P_Dis) > 0 Then RsStock.Fields("discount").Value = Val(P_Dis)
            RsStock.Update()
        End If
        RsStock.Close()
    End Function

    Function TaxCal_NET(ByVal Rate1 As Double, ByVal Mrp1 As Double, ByVal Qty1 As Double, ByVal Free1 As Double, ByVal Dis1 As Single, ByVal TaxPlan1 As String, ByVal Addl As Double, ByVal acname As Integer, ByVal ddd As Double, ByVal RsDis As Double, Optional ByVal Actualrate As Double = 0, Optional ByVal KotAmt As Double = 0, Optional ByVal jkonamt As Double = 0, Optional ByRef TaxDetails As String = "")
        ' Any failing lookup or conversion moves on to the next statement, so the function still
        ' returns whatever has built up so far.
        On Error Resume Next
        Dim pmsTaxPlan
        Dim listvalue As New ArrayList
        Dim AmtOfQty1 As Double


        Dim AmtAfterDis1 As Double

        Dim TaxableAmt1 As Double
        Dim tax As Double
        Dim taxamt As Double
        Dim TotTax As Double
        Dim dumtax3 As Double

        Dim TotalTax As Double

        Dim taxsurcharge As Double
        Dim taxonrate As Double
        Dim lessperonamt As Double
        Dim taxonfree As Double
        Dim taxin As Double
        Dim calculateon As Double
        Dim taxamtoncode As Double
        Dim nettaxamt As Double
        Dim prevtotaltax As Double
        Dim taxonnetrate As Double
        Dim LoTaxableAmt As Double
        Dim LoTaxdetails As String = ""
        Dim taxonamt
        Dim subtrahend1, LoTaxAmt3 As Double



        LoTaxAmt3 = 0
        taxamtoncode = 0
        TotalTax = 0
        prevtotaltax = 0


        ' pmsTaxPlan is a local with no initial value, so the taxplan table is read from the
        ' database on each call.
        If pmsTaxPlan Is Nothing Then
            pmsTaxPlan = New DataTable
            pmsTaxPlan.TableName = "pmsTaxPlan"
            pmsTaxPlan = pmsFillDataTable("select * from taxplan", ADOStrcnn)
        End If

        If pmsTaxPlan.Rows.Count = 0 Then
            pmsTaxPlan.Clear()
            pmsTaxPlan = New DataTable
            pmsTaxPlan.TableName = "pmsTaxPlan"
            pmsTaxPlan = pmsFillDataTable("select * from taxplan", ADOStrcnn)
        End If


        Dim dt As New DataTable


        ' Components are taken in orderby order. The order matters because later components use
        ' the running totals of earlier ones. A plan name not found here triggers one reload and a
        ' second lookup.
        Dim drr() As DataRow = pmsTaxPlan.Select("taxname='" & TaxPlan1.Trim().Replace("'", "''") & "'", "orderby")
        If drr.Length = 0 Then
            pmsTaxPlan.Clear()
            pmsTaxPlan = New DataTable
            pmsTaxPlan.TableName = "pmsTaxPlan"
            pmsTaxPlan = pmsFillDataTable("select * from taxplan", ADOStrcnn)
            drr = pmsTaxPlan.Select("taxname='" & TaxPlan1.Trim().Replace("'", "''") & "'", "orderby")
        End If


        If drr.Length < 0 Then Return 0


        ' With an account given, the function returns 0 at once unless at least one component of
        ' the plan posts to that account. lessperonamt only serves as a counter here and is
        ' overwritten inside the loop.
        If acname > 0 Then
            'CHECK IF ANY ENTRY HAVE ALREADY BEEN MADE FOR THAT ACCOUNT
            lessperonamt = 0
            If drr.Length > 0 Then
                For KOAC = 0 To drr.Length - 1
                    If drr(KOAC)("account") = acname Then lessperonamt = lessperonamt + 1
                Next
            End If
            If lessperonamt = 0 Then Return 0
        End If

        ' Actualrate replaces Rate1 only when some component of the plan has schemewisetaxplan
        ' above 0.
        If Actualrate > 0 Then
            Dim llloop As Boolean = False
            If drr.Length > 0 Then
                For UATTT = 0 To drr.Length - 1

                    If drr(UATTT)("schemewisetaxplan") > 0 Then
                        llloop = True
                        Exit For
                    End If
                Next
            End If
            If llloop = True Then Rate1 = Actualrate

        End If



        listvalue.Clear()
        taxin = 0

        For i = 0 To drr.Length - 1

            taxin = drr(i)("TaxInQty")
            taxsurcharge = drr(i)("taxsur")
            taxonnetrate = drr(i)("afterbefore")
            taxonrate = drr(i)("taxonrate")
            taxonfree = drr(i)("taxonfree")
            calculateon = drr(i)("calculateon")
            lessperonamt = drr(i)("LessPerOnAmt")
            ' taxonrate 1 taxes rate times quantity and keeps a discount amount. Value 2 taxes MRP
            ' times quantity with no discount. Value 3 backs the tax out of MRP: at 5 percent with
            ' MRP 105 and quantity 2, the base is 100/105*105*2 = 200. taxonfree adds the free
            ' quantity to the quantity.
            If taxonrate = 1 Then

                If taxonfree = 0 Then
                    TaxableAmt1 = Rate1 * Qty1
                    AmtOfQty1 = Rate1 * Qty1
                Else
                    TaxableAmt1 = Rate1 * (Qty1 + Free1)
                    AmtOfQty1 = Rate1 * (Qty1 + Free1)
                End If

                If ddd > 0 Then
                    AmtAfterDis1 = ddd
                Else
                    ' AmtAfterDis1 holds the discount amount, which is later subtracted from the
                    ' base. For rate 50, quantity 10 and 10 percent, it is 500*10/100 = 50. A
                    ' non-zero ddd replaces the percentage, and RsDis is added on top.
                    AmtAfterDis1 = Format(AmtOfQty1 * Dis1 / 100, "#########0.00")
                End If
                If RsDis > 0 Then AmtAfterDis1 = AmtAfterDis1 + RsDis
            ElseIf taxonrate = 2 Then

                If taxonfree = 0 Then
                    TaxableAmt1 = Mrp1 * Qty1
                Else
                    TaxableAmt1 = Mrp1 * (Qty1 + Free1)
                End If
                AmtAfterDis1 = 0
            ElseIf taxonrate = 3 Then
                If taxonfree = 0 Then
                    TaxableAmt1 = (100 / (100 + Val(drr(i)("percent")))) * Mrp1 * Qty1
                Else
                    TaxableAmt1 = (100 / (100 + Val(drr(i)("percent")))) * Mrp1 * (Qty1 + Free1)
                End If
                AmtAfterDis1 = 0
            End If

            ' calculateon 2 taxes the plain base. Value 3 with taxsur 1 adds the total tax
            ' recorded before earlier calculateon 3 components. Value 3 with taxsur 2 taxes that
            ' total alone. Any other value adds the running TotalTax, so after a 5 percent
            ' component on 1000 the next one is taxed on 1050.
            If calculateon = 2 Then
                TaxableAmt1 = TaxableAmt1
            ElseIf calculateon = 3 And taxsurcharge = 1 Then
                TaxableAmt1 = TaxableAmt1 + prevtotaltax
            ElseIf calculateon = 3 And taxsurcharge = 2 Then
                TaxableAmt1 = prevtotaltax
            Else
                TaxableAmt1 = TaxableAmt1 + TotalTax
            End If
            ' LessPerOnAmt cuts the base by a percentage, so 1000 with 20 becomes 800.
            If lessperonamt <> 0 Then TaxableAmt1 = TaxableAmt1 - ((TaxableAmt1 * lessperonamt) / 100)

            If taxonrate = 1 Then
                If Addl <> 0 Then TaxableAmt1 = TaxableAmt1 + (Addl * Qty1)
            End If

            If taxonamt > 0 Then

                AmtAfterDis1 = AmtAfterDis1 - AmtAfterDis1 * taxonamt / 100
            End If

            tax = 0
            taxamt = 0
            ' KotAmt is added to the base of every component.
            If KotAmt > 0 Then
                subtrahend1 = TaxableAmt1 + KotAmt
                dumtax3 = subtrahend1
            Else
                subtrahend1 = TaxableAmt1
                dumtax3 = subtrahend1
            End If
            ' For taxsur 2 the base is replaced by tax already charged. calculateon 2 uses the tax
            ' total fixed at the first component that produced one, 3 uses prevtotaltax, and
            ' anything else uses TotTax.
            If drr(i)("taxsur") = 2 Then


                If calculateon = 2 Then
                    dumtax3 = taxamtoncode
                ElseIf calculateon = 3 Then
                    dumtax3 = prevtotaltax
                Else
                    dumtax3 = TotTax
                End If
            End If

            ' afterbefore 1 subtracts the discount amount before applying the percent: base 1000,
            ' discount 50 and 12 percent give 114. Other values apply the percent without the
            ' discount.
            If drr(i)("afterbefore") = 1 Then
                ' A taxsur 3 component adds to nettaxamt and subtracts from subtrahend1 only.
                ' taxamt stays 0 for it, so it adds nothing to the return value, the account total
                ' or its TaxDetails amount.
                If drr(i)("taxsur") = 3 Then
                    'CALCULATE TAX ON NET
                    tax = TotTax - tax + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                    nettaxamt = nettaxamt + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                    subtrahend1 = subtrahend1 - (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                Else
                    ' A non-zero TaxInQty charges a fixed amount per unit and ignores the percent:
                    ' 10 units at 2 gives 20.
                    If Val(CStr(taxin)) = 0 Then
                        TotTax = TotTax - tax + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)

                        ' TotalTax is kept at six decimals, while listvalue keeps the unrounded
                        ' amount for the final two-decimal sum.
                        TotalTax += Val(Format(((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100, "########0.000000"))
                        taxamt = ((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100

                        LoTaxableAmt = dumtax3 - AmtAfterDis1

                        listvalue.Add(taxamt)

                        subtrahend1 = subtrahend1 + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                    Else
                        TotTax = TotTax - tax + (Qty1 * drr(i)("TAXINQTY"))

                        TotalTax += Qty1 * drr(i)("TAXINQTY")
                        taxamt = Qty1 * drr(i)("TAXINQTY")
                        listvalue.Add(taxamt)
                        subtrahend1 = subtrahend1 + (Qty1 * drr(i)("TAXINQTY"))
                    End If

                End If
            Else
                If drr(i)("taxsur") = 3 Then
                    'CALCULATE TAX ON NET
                    tax = TotTax - tax + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)

                    nettaxamt = nettaxamt + (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                    subtrahend1 = subtrahend1 - (((dumtax3 - AmtAfterDis1) * drr(i)("percent")) / 100)
                    LoTaxableAmt = dumtax3 - AmtAfterDis1

                Else
                    If Val(CStr(taxin)) = 0 Then
                        TotTax = TotTax - tax + (((dumtax3) * drr(i)("percent")) / 100)
                        TotalTax += Val(Format(((dumtax3) * drr(i)("percent")) / 100, "########0.000000"))

                        taxamt = ((dumtax3) * drr(i)("percent")) / 100
                        LoTaxableAmt = dumtax3
                        listvalue.Add(taxamt)
                        subtrahend1 = subtrahend1 + (((dumtax3) * drr(i)("percent")) / 100)

                    Else
                        TotTax = TotTax - tax + (Qty1 * drr(i)("TAXINQTY"))
                        TotalTax += Qty1 * drr(i)("TAXINQTY")
                        taxamt = Qty1 * drr(i)("TAXINQTY")
                        listvalue.Add(taxamt)
                        subtrahend1 = subtrahend1 + (Qty1 * drr(i)("TAXINQTY"))

                    End If
                End If
            End If
            ' taxamtoncode is set from TotalTax until that total first becomes non-zero, and it
            ' keeps that value afterwards.
            If taxamtoncode = 0 Then taxamtoncode = TotalTax
            ' calculateon 3 components do not move prevtotaltax, so consecutive ones share the
            ' same earlier total.
            If calculateon <> 3 Then prevtotaltax = TotalTax
            If drr(i)("taxsur") = 1 Then
                dumtax3 = subtrahend1
            ElseIf drr(i)("taxsur") = 3 Then
                dumtax3 = subtrahend1
            End If

            ' Only components whose account equals acname feed the account-specific result.
            If drr(i)("account") = acname Then
                LoTaxAmt3 = LoTaxAmt3 + taxamt
            End If
            TotalTax = Val(Format(TotalTax, "#########0.000000"))
            ' Each entry is plan;account;percent;taxable amount;tax to two decimals, and entries
            ' are joined with "|PMS|".
            If LoTaxdetails = "" Then
                LoTaxdetails = TaxPlan1 & ";" & drr(i)("account").ToString & ";" & drr(i)("percent").ToString & ";" & LoTaxableAmt.ToString & ";" & Format(taxamt, "########0.00")
            Else
                LoTaxdetails = LoTaxdetails & "|PMS|" & TaxPlan1 & ";" & drr(i)("account").ToString & ";" & drr(i)("percent").ToString & ";" & LoTaxableAmt.ToString & ";" & Format(taxamt, "########0.00")
            End If

        Next
        TaxDetails = LoTaxdetails


        Dim tottaxamt As Double
        ' With an account given, the result is that account's unrounded tax sum. Otherwise each
        ' component is rounded to two decimals before summing, so 12.344 and 7.121 give 12.34 +
        ' 7.12 = 19.46.
        If acname > 0 Then
            TaxCal_NET = Val(LoTaxAmt3)
        Else
            Dim loloop As Integer
            For loloop = 0 To listvalue.Count - 1
                tottaxamt = tottaxamt + Val(Format(Val(listvalue(loloop)), "########0.00"))
            Next
            TaxCal_NET = tottaxamt
        End If
    End Function

    ''' <summary>
    ''' The query fills a new DataTable through OleDb. On any exception the table is returned as it
    ''' stands, usually empty, so callers see an empty result and no error, which TaxCal_NET meets
    ''' by reloading.
    ''' </summary>
    Function pmsFillDataTable(ByVal Query As String, ByVal ConnectionString As String) As DataTable
        Dim DTable As New DataTable
        Try
            Dim dadapter = New OleDbDataAdapter
            dadapter = New OleDbDataAdapter(Query, ConnectionString)
            dadapter.Fill(DTable)
            dadapter.Dispose()
            Return DTable
        Catch ex As Exception
            Return DTable

        End Try

    End Function

End Class
