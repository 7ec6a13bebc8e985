' Exports one sales invoice, with the sales-return lines linked to it, as a CSV, TXT or XML file.
' The file goes to the INVPATH folder or to a default upload folder. dm_CreateInvoiceFile reads
' all lines with one UNION query on G_Con. Each row becomes a comma-separated T line in sBody and,
' for XML, a row of the DataTable dt. For CSV and TXT an H header line from the first row comes
' first, and an F footer of totals from the sale table comes last. After the Try block at most one
' file is written for the chosen type, and con is closed on both the normal and the error path.
Imports System.IO

Partial Public Class clsInvoiceIE
    ''' <summary>
    ''' ConvtType picks the output. "CSV" and "TXT" write the same comma-separated text under
    ''' different extensions, and "XML" writes dt. Any other value still runs both queries and
    ''' builds the text but writes no file. Nothing is returned; a failure shows a message box
    ''' instead.
    ''' </summary>
    Public Sub dm_CreateInvoiceFile(ByVal invno As String, ByVal ConvtType As String)
        Dim BaseSchemeQty As String, BaseSchemeFreeQty As String, InvoicePODate As String, VendorInvdate As String
        Dim VendorInvno As Object, InvoicePONum As Object, InvoiceSupplierID As Object, NetInvoiceAmount As Object
        Dim PartyGSTIN As Object, partyadd As Object, partycity As Object, partystatecode As Object
        Dim Taxname As String
        ' These Object variables hold one row's values. They are set to Nothing at the end of each
        ' pass of the loop, so a value one row leaves unassigned does not carry into the next.
        Dim InvoiceDetailStatus, SupplierPartID, UPC, BuyerPartID, ProductDescription, salespack, MRP, BatchNumber As Object
        Dim Quantity, FreeQuantity, ProductUnitCost, Rate2, GrossAmount, ItemPercent, ItemAbsolute, AddlScheme As Object
        Dim SplCostDiscount, AddlDiscount, TaxDetailFreeText1, Reason, Taxonrate, TaxPercent, TaxAmount As Object
        Dim UNCDiscount, ShipToID, ShipToCode, FreightAmount, ItemFreeText1, BaseSchemeQty1, BaseSchemeFreeQty2 As Object
        Dim Remarks, CompanyName, hsnno As Object
        Dim rs3 As New ADODB.Recordset, rsSP As New ADODB.Recordset
        Dim strFilePath As String = ""
        Dim sBody As String = ""
        Dim StrCMPname As String = ""
        Dim dt As New DataTable
        ' Gives dt the column layout that each XML row fills by index 0 to 41. Every dr(n) below
        ' must follow the column order set by dmPrepareInvoiceDatatableSchema.
        dt = dmPrepareInvoiceDatatableSchema(dt)
        Dim dr As DataRow
        Dim m As clsMapping = New clsMapping
        Dim invpath As String = m.dmGetFileSetting("INVPATH", con)
        ' A blank or all-space INVPATH setting falls back to PMS-IE\Upload under the application
        ' folder. A backslash is appended in both cases before the file name is added.
        If Not invpath.Trim = "" Then
            strFilePath = invpath.Trim & "\"
        Else
            strFilePath = Application.StartupPath & "\PMS-IE\Upload\"
        End If

        ' con serves the company-name query and is closed again at the end of the method or in the
        ' Catch block.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        sBody = ""
        ' Single quotes are doubled so the invoice number cannot end the quoted SQL literal. Both
        ' queries use this value. The file name built at the end uses invno without "/" or "\".
        Dim safeInvno As String = Replace(invno, "'", "''")
        Dim fileInvno As String = Replace(Replace(invno, "/", "", 1, -1, CompareMethod.Binary), "\", "", 1, -1, CompareMethod.Binary)

        Try
            Dim strSQL3 As String
            Dim tmpDtComp As DataTable = New DataTable
            ' Only the first company row is used; its name goes into every T line and XML column
            ' 40. With no company row, tmpCompName stays empty.
            strSQL3 = "SELECT [name] AS CMP FROM company"
            Dim tmpCompName As String = ""
            tmpDtComp = as_TableDataListInDataTable(strSQL3, con)
            If tmpDtComp.Rows.Count > 0 Then
                tmpCompName = tmpDtComp.Rows(0)(0).ToString
            End If

            ' The UNION adds returned items linked by creditno to this invoice number. Column
            ' names come from the first SELECT, so the second part's aliases do not rename
            ' anything. UNION merges rows that match in every column, such as the rows of one tax plan's
            ' components; LinePos keeps two equal item lines apart. Inner joins drop any
            ' item line with no stock row for its batch and product. The LEFT JOIN keeps products
            ' that have no company party.
            strSQL3 = "SELECT taxplan.taxname, party.pname as PARTY, party.bstno as GSTIN, party.address1 as [Address], party.city as City, party.statecode as StateCode," & _
                      " sale.invno AS BillNumber, sale.invdate AS BillDate, sale.challanno AS ChallanNumber, sale.challandate AS ChallanDate, sale.duedate AS PaymentDueDate, sale.remarks AS Remarks," & _
                      " party.pcode AS BuyerID, product.pno AS UPC, product.pno1 AS SupplierProductCode, product.pname AS SupplierProductName," & _
                      " product.pack1 AS SupplierProductPack1, product.pack2 AS SupplierProductPack2, product.ProdPack as HSNNo," & _
                      " saledetail.pno1 AS BuyerProductCode, saledetail.mrp AS MRP, saledetail.batchno AS Batch, saledetail.quantity AS Quantity," & _
                      " saledetail.freequantity AS FreeQuantity, saledetail.rate AS Rate, saledetail.orgrate, saledetail.amount AS Amount, saledetail.discountper AS Discount," & _
                      " saledetail.discount AS DiscountAmount, saledetail.scheme AS AddlScheme, saledetail.discountrs AS AddlDiscount, saledetail.scheme AS BaseSchemeQuantity," & _
                      " saledetail.scheme AS BaseSchemeFreeQuantity, ' ' AS Reason, '0' AS Rate2, taxplan.TaxOnRate AS Taxonrate, taxplan.reimbursable AS Reimbursable," & _
                      " taxplan.taxsur AS Taxsur, taxplan.percent AS TaxplanPercent, stock.expdate AS Expiry, PCOM.pname AS CompanyName," & _
                      "sale.gross as NetInvoiceAmount, saledetail.productpos AS LinePos" & _
                      " FROM (((((saledetail INNER JOIN sale" & _
                      " ON saledetail.invno = sale.invno) INNER JOIN party" & _
                      " ON sale.pcode = party.pcode) INNER JOIN product" & _
                      " ON saledetail.pno1 = product.pno1) INNER JOIN taxplan" & _
                      " ON saledetail.taxper = taxplan.taxname) INNER JOIN stock" & _
                      " ON (saledetail.batchno = stock.batchno) AND (saledetail.pno1 = stock.pno1))" & _
                      " LEFT JOIN party AS PCOM ON product.company = PCOM.pcode WHERE (((sale.invno)='" & safeInvno & "'))" & _
                      " UNION SELECT taxplan.taxname, party.pname as PARTY, party.bstno as GSTIN, party.address1 as [Address], party.city as City, party.statecode as StateCode," & _
                      " sale.invno AS BillNumber, sale.invdate AS BillDate, sale.challanno AS ChallanNumber, sale.challandate AS ChallanDate," & _
                      " sale.duedate AS PaymentDueDate, sale.remarks AS Remarks, party.pcode AS BuyerID, product.pno AS UPC, product.pno1 AS SupplierProductCode," & _
                      " product.pname AS SupplierProductName, product.pack1 AS SupplierProductPack1, product.pack2 AS SupplierProductPack2," & _
                      " product.ProdPack as HSNNo, salesreturndetail.pno1 AS BuyerProductCode," & _
                      " salesreturndetail.mrp AS MRP, salesreturndetail.batchno AS Batch, salesreturndetail.quantity AS Quantity," & _
                      " salesreturndetail.quantityfree AS FreeQuantity, salesreturndetail.rate1 AS Rate,0 as orgrate, salesreturndetail.amount AS Amount," & _
                      " salesreturndetail.discountper AS Discount, salesreturndetail.discount AS DiscountAmount, salesreturndetail.scheme AS AddlScheme," & _
                      " '0' AS AddlDiscount, salesreturndetail.scheme AS BaseSchemeQuantity, salesreturndetail.scheme AS BaseSchemeFreeQuantity," & _
                      " salesreturndetail.status AS Reasion, salesreturndetail.rate2 AS Rate2, taxplan.TaxOnRate AS Taxonrate," & _
                      " taxplan.reimbursable AS Reimbursable, taxplan.taxsur AS Taxsur, taxplan.percent AS TaxplanPercent, salesreturndetail.expdate AS Expiry," & _
                      " PCOM.pname as CompanyName,sale.gross as NetInvoiceAmount, 0 AS LinePos" & _
                      " FROM (((((salesreturndetail INNER JOIN sale" & _
                      " ON salesreturndetail.creditno = sale.invno) INNER JOIN party" & _
                      " ON sale.pcode = party.pcode) INNER JOIN product" & _
                      " ON salesreturndetail.pno1 = product.pno1) INNER JOIN taxplan" & _
                      " ON salesreturndetail.taxtype = taxplan.taxname) INNER JOIN stock" & _
                      " ON (salesreturndetail.batchno = stock.batchno) AND (salesreturndetail.pno1 = stock.pno1))" & _
                      " LEFT JOIN party AS PCOM ON product.company = PCOM.pcode WHERE (((sale.invno)='" & safeInvno & "'))"
            ' A static cursor is opened so that RecordCount reports the real number of rows; a
            ' forward-only ADO cursor reports -1, which would skip the whole block.
            rs3.Open(strSQL3, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If rs3.RecordCount > 0 Then
                ' For CSV and TXT the header values are read once, from the first row, with
                ' ddMMyyyy dates. For XML they are read again inside the loop for every row, with
                ' yyyy-MM-dd dates, because each XML row carries its own copy.
                If Not ConvtType = "XML" Then
                    If Not IsDBNull(rs3.Fields("BillNumber").Value) Then
                        VendorInvno = rs3.Fields("BillNumber").Value
                    Else
                        VendorInvno = ""
                    End If
                    'InvoiceSupplierID 
                    If Not IsDBNull(rs3.Fields("BuyerID").Value) Then
                        InvoiceSupplierID = rs3.Fields("BuyerID").Value
                    Else
                        InvoiceSupplierID = 0
                    End If

                    If Not IsDBNull(rs3.Fields("GSTIN").Value) Then
                        PartyGSTIN = rs3.Fields("GSTIN").Value
                    Else
                        PartyGSTIN = ""
                    End If

                    'InvoiceDate
                    If Not IsDBNull(rs3.Fields("BillDate").Value) Then
                        ' If BillDate is null, VendorInvdate stays unassigned, so the header's
                        ' date field is empty and a missing challan date also falls back to empty.
                        VendorInvdate = Format(CDate(rs3.Fields("BillDate").Value), "ddMMyyyy").ToString
                    End If

                    ' ''PONumber 
                    If Not IsDBNull(rs3.Fields("ChallanNumber").Value) Then
                        InvoicePONum = rs3.Fields("ChallanNumber").Value
                    Else
                        InvoicePONum = ""
                    End If

                    'PODate
                    If Not IsDBNull(rs3.Fields("ChallanDate").Value) Then
                        InvoicePODate = Format((rs3.Fields("ChallanDate").Value), "ddMMyyyy").ToString
                    Else
                        ' A missing challan date falls back to the invoice date, which is why
                        ' BillDate is read before ChallanDate.
                        InvoicePODate = VendorInvdate
                    End If

                    If Not IsDBNull(rs3.Fields("Address").Value) Then
                        partyadd = rs3.Fields("Address").Value
                    Else
                        partyadd = ""
                    End If

                    If Not IsDBNull(rs3.Fields("City").Value) Then
                        partycity = rs3.Fields("City").Value
                    Else
                        partycity = ""
                    End If

                    If Not IsDBNull(rs3.Fields("StateCode").Value) Then
                        partystatecode = rs3.Fields("StateCode").Value
                    Else
                        partystatecode = ""
                    End If
                End If

                ' The header is built whenever at least one row came back, even for XML, where
                ' these values are still unset; that text is then never written. The run of empty
                ' fields after the state code pads the header line. Every later T and F line is
                ' appended only through the sBody <> "" checks, so they appear only after this
                ' header.
                sBody = "H," & LTrim(RTrim(VendorInvno)) & "," & VendorInvdate & "," & _
                        InvoicePONum & "," & InvoicePODate & _
                        "," & Val(InvoiceSupplierID) & "," & LTrim(RTrim(PartyGSTIN)) & _
                        "," & LTrim(RTrim(partyadd)) & "," & _
                        LTrim(RTrim(partycity)) & "," & partystatecode & ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

                ' Each row is either a sale item or a returned item. It yields one T line and, for
                ' XML, one DataRow, in the order the query returns them.
                Do While Not rs3.EOF
                    Dim ExpDate, PaymentDueDate As Object
                    ExpDate = New Object
                    PaymentDueDate = New Object
                    If ConvtType = "XML" Then
                        If Not IsDBNull(rs3.Fields("BillNumber").Value) Then
                            VendorInvno = rs3.Fields("BillNumber").Value
                        Else
                            VendorInvno = ""
                        End If
                        'InvoiceSupplierID 
                        If Not IsDBNull(rs3.Fields("BuyerID").Value) Then
                            InvoiceSupplierID = rs3.Fields("BuyerID").Value
                        Else
                            InvoiceSupplierID = 0
                        End If

                        If Not IsDBNull(rs3.Fields("GSTIN").Value) Then
                            PartyGSTIN = rs3.Fields("GSTIN").Value
                        Else
                            PartyGSTIN = ""
                        End If

                        'InvoiceDate
                        If Not IsDBNull(rs3.Fields("BillDate").Value) Then
                            VendorInvdate = Format(CDate(rs3.Fields("BillDate").Value), "yyyy-MM-dd")
                        End If

                        ' ''PONumber 
                        If Not IsDBNull(rs3.Fields("ChallanNumber").Value) Then
                            InvoicePONum = rs3.Fields("ChallanNumber").Value
                        Else
                            InvoicePONum = ""
                        End If

                        ''PODate
                        If Not IsDBNull(rs3.Fields("ChallanDate").Value) Then
                            InvoicePODate = Format((rs3.Fields("ChallanDate").Value), "yyyy-MM-dd")
                        Else
                            InvoicePODate = VendorInvdate
                        End If

                        If Not IsDBNull(rs3.Fields("Address").Value) Then
                            partyadd = rs3.Fields("Address").Value
                        Else
                            partyadd = ""
                        End If

                        If Not IsDBNull(rs3.Fields("City").Value) Then
                            partycity = rs3.Fields("City").Value
                        Else
                            partycity = ""
                        End If

                        If Not IsDBNull(rs3.Fields("StateCode").Value) Then
                            partystatecode = rs3.Fields("StateCode").Value
                        Else
                            partystatecode = ""
                        End If

                    End If

                    ' Reason defaults to 0 and gets a value only for a returned item with status
                    ' P. Sale rows carry a single space in the Reason column, so after trimming
                    ' they go to the Else branch below. Return rows carry their status there.
                    Reason = 0
                    If Not IsDBNull(rs3.Fields("Reason").Value) AndAlso Not LTrim(RTrim(rs3.Fields("Reason").Value)) = "" Then
                        ' Return status maps to the detail status F to S, B to B, E to E, P to D
                        ' and A to A, and anything else to empty. Return rows always have orgrate
                        ' 0 from the second SELECT, so in practice their unit cost is the return
                        ' rate (rate1).
                        Select Case CStr(rs3.Fields("Reason").Value)
                            Case "F"
                                InvoiceDetailStatus = "S"
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ProductUnitCost = Val(rs3.Fields("Rate").Value)
                                Else
                                    ProductUnitCost = 0
                                End If
                                If Not IsDBNull(rs3.Fields("orgrate").Value) AndAlso Val(rs3.Fields("orgrate").Value) > 0 Then
                                    ProductUnitCost = Val(rs3.Fields("orgrate").Value)
                                End If
                            Case "B"
                                InvoiceDetailStatus = "B"
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ProductUnitCost = Val(rs3.Fields("Rate").Value)
                                Else
                                    ProductUnitCost = 0
                                End If
                                If Not IsDBNull(rs3.Fields("orgrate").Value) AndAlso Val(rs3.Fields("orgrate").Value) > 0 Then
                                    ProductUnitCost = Val(rs3.Fields("orgrate").Value)
                                End If
                            Case "E"
                                InvoiceDetailStatus = "E"
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ProductUnitCost = Val(rs3.Fields("Rate").Value)
                                Else
                                    ProductUnitCost = 0
                                End If
                                If Not IsDBNull(rs3.Fields("orgrate").Value) AndAlso Val(rs3.Fields("orgrate").Value) > 0 Then
                                    ProductUnitCost = Val(rs3.Fields("orgrate").Value)
                                End If
                            Case "P"
                                InvoiceDetailStatus = "D"
                                If Not IsDBNull(rs3.Fields("Quantity").Value) Then
                                    Quantity = Val(rs3.Fields("Quantity").Value)
                                Else
                                    Quantity = 0
                                End If
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ProductUnitCost = Val(rs3.Fields("Rate").Value)
                                Else
                                    ProductUnitCost = 0
                                End If
                                If Not IsDBNull(rs3.Fields("orgrate").Value) AndAlso Val(rs3.Fields("orgrate").Value) > 0 Then
                                    ProductUnitCost = Val(rs3.Fields("orgrate").Value)
                                End If
                                If Not IsDBNull(rs3.Fields("Rate2").Value) Then
                                    Rate2 = Val(rs3.Fields("Rate2").Value)
                                Else
                                    Rate2 = 0
                                End If
                                ' Example: Rate2 12.5 and Quantity 4 give the text "50.00", which
                                ' Val(Reason) later writes as 50. Quantity is read here because it
                                ' is needed before the general Quantity read further down.
                                Reason = Format(Val((Rate2 * Quantity)), "########0.00")
                            Case "A"
                                InvoiceDetailStatus = "A"
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ' In this case and the Case Else, Rate is taken as stored,
                                    ' without Val and without the orgrate check.
                                    ProductUnitCost = rs3.Fields("Rate").Value
                                Else
                                    ProductUnitCost = 0
                                End If
                            Case Else
                                InvoiceDetailStatus = ""
                                If Not IsDBNull(rs3.Fields("Rate").Value) Then
                                    ProductUnitCost = rs3.Fields("Rate").Value
                                Else
                                    ProductUnitCost = 0
                                End If
                        End Select

                    Else
                        ' Sale items and returns with a blank or null status come here. An orgrate
                        ' above 0 replaces Rate: Rate 90 with orgrate 100 exports 100, while
                        ' orgrate 0 keeps 90.
                        InvoiceDetailStatus = ""
                        If Not IsDBNull(rs3.Fields("Rate").Value) Then
                            ProductUnitCost = rs3.Fields("Rate").Value
                        Else
                            ProductUnitCost = 0
                        End If
                        If Not IsDBNull(rs3.Fields("orgrate").Value) Then
                            If rs3.Fields("orgrate").Value > 0 Then
                                ProductUnitCost = Val(rs3.Fields("orgrate").Value)
                            End If

                        End If
                    End If

                    'SupplierPartID 
                    If Not IsDBNull(rs3.Fields("BuyerProductCode").Value) Then
                        ' SupplierPartID takes the detail row's product code and BuyerPartID takes
                        ' product.pno1. The join matches them on pno1, so both hold the same code.
                        ' Val later writes only the numeric start, so "12AB" is written as 12 and
                        ' a code starting with a letter as 0.
                        SupplierPartID = rs3.Fields("BuyerProductCode").Value
                    Else
                        SupplierPartID = ""
                    End If

                    'UPC
                    If Not IsDBNull(rs3.Fields("UPC").Value) Then
                        UPC = rs3.Fields("UPC").Value
                    Else
                        UPC = ""
                    End If

                    'BuyerPartID
                    If Not IsDBNull(rs3.Fields("SupplierProductCode").Value) Then
                        BuyerPartID = rs3.Fields("SupplierProductCode").Value
                    Else
                        BuyerPartID = ""
                    End If

                    'ProductDescription 
                    If Not IsDBNull(rs3.Fields("SupplierProductName").Value) Then
                        ProductDescription = rs3.Fields("SupplierProductName").Value
                    Else
                        ProductDescription = ""
                    End If

                    'salespack   
                    If Not IsDBNull(rs3.Fields("SupplierProductPack1").Value) And Not IsDBNull(rs3.Fields("SupplierProductPack2").Value) Then
                        ' The two packs are joined with "x", so pack1 10 and pack2 15 give
                        ' "10x15". If either is null the pack is empty.
                        salespack = rs3.Fields("SupplierProductPack1").Value & "x" & rs3.Fields("SupplierProductPack2").Value
                    Else
                        salespack = ""
                    End If

                    'hsnno   
                    If Not IsDBNull(rs3.Fields("HSNNo").Value) Then
                        hsnno = rs3.Fields("HSNNo").Value
                    Else
                        hsnno = ""
                    End If

                    'MRP 
                    If Not IsDBNull(rs3.Fields("MRP").Value) Then
                        ' MRP falls back to 0 and is later written through Val, so only its
                        ' numeric part reaches the file.
                        MRP = rs3.Fields("MRP").Value
                    Else
                        MRP = 0
                    End If
                    'BatchNumber 
                    If Not IsDBNull(rs3.Fields("Batch").Value) Then
                        BatchNumber = rs3.Fields("Batch").Value
                    Else
                        BatchNumber = ""
                    End If
                    'ExpDate 
                    If Not IsDBNull(rs3.Fields("Expiry").Value) Then
                        ' Expiry is kept as ddMMyyyy text for the T line; the XML branch turns
                        ' this text back into a date.
                        ExpDate = Format(rs3.Fields("Expiry").Value, "ddMMyyyy").ToString
                    Else
                        ExpDate = DBNull.Value
                    End If

                    'Quantity
                    If Not IsDBNull(rs3.Fields("Quantity").Value) Then
                        ' This read overwrites the Quantity set in the P case with the same field,
                        ' so both paths end with the raw value here.
                        Quantity = rs3.Fields("Quantity").Value
                    Else
                        Quantity = 0
                    End If

                    'FreeQuantity 
                    If Not IsDBNull(rs3.Fields("FreeQuantity").Value) Then
                        FreeQuantity = rs3.Fields("FreeQuantity").Value
                    Else
                        FreeQuantity = 0
                    End If

                    'GrossAmount
                    If Not IsDBNull(rs3.Fields("Amount").Value) Then
                        ' The stored line amount is exported as it is; it is not recomputed from
                        ' quantity and unit cost.
                        GrossAmount = rs3.Fields("Amount").Value
                    Else
                        GrossAmount = 0
                    End If

                    'ItemPercent
                    If Not IsDBNull(rs3.Fields("Discount").Value) Then
                        ItemPercent = rs3.Fields("Discount").Value
                    Else
                        ItemPercent = 0
                    End If

                    'ItemAbsolute
                    If Not IsDBNull(rs3.Fields("DiscountAmount").Value) Then
                        ItemAbsolute = rs3.Fields("DiscountAmount").Value
                    Else
                        ItemAbsolute = 0
                    End If

                    If Not IsDBNull(rs3.Fields("AddlScheme").Value) Then
                        AddlScheme = rs3.Fields("AddlScheme").Value
                    Else
                        AddlScheme = 0
                    End If

                    ' The party code and name are read again on every row. StrCMPname from the
                    ' last row is what names the output file.
                    If Not IsDBNull(rs3.Fields("BuyerID").Value) Then
                        InvoiceSupplierID = rs3.Fields("BuyerID").Value
                    Else
                        InvoiceSupplierID = 0
                    End If

                    If Not IsDBNull(rs3.Fields("PARTY").Value) Then
                        StrCMPname = rs3.Fields("PARTY").Value
                    Else
                        StrCMPname = ""
                    End If

                    'SplCostDiscount
                    SplCostDiscount = 0

                    ' Return rows always carry the literal '0' here, because the second SELECT
                    ' gives no real column for AddlDiscount.
                    If Not IsDBNull(rs3.Fields("AddlDiscount").Value) Then
                        AddlDiscount = rs3.Fields("AddlDiscount").Value
                    Else
                        AddlDiscount = 0
                    End If

                    'TaxDetailFreeText1
                    TaxDetailFreeText1 = 0

                    ' Only TaxOnRate 3 gives True; 1 and every other value give False. In the T
                    ' line the Boolean is written as the text True or False.
                    If rs3.Fields("Taxonrate").Value = 3 Then
                        Taxonrate = True
                    ElseIf rs3.Fields("Taxonrate").Value = 1 Then
                        Taxonrate = False
                    Else
                        Taxonrate = False
                    End If

                    ' With reimbursable 0 and TaxOnRate 2 or 3, ",MRP" follows the percent, so 12
                    ' becomes "12,MRP". In the T line that comma puts MRP in a field of its own
                    ' after the percent.
                    If rs3.Fields("reimbursable").Value = 0 Then
                        If rs3.Fields("Taxonrate").Value = 3 Or rs3.Fields("Taxonrate").Value = 2 Then
                            TaxPercent = CStr(rs3.Fields("TaxplanPercent").Value) & ",MRP"
                        Else
                            TaxPercent = CStr(rs3.Fields("TaxplanPercent").Value)
                        End If
                    Else
                        TaxPercent = CStr(rs3.Fields("TaxplanPercent").Value)
                    End If

                    'TaxAmount
                    If rs3.Fields("Taxsur").Value = 1 Then
                        If Not IsDBNull(rs3.Fields("TaxplanPercent").Value) Then
                            TaxAmount = rs3.Fields("TaxplanPercent").Value
                        Else
                            TaxAmount = 0
                        End If
                    Else
                        TaxAmount = 0
                    End If

                    'UNCDiscount 
                    UNCDiscount = 0

                    'ShipToID
                    ShipToID = 0

                    'ShipToCode 
                    ShipToCode = 0

                    'FreightAmount 
                    FreightAmount = 0

                    'ItemFreeText1
                    ItemFreeText1 = 0

                    ' Both scheme fields come from the same scheme text, split by position:
                    ' characters 1 to 2 give the base quantity and characters 3 to 4 the free
                    ' quantity. For example, "1001" gives 10 and 1 after Val. A null scheme gives
                    ' 0 for both.
                    If Not IsDBNull(rs3.Fields("BaseSchemeQuantity").Value) Then
                        BaseSchemeQty = rs3.Fields("BaseSchemeQuantity").Value
                    Else
                        BaseSchemeQty1 = 0
                    End If
                    If Not IsDBNull(rs3.Fields("BaseSchemeQuantity").Value) Then
                        BaseSchemeQty1 = Mid(BaseSchemeQty, 1, 2)
                    Else
                        BaseSchemeQty1 = 0
                    End If

                    If Not IsDBNull(rs3.Fields("BaseSchemeFreeQuantity").Value) Then
                        BaseSchemeFreeQty = rs3.Fields("BaseSchemeFreeQuantity").Value
                    Else
                        BaseSchemeFreeQty2 = 0
                    End If

                    If Not IsDBNull(rs3.Fields("BaseSchemeFreeQuantity").Value) Then
                        BaseSchemeFreeQty2 = Mid(BaseSchemeFreeQty, 3, 2)
                    Else
                        BaseSchemeFreeQty2 = 0
                    End If
                    'PaymentDueDate
                    If Not IsDBNull(rs3.Fields("PaymentDueDate").Value) Then
                        ' Due dates use yyyy-MM-dd in every mode, unlike the ddMMyyyy dates of the
                        ' text header and expiry.
                        PaymentDueDate = Format(rs3.Fields("PaymentDueDate").Value, "yyyy-MM-dd")
                    Else
                        PaymentDueDate = DBNull.Value
                    End If
                    'Remarks
                    If Not IsDBNull(rs3.Fields("Remarks").Value) Then
                        Remarks = rs3.Fields("Remarks").Value
                    Else
                        Remarks = ""
                    End If

                    If Not IsDBNull(rs3.Fields("CompanyName").Value) Then
                        CompanyName = rs3.Fields("CompanyName").Value
                    Else
                        CompanyName = ""
                    End If
                    ' NetInvoiceAmount is the sale's gross and so is the same on every row. When
                    ' it is null it is not assigned here and keeps the Nothing set at the end of
                    ' the previous pass.
                    If Not IsDBNull(rs3.Fields("NetInvoiceAmount").Value) Then NetInvoiceAmount = rs3.Fields("NetInvoiceAmount").Value

                    ' Taxname is not cleared at the end of the loop, so a null name would keep the
                    ' previous row's value.
                    If Not IsDBNull(rs3.Fields("taxname").Value) Then
                        Taxname = rs3.Fields("taxname").Value
                    End If
                    ' The T line holds the same values, in the same order, as XML columns 5 to 41,
                    ' with hsnno added between the pack and MRP. The literal 0 matches column 39,
                    ' and the own company name and tax name close the line.
                    If sBody <> "" Then
                        sBody = sBody & vbNewLine _
                                & "T," & InvoiceDetailStatus & "," & _
                                Val(SupplierPartID) & "," & _
                                UPC & "," & _
                                Val(BuyerPartID) & "," & _
                                ProductDescription & "," & salespack & "," & hsnno & "," & Val(MRP) & "," & _
                                BatchNumber & "," & ExpDate & "," & _
                                Val(Quantity) & "," & _
                                Val(FreeQuantity) & "," & Val(ProductUnitCost) & "," & Val(GrossAmount) & "," & _
                                Val(ItemPercent) & "," & Val(ItemAbsolute) & "," & _
                                AddlScheme & "," & Val(SplCostDiscount) & "," & Val(AddlDiscount) & _
                                "," & Val(TaxDetailFreeText1) & "," & Val(Reason) & "," & Taxonrate & "," & TaxPercent & "," & _
                                Val(TaxAmount) & "," & Val(UNCDiscount) & "," & Val(ShipToID) & "," & _
                                Val(ShipToCode) & "," & Val(FreightAmount) & "," & Val(ItemFreeText1) & "," & Val(BaseSchemeQty1) & _
                                "," & Val(BaseSchemeFreeQty2) & "," & PaymentDueDate & "," & _
                                Remarks & "," & CompanyName & "," & Val(NetInvoiceAmount) & ",0," & _
                                tmpCompName & "," & Taxname
                    End If
                    ' Only XML rows are stored in dt; for CSV and TXT the table stays empty and
                    ' unused.
                    If ConvtType = "XML" Then
                        dr = dt.NewRow()
                        dr(0) = VendorInvno
                        dr(1) = VendorInvdate
                        dr(2) = InvoicePONum
                        dr(3) = InvoicePODate
                        dr(4) = Val(InvoiceSupplierID)
                        dr(5) = InvoiceDetailStatus
                        dr(6) = Val(SupplierPartID)
                        dr(7) = UPC
                        dr(8) = Val(BuyerPartID)
                        dr(9) = ProductDescription
                        dr(10) = salespack
                        dr(11) = Val(MRP)
                        dr(12) = BatchNumber
                        ' The stored ddMMyyyy expiry is rebuilt as dd/MM/yyyy before it is parsed
                        ' as day/month/year whatever the current culture. A missing expiry
                        ' gives an empty string, so the column gets DBNull.
                        Dim dstr As String = ExpDate.ToString.Trim
                        dstr = Mid(dstr, 1, 2) & "/" & Mid(dstr, 3, 2) & "/" & Mid(dstr, 5, 4)
                        If ExpDate.ToString.Trim <> "" Then
                            dr(13) = DateTime.ParseExact(dstr, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            dr(13) = DBNull.Value
                        End If

                        dr(14) = Val(Quantity)
                        dr(15) = Val(FreeQuantity)
                        dr(16) = Val(ProductUnitCost)
                        dr(17) = Val(GrossAmount)
                        dr(18) = Val(ItemPercent)
                        dr(19) = Val(ItemAbsolute)
                        ' AddlScheme is stored as the raw scheme text, while the numeric columns
                        ' around it pass through Val.
                        dr(20) = AddlScheme
                        dr(21) = Val(SplCostDiscount)
                        dr(22) = Val(AddlDiscount)
                        dr(23) = Val(TaxDetailFreeText1)
                        dr(24) = Val(Reason)
                        dr(25) = Taxonrate
                        dr(26) = TaxPercent
                        dr(27) = Val(TaxAmount)
                        dr(28) = Val(UNCDiscount)
                        dr(29) = Val(ShipToID)
                        dr(30) = Val(ShipToCode)
                        dr(31) = Val(FreightAmount)
                        dr(32) = Val(ItemFreeText1)
                        dr(33) = Val(BaseSchemeQty1)
                        dr(34) = Val(BaseSchemeFreeQty2)
                        ' PaymentDueDate is either yyyy-MM-dd text or DBNull, and it is stored as
                        ' it is.
                        dr(35) = PaymentDueDate
                        dr(36) = Remarks
                        dr(37) = CompanyName
                        dr(38) = Val(NetInvoiceAmount)
                        dr(39) = 0
                        dr(40) = tmpCompName
                        dr(41) = Taxname
                        dt.Rows.Add(dr)
                    End If
                    ' Clearing every per-row value keeps one row's data out of the next wherever a
                    ' branch assigns nothing, for example a null BillDate on an XML row.
                    VendorInvno = Nothing
                    VendorInvdate = Nothing
                    InvoicePONum = Nothing
                    InvoicePODate = Nothing
                    InvoiceDetailStatus = Nothing
                    SupplierPartID = Nothing
                    BaseSchemeQty = ""
                    BaseSchemeFreeQty = ""
                    UPC = Nothing
                    BuyerPartID = Nothing
                    ProductDescription = Nothing
                    salespack = Nothing
                    MRP = Nothing
                    BatchNumber = Nothing
                    ExpDate = DBNull.Value
                    Quantity = Nothing
                    FreeQuantity = Nothing
                    ProductUnitCost = Nothing
                    GrossAmount = Nothing
                    ItemPercent = Nothing
                    ItemAbsolute = Nothing
                    AddlScheme = Nothing
                    SplCostDiscount = Nothing
                    AddlDiscount = Nothing
                    TaxDetailFreeText1 = Nothing
                    Reason = Nothing
                    Taxonrate = Nothing
                    TaxPercent = Nothing
                    TaxAmount = Nothing
                    UNCDiscount = Nothing
                    ShipToID = Nothing
                    ShipToCode = Nothing
                    FreightAmount = Nothing
                    ItemFreeText1 = Nothing
                    BaseSchemeQty1 = Nothing
                    BaseSchemeFreeQty2 = Nothing
                    PaymentDueDate = Nothing
                    Remarks = Nothing
                    CompanyName = Nothing
                    NetInvoiceAmount = Nothing
                    rs3.MoveNext()
                Loop
            End If
            ' The item recordset is closed even when it had no rows, so that rs3 can be reused for
            ' the totals query.
            rs3.Close()


            'sale rs3
            If Not ConvtType = "XML" Then
                Dim strSQL6 As String = "select invno as InvNo, total as Total, prodwisetax as prodwisetax, prodwisediscount as prodwisediscount," & _
                          " cashdiscount as cashdiscount, roundedoff as roundedoff, gross as Gross from sale where invno='" & safeInvno & "'"
                ' A new Recordset is created for the second query; the same static cursor makes
                ' RecordCount usable. If no sale row matches, no footer is added.
                rs3 = New ADODB.Recordset
                rs3.Open(strSQL6, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                If rs3.RecordCount > 0 Then
                    Dim Total As Object, prodwisetax As Object, prodwisediscount As Object, _
                        cashdiscount As Object, roundedoff As Object, Gross As Object
                    If Not IsDBNull(rs3.Fields("Total").Value) Then
                        Total = rs3.Fields("Total").Value
                    Else
                        Total = 0
                    End If
                    If Not IsDBNull(rs3.Fields("prodwisetax").Value) Then
                        prodwisetax = rs3.Fields("prodwisetax").Value
                    Else
                        prodwisetax = 0
                    End If
                    If Not IsDBNull(rs3.Fields("prodwisediscount").Value) Then
                        prodwisediscount = rs3.Fields("prodwisediscount").Value
                    Else
                        prodwisediscount = 0
                    End If
                    If Not IsDBNull(rs3.Fields("cashdiscount").Value) Then
                        cashdiscount = rs3.Fields("cashdiscount").Value
                    Else
                        cashdiscount = 0
                    End If
                    If Not IsDBNull(rs3.Fields("roundedoff").Value) Then
                        roundedoff = rs3.Fields("roundedoff").Value
                    Else
                        roundedoff = 0
                    End If
                    If Not IsDBNull(rs3.Fields("Gross").Value) Then
                        Gross = rs3.Fields("Gross").Value
                    Else
                        Gross = 0
                    End If

                    If sBody <> "" Then
                        ' Footer order: F, then total, product-wise tax, product-wise discount,
                        ' cash discount, rounding and gross.
                        sBody = sBody & vbNewLine & "F," & LTrim(RTrim(Total)) & "," & _
                                LTrim(RTrim(prodwisetax)) & "," & _
                                LTrim(RTrim(prodwisediscount)) _
                                & "," & cashdiscount & "," & _
                                roundedoff & "," & Gross
                    End If

                End If
                rs3.Close()
            End If
        Catch ex As Exception
            ' Any error in either query or in row handling shows the message with the invoice
            ' number, closes what is open and leaves. As a result, no file is written for that
            ' invoice.
            MsgBox(ex.Message & vbNewLine & invno, MsgBoxStyle.Information, "")
            If rs3.State = ADODB.ObjectStateEnum.adStateOpen Then
                rs3.Close()
            End If
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            Exit Sub
        End Try

        Dim swFile As New StringWriter()
        ' The output is named INV_, then the invoice number without slashes, then today as ddMMyy,
        ' then the party name without slashes or spaces. Invoice "A/12" and party "AB CD" give
        ' INV_A12_<ddMMyy>_ABCD.csv. WriteAllText with False overwrites, so a second export on the
        ' same day replaces the first.
        If ConvtType = "CSV" Then
            My.Computer.FileSystem.WriteAllText(strFilePath & "INV_" & fileInvno & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(StrCMPname, "/", "", 1, -1, CompareMethod.Binary), "\", "", 1, -1, CompareMethod.Binary), " ", "", 1, -1, CompareMethod.Binary) & ".csv", sBody, False)
        ElseIf ConvtType = "TXT" Then
            My.Computer.FileSystem.WriteAllText(strFilePath & "INV_" & fileInvno & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(StrCMPname, "/", "", 1, -1, CompareMethod.Binary), "\", "", 1, -1, CompareMethod.Binary), " ", "", 1, -1, CompareMethod.Binary) & ".txt", sBody, False)
        ElseIf ConvtType = "XML" Then
            ' For XML only dt is written, and sBody is ignored. Each row holds its own copy of the
            ' header values.
            dt.WriteXml(strFilePath & "INV_" & fileInvno & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(StrCMPname, "/", "", 1, -1, CompareMethod.Binary), "\", "", 1, -1, CompareMethod.Binary), " ", "", 1, -1, CompareMethod.Binary) & ".xml")
        End If

        ' This closes con on the normal path; the Catch block closes it itself before Exit Sub.
        If con.State = ConnectionState.Open Then
            con.Close()
        End If
    End Sub
End Class
