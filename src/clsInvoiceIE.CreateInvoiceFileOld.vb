Partial Public Class clsInvoiceIE
    ''' <summary>
    ''' Builds the output for invoice invno and writes it in the format named by ConvtType, which is
    ''' compared exactly with "CSV", "TXT" or "XML". Any other value still runs the query but writes
    ''' no file. Each query row yields one output line in the same field order for every format. An
    ''' existing file with the same name is overwritten.
    ''' </summary>
    Public Sub dm_CreateInvoiceFile_09_12_2017(ByVal invno As String, ByVal ConvtType As String)
        Dim dtmPurchasedate, dtmInvoicedate As Date
        Dim strTaxplan As String
        Dim strPartyName As String = ""
        Dim strSQL As String
        ' Per-row values kept as Object so each can hold either the database value or a fallback
        ' such as "" or 0. Numeric ones are passed through Val when output, so text, numbers and
        ' empty values all end up as Doubles.
        Dim vntInvoiceNumber, vntChallanNumber, vntBuyerID, vntStatus, vntBuyerProductCode, vntUPC, vntSupplierProductCode, vntSupplierProductName, vntSupplierProductPack, vntMRP, vntBatch, vntBaseQuantity, vntFreeQuantity, vntBaseRate, tempbaserateadlbiz, vntAmount, vntDiscountPercentage, vntDiscount, vntOfferScheme, vntAdditionalDiscountPercentage, vntAdditionalDiscountAmount, vntPriceAdjustmentPercentage, vntPriceAdjustmentAmount, vntReimbursable, vntTaxPercentage, vntCSPharmaTaxPercentage, vntTaxSur, vntCST, vntConsignmentType, shtOneQuantity, shtOneFreeQuantity, shtNext1Quantity, shtNext1FreeQuantity, vntAdjustmentReason, vntCompanyName, vntNetInvoiceAmount As Object
        ' Raw scheme text, later cut into the next-scheme quantity and free quantity fields.
        Dim shtBaseSchemeQuantity, shtBaseSchemeFreeQuantity As String
        Dim InvMstRecordSet As New ADODB.Recordset
        Dim InvFilePath As String = ""
        Dim strHeader As String = ""
        Dim DtFinal As New DataTable
        ' The table must expose at least 42 columns in the order used by the XML branch below,
        ' because cells are set by index 0 to 41.
        DtFinal = dmPrepareInvoiceDatatableSchema(DtFinal)
        Dim DrInvoiceTable As DataRow
        Dim Address1 As String
        Dim oPMS As New clsMapping
        ' The INVPATH setting picks the output folder. A trailing backslash is added here because
        ' the file name is appended straight onto this path.
        Address1 = oPMS.dmGetFileSetting("INVPATH", con)

        ' A blank setting, including one that is only spaces, falls back to the PMS-IE\Upload
        ' folder under the application's startup directory.
        If Address1.Trim = "" Then

            InvFilePath = Application.StartupPath & "\PMS-IE\Upload\"

        Else

            InvFilePath = Address1.Trim & "\"

        End If
        ' con is used for the company-name lookup and is closed again at the end of the method and
        ' in the error handler, whatever its state was on entry.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        strHeader = ""

        Try
            Dim DtTempComapny As New DataTable
            ' Only the first row of the company table is used. If the table is empty, the company
            ' name stays "" and is still written as field 41 of every line.
            strSQL = "SELECT [name] AS CMP FROM company"
            Dim strcompanyname As String
            strcompanyname = ""
            DtTempComapny = as_TableDataListInDataTable(strSQL, con)
            If DtTempComapny.Rows.Count > 0 Then
                strcompanyname = DtTempComapny.Rows(0).Item(0).ToString()
            End If
            ' The first branch returns the invoice's own sale lines, with a blank Reason and a
            ' Rate2 of '0', so they never get a status code. The second branch returns return
            ' lines whose creditno equals this invoice number, with their status as the reason and
            ' rate2 as the adjustment rate. Column names come from the first SELECT, so fields are
            ' read as "Reason" for both branches. UNION drops rows that are identical in every
            ' column. The inner join on stock also drops any line whose batch and product have no
            ' stock record. The left join keeps lines whose product has no company, with a null
            ' CompanyName. Single quotes in invno are doubled so the value stays inside the SQL
            ' literal.
            strSQL = "SELECT taxplan.taxname, party.pname as PARTY, sale.invno AS BillNumber, sale.invdate AS BillDate, sale.challanno AS ChallanNumber, sale.challandate AS ChallanDate, sale.duedate AS PaymentDueDate, sale.remarks AS Remarks, party.pcode AS BuyerID, product.pno AS UPC, product.pno1 AS SupplierProductCode, product.pname AS SupplierProductName, product.pack1 AS SupplierProductPack1, product.pack2 AS SupplierProductPack2, saledetail.pno1 AS BuyerProductCode, saledetail.mrp AS MRP, saledetail.batchno AS Batch, saledetail.quantity AS Quantity, saledetail.freequantity AS FreeQuantity, saledetail.rate AS Rate, saledetail.amount AS Amount, saledetail.discountper AS Discount, saledetail.discount AS DiscountAmount, saledetail.scheme AS AddlScheme, saledetail.discountrs AS AddlDiscount, saledetail.scheme AS BaseSchemeQuantity, saledetail.scheme AS BaseSchemeFreeQuantity, ' ' AS Reason, '0' AS Rate2, taxplan.TaxOnRate AS Taxonrate, taxplan.reimbursable AS Reimbursable, taxplan.taxsur AS Taxsur, taxplan.percent AS TaxplanPercent, stock.expdate AS Expiry, PCOM.pname AS CompanyName,sale.gross as NetInvoiceAmount, saledetail.productpos AS LinePos " & _
                     "FROM (((((saledetail INNER JOIN sale ON saledetail.invno = sale.invno) INNER JOIN party ON sale.pcode = party.pcode) INNER JOIN product ON saledetail.pno1 = product.pno1) INNER JOIN taxplan ON saledetail.taxper = taxplan.taxname) INNER JOIN stock ON (saledetail.batchno = stock.batchno) AND (saledetail.pno1 = stock.pno1)) LEFT JOIN party AS PCOM ON product.company = PCOM.pcode " & _
                     "WHERE (((sale.invno)='" & Replace(invno, "'", "''") & "')) " & _
                     "UNION " & _
                     "SELECT taxplan.taxname, party.pname as PARTY, sale.invno AS BillNumber, sale.invdate AS BillDate, sale.challanno AS ChallanNumber, sale.challandate AS ChallanDate, sale.duedate AS PaymentDueDate, sale.remarks AS Remarks, party.pcode AS BuyerID, product.pno AS UPC, product.pno1 AS SupplierProductCode, product.pname AS SupplierProductName, product.pack1 AS SupplierProductPack1, product.pack2 AS SupplierProductPack2, salesreturndetail.pno1 AS BuyerProductCode, salesreturndetail.mrp AS MRP, salesreturndetail.batchno AS Batch, salesreturndetail.quantity AS Quantity, salesreturndetail.quantityfree AS FreeQuantity, salesreturndetail.rate1 AS Rate, salesreturndetail.amount AS Amount, salesreturndetail.discountper AS Discount, salesreturndetail.discount AS DiscountAmount, salesreturndetail.scheme AS AddlScheme, '0' AS AddlDiscount, salesreturndetail.scheme AS BaseSchemeQuantity, salesreturndetail.scheme AS BaseSchemeFreeQuantity, salesreturndetail.status AS Reasion, salesreturndetail.rate2 AS Rate2, taxplan.TaxOnRate AS Taxonrate, taxplan.reimbursable AS Reimbursable, taxplan.taxsur AS Taxsur, taxplan.percent AS TaxplanPercent, salesreturndetail.expdate AS Expiry, PCOM.pname as CompanyName,sale.gross as NetInvoiceAmount, 0 AS LinePos " & _
                     "FROM (((((salesreturndetail INNER JOIN sale ON salesreturndetail.creditno = sale.invno) INNER JOIN party ON sale.pcode = party.pcode) INNER JOIN product ON salesreturndetail.pno1 = product.pno1) INNER JOIN taxplan ON salesreturndetail.taxtype = taxplan.taxname) INNER JOIN stock ON (salesreturndetail.batchno = stock.batchno) AND (salesreturndetail.pno1 = stock.pno1)) LEFT JOIN party AS PCOM ON product.company = PCOM.pcode " & _
                     "WHERE (((sale.invno)='" & Replace(invno, "'", "''") & "'))"

            ' A static cursor is used so RecordCount gives the real row count before the loop.
            ' With no rows, nothing is appended, and CSV/TXT then writes an empty file while XML
            ' writes a table with no rows.
            InvMstRecordSet.Open(strSQL, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            If InvMstRecordSet.RecordCount > 0 Then
                Do While InvMstRecordSet.EOF = False
                    ' Created fresh for every row. They hold either a yyyy-MM-dd string or DBNull.
                    Dim vntExpDate As New Object
                    Dim vntPaymentDueDate As New Object
                    If IsDBNull(InvMstRecordSet.Fields("BillNumber").Value) = False Then
                        vntInvoiceNumber = InvMstRecordSet.Fields("BillNumber").Value
                    Else
                        vntInvoiceNumber = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("BillDate").Value) = False Then
                        ' Formatting to yyyy-MM-dd and converting back drops the time part,
                        ' leaving midnight of the same day. If BillDate is null, the variable
                        ' keeps the Date default set by the reset at the end of the previous pass.
                        dtmInvoicedate = CDate(Format(CDate(InvMstRecordSet.Fields("BillDate").Value), "yyyy-MM-dd"))
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("ChallanNumber").Value) = False Then
                        vntChallanNumber = InvMstRecordSet.Fields("ChallanNumber").Value
                    Else
                        vntChallanNumber = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("ChallanDate").Value) = False Then
                        dtmPurchasedate = CDate(Format(InvMstRecordSet.Fields("ChallanDate").Value, "yyyy-MM-dd"))
                    Else
                        ' A missing challan date falls back to the invoice date of the same row,
                        ' so field 3 is never left at the default unless the bill date is missing
                        ' too.
                        dtmPurchasedate = dtmInvoicedate
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("BuyerID").Value) = False Then
                        vntBuyerID = InvMstRecordSet.Fields("BuyerID").Value
                    Else
                        vntBuyerID = 0
                    End If
                    ' Set to 0 on every row. Only the "P" reason below gives it a value.
                    vntPriceAdjustmentAmount = 0
                    ' Sale lines carry the blank literal Reason, so they take the Else branch with
                    ' an empty status. Return lines map their reason code to an output status: F
                    ' gives S, B gives B, E gives E, P gives D and A gives A. Any other code gives
                    ' an empty status.
                    If IsDBNull(InvMstRecordSet.Fields("Reason").Value) = False AndAlso LTrim(RTrim(InvMstRecordSet.Fields("Reason").Value)) <> "" Then

                        Select Case CStr(InvMstRecordSet.Fields("Reason").Value)
                            Case "F"
                                vntStatus = "S"
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    vntBaseRate = Val(InvMstRecordSet.Fields("Rate").Value)
                                Else
                                    vntBaseRate = 0
                                End If

                            Case "B"
                                vntStatus = "B"
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    vntBaseRate = Val(InvMstRecordSet.Fields("Rate").Value)
                                Else
                                    vntBaseRate = 0
                                End If

                            Case "E"
                                vntStatus = "E"
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    vntBaseRate = Val(InvMstRecordSet.Fields("Rate").Value)
                                Else
                                    vntBaseRate = 0
                                End If
                            ' For a "P" return, the price adjustment is Rate2 times Quantity,
                            ' rounded to two decimals as text. For example, a Rate2 of 1.5 with a
                            ' quantity of 10 gives "15.00", which Val turns into 15 in the output.
                            ' The quantity read here is read again from the same field further
                            ' down.
                            Case "P"
                                vntStatus = "D"
                                If IsDBNull(InvMstRecordSet.Fields("Quantity").Value) = False Then
                                    vntBaseQuantity = Val(InvMstRecordSet.Fields("Quantity").Value)
                                Else
                                    vntBaseQuantity = 0
                                End If
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    vntBaseRate = Val(InvMstRecordSet.Fields("Rate").Value)
                                Else
                                    vntBaseRate = 0
                                End If
                                If IsDBNull(InvMstRecordSet.Fields("Rate2").Value) = False Then
                                    tempbaserateadlbiz = Val(InvMstRecordSet.Fields("Rate2").Value)
                                Else
                                    tempbaserateadlbiz = 0
                                End If
                                vntPriceAdjustmentAmount = Format(Val(tempbaserateadlbiz * vntBaseQuantity), "########0.00")
                            Case "A"
                                vntStatus = "A"
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    ' Unlike the F/B/E/P branches, this keeps the raw field value
                                    ' rather than Val of it. Both forms are passed through Val
                                    ' when output.
                                    vntBaseRate = InvMstRecordSet.Fields("Rate").Value
                                Else
                                    vntBaseRate = 0
                                End If
                            Case Else
                                vntStatus = ""
                                If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                                    vntBaseRate = InvMstRecordSet.Fields("Rate").Value
                                Else
                                    vntBaseRate = 0
                                End If

                        End Select
                    Else
                        vntStatus = ""
                        If IsDBNull(InvMstRecordSet.Fields("Rate").Value) = False Then
                            vntBaseRate = InvMstRecordSet.Fields("Rate").Value
                        Else
                            vntBaseRate = 0
                        End If

                    End If
                    If IsDBNull(InvMstRecordSet.Fields("BuyerProductCode").Value) = False Then
                        vntBuyerProductCode = InvMstRecordSet.Fields("BuyerProductCode").Value
                    Else
                        vntBuyerProductCode = ""
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("UPC").Value) = False Then
                        vntUPC = InvMstRecordSet.Fields("UPC").Value
                    Else
                        vntUPC = ""
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("SupplierProductCode").Value) = False Then
                        vntSupplierProductCode = InvMstRecordSet.Fields("SupplierProductCode").Value
                    Else
                        vntSupplierProductCode = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("SupplierProductName").Value) = False Then
                        vntSupplierProductName = InvMstRecordSet.Fields("SupplierProductName").Value
                    Else
                        vntSupplierProductName = ""
                    End If
                    ' Both pack columns must be present. For example, 10 and 15 give "10x15", and
                    ' if either is null the pack field is empty.
                    If IsDBNull(InvMstRecordSet.Fields("SupplierProductPack1").Value) = False And IsDBNull(InvMstRecordSet.Fields("SupplierProductPack2").Value) = False Then
                        vntSupplierProductPack = (InvMstRecordSet.Fields("SupplierProductPack1").Value & "x" & InvMstRecordSet.Fields("SupplierProductPack2").Value)
                    Else
                        vntSupplierProductPack = ""
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("MRP").Value) = False Then
                        vntMRP = InvMstRecordSet.Fields("MRP").Value
                    Else
                        vntMRP = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("Batch").Value) = False Then
                        vntBatch = InvMstRecordSet.Fields("Batch").Value
                    Else
                        vntBatch = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("Expiry").Value) = False Then
                        ' Expiry is kept as yyyy-MM-dd text. A null expiry becomes DBNull, which
                        ' leaves the XML cell null.
                        vntExpDate = Format(InvMstRecordSet.Fields("Expiry").Value, "yyyy-MM-dd")
                    Else
                        vntExpDate = DBNull.Value
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("Quantity").Value) = False Then
                        vntBaseQuantity = InvMstRecordSet.Fields("Quantity").Value
                    Else
                        vntBaseQuantity = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("FreeQuantity").Value) = False Then
                        vntFreeQuantity = InvMstRecordSet.Fields("FreeQuantity").Value
                    Else
                        vntFreeQuantity = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("Amount").Value) = False Then
                        vntAmount = InvMstRecordSet.Fields("Amount").Value
                    Else
                        vntAmount = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("Discount").Value) = False Then
                        vntDiscountPercentage = InvMstRecordSet.Fields("Discount").Value
                    Else
                        vntDiscountPercentage = 0
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("DiscountAmount").Value) = False Then
                        vntDiscount = InvMstRecordSet.Fields("DiscountAmount").Value
                    Else
                        vntDiscount = 0
                    End If


                    ' The same scheme column feeds this field and both scheme-quantity fields
                    ' further down. It is written as stored, without Val.
                    If IsDBNull(InvMstRecordSet.Fields("AddlScheme").Value) = False Then
                        vntOfferScheme = InvMstRecordSet.Fields("AddlScheme").Value
                    Else
                        vntOfferScheme = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("BuyerID").Value) = False Then
                        vntBuyerID = InvMstRecordSet.Fields("BuyerID").Value
                    Else
                        vntBuyerID = 0
                    End If

                    ' strPartyName is not reset between rows, so after the loop it holds the party
                    ' of the last row. That name is used in the output file name.
                    If IsDBNull(InvMstRecordSet.Fields("PARTY").Value) = False Then
                        strPartyName = InvMstRecordSet.Fields("PARTY").Value
                    Else
                        strPartyName = ""
                    End If

                    ' The additional discount percentage is always output as 0. Only the amount
                    ' comes from the query, and return lines always supply '0' for it.
                    vntAdditionalDiscountPercentage = 0
                    If IsDBNull(InvMstRecordSet.Fields("AddlDiscount").Value) = False Then
                        vntAdditionalDiscountAmount = InvMstRecordSet.Fields("AddlDiscount").Value
                    Else
                        vntAdditionalDiscountAmount = 0
                    End If


                    vntPriceAdjustmentPercentage = 0
                    ' A Taxonrate of 3 marks the line reimbursable. Every other value, including
                    ' 1, gives False, which appears as True or False in the text line.
                    If InvMstRecordSet.Fields("Taxonrate").Value = 3 Then
                        vntReimbursable = True
                    ElseIf InvMstRecordSet.Fields("Taxonrate").Value = 1 Then
                        vntReimbursable = False
                    Else
                        vntReimbursable = False
                    End If
                    ' When the plan's reimbursable flag is 0 and Taxonrate is 3 or 2, ",MRP" is
                    ' appended to the percentage. For example, a plan percent of 12 becomes
                    ' "12,MRP". That text is written as is, not through Val.
                    If InvMstRecordSet.Fields("reimbursable").Value = 0 Then
                        If InvMstRecordSet.Fields("Taxonrate").Value = 3 Or InvMstRecordSet.Fields("Taxonrate").Value = 2 Then
                            vntTaxPercentage = CStr(InvMstRecordSet.Fields("TaxplanPercent").Value) & ",MRP"
                        Else
                            vntTaxPercentage = CStr(InvMstRecordSet.Fields("TaxplanPercent").Value)
                        End If

                    Else
                        vntTaxPercentage = CStr(InvMstRecordSet.Fields("TaxplanPercent").Value)
                    End If
                    ' When Taxsur is 1, the plan percentage is copied into this field. In every
                    ' other case the field is 0.
                    If InvMstRecordSet.Fields("Taxsur").Value = 1 Then
                        If IsDBNull(InvMstRecordSet.Fields("TaxplanPercent").Value) = False Then
                            vntCSPharmaTaxPercentage = InvMstRecordSet.Fields("TaxplanPercent").Value
                        Else
                            vntCSPharmaTaxPercentage = 0
                        End If

                    Else
                        vntCSPharmaTaxPercentage = 0
                    End If

                    ' These fields have no source column and are always output as 0.
                    vntTaxSur = 0
                    vntCST = 0
                    vntConsignmentType = 0
                    shtOneQuantity = 0
                    shtOneFreeQuantity = 0
                    If IsDBNull(InvMstRecordSet.Fields("BaseSchemeQuantity").Value) = False Then
                        shtBaseSchemeQuantity = InvMstRecordSet.Fields("BaseSchemeQuantity").Value
                    Else
                        shtNext1Quantity = 0
                    End If
                    ' The first two characters of the scheme text become the next-scheme quantity.
                    ' For example, a scheme of "1001" gives "10", which Val reads as 10.
                    If IsDBNull(InvMstRecordSet.Fields("BaseSchemeQuantity").Value) = False Then
                        shtNext1Quantity = Mid(shtBaseSchemeQuantity, 1, 2)
                    Else
                        shtNext1Quantity = 0
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("BaseSchemeFreeQuantity").Value) = False Then
                        shtBaseSchemeFreeQuantity = InvMstRecordSet.Fields("BaseSchemeFreeQuantity").Value
                    Else
                        shtNext1FreeQuantity = 0
                    End If
                    ' Characters three and four become the free quantity. For the same "1001" this
                    ' gives "01", which Val reads as 1. A scheme shorter than three characters
                    ' gives "", which Val reads as 0.
                    If IsDBNull(InvMstRecordSet.Fields("BaseSchemeFreeQuantity").Value) = False Then
                        shtNext1FreeQuantity = Mid(shtBaseSchemeFreeQuantity, 3, 2)
                    Else
                        shtNext1FreeQuantity = 0
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("PaymentDueDate").Value) = False Then
                        vntPaymentDueDate = Format(InvMstRecordSet.Fields("PaymentDueDate").Value, "yyyy-MM-dd")
                    Else
                        vntPaymentDueDate = DBNull.Value
                    End If

                    If IsDBNull(InvMstRecordSet.Fields("Remarks").Value) = False Then
                        vntAdjustmentReason = InvMstRecordSet.Fields("Remarks").Value
                    Else
                        vntAdjustmentReason = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("CompanyName").Value) = False Then
                        vntCompanyName = InvMstRecordSet.Fields("CompanyName").Value
                    Else
                        vntCompanyName = ""
                    End If
                    If IsDBNull(InvMstRecordSet.Fields("NetInvoiceAmount").Value) = False Then
                        vntNetInvoiceAmount = InvMstRecordSet.Fields("NetInvoiceAmount").Value
                    Else
                        vntNetInvoiceAmount = 0
                    End If

                    ' strTaxplan is not cleared between rows, so a row with a null taxname repeats
                    ' the tax plan of the row before it.
                    If IsDBNull(InvMstRecordSet.Fields("taxname").Value) = False Then
                        strTaxplan = InvMstRecordSet.Fields("taxname").Value
                    End If
                    ' Lines are joined with vbNewLine and carry no trailing newline, and fields
                    ' are separated by "|". Val turns codes into numbers, so "00123" becomes 123
                    ' and text such as "AB12" becomes 0. Both dates use VB's default date-to-text
                    ' conversion, not the yyyy-MM-dd form used for expiry and due date. Field 40
                    ' is always the literal 0.
                    If strHeader <> "" Then
                        strHeader = strHeader & vbNewLine & LTrim(RTrim(vntInvoiceNumber)) & "|" & dtmInvoicedate & "|" & vntChallanNumber & "|" & dtmPurchasedate & "|" & Val(vntBuyerID) & "|" & vntStatus & "|" & Val(vntBuyerProductCode) & "|" & vntUPC & "|" & Val(vntSupplierProductCode) & "|" & vntSupplierProductName & "|" & vntSupplierProductPack & "|" & Val(vntMRP) & "|" & vntBatch & "|" & vntExpDate & "|" & Val(vntBaseQuantity) & "|" & Val(vntFreeQuantity) & "|" & Val(vntBaseRate) & "|" & Val(vntAmount) & "|" & Val(vntDiscountPercentage) & "|" & Val(vntDiscount) & "|" & vntOfferScheme & "|" & Val(vntAdditionalDiscountPercentage) & "|" & Val(vntAdditionalDiscountAmount) & "|" & Val(vntPriceAdjustmentPercentage) & "|" & Val(vntPriceAdjustmentAmount) & "|" & vntReimbursable & "|" & vntTaxPercentage & "|" & Val(vntCSPharmaTaxPercentage) & "|" & Val(vntTaxSur) & "|" & Val(vntCST) & "|" & Val(vntConsignmentType) & "|" & Val(shtOneQuantity) & "|" & Val(shtOneFreeQuantity) & "|" & Val(shtNext1Quantity) & "|" & Val(shtNext1FreeQuantity) & "|" & vntPaymentDueDate & "|" & vntAdjustmentReason & "|" & vntCompanyName & "|" & Val(vntNetInvoiceAmount) & "|0|" & strcompanyname & "|" & strTaxplan
                    Else
                        strHeader = LTrim(RTrim(vntInvoiceNumber)) & "|" & dtmInvoicedate & "|" & vntChallanNumber & "|" & dtmPurchasedate & "|" & Val(vntBuyerID) & "|" & vntStatus & "|" & Val(vntBuyerProductCode) & "|" & vntUPC & "|" & Val(vntSupplierProductCode) & "|" & vntSupplierProductName & "|" & vntSupplierProductPack & "|" & Val(vntMRP) & "|" & vntBatch & "|" & vntExpDate & "|" & Val(vntBaseQuantity) & "|" & Val(vntFreeQuantity) & "|" & Val(vntBaseRate) & "|" & Val(vntAmount) & "|" & Val(vntDiscountPercentage) & "|" & Val(vntDiscount) & "|" & vntOfferScheme & "|" & Val(vntAdditionalDiscountPercentage) & "|" & Val(vntAdditionalDiscountAmount) & "|" & Val(vntPriceAdjustmentPercentage) & "|" & Val(vntPriceAdjustmentAmount) & "|" & vntReimbursable & "|" & vntTaxPercentage & "|" & Val(vntCSPharmaTaxPercentage) & "|" & Val(vntTaxSur) & "|" & Val(vntCST) & "|" & Val(vntConsignmentType) & "|" & Val(shtOneQuantity) & "|" & Val(shtOneFreeQuantity) & "|" & Val(shtNext1Quantity) & "|" & Val(shtNext1FreeQuantity) & "|" & vntPaymentDueDate & "|" & vntAdjustmentReason & "|" & vntCompanyName & "|" & Val(vntNetInvoiceAmount) & "|0|" & strcompanyname & "|" & strTaxplan

                    End If

                    ' Only XML needs the DataTable. The CSV and TXT outputs are the same text
                    ' buffer and differ only in the file extension.
                    If ConvtType = "XML" Then
                        DrInvoiceTable = DtFinal.NewRow
                        DrInvoiceTable(0) = vntInvoiceNumber
                        DrInvoiceTable(1) = dtmInvoicedate
                        DrInvoiceTable(2) = vntChallanNumber
                        DrInvoiceTable(3) = dtmPurchasedate
                        DrInvoiceTable(4) = Val(vntBuyerID)
                        DrInvoiceTable(5) = vntStatus
                        DrInvoiceTable(6) = Val(vntBuyerProductCode)
                        DrInvoiceTable(7) = vntUPC
                        DrInvoiceTable(8) = Val(vntSupplierProductCode)
                        DrInvoiceTable(9) = vntSupplierProductName
                        DrInvoiceTable(10) = vntSupplierProductPack
                        DrInvoiceTable(11) = Val(vntMRP)
                        DrInvoiceTable(12) = vntBatch
                        DrInvoiceTable(13) = vntExpDate
                        DrInvoiceTable(14) = Val(vntBaseQuantity)
                        DrInvoiceTable(15) = Val(vntFreeQuantity)
                        DrInvoiceTable(16) = Val(vntBaseRate)

                        DrInvoiceTable(17) = Val(vntAmount)
                        DrInvoiceTable(18) = Val(vntDiscountPercentage)
                        DrInvoiceTable(19) = Val(vntDiscount)
                        DrInvoiceTable(20) = vntOfferScheme
                        DrInvoiceTable(21) = Val(vntAdditionalDiscountPercentage)
                        DrInvoiceTable(22) = Val(vntAdditionalDiscountAmount)
                        DrInvoiceTable(23) = Val(vntPriceAdjustmentPercentage)
                        DrInvoiceTable(24) = Val(vntPriceAdjustmentAmount)
                        DrInvoiceTable(25) = vntReimbursable
                        DrInvoiceTable(26) = vntTaxPercentage
                        DrInvoiceTable(27) = Val(vntCSPharmaTaxPercentage)
                        DrInvoiceTable(28) = Val(vntTaxSur)
                        DrInvoiceTable(29) = Val(vntCST)
                        DrInvoiceTable(30) = Val(vntConsignmentType)
                        DrInvoiceTable(31) = Val(shtOneQuantity)
                        DrInvoiceTable(32) = Val(shtOneFreeQuantity)
                        DrInvoiceTable(33) = Val(shtNext1Quantity)
                        DrInvoiceTable(34) = Val(shtNext1FreeQuantity)
                        DrInvoiceTable(35) = vntPaymentDueDate
                        DrInvoiceTable(36) = vntAdjustmentReason
                        DrInvoiceTable(37) = vntCompanyName
                        DrInvoiceTable(38) = Val(vntNetInvoiceAmount)
                        ' Matches the constant 0 written in the same position of the text line.
                        DrInvoiceTable(39) = 0
                        DrInvoiceTable(40) = strcompanyname
                        DrInvoiceTable(41) = strTaxplan
                        DtFinal.Rows.Add(DrInvoiceTable)

                    End If

                    ' Clears the row values so a null column in the next row falls back to its
                    ' default instead of keeping this row's value. strTaxplan and strPartyName are
                    ' not in this list and carry over.
                    vntInvoiceNumber = Nothing
                    dtmInvoicedate = Nothing
                    vntChallanNumber = Nothing
                    dtmPurchasedate = Nothing
                    vntStatus = Nothing
                    vntBuyerProductCode = Nothing
                    shtBaseSchemeQuantity = ""
                    shtBaseSchemeFreeQuantity = ""
                    vntUPC = Nothing
                    vntSupplierProductCode = Nothing
                    vntSupplierProductName = Nothing
                    vntSupplierProductPack = Nothing
                    vntMRP = Nothing
                    vntBatch = Nothing
                    vntExpDate = Nothing
                    vntBaseQuantity = Nothing
                    vntFreeQuantity = Nothing

                    vntBaseRate = Nothing
                    vntAmount = Nothing
                    vntDiscountPercentage = Nothing
                    vntDiscount = Nothing
                    vntOfferScheme = Nothing
                    vntAdditionalDiscountPercentage = Nothing
                    vntAdditionalDiscountAmount = Nothing

                    vntPriceAdjustmentPercentage = Nothing
                    vntPriceAdjustmentAmount = Nothing
                    vntReimbursable = Nothing
                    vntTaxPercentage = Nothing
                    vntCSPharmaTaxPercentage = Nothing
                    vntTaxSur = Nothing
                    vntCST = Nothing
                    vntConsignmentType = Nothing
                    shtOneQuantity = Nothing
                    shtOneFreeQuantity = Nothing
                    shtNext1Quantity = Nothing
                    shtNext1FreeQuantity = Nothing
                    vntPaymentDueDate = Nothing
                    vntAdjustmentReason = Nothing
                    vntCompanyName = Nothing
                    vntNetInvoiceAmount = Nothing

                    InvMstRecordSet.MoveNext()

                Loop
            End If
            ' Closed here on success only. The Catch block closes the recordset itself when it is
            ' still open.
            InvMstRecordSet.Close()
        Catch ex As Exception
            ' A failed query or bad field conversion shows the message and closes both
            ' connections. It then leaves the method, so no file is written, including any part
            ' already built.
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            If InvMstRecordSet.State = ADODB.ObjectStateEnum.adStateOpen Then InvMstRecordSet.Close()
            If con.State = ConnectionState.Open Then con.Close()
            Exit Sub

        End Try

        ' The file name is "INV_", then invno with / and \ removed, then today's date as ddMMyy,
        ' then the party name with /, \ and spaces removed. For example, invoice "A/12" for "Party
        ' One" gives INV_A12_<ddMMyy>_PartyOne.csv. The file writes are outside the Try block, so
        ' a failure here reaches the caller before the connection is closed below.
        If ConvtType = "CSV" Then


            My.Computer.FileSystem.WriteAllText(InvFilePath & "INV_" & Replace(Replace(invno, "/", ""), "\", "") & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(strPartyName, "/", ""), "\", ""), " ", "") & ".csv", strHeader, False)

        ElseIf ConvtType = "TXT" Then

            My.Computer.FileSystem.WriteAllText(InvFilePath & "INV_" & Replace(Replace(invno, "/", ""), "\", "") & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(strPartyName, "/", ""), "\", ""), " ", "") & ".txt", strHeader, False)


        ElseIf ConvtType = "XML" Then
            ' The XML file has the same name pattern and holds one DataTable row per query row.
            DtFinal.WriteXml(InvFilePath & "INV_" & Replace(Replace(invno, "/", ""), "\", "") & "_" & Format(Now, "ddMMyy") & "_" & Replace(Replace(Replace(strPartyName, "/", ""), "\", ""), " ", "") & ".xml")



        End If


        ' Runs whether or not a file was written, closing con even when it was already open on
        ' entry.
        If con.State = ConnectionState.Open Then
            con.Close()
        End If

    End Sub


End Class
