' Exports one date range of sales data from the database behind the global ADO connection into
' four pipe-delimited text files named ctf, pdf, stf and mtf. OpenTableIMS drives the whole run:
' it checks the licence, asks for confirmation, calls Sk_CallDateDialog to set the shared
' cdt1/cdt2 range, and records the stockist code and range in the closing table. It then takes its
' header lines from the empty tables that prepareTableforImsPatch defines and appends one line per
' customer, product, sale or credit line. Sk_CallDateDialog closes G_Con when it finishes, so
' G_Con must be reopened before any later query runs.
Imports System.Net.Mail
Imports ADODB
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Ionic.Zip
Imports System.Management
Imports PMS_IE.common
Imports PMS_IE.ClsImportExport

Public Class ImsPatch
    ''' <summary>
    ''' Builds an empty DataSet of four tables whose string columns are named from pipe-separated
    ''' lists. OpenTableIMS reads only the column names, to write each file's header line, and never
    ''' adds rows.
    ''' </summary>
    Function prepareTableforImsPatch() As DataSet
        On Error Resume Next
        Dim dtstForImsPatch As New DataSet

        'Define ctf Table
        Dim ctfdt As New DataTable("ctf")
        Dim ctfctf As Data.DataColumn
        Dim ctfbuffer As String
        Dim ctfdspFld() As String
        ' The order of these names sets the header order, and the ctf rows built in OpenTableIMS
        ' put their fields in the same order. Adding, removing or moving a name here needs the
        ' matching change there.
        ctfbuffer = "STK_CODE|CUST_CODE|CUST_NAME|CUST_ADD|CUST_ADD1|CUST_ADD2|CITY|STATE|ZIP|TEL|DL_NUMBER|GSTIN"

        ctfdspFld = Split(ctfbuffer, "|")

        Dim dcount As Integer = 0
        For dcount = 0 To ctfdspFld.Length - 1

            ctfctf = New DataColumn(ctfdspFld(dcount).ToString())

            ctfdt.Columns.Add(ctfctf)

        Next
        dtstForImsPatch.Tables.Add(ctfdt)

        'Define Product Table
        Dim pdfdt As New DataTable("pdf")
        Dim pdfctf As Data.DataColumn
        Dim pdfbuffer As String
        Dim pdfdspFld() As String
        ' The pdf rows fill these columns in order: PRICE and MRP both take an mrp value, PTS
        ' takes purchaserate, PTR takes salerate, HSNCODE takes ProdPack and GST takes the company
        ' party's bstno.
        pdfbuffer = "STK_CODE|COMP_CODE|COMP_NAME|PROD_CODE|PROD_NAME|PACK_NAME|PRICE|PTS|PTR|MRP|HSNCODE|GST|MS_IUC"

        pdfdspFld = Split(pdfbuffer, "|")

        dcount = 0
        For dcount = 0 To pdfdspFld.Length - 1

            pdfctf = New DataColumn(pdfdspFld(dcount).ToString())

            pdfdt.Columns.Add(pdfctf)

        Next

        dtstForImsPatch.Tables.Add(pdfdt)

        'Define sale or tran Table
        Dim stfdt As New DataTable("stf")
        Dim stfctf As Data.DataColumn
        Dim stfbuffer As String
        Dim stfdspFld() As String
        ' TRAN_TYPE is filled with the literal "SO" for sale lines and "SR" for credit lines.
        stfbuffer = "STK_CODE|CUST_CODE|PROD_CODE|TRAN_DATE|INV_NUM|BATCH_NUM|EXP_DATE|QTY|FREE_UNITS|DISCOUNTS|SALE_PRICE|SALE_TAX|TRAN_TYPE"
        stfdspFld = Split(stfbuffer, "|")

        dcount = 0
        For dcount = 0 To stfdspFld.Length - 1

            stfctf = New DataColumn(stfdspFld(dcount))

            stfdt.Columns.Add(stfctf)

        Next
        dtstForImsPatch.Tables.Add(stfdt)


        dcount = 0
        Dim mtfdt As New DataTable("mtf")
        Dim mtfctf As Data.DataColumn
        Dim mtfbuffer As String
        Dim mtfdspFld() As String
        ' MRP_INCVAT and PTR_INCVAT receive Y/N flags taken from the tax plan, not amounts, and
        ' GST_VALUE receives the tax plan's percent.
        mtfbuffer = "STK_CODE|INV_NO|INV_DATE|PROD_CODE|PROD_NAME|PACK_SIZE|COMP_NAME|COMP_CODE|BATCHNUM|EXPDATE|PTS|PTR|MRP|MRP_INCVAT|PTR_INCVAT|GST_VALUE"
        mtfdspFld = Split(mtfbuffer, "|")


        For dcount = 0 To mtfdspFld.Length - 1

            mtfctf = New DataColumn(mtfdspFld(dcount))

            mtfdt.Columns.Add(mtfctf)

        Next
        dtstForImsPatch.Tables.Add(mtfdt)

        Return dtstForImsPatch
    End Function

    ''' <summary>
    ''' Runs the whole export. The order of steps is: licence check, confirmation, date range,
    ''' stockist code, then the closing-table record. After that come the queries and text building,
    ''' then the folder choice and file writes. Every early Exit Sub leaves no files written.
    ''' </summary>
    Sub OpenTableIMS()
        On Error Resume Next
        G_Con = New Connection
        G_Con.Open(ADOStrcnn)
        '----- Check Software Licence 
        If licno = "" Then
            ' A blank licno stops the run before any recordset is opened or the user is asked
            ' anything.
            MsgBox("NOT AUTHORISED TO COLLECT DATA" & vbCrLf & vbCrLf & "Permission Denied ! " & vbCrLf & "Please Register Your LIC !")
            Exit Sub
        End If


        Dim db2, stfFileName As Object
        Dim pdfFileName As Object
        Dim sunit As Object
        Dim folderPath As Object
        Dim finalPath As Object
        Dim dbfFile As Object
        Dim ctfFileName As Object
        Dim mtfFileName As Object



        Dim midbf As New Connection
        Dim c2rs As New Recordset
        Dim invrs As New Recordset
        Dim prtrs As New Recordset
        Dim crs As New Recordset
        Dim prdrs As New Recordset
        Dim saleRs As New Recordset
        Dim cnrs As New Recordset
        Dim stkrs As New Recordset
        Dim ctrs As New Recordset
        Dim ptrs As New Recordset
        Dim slrs As New Recordset
        Dim tprs2 As New Recordset
        Dim prodrs As New Recordset
        Dim pts As New Recordset

        ' Static cursors are used so that RecordCount holds a real count, and the checks below
        ' rely on it. The company row supplies the financial year, and invrs holds past export
        ' records.
        c2rs.Open("select * from company", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        invrs.Open("select * from closing", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        prtrs.Open("select * from party", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        prodrs.Open("select * from product", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        slrs.Open("select * from sale", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        tprs2.Open("select * from taxplan", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic) ' TaxPlan recordset

        ' vbDefaultButton2 makes No the default button, so pressing Enter cancels the export.
        db2 = MsgBox("Insert  Data", vbInformation + vbYesNo + vbDefaultButton2)
        If db2 = vbNo Then
            Exit Sub
        End If

        ' These fall back to the day before the year start and the day after the year end. The
        ' dialog call below reassigns both on every branch.
        cdt1 = CDate(c2rs.Fields("yearfrom").Value).AddDays(-1)
        cdt2 = CDate(c2rs.Fields("yearto").Value).AddDays(1)

        Call Sk_CallDateDialog(ADOStrcnn, 0)

        ' Sk_CallDateDialog closes G_Con when it finishes, so the connection is opened again here
        ' before the range queries.
        G_Con = New Connection
        G_Con.Open(ADOStrcnn)
        sunit = WArea
        Dim Code As Object
        If invrs.RecordCount > 0 Then
            invrs.MoveFirst()
            ' The default offered in the prompt comes from the first row the query returns, not
            ' from the row appended at the end of the last run.
            Code = invrs.Fields("batchno").Value
        End If

        ' Cancelling the prompt returns an empty string, which ends the run before anything is
        ' written to the closing table.
        Code = InputBox("Enter Stockist Code", "", Code)

        If Code = "" Then
            Exit Sub
        End If
        If invrs.RecordCount > 0 Then
            invrs.MoveLast()
        End If
        ' Stores this run in the closing table. The stockist code goes into batchno and the range
        ' goes into mfgdate and expdate as dd/MM/yyyy text.
        invrs.AddNew()
        invrs.Fields("batchno").Value = Code
        invrs.Fields("mfgdate").Value = Format(cdt1, "dd/MM/yyyy")
        invrs.Fields("expdate").Value = Format(cdt2, "dd/MM/yyyy")

        invrs.Update()

        ' Each name is a letter, the code and today's ddMMyy. For example, code AB1 on 7 March
        ' 2024 gives pAB1070324. A second run on the same day overwrites the same files.
        pdfFileName = "p" + Code & Format(Now, "ddMMyy")
        stfFileName = "s" + Code & Format(Now, "ddMMyy")
        ctfFileName = "c" + Code & Format(Now, "ddMMyy")
        mtfFileName = "m" + Code & Format(Now, "ddMMyy")

        Dim conString As String
        conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sunit & ";Extended Properties=dBase IV"

        midbf.Open(conString)


        Dim ctfdirinv As String
        Dim pdfdirinv As String
        Dim stfdirinv As String
        Dim mtfdirinv As String

        ctfdirinv = ""
        pdfdirinv = ""
        stfdirinv = ""
        mtfdirinv = ""


        Dim ctftable As New DataTable
        Dim pdftable As New DataTable
        Dim stftable As New DataTable
        Dim mtftable As New DataTable

        Dim dstForImsPatch As New DataSet


        ' Replaces the empty DataSet created above. Only the column names of its four tables are
        ' used.
        dstForImsPatch = prepareTableforImsPatch()

        ctftable = dstForImsPatch.Tables("ctf")
        pdftable = dstForImsPatch.Tables("pdf")
        stftable = dstForImsPatch.Tables("stf")
        mtftable = dstForImsPatch.Tables("mtf")

        Dim colcount As Integer = 0

        Dim sqlstr As String
        Dim rtrn As Object
        Dim wfso As Object


        ' Each file's text begins with its column names joined by "|", for example
        ' "STK_CODE|CUST_CODE|…|GSTIN". Every data row is then appended after a vbCrLf, so no file
        ' ends with a line break.
        For colcount = 0 To ctftable.Columns.Count - 1
            If ctfdirinv = "" Then
                ctfdirinv = ctftable.Columns(colcount).ColumnName.ToString.Trim
            Else
                ctfdirinv = ctfdirinv + "|" + ctftable.Columns(colcount).ColumnName.ToString.Trim
            End If

        Next

        For colcount = 0 To pdftable.Columns.Count - 1
            If pdfdirinv = "" Then
                pdfdirinv = pdftable.Columns(colcount).ColumnName.ToString.Trim
            Else
                pdfdirinv = pdfdirinv + "|" + pdftable.Columns(colcount).ColumnName.ToString.Trim
            End If

        Next

        For colcount = 0 To stftable.Columns.Count - 1
            If stfdirinv = "" Then
                stfdirinv = stftable.Columns(colcount).ColumnName.ToString.Trim
            Else
                stfdirinv = stfdirinv + "|" + stftable.Columns(colcount).ToString.Trim
            End If

        Next


        For colcount = 0 To mtftable.Columns.Count - 1
            If mtfdirinv = "" Then
                mtfdirinv = mtftable.Columns(colcount).ColumnName.ToString.Trim
            Else
                mtfdirinv = mtfdirinv + "|" + mtftable.Columns(colcount).ColumnName.ToString.Trim
            End If

        Next

        ' Customer Details

        crs.Open("select party.* from party where pcode in (select sale.pcode from sale where invdate between #" & Mid(cdt1, 4, 2) & "-" & Mid(cdt1, 1, 2) & "-" & Mid(cdt1, 7, 4) & "# and #" & Mid(cdt2, 4, 2) & "-" & Mid(cdt2, 1, 2) & "-" & Mid(cdt2, 7, 4) & "#)", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

        ' The date literals are built by treating cdt1 and cdt2 as dd/MM/yyyy text and swapping
        ' day and month. For example, "07/03/2024" becomes #03-07-2024#. BETWEEN includes both end
        ' dates. Only products that appear on sale lines in the range are exported, and the sale
        ' table here is qualified with DbFile.
        prdrs.Open("select product.* from product where pno1 in (select saledetail.pno1 from saledetail where invno in (select sale.invno from " & DbFile & ".sale where invdate between #" & Mid(cdt1, 4, 2) & "-" & Mid(cdt1, 1, 2) & "-" & Mid(cdt1, 7, 4) & "# and #" & Mid(cdt2, 4, 2) & "-" & Mid(cdt2, 1, 2) & "-" & Mid(cdt2, 7, 4) & "#))", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)


        ' Selects every sale detail line whose invoice date falls in the range. This recordset is
        ' walked twice: once for stf and once for mtf.
        sqlstr = "select saledetail.* from saledetail where invno in (select sale.invno from sale where invdate between #" & Mid(cdt1, 4, 2) & "-" & Mid(cdt1, 1, 2) & "-" & Mid(cdt1, 7, 4) & "# and #" & Mid(cdt2, 4, 2) & "-" & Mid(cdt2, 1, 2) & "-" & Mid(cdt2, 7, 4) & "#)"

        saleRs = New Recordset
        saleRs.Open(sqlstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

        cnrs = New Recordset
        ' Credit detail lines are selected by the credit's creditdate and add SR rows to stf only.
        ' They add nothing to the customer, product or mtf files.
        cnrs.Open("select creditdetail.* from creditdetail where creditno in (select credit.creditno from credit where creditdate between #" & Mid(cdt1, 4, 2) & "-" & Mid(cdt1, 1, 2) & "-" & Mid(cdt1, 7, 4) & "# and #" & Mid(cdt2, 4, 2) & "-" & Mid(cdt2, 1, 2) & "-" & Mid(cdt2, 7, 4) & "#)", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)


        '-------- Customer Details   Saledetail.txt & Credit.txt

        If crs.RecordCount > 0 Then
            crs.MoveFirst()
        End If
        If prdrs.RecordCount > 0 Then
            prdrs.MoveFirst()
        End If
        If saleRs.RecordCount > 0 Then
            saleRs.MoveFirst()
        End If
        Do While crs.EOF = False
            ' Str puts a leading space before a positive number and LTrim removes it, so pcode 15
            ' is written as "15". The name is cut to 30 characters, and CUST_ADD2 is always left
            ' empty.
            ctfdirinv = ctfdirinv & vbCrLf & Code & "|" & LTrim(Str(crs.Fields("pcode").Value)) & "|" & Mid(crs.Fields("pname").Value, 1, 30) & "|" & crs.Fields("address1").Value & "|" & crs.Fields("address2").Value & "|" & "" & "|" & crs.Fields("city").Value & "|" & crs.Fields("state").Value & "|" & crs.Fields("pincode").Value & "|" & crs.Fields("phone1").Value & "|" & crs.Fields("dlno").Value.ToString & "|" & crs.Fields("bstno").Value.ToString

            crs.MoveNext()
        Loop

        '----- End Customer ....And product Start
        Dim bstno As String = ""
        Dim prdrs1 As New Recordset
        Do While prdrs.EOF = False
            bstno = ""
            ' Looks up the product's company as a party to fill the GST column with its bstno. A
            ' missing row or a null bstno gives an empty field.
            sqlstr = "select * from party where pcode=" & prdrs.Fields("company").Value.ToString.Trim & " "

            prdrs1 = New Recordset
            prdrs1.Open(sqlstr, G_Con, CursorTypeEnum.adOpenKeyset)
            If prdrs1.RecordCount > 0 Then
                If Not IsDBNull(prdrs1.Fields("bstno").Value) Then
                    bstno = prdrs1.Fields("bstno").Value.ToString
                Else
                    bstno = ""
                End If
            Else
                bstno = ""
            End If

            stkrs = New Recordset
            ' Stock rows are sorted by pno2 in descending order, so the prices come from the first
            ' row in that order. A product with no stock rows uses the mrp and rates from its own
            ' product record.
            stkrs.Open("select stock.* from stock where pno1 = " & LTrim(Str(prdrs.Fields("pno1").Value)) & " order by pno2 desc", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If stkrs.RecordCount > 0 Then
                stkrs.MoveFirst()

                pdfdirinv = pdfdirinv & vbCrLf & Code & "|" & LTrim(Str(prdrs.Fields("company").Value)) & "|" & prtrs.Fields("pname").Value & "|" & LTrim(Str(prdrs.Fields("pno1").Value)) & "|" & prdrs.Fields("pname").Value & "|" & (LTrim(Str(prdrs.Fields("pack1").Value)) & "x" & LTrim(Str(prdrs.Fields("pack2").Value))) & "|" & stkrs.Fields("mrp").Value & "|" & stkrs.Fields("purchaserate").Value & "|" & stkrs.Fields("salerate").Value & "|" & stkrs.Fields("mrp").Value & "|" & prdrs.Fields("ProdPack").Value & "|" & bstno & "|" & prdrs.Fields("IUC").Value.ToString
            Else

                pdfdirinv = pdfdirinv & vbCrLf & Code & "|" & LTrim(Str(prdrs.Fields("company").Value)) & "|" & prtrs.Fields("pname").Value & "|" & LTrim(Str(prdrs.Fields("pno1").Value)) & "|" & prdrs.Fields("pname").Value & "|" & (LTrim(Str(prdrs.Fields("pack1").Value)) & "x" & LTrim(Str(prdrs.Fields("pack2").Value))) & "|" & prdrs.Fields("mrp").Value & "|" & prdrs.Fields("purchaserate").Value & "|" & prdrs.Fields("salerate").Value & "|" & prdrs.Fields("mrp").Value & "|" & prdrs.Fields("ProdPack").Value & "|" & bstno & "|" & prdrs.Fields("IUC").Value.ToString
            End If

            prdrs.MoveNext()
        Loop


        '----- End Product ...... Start Sale,Credit,Detail
        Dim TxplanRs As New Recordset
        Dim c1rs As Recordset
        Dim c As Integer = 0
        Dim curinvdate As String = ""
        Dim tax As String = ""
        Dim batchexp As String = Nothing
        Do While saleRs.EOF = False
            c = 0
            curinvdate = ""
            tax = ""
            batchexp = ""

            c1rs = New Recordset
            ' Each detail line is joined back to its sale header for the customer code and invoice
            ' date. The date is written as dd/MM/yy, with a two-digit year. A missing header gives
            ' customer 0 and an empty date.
            c1rs.Open("select * from sale where invno='" & saleRs.Fields("invno").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)


            If c1rs.RecordCount > 0 Then
                c = CInt(c1rs.Fields("pcode").Value)
                curinvdate = Format(c1rs.Fields("invdate").Value, "dd/MM/yy")
            Else
                c = 0
                curinvdate = ""
            End If


            ' The expiry is written as MM/yyyy. A null or empty expdate leaves batchexp as
            ' Nothing, which concatenates as an empty field.
            If Not IsDBNull(saleRs.Fields("expdate").Value) Then
                If saleRs.Fields("expdate").Value <> "" Then
                    batchexp = Format(saleRs.Fields("expdate").Value, "MM/yyyy")
                Else
                    batchexp = Nothing

                End If
            Else
                batchexp = Nothing
            End If

            TxplanRs = New Recordset
            ' The line's taxper text is matched against taxplan.taxname, and the plan's percent
            ' becomes SALE_TAX. No match leaves the field empty.
            TxplanRs.Open("select * from taxplan where taxname='" & saleRs.Fields("taxper").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)
            If TxplanRs.RecordCount > 0 Then
                tax = TxplanRs.Fields("percent").Value
            Else
                tax = ""
            End If

            stfdirinv = stfdirinv & vbCrLf & Code & "|" & c & "|" & LTrim(Str(saleRs.Fields("pNO1").Value)) & "|" & curinvdate & "|" & saleRs.Fields("invno").Value & "|" & saleRs.Fields("batchno").Value & "|" & batchexp & "|" & saleRs.Fields("quantity").Value & "|" & saleRs.Fields("freequantity").Value & "|" & saleRs.Fields("discountper").Value & "|" & saleRs.Fields("rate").Value & "|" & tax & "|" & "SO"
            c1rs.Close()
            TxplanRs.Close()
            saleRs.MoveNext()
        Loop
        Do While cnrs.EOF = False
            c = 0
            curinvdate = ""
            tax = ""

            c1rs = New Recordset
            c1rs.Open("select * from credit where creditno='" & cnrs.Fields("creditno").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)

            If c1rs.RecordCount > 0 Then
                ' Str and LTrim produce text here, and assigning it to the Integer c converts it
                ' back to a number.
                c = LTrim(Str(c1rs.Fields("pcode").Value))
                curinvdate = Format(c1rs.Fields("invdate").Value, "dd/MM/yy")
            Else
                c = 0
                curinvdate = ""
            End If

            batchexp = Nothing
            If Not IsDBNull(cnrs.Fields("expdate").Value) Then
                If cnrs.Fields("expdate").Value <> "" Then
                    batchexp = Format(cnrs.Fields("expdate").Value, "MM/yyyy")
                Else
                    batchexp = Nothing

                End If
            Else
                batchexp = Nothing
            End If

            TxplanRs = New Recordset
            TxplanRs.Open("select * from taxplan where taxname='" & cnrs.Fields("taxtype").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)
            If TxplanRs.RecordCount > 0 Then
                tax = TxplanRs.Fields("percent").Value
            Else
                tax = ""
            End If

            ' Uses the same column layout as the sale lines, but takes the number from creditno,
            ' the free quantity from quantityfree and the rate from rate1.
            stfdirinv = stfdirinv & vbCrLf & Code & "|" & c & "|" & LTrim(Str(cnrs.Fields("pNO1").Value)) & "|" & curinvdate & "|" & cnrs.Fields("creditno").Value & "|" & cnrs.Fields("batchno").Value & "|" & Format(cnrs.Fields("expdate").Value, "MM/yyyy") & "|" & cnrs.Fields("quantity").Value & "|" & cnrs.Fields("quantityfree").Value & "|" & cnrs.Fields("discountper").Value & "|" & cnrs.Fields("rate1").Value & "|" & tax & "|" & "SR"

            TxplanRs.Close()
            c1rs.Close()
            cnrs.MoveNext()
        Loop

        ' Rewinds the sale detail recordset so the same lines can be read again to build the mtf
        ' file.
        If saleRs.RecordCount > 0 Then
            saleRs.MoveFirst()
        End If

        Dim prodName As String = ""
        Dim pack1 As String = ""
        Dim pack2 As String = ""
        Dim compName As String = ""

        Dim rate As Double = 0
        Dim rs3 As New Recordset
        Do While saleRs.EOF = False
            prodName = ""
            pack1 = ""
            pack2 = ""
            c = 0
            compName = ""
            curinvdate = ""
            tax = ""
            batchexp = ""
            rate = 0

            c1rs = New Recordset
            c1rs.Open("select * from sale where invno='" & saleRs.Fields("invno").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)

            If c1rs.RecordCount > 0 Then
                c = 0
                ' Unlike stf, the mtf invoice date keeps a four-digit year. The value of c set
                ' here is replaced by the product's company code below.
                curinvdate = Format(c1rs.Fields("invdate").Value, "dd/MM/yyyy")
            Else
                c = 0
                curinvdate = ""
            End If

            rs3 = New Recordset
            ' The left join keeps products that have no matching company party. For such a
            ' product, partyname.ToString gives an empty name. CInt fails on the null pcode, and
            ' On Error Resume Next then leaves c at 0.
            sqlstr = "select a.pname as ProdName, a.pack1, a.pack2, b.pname as partyname, b.pcode  from product as a left join party as b on a.company=b.pcode where a.pno1=" & saleRs.Fields("pNO1").Value & ""
            rs3.Open(sqlstr, G_Con, CursorTypeEnum.adOpenStatic)
            If rs3.RecordCount > 0 Then
                ' prodName is PROD_NAME and compName is COMP_NAME, in the mtf column order.
                prodName = rs3.Fields("ProdName").Value
                pack1 = LTrim(Str(rs3.Fields("pack1").Value))
                pack2 = LTrim(Str(rs3.Fields("pack2").Value))
                compName = rs3.Fields("partyname").Value.ToString
                c = CInt(rs3.Fields("pcode").Value)
            Else
                prodName = ""
                pack1 = ""
                pack2 = ""
                compName = ""
                c = 0
            End If

            If Not IsDBNull(saleRs.Fields("expdate").Value) Then
                If saleRs.Fields("expdate").Value <> "" Then
                    batchexp = Format(saleRs.Fields("expdate").Value, "MM/yyyy")
                Else
                    batchexp = Nothing

                End If
            Else
                batchexp = Nothing
            End If

            pts = New Recordset
            ' PTS is the purchase rate of the stock row with this product and batch. If no row is
            ' found or the rate is null, 0 is written.
            pts.Open("select stock.purchaserate from stock where pno1=" & LTrim(Str(saleRs.Fields("pNO1").Value)) & " and batchno='" & saleRs.Fields("batchno").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If pts.RecordCount > 0 Then
                If Not IsDBNull(pts.Fields("purchaserate").Value) Then
                    rate = CDbl(pts.Fields("purchaserate").Value)
                Else
                    rate = 0
                End If
            Else
                rate = 0
            End If

            Dim frmexc As String = ""
            Dim toexc As String = ""

            TxplanRs = New Recordset
            TxplanRs.Open("select * from taxplan where taxname='" & saleRs.Fields("taxper").Value.ToString.Replace("'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic)
            If TxplanRs.RecordCount > 0 Then
                ' A taxonrate of 3 sets MRP_INCVAT to "Y". Every other plan, and a missing plan,
                ' sets it to "N". PTR_INCVAT is "N" on every path.
                If TxplanRs.Fields("taxonrate").Value = 3 Then
                    frmexc = "Y"
                    toexc = "N"
                Else
                    frmexc = "N"
                    toexc = "N"
                End If
                tax = TxplanRs.Fields("percent").Value
            Else
                frmexc = "N"
                toexc = "N"
                tax = ""
            End If



            ' Writes the 16 mtf fields in header order. The pack is written as pack1 "X" pack2,
            ' for example 10X15. PTS takes the stock purchase rate and PTR takes the sale line's
            ' rate.
            mtfdirinv = mtfdirinv & vbCrLf & Code & "|" & saleRs.Fields("invno").Value & "|" & curinvdate & "|" & LTrim(Str(saleRs.Fields("pNO1").Value)) & "|" & prodName & "|" & (pack1 & "X" & pack2) & "|" & compName & "|" & c & "|" & saleRs.Fields("batchno").Value & "|" & batchexp & "|" & rate & "|" & saleRs.Fields("rate").Value & "|" & saleRs.Fields("mrp").Value & "|" & frmexc & "|" & toexc & "|" & tax
            rs3.Close()
            saleRs.MoveNext()
        Loop

        midbf.Close()

        ' Cancelling the folder dialog leaves SelectedPath empty, and the files then go to WArea.
        Dim MyFba As New FolderBrowserDialog
        MyFba.ShowDialog()
        folderPath = MyFba.SelectedPath
        If folderPath = "" Then
            finalPath = WArea
        Else
            finalPath = folderPath
        End If

        ' The False argument overwrites any existing file of the same name instead of appending to
        ' it.
        My.Computer.FileSystem.WriteAllText(finalPath & "\" & ctfFileName & ".txt", ctfdirinv, False)
        My.Computer.FileSystem.WriteAllText(finalPath & "\" & pdfFileName & ".txt", pdfdirinv, False)
        My.Computer.FileSystem.WriteAllText(finalPath & "\" & stfFileName & ".txt", stfdirinv, False)
        My.Computer.FileSystem.WriteAllText(finalPath & "\" & mtfFileName & ".txt", mtfdirinv, False)

        ' Builds a name from the code, the two-digit start month and the last digit of the start
        ' year. For example, code AB1 with a start date in March 2024 gives AB1034.
        dbfFile = finalPath + "\" + Code + (LTrim(Format(Month(cdt1), "00"))) + Mid(LTrim(Str(Year(cdt1))), 4, 1)

        pdfFileName = "p" + Code + (LTrim(Format(Month(cdt1), "00"))) + Mid(LTrim(Str(Year(cdt1))), 4, 1)
        stfFileName = "s" + Code + (LTrim(Format(Month(cdt1), "00"))) + Mid(LTrim(Str(Year(cdt1))), 4, 1)
        ctfFileName = "c" + Code + (LTrim(Format(Month(cdt1), "00"))) + Mid(LTrim(Str(Year(cdt1))), 4, 1)

        wfso = WArea + "\pkzip " + dbfFile + "  " + WArea + "\?" + LTrim(Code) + LTrim(Format(Month(cdt1), "00")) + Mid(LTrim(Str(Year(cdt1))), 4, 1) + ".dbf"
        rtrn = 1
        ' rtrn is set to 1 just above, so the completed message is the one shown.
        If rtrn <> 0 Then

            MsgBox("!! Back Up Completed !!")

        Else
            MsgBox("!! Back Up Not Completed !!")
            Exit Sub
        End If


        Exit Sub
Error1:
        MsgBox(Err.Description)
        Resume Next

    End Sub


    ''' <summary>
    ''' Lets the user pick the export range and stores it in the shared cdt1 and cdt2 as dd/MM/yyyy
    ''' text. Any entry that is not a valid date falls back to the company's yearfrom or yearto. The
    ''' connection is closed and the form disposed before the method returns.
    ''' </summary>
    Sub Sk_CallDateDialog(ByVal constr As String, Optional ByVal CheckFinYear As Integer = 0)
        On Error Resume Next
        G_Con = New Connection
        If G_Con.State = 1 Then
            G_Con.Close()
        End If
        G_Con.ConnectionString = constr
        G_Con.Open()

        ' ShowDialog blocks until the date form closes, so the masked boxes are read only after
        ' the user has finished.
        SK_FrmDateDialog.ShowDialog()
        Dim DbRs As New Recordset
        DbRs.Open("Select yearfrom, yearto From Company", G_Con, CursorTypeEnum.adOpenStatic)

        ' An empty mask such as "  /  /" fails IsDate, so a blank box and an invalid date both get
        ' the company-year default.
        If IsDate(SK_FrmDateDialog.MaskedTextBox1.Text) = True Then
            If SK_FrmDateDialog.MaskedTextBox1.Text.Trim = "/  /" Then
                cdt1 = Format(DbRs.Fields("YearFrom").Value, "dd/MM/yyyy")
            Else
                cdt1 = SK_FrmDateDialog.MaskedTextBox1.Text
            End If
        Else
            cdt1 = Format(DbRs.Fields("YearFrom").Value, "dd/MM/yyyy")
        End If

        If IsDate(SK_FrmDateDialog.MaskedTextBox2.Text) = True Then
            If SK_FrmDateDialog.MaskedTextBox2.Text.Trim = "/  /" Then
                cdt2 = Format(DbRs.Fields("YearTo").Value, "dd/MM/yyyy")
            Else
                cdt2 = SK_FrmDateDialog.MaskedTextBox2.Text
            End If
        Else
            cdt2 = Format(DbRs.Fields("YearTo").Value, "dd/MM/yyyy")
        End If
        DbRs.Close()
        G_Con.Close()
        ' Disposing the default form instance means the next call shows a fresh form with empty
        ' boxes.
        SK_FrmDateDialog.Dispose()
    End Sub

End Class
