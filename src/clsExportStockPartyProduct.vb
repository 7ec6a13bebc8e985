Imports ADODB
Imports Finisar.SQLite
Imports System.IO
Imports System.Data.OleDb
Imports System.Xml
Imports System.Data.SqlClient
Imports System.IO.Compression
''' <summary>
''' Copies party, stock, product, group, district and company rows from the main database behind
''' G_Con into a SQLite file, or into SQL text for a web service. File imports run mkm_CompanyImport
''' first, map the SQLite file's operator code through the party table to an XML log of earlier
''' runs, and for party, stock and product skip items that log lists. Each then upserts into SQLite
''' and appends one log row of the codes handled. WEB methods join per-item insert and update text
''' with '-----' and '|', and sale orders travel as |H| and |T| lines that dm_GetOrderInSql replays.
''' </summary>
Public Class clsExportStockPartyProduct
    ''' <summary>
    ''' Copies parties from G_Con into the SQLite file at fileStr. Pass msgFlag True to hide the
    ''' success box when this runs as one step of a larger batch; errors are still shown in a
    ''' message box.
    ''' </summary>
    Public Shared Sub mkm_ImportParty(ByVal fileStr As String, Optional ByVal msgFlag As Boolean = False)
        Try
            ' Runs first so the SQLite file gets company rows before any party data; it adds
            ' nothing when the file already holds a company.
            mkm_CompanyImport(fileStr) 'FOR imporiting database file
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection
            Dim tPcode As Long
            ' G_Con is shared with the rest of the program, so it is opened here only when closed
            ' and is left open afterwards.
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            ' The SQLite file path from the caller is used directly as the data source of this
            ' private connection.
            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            ' The operator code stored in the SQLite file decides whose transfer log is read and
            ' is the pcode written into the new log row.
            tPcode = clsexpstofprod.dmGetOperatorCode(fileStr)

            ' The table is named TABLE1 so ReadXml picks up the rows earlier runs saved under that
            ' same table name.
            dtExportRecord = clsexpstofprod.dmPrepareDatatableStructure("TABLE1")
            Dim tmpFl As String = clsexpstofprod.dmGetOperatorFileName(tPcode)
            ' On the first transfer for an operator the log file is absent, the table starts empty
            ' and the row added below is the only one written.
            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml") Then
                dtExportRecord.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            Dim strPcode As String = ""
            ' Comma list of every party code logged earlier under PARTY; log rows "5,7" and "9"
            ' give "5,7,9", and an empty string means nothing was sent before.
            strPcode = clsexpstofprod.dmGetItemCode(tPcode, "PARTY")
            If strPcode.Trim = "" Then
                ' With no earlier log, every party whose accounttype is 1, 2 or 30 is taken.
                rs.Open("SELECT pcode,pname,address1,address2,city,state,phone1,pincode,accounttype,sqlite,billingon,partydistrict FROM Party where accounttype in(1,2,30)", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Else
                ' The logged codes are spliced into NOT IN, so only parties not yet sent are read;
                ' the list has to be bare numbers separated by commas.
                rs.Open("SELECT pcode,pname,address1,address2,city,state,phone1,pincode,accounttype,sqlite,billingon,partydistrict FROM Party where accounttype in(1,2,30) and pcode NOT IN (" & strPcode & ")", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            End If
            ' When no new party is found nothing is written to SQLite and the log file is left as
            ' it was, yet the success message still appears.
            If rs.RecordCount > 0 Then
                ' A single log row is created for the whole run and receives every code handled in
                ' the loop.
                Dim drow As DataRow = dtExportRecord.NewRow
                Do While Not rs.EOF
                    ' Builds this run's itemcode entry as a comma list, the same form
                    ' dmGetItemCode later joins and feeds back into NOT IN.
                    If imported <> "" Then
                        imported = imported & "," & rs.Fields("pcode").Value
                    Else
                        imported = rs.Fields("pcode").Value
                    End If
                    Dim numOFPartyExist As Integer = 0
                    ' Upsert check: a count above zero means the party is already in the SQLite
                    ' file and is overwritten rather than inserted a second time.
                    Dim cmd As New SQLiteCommand("select count(pcode) as pcode from party where pcode=" & rs.Fields("pcode").Value & "", G_Con1)
                    Dim retData As SQLiteDataReader = cmd.ExecuteReader()
                    retData.Read()
                    numOFPartyExist = Val(retData("pcode"))
                    retData.Close()
                    If numOFPartyExist > 0 Then
                        ' The two schemas name fields differently: phone1 is written to phone and
                        ' pincode to pin. Text values pass through SqlQuote, numeric ones such as
                        ' accounttype and partydistrict go in unquoted.
                        Dim cmd1 As New SQLiteCommand("update party set pname='" & SqlQuote(rs.Fields("pname").Value) & "',address1='" & SqlQuote(rs.Fields("address1").Value) & "', " & _
                                                      "address2='" & SqlQuote(rs.Fields("address2").Value) & "',city='" & SqlQuote(rs.Fields("city").Value) & "', " & _
                                                      "state='" & SqlQuote(rs.Fields("state").Value) & "',phone='" & SqlQuote(rs.Fields("phone1").Value) & "', " & _
                                                      "pin='" & SqlQuote(rs.Fields("pincode").Value) & "',accounttype=" & rs.Fields("accounttype").Value & ",billingon='" & SqlQuote(rs.Fields("billingon").Value) & "',partydistrict=" & rs.Fields("partydistrict").Value & " where pcode=" & rs.Fields("pcode").Value & "", G_Con1)
                        cmd1.ExecuteNonQuery()
                    Else
                        Dim cmd1 As New SQLiteCommand("insert into party(pcode,pname,address1,address2,city,state,phone,pin,accounttype,billingon,partydistrict) values(" & rs.Fields("pcode").Value & ", " & "'" & SqlQuote(rs.Fields("pname").Value) & "','" & SqlQuote(rs.Fields("address1").Value) & "','" & SqlQuote(rs.Fields("address2").Value) & "', " & "'" & SqlQuote(rs.Fields("city").Value) & "','" & SqlQuote(rs.Fields("state").Value) & "','" & SqlQuote(rs.Fields("phone1").Value) & "', " & "'" & SqlQuote(rs.Fields("pincode").Value) & "'," & rs.Fields("accounttype").Value & ",'" & SqlQuote(rs.Fields("billingon").Value) & "'," & rs.Fields("partydistrict").Value & ")", G_Con1)
                        cmd1.ExecuteNonQuery()
                    End If
                    ' Flags the source party as sent in the main database, relying on the
                    ' pessimistic lock taken when the recordset was opened.
                    rs.Fields("sqlite").Value = 1
                    rs.Update()
                    rs.Update()
                    rs.MoveNext()
                Loop
                ' tPcode ties the row to the operator, imported holds the codes, and PARTY is the
                ' itemType that dmGetItemCode filters on next time.
                drow(0) = tPcode
                drow(1) = imported
                drow(2) = "PARTY"
                dtExportRecord.Rows.Add(drow)
                ' The operator folder is created on first use so WriteXml has somewhere to write.
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                ' Rewrites the whole log file: the rows read at the start plus the one added in
                ' this run.
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            ' Only the SQLite connection is closed; G_Con stays open for other callers.
            G_Con1.Close()
            If msgFlag = False Then
                MsgBox("Party transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    Public Shared Sub mkm_ImportPartyWEB()
        Try
            Dim chkPartyExist
            Dim ImportedPcode As Long
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim obj As clsExportStockPartyProduct = New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            Dim tmpFl As String
            Dim strPcode As String
            ' Takes every party with accounttype 1, 2 or 30; unlike mkm_ImportParty no transfer
            ' log narrows the selection here.
            rs.Open("SELECT pcode,pname,address1,address2,city,state,phone1,pincode,accounttype,billingon,partydistrict FROM Party where accounttype in(1,2,30)", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Dim strEditQuery As String
            Dim strPartyList As String
            Dim Partrow As String
            If rs.RecordCount > 0 Then
                Dim drow As DataRow = dtExportRecord.NewRow
                Do While Not rs.EOF
                    ' The update text matches the statement mkm_ImportParty runs against SQLite
                    ' and is keyed on pcode, so the receiver can pick update or insert per party.
                    strEditQuery = "update party set pname='" & SqlQuote(rs.Fields("pname").Value) & "',address1='" & SqlQuote(rs.Fields("address1").Value) & "', " & _
                                                   "address2='" & SqlQuote(rs.Fields("address2").Value) & "',city='" & SqlQuote(rs.Fields("city").Value) & "', " & _
                                                   "state='" & SqlQuote(rs.Fields("state").Value) & "',phone='" & SqlQuote(rs.Fields("phone1").Value) & "', " & _
                                                   "pin='" & SqlQuote(rs.Fields("pincode").Value) & "',accounttype=" & rs.Fields("accounttype").Value & ",billingon='" & SqlQuote(rs.Fields("billingon").Value) & "',partydistrict=" & rs.Fields("partydistrict").Value & " where pcode=" & rs.Fields("pcode").Value & ""


                    Partrow = "insert into party(pcode,pname,address1,address2,city,state,phone,pin,accounttype,billingon,partydistrict) values(" & rs.Fields("pcode").Value & ", " & "'" & SqlQuote(rs.Fields("pname").Value) & "','" & SqlQuote(rs.Fields("address1").Value) & "','" & SqlQuote(rs.Fields("address2").Value) & "', " & "'" & SqlQuote(rs.Fields("city").Value) & "','" & SqlQuote(rs.Fields("state").Value) & "','" & SqlQuote(rs.Fields("phone1").Value) & "', " & "'" & SqlQuote(rs.Fields("pincode").Value) & "'," & rs.Fields("accounttype").Value & ",'" & SqlQuote(rs.Fields("billingon").Value) & "'," & rs.Fields("partydistrict").Value & ")"
                    ' Entries take the form pcode-----insert-----update and are joined by "|", the
                    ' layout mkm_ImportProductWEB and mkm_ImportGroupWEB send to the web service.
                    If strPartyList <> "" Then
                        strPartyList = strPartyList & "|" & rs.Fields("pcode").Value & "-----" & Partrow & "-----" & strEditQuery
                    Else
                        strPartyList = rs.Fields("pcode").Value & "-----" & Partrow & "-----" & strEditQuery
                    End If
                    rs.Fields("sqlite").Value = 1
                    rs.Update()
                    rs.Update()
                    rs.MoveNext()

                Loop
                drow(0) = ImportedPcode
                drow(1) = imported
                drow(2) = "PARTY"
                dtExportRecord.Rows.Add(drow)
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            con.Close()
            If chkPartyExist = False Then
                MsgBox("Party transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies stock batches into the SQLite file, identifying each batch by its pno1 and batchno
    ''' together, and logs them under STOCK.
    ''' </summary>
    Public Shared Sub mkm_ImportStock(ByVal fileStr As String, Optional ByVal msgFlag As Boolean = False)
        Try
            mkm_CompanyImport(fileStr) 'FOR imporiting database file
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            ' As in the party import, the SQLite file path is the data source of a private
            ' connection closed at the end.
            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            Dim tPcode As Long
            tPcode = clsexpstofprod.dmGetOperatorCode(fileStr)
            dtExportRecord = clsexpstofprod.dmPrepareDatatableStructure("TABLE1")
            Dim drow As DataRow
            Dim tmpFl As String = clsexpstofprod.dmGetOperatorFileName(tPcode)
            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml") Then
                dtExportRecord.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            Dim strPcode As String = ""
            Dim strpno1 As String = ""
            Dim strbatchno As String = ""
            ' Stock items are logged as pno1|batchno pairs, so this returns text such as
            ' "12|A1,13|B2".
            strPcode = clsexpstofprod.dmGetItemCode(tPcode, "STOCK")
            ' Splits the pairs into two IN lists: retType 1 gives "12,13" and retType 2 gives
            ' "'A1','B2'", each batch quoted.
            strpno1 = clsexpstofprod.dmGetPno1ForStockFormList(strPcode, 1)
            strbatchno = clsexpstofprod.dmGetPno1ForStockFormList(strPcode, 2)
            If strPcode.Trim = "" Then
                ' The iif calls turn null quantities and rates into 0, so those numeric columns
                ' are never spliced into the SQL below as empty text.
                rs.Open("SELECT pno1,batchno,iif(quantity is null,0,quantity) as quantity,iif(salerate is null,0,salerate) as salerate,iif(mrp is null,0,mrp) as mrp, expdate,entdate,iif(purchaserate is null,0,purchaserate) as purchaserate,iif(traderate is null,0,traderate) as traderate,scheme, iif(discount is null,0,discount) as discount,sqlite FROM stock ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Else
                ' The product and batch lists are checked separately, so a row is skipped only
                ' when its pno1 is in the first list and its batchno is in the second: with 12|A1
                ' and 13|B2 logged, row 12|B2 is skipped too, while 14|A1 is read.
                rs.Open("SELECT pno1,batchno,iif(quantity is null,0,quantity) as quantity,iif(salerate is null,0,salerate) as salerate,iif(mrp is null,0,mrp) as mrp, expdate,entdate,iif(purchaserate is null,0,purchaserate) as purchaserate,iif(traderate is null,0,traderate) as traderate,scheme, iif(discount is null,0,discount) as discount,sqlite FROM stock where pno1 NOT IN (" & strpno1 & ") or batchno NOT IN (" & strbatchno & ")", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            End If

            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    If imported <> "" Then
                        ' Each batch is logged as pno1|batchno, the pair form
                        ' dmGetPno1ForStockFormList splits on the next run.
                        imported = imported & "," & rs.Fields("pno1").Value & "|" & rs.Fields("batchno").Value
                    Else
                        imported = rs.Fields("pno1").Value & "|" & rs.Fields("batchno").Value
                    End If
                    Dim numOFPartyExist As Integer = 0
                    ' A batch matches only on pno1 together with batchno, so one product can hold
                    ' several batches in the SQLite file.
                    Dim cmd As New SQLiteCommand("select count(pno1) as pno1 from stock where pno1=" & rs.Fields("pno1").Value & " and batchno='" & SqlQuote(rs.Fields("batchno").Value) & "'", G_Con1)
                    Dim retData As SQLiteDataReader = cmd.ExecuteReader()
                    retData.Read()
                    numOFPartyExist = Val(retData("pno1"))
                    retData.Close()
                    Dim expdt
                    Dim entdt
                    ' Dates are sent as yyyy-MM-dd text; a null date is kept as DBNull.Value
                    ' instead of being formatted.
                    If Not IsDBNull(rs.Fields("expdate").Value) Then
                        expdt = Format(rs.Fields("expdate").Value, "yyyy-MM-dd")
                    Else
                        expdt = DBNull.Value
                    End If
                    If Not IsDBNull(rs.Fields("entdate").Value) Then
                        entdt = Format(rs.Fields("entdate").Value, "yyyy-MM-dd")
                    Else
                        entdt = DBNull.Value
                    End If

                    ' An existing batch has its quantity, rates, dates, scheme and discount
                    ' overwritten in place.
                    If numOFPartyExist > 0 Then
                        Dim cmd1 As New SQLiteCommand("update stock set quantity=" & rs.Fields("quantity").Value & ",salerate=" & rs.Fields("salerate").Value & ", " & _
                                                      "mrp=" & rs.Fields("mrp").Value & ",expdate='" & expdt & "', " & _
                                                      "entdate='" & entdt & "',purchaserate=" & rs.Fields("purchaserate").Value & ", " & _
                                                      "traderate=" & rs.Fields("traderate").Value & ",scheme='" & SqlQuote(rs.Fields("scheme").Value) & "', " & _
                                                      "discount=" & rs.Fields("discount").Value & "  where pno1=" & rs.Fields("pno1").Value & " and " & _
                                                      "batchno='" & SqlQuote(rs.Fields("batchno").Value) & "'", G_Con1)
                        cmd1.ExecuteNonQuery()
                    Else
                        Dim cmd1 As New SQLiteCommand("insert into stock(pno1,batchno,quantity,salerate,mrp,expdate,entdate,purchaserate,traderate,scheme,discount) values(" & rs.Fields("pno1").Value & ",'" & SqlQuote(rs.Fields("batchno").Value) & "'," & rs.Fields("quantity").Value & ", " & "" & rs.Fields("salerate").Value & "," & rs.Fields("mrp").Value & ",'" & expdt & "', " & "'" & entdt & "'," & rs.Fields("purchaserate").Value & "," & rs.Fields("traderate").Value & ", " & "'" & SqlQuote(rs.Fields("scheme").Value) & "'," & rs.Fields("discount").Value & ")", G_Con1)
                        cmd1.ExecuteNonQuery()
                    End If
                    ' Unlike the party and product imports, stock rows are not flagged through an
                    ' sqlite field here.
                    rs.MoveNext()
                Loop
                ' As in the party import, one log row per run, typed STOCK, holds every pair
                ' handled.
                drow = dtExportRecord.NewRow
                drow(0) = tPcode
                drow(1) = imported
                drow(2) = "STOCK"
                dtExportRecord.Rows.Add(drow)
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            G_Con1.Close()
            If msgFlag = False Then
                MsgBox("Stock transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    Public Shared Sub mkm_ImportStockWEB()
        Try
            Dim chkPartyExist
            Dim retval
            Dim strBatchList As String

            Dim rs As ADODB.Recordset = New ADODB.Recordset

            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If

            Dim strStockEditQuery As String
            Dim strStocknewQuery As String
            ' Reads every stock batch, with no transfer log applied to the selection.
            rs.Open("SELECT pno1,batchno,iif(quantity is null,0,quantity) as quantity,iif(salerate is null,0,salerate) as salerate,iif(mrp is null,0,mrp) as mrp, expdate,entdate,iif(purchaserate is null,0,purchaserate) as purchaserate,iif(traderate is null,0,traderate) as traderate,scheme, iif(discount is null,0,discount) as discount,sqlite FROM stock ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Dim expdt
            Dim entdt
            strBatchList = ""


            If rs.RecordCount > 0 Then
                Dim arrayStock As New List(Of String)
                Do While Not rs.EOF
                    ' chkPartyExist gathers pno1|batchno pairs in the same form mkm_ImportStock
                    ' logs.
                    If chkPartyExist <> "" Then
                        chkPartyExist = chkPartyExist & "," & rs.Fields("pno1").Value & "|" & rs.Fields("batchno").Value
                    Else
                        chkPartyExist = rs.Fields("pno1").Value & "|" & rs.Fields("batchno").Value
                    End If
                    If Not IsDBNull(rs.Fields("expdate").Value) Then
                        expdt = Format(rs.Fields("expdate").Value, "yyyy-MM-dd")

                    Else
                        expdt = DBNull.Value
                    End If
                    If Not IsDBNull(rs.Fields("entdate").Value) Then
                        entdt = Format(rs.Fields("entdate").Value, "yyyy-MM-dd")

                    Else
                        entdt = DBNull.Value
                    End If
                    strStockEditQuery = "update stock set quantity=" & rs.Fields("quantity").Value & ",salerate=" & rs.Fields("salerate").Value & ", " & _
                                                              "mrp=" & rs.Fields("mrp").Value & ",expdate='" & expdt & "', " & _
                                                              "entdate='" & entdt & "',purchaserate=" & rs.Fields("purchaserate").Value & ", " & _
                                                              "traderate=" & rs.Fields("traderate").Value & ",scheme='" & SqlQuote(rs.Fields("scheme").Value) & "', " & _
                                                              "discount=" & rs.Fields("discount").Value & "  where pno1=" & rs.Fields("pno1").Value & " and " & _
                                                              "batchno='" & SqlQuote(rs.Fields("batchno").Value) & "'"
                    strStocknewQuery = "insert into stock(pno1,batchno,quantity,salerate,mrp,expdate,entdate,purchaserate,traderate,scheme,discount) values(" & rs.Fields("pno1").Value & ",'" & SqlQuote(rs.Fields("batchno").Value) & "'," & rs.Fields("quantity").Value & ", " & "" & rs.Fields("salerate").Value & "," & rs.Fields("mrp").Value & ",'" & expdt & "', " & "'" & entdt & "'," & rs.Fields("purchaserate").Value & "," & rs.Fields("traderate").Value & ", " & "'" & SqlQuote(rs.Fields("scheme").Value) & "'," & rs.Fields("discount").Value & ")"

                    ' Each entry reads pno1-----batchno-----insert-----update and carries both
                    ' keys, since a batch can only be found with both.
                    arrayStock.Add(rs.Fields("pno1").Value & "-----" & rs.Fields("batchno").Value & "-----" & strStocknewQuery & "-----" & strStockEditQuery)

                    rs.MoveNext()



                Loop


            End If

            If retval = False Then
                MsgBox("Stock transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies products into the SQLite file keyed by pno1 alone and logs them under PRODUCT,
    ''' skipping products already logged for this operator.
    ''' </summary>
    Public Shared Sub mkm_ImportProduct(ByVal fileStr As String, Optional ByVal msgFlag As Boolean = False)
        Try
            mkm_CompanyImport(fileStr) 'FOR imporiting database file
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection
            Dim tPcode As Long
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            tPcode = clsexpstofprod.dmGetOperatorCode(fileStr)
            dtExportRecord = clsexpstofprod.dmPrepareDatatableStructure("TABLE1")
            Dim tmpFl As String = clsexpstofprod.dmGetOperatorFileName(tPcode)
            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml") Then
                dtExportRecord.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            Dim drow As DataRow
            Dim strPcode As String = ""
            ' Comma list of product numbers already sent for this operator, used in the NOT IN
            ' filter below.
            strPcode = clsexpstofprod.dmGetItemCode(tPcode, "PRODUCT")

            ' G_Con is opened only after the log lookup, which goes through con inside
            ' dmGetOperatorFileName.
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If


            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()


            If strPcode = "" Then
                ' Null mrp, salerate and company are turned into 0 by the query itself.
                rs.Open("SELECT pno1,pname,iif(mrp is null,0,mrp) as mrp,iif(salerate is null,0,salerate) as salerate,groupname,iif(company is null,0,company) as company,sqlite FROM product ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Else
                rs.Open("SELECT pno1,pname,iif(mrp is null,0,mrp) as mrp,iif(salerate is null,0,salerate) as salerate,groupname,iif(company is null,0,company) as company,sqlite FROM product where pno1 NOT IN (" & strPcode & ") ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            End If
            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    If imported <> "" Then
                        imported = imported & "," & rs.Fields("pno1").Value
                    Else
                        imported = rs.Fields("pno1").Value
                    End If
                    Dim numOFPartyExist As Integer = 0
                    ' pno1 alone decides whether the product already exists in the SQLite file.
                    Dim cmd As New SQLiteCommand("select count(pno1) as pno1 from product where pno1=" & rs.Fields("pno1").Value & "", G_Con1)
                    Dim retData As SQLiteDataReader = cmd.ExecuteReader()
                    retData.Read()
                    numOFPartyExist = Val(retData("pno1"))
                    retData.Close()
                    If numOFPartyExist > 0 Then
                        ' Rewrites name, rates, group and company of the existing product; pno is
                        ' left as it is.
                        Dim cmd1 As New SQLiteCommand("update product set pname='" & SqlQuote(rs.Fields("pname").Value) & "', " & _
                                                      "mrp=" & rs.Fields("mrp").Value & ",salerate=" & rs.Fields("salerate").Value & " " & _
                                                      ",groupname='" & SqlQuote(rs.Fields("groupname").Value) & "',company='" & SqlQuote(rs.Fields("company").Value) & "' " & _
                                                      "where pno1=" & rs.Fields("pno1").Value & "", G_Con1)
                        cmd1.ExecuteNonQuery()
                    Else
                        ' New products get pno 0, while pno1 carries the product's identity.
                        Dim cmd1 As New SQLiteCommand("insert into product(pno1,pno,pname,mrp,salerate,groupname,company) values(" & rs.Fields("pno1").Value & ",0,'" & SqlQuote(rs.Fields("pname").Value) & "', " & "" & rs.Fields("mrp").Value & "," & rs.Fields("salerate").Value & ", " & "'" & SqlQuote(rs.Fields("groupname").Value) & "'," & rs.Fields("company").Value & ")", G_Con1)
                        cmd1.ExecuteNonQuery()
                    End If

                    ' Marks the product as sent in the main database.
                    rs.Fields("sqlite").Value = 1
                    rs.Update()
                    rs.Update()
                    rs.MoveNext()

                Loop
                ' One PRODUCT log row lists every pno1 handled in this run.
                drow = dtExportRecord.NewRow
                drow(0) = tPcode
                drow(1) = imported
                drow(2) = "PRODUCT"
                dtExportRecord.Rows.Add(drow)
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            G_Con1.Close()
            If msgFlag = False Then
                MsgBox("Product transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Seeds the company table of the SQLite file from G_Con, but only when that table is empty, so
    ''' repeated imports into the same file add no further company rows.
    ''' </summary>
    Public Shared Sub mkm_CompanyImport(ByVal fileStr As String)
        Try
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection

            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()

            Dim numOFPartyExist As Integer = 0
            ' Any existing company row ends the method, and the SQLite connection is closed before
            ' the early exit.
            Dim cmd1 As New SQLiteCommand("select count(name) as name from company", G_Con1)
            Dim retData As SQLiteDataReader = cmd1.ExecuteReader()
            retData.Read()
            numOFPartyExist = Val(retData("name"))
            retData.Close()
            If numOFPartyExist > 0 Then
                G_Con1.Close()
                Exit Sub
            End If
            ' Every company row in the main database is copied, not only one.
            rs.Open("SELECT name,shortname,address1,address2,city,yearfrom,yearto FROM company", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If rs.RecordCount > 0 Then
                Dim exportDate
                Dim exporToDate
                Do While Not rs.EOF

                    ' yearfrom and yearto are sent as yyyy-MM-dd text; a null bound stays
                    ' DBNull.Value.
                    If Not IsDBNull(rs.Fields("yearfrom").Value) Then
                        exportDate = Format(rs.Fields("yearfrom").Value, "yyyy-MM-dd")
                    Else
                        exportDate = DBNull.Value
                    End If

                    If Not IsDBNull(rs.Fields("yearto").Value) Then
                        exporToDate = Format(rs.Fields("yearto").Value, "yyyy-MM-dd")
                    Else
                        exporToDate = DBNull.Value
                    End If
                    ' appallowed is set to 1 for every copied company.
                    Dim cmd2 As New SQLiteCommand("insert into company(name,shortname,address1,address2,city,yearfrom,yearto,appallowed) values('" & SqlQuote(rs.Fields("name").Value) & "','" & SqlQuote(rs.Fields("shortname").Value) & "', " & "'" & SqlQuote(rs.Fields("address1").Value) & "','" & SqlQuote(rs.Fields("address2").Value) & "','" & SqlQuote(rs.Fields("city").Value) & "', " & "'" & exportDate & "','" & exporToDate & "',1)", G_Con1)
                    cmd2.ExecuteNonQuery()
                    rs.MoveNext()
                Loop
            End If
            G_Con1.Close()
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies groups from [group] in the main database into [groupdetail] in the SQLite file, keyed
    ''' by gno, and logs them under GROUP.
    ''' </summary>
    Public Shared Sub mkm_ImportGroup(ByVal fileStr As String, Optional ByVal msgFlag As Boolean = False)
        Try
            mkm_CompanyImport(fileStr) 'FOR imporiting database file
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection
            Dim tPcode As Long
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            Dim tmpFl As String = ""
            tPcode = clsexpstofprod.dmGetOperatorCode(fileStr)
            dtExportRecord = clsexpstofprod.dmPrepareDatatableStructure("TABLE1")
            tmpFl = clsexpstofprod.dmGetOperatorFileName(tPcode)

            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml") Then
                dtExportRecord.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            Dim drow As DataRow
            Dim strPcode As String = ""
            strPcode = clsexpstofprod.dmGetItemCode(tPcode, "GROUP")

            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()
            ' Every group is read; groups already in SQLite are matched by gno below and updated
            ' in place. GROUP is a reserved word, hence the brackets.
            rs.Open("SELECT gno,groupno,groupname from [group]", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    If imported <> "" Then
                        imported = imported & "," & rs.Fields("gno").Value
                    Else
                        imported = rs.Fields("gno").Value
                    End If
                    Dim numOFPartyExist As Integer = 0
                    ' The count on gno chooses between update and insert in [groupdetail].
                    Dim cmd As New SQLiteCommand("select count(gno) as gno from [groupdetail] where gno=" & rs.Fields("gno").Value & "", G_Con1)
                    Dim retData As SQLiteDataReader = cmd.ExecuteReader()
                    retData.Read()
                    numOFPartyExist = Val(retData("gno"))
                    retData.Close()
                    If numOFPartyExist > 0 Then
                        Dim cmd1 As New SQLiteCommand("update [groupdetail] set groupno='" & SqlQuote(rs.Fields("groupno").Value) & "', groupname='" & SqlQuote(rs.Fields("groupname").Value) & "' " & _
                                                      "where gno=" & rs.Fields("gno").Value & "", G_Con1)
                        cmd1.ExecuteNonQuery()
                    Else
                        Dim cmd1 As New SQLiteCommand("insert into [groupdetail](gno,groupno,groupname) values(" & rs.Fields("gno").Value & ",'" & SqlQuote(rs.Fields("groupno").Value) & "', '" & SqlQuote(rs.Fields("groupname").Value) & "')", G_Con1)
                        cmd1.ExecuteNonQuery()
                    End If
                    rs.MoveNext()
                Loop
                ' One GROUP log row lists every gno handled in this run.
                drow = dtExportRecord.NewRow
                drow(0) = tPcode
                drow(1) = imported
                drow(2) = "GROUP"
                dtExportRecord.Rows.Add(drow)
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            G_Con1.Close()
            If msgFlag = False Then
                MsgBox("Group transfered successfully.")
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies districts into the SQLite [district] table keyed by districtno and logs them under
    ''' DISTRICT; the success message calls them head quarters.
    ''' </summary>
    Public Shared Sub Dm_ImportDistrict(ByVal fileStr As String, Optional ByVal msgFlag As Boolean = False)
        Try
            mkm_CompanyImport(fileStr) 'FOR imporiting database file
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Con1 As SQLiteConnection = New SQLiteConnection
            Dim tPcode As Long
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""
            Dim tmpFl As String = ""
            tPcode = clsexpstofprod.dmGetOperatorCode(fileStr)
            dtExportRecord = clsexpstofprod.dmPrepareDatatableStructure("TABLE1")
            tmpFl = clsexpstofprod.dmGetOperatorFileName(tPcode)

            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml") Then
                dtExportRecord.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            Dim drow As DataRow
            Dim strPcode As String = ""
            strPcode = clsexpstofprod.dmGetItemCode(tPcode, "DISTRICT")

            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            G_Con1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
            G_Con1.Open()
            ' Every district is read; those already in SQLite are matched by districtno and
            ' updated.
            rs.Open("SELECT districtno,districtname,creationdate,areano from [district]", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

            If rs.RecordCount > 0 Then
                Dim expdt
                Do While Not rs.EOF
                    If imported <> "" Then
                        imported = imported & "," & rs.Fields("districtno").Value
                    Else
                        imported = rs.Fields("districtno").Value
                    End If
                    Dim cnt As Integer = 0
                    ' creationdate is sent as yyyy-MM-dd text, or stays DBNull.Value when null.
                    If Not IsDBNull(rs.Fields("creationdate").Value) Then
                        expdt = Format(rs.Fields("creationdate").Value, "yyyy-MM-dd")
                    Else
                        expdt = DBNull.Value
                    End If
                    Dim cmdCnt As New SQLiteCommand("select count(districtno) as districtno from [district] where districtno=" & rs.Fields("districtno").Value & "", G_Con1)
                    Dim retData As SQLiteDataReader = cmdCnt.ExecuteReader()
                    retData.Read()
                    cnt = Val(retData("districtno"))
                    retData.Close()
                    If cnt > 0 Then
                        ' districtno is rewritten with the same value it is matched on, so the key
                        ' does not change.
                        Dim cmd2 As New SQLiteCommand("update [district] set districtno=" & rs.Fields("districtno").Value & ", " & _
                    "districtname='" & SqlQuote(rs.Fields("districtname").Value) & "', " & _
                    "creationdate='" & expdt & "', " & _
                    "areano=" & rs.Fields("areano").Value & " " & _
                    "where districtno=" & rs.Fields("districtno").Value & "", G_Con1)
                        cmd2.ExecuteNonQuery()
                    Else
                        Dim cmd2 As New SQLiteCommand("insert into [district] (districtno,districtname,creationdate,areano) values(" & rs.Fields("districtno").Value & ",'" & SqlQuote(rs.Fields("districtname").Value) & "', " & _
                    "'" & expdt & "'," & rs.Fields("areano").Value & ")", G_Con1)
                        cmd2.ExecuteNonQuery()
                    End If
                    rs.MoveNext()
                Loop
                drow = dtExportRecord.NewRow
                drow(0) = tPcode
                drow(1) = imported
                drow(2) = "DISTRICT"
                dtExportRecord.Rows.Add(drow)
                If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl) Then
                    Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl)
                End If
                dtExportRecord.WriteXml(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & tmpFl & "\" & tmpFl & ".xml")
            End If
            G_Con1.Close()
            If msgFlag = False Then
                MsgBox("Head Quarter transfered successfully.")
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    Public Sub dmCreateXMLfileForTransferdItem(ByVal type As String, ByVal pcode As Long)

    End Sub
    ''' <summary>
    ''' Opens the SQLite file on its own connection and reads pcode from its operator table.
    ''' </summary>
    Public Function dmGetOperatorCode(ByVal fileStr As String) As Long
        Dim qStr As String = ""
        Dim tcode As Long
        Dim myConnection1 As New SQLiteConnection
        Dim myReader As SQLiteDataReader
        myConnection1.ConnectionString = "Data Source=" & fileStr & ";Version=3"
        myConnection1.Open()
        qStr = "select pcode from operator"
        Dim G_Cmd As New SQLiteCommand(qStr, myConnection1)
        Try

            myReader = G_Cmd.ExecuteReader()
            ' With several operator rows the last one read wins; with none the result stays 0.
            While myReader.Read
                tcode = myReader("pcode")
            End While
        Catch ex As Exception
            myConnection1.Close()
        End Try
        Return tcode
    End Function
    ''' <summary>
    ''' Builds the folder and file name of an operator's transfer log from that operator's party
    ''' name in the database behind con.
    ''' </summary>
    Public Function dmGetOperatorFileName(ByVal oCode As Long) As String
        Dim qstr As String = ""
        Dim oName As String = ""
        Dim fStr As String = ""
        Dim myReader As OleDbDataReader
        Dim G_Cmd As New OleDbCommand()
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        qstr = "select pname from party where pcode = " & oCode
        G_Cmd = New OleDbCommand(qstr, con)
        ' A missing party or null name leaves oName empty; the error is swallowed and an empty
        ' string is returned.
        Try
            myReader = G_Cmd.ExecuteReader
            myReader.Read()
            oName = myReader("pname")
            myReader.Close()
        Catch ex As Exception
        End Try
        If oName <> "" Then
            ' IndexOf is zero-based while Mid starts at 1, so the index equals the length of the
            ' first word: "ABC Traders" with code 42 gives "ABC", then "ABC_42".
            If oName.Contains(" ") Then
                fStr = Mid(oName, 1, oName.IndexOf(" "))
            Else
                fStr = oName
            End If
            fStr = fStr & "_" & oCode
        End If
        Return fStr
    End Function
    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal: Nothing and DBNull become an empty string,
    ''' and each quote is doubled, so "Baker's" becomes "Baker''s".
    ''' </summary>
    Private Shared Function SqlQuote(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Log table layout: pcode is the operator, itemcode the comma list of items from one run,
    ''' itemType the kind such as PARTY, STOCK, PRODUCT, GROUP or DISTRICT.
    ''' </summary>
    Public Function dmPrepareDatatableStructure(ByVal forWhat As String) As DataTable
        Dim tmpDt As DataTable = New DataTable
        tmpDt.TableName = forWhat
        tmpDt.Columns.Add(New System.Data.DataColumn("pcode", GetType(Long)))
        tmpDt.Columns.Add(New System.Data.DataColumn("itemcode", GetType(String)))
        tmpDt.Columns.Add(New System.Data.DataColumn("itemType", GetType(String)))
        Return tmpDt
    End Function
    ''' <summary>
    ''' Joins the itemcode lists of every log row of one type into a single comma list for the
    ''' import queries.
    ''' </summary>
    Public Function dmGetItemCode(ByVal pcode As Long, ByVal type As String) As String
        Dim dt As DataTable = New DataTable
        Dim fileName As String = ""
        Dim retrnstr As String = ""
        dt = dmPrepareDatatableStructure(type)
        ' The table is built under the type name and renamed to TABLE1, the name the imports save
        ' under, so ReadXml finds their rows.
        dt.TableName = "TABLE1"
        Try
            fileName = dmGetOperatorFileName(pcode)
            If File.Exists(System.Windows.Forms.Application.StartupPath & "\PMS-IE\" & fileName & "\" & fileName & ".xml") Then
                dt.ReadXml(Windows.Forms.Application.StartupPath & "\PMS-IE\" & fileName & "\" & fileName & ".xml")
            End If
            If dt.Rows.Count > 0 Then
                ' LIKE without wildcards matches the whole value, so only rows of exactly this
                ' type are kept.
                Dim filteredRows As DataRow() = dt.Select("itemType like '" & type & "'")
                If filteredRows.Length > 0 Then
                    For Each row As DataRow In filteredRows
                        If retrnstr <> "" Then
                            ' Joining per-run lists with commas keeps the result flat: "12|A1" and
                            ' "13|B2,14|C3" give "12|A1,13|B2,14|C3".
                            retrnstr = retrnstr & "," & row(1)
                        Else
                            retrnstr = row(1)
                        End If
                    Next
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
        Return retrnstr
    End Function
    ''' <summary>
    ''' Turns a pno1|batchno list into either the product numbers (retType 1) or the quoted batch
    ''' numbers (any other retType) for SQL IN lists.
    ''' </summary>
    Public Function dmGetPno1ForStockFormList(ByVal pnolist As String, ByVal retType As Integer) As String
        Dim retpno1 As String
        Dim retbatchno As String, arr() As String, arrpno() As String
        Dim strPno1 As String
        Dim strBatch As String
        ' An empty list skips all work, and the returned string is then Nothing because retpno1 is
        ' never set.
        If pnolist <> "" Then
            ' For example "12|A1,13|B2" splits into "12|A1" and "13|B2", and each of those is
            ' split again on "|".
            arr = Split(pnolist, ",")
            Try
                For i As Integer = 0 To arr.Length - 1
                    arrpno = Split(arr(i), "|")
                    If strPno1 <> "" Then
                        strPno1 = strPno1 & "," & arrpno(0)
                    Else
                        strPno1 = arrpno(0)
                    End If
                    If strBatch <> "" Then
                        ' Batch numbers are text in the stock table, so each is quoted and passed
                        ' through SqlQuote.
                        strBatch = strBatch & ",'" & SqlQuote(arrpno(1)) & "'"
                    Else
                        strBatch = "'" & SqlQuote(arrpno(1)) & "'"
                    End If
                Next
            Catch ex As System.Exception
                ' An entry without "|" raises an index error here; it is shown and the lists built
                ' up to that point are returned.
                MessageBox.Show(ex.Message)
            End Try
            If retType = 1 Then
                retpno1 = strPno1
            Else
                retpno1 = strBatch
            End If
        Else
        End If
        Return retpno1
    End Function
    ''' <summary>
    ''' Copies rates from each product's newest stock entry onto the product row after a Yes/No
    ''' prompt. prgBar and btn are late bound and need Minimum, Maximum, Value and IsEnabled
    ''' members.
    ''' </summary>
    Public Function dmUpdateProductsRateByStock(ByVal con As OleDb.OleDbConnection, ByVal prgBar As Object, ByVal btn As Object)
        Dim strSelect As String
        Dim G_cmd As New OleDbCommand()
        Dim G_cmd1 As New OleDbCommand
        Dim dt As New DataTable
        Dim myReader As OleDbDataReader
        Dim dta As DataTable
        Dim da As New OleDbDataAdapter
        Dim upproduct As Boolean
        Dim cnt As Long
        Dim totCnt As Long
        Dim dlgResult As DialogResult
        prgBar.Minimum = 0
        ' Answering No exits before any query, leaving every product unchanged.
        dlgResult = MessageBox.Show("Are you sure to update?" & vbNewLine & "This will update rate of all products.", "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If dlgResult = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        strSelect = "select distinct pno1 from stock"
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        da = New OleDbDataAdapter(strSelect, con)
        ' This first fill only counts distinct products so the progress bar can be sized.
        da.Fill(dt)
        totCnt = dt.Rows.Count
        G_cmd = New OleDbCommand(strSelect, con)
        myReader = G_cmd.ExecuteReader()
        btn.IsEnabled = False
        If myReader.HasRows Then
            prgBar.Maximum = totCnt
            Do While myReader.Read
                ' Clearing before each fill makes Rows(0) the stock row of the current product
                ' rather than a leftover from an earlier one.
                dt.Clear()
                ' Sorting by entdate descending with TOP 1 picks the stock entry with the latest
                ' entry date.
                strSelect = "SELECT TOP 1 pno1, entdate, purchaserate, salerate, mrp, msrrate, instrate, netrate, traderate FROM(stock) WHERE (pno1 = " & Val(myReader("pno1")) & ") ORDER BY entdate DESC"
                da = New OleDbDataAdapter(strSelect, con)
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    Dim srate As Double
                    Dim prate As Double
                    Dim mrp As Double
                    Dim insrate As Double
                    Dim msrrate As Double
                    Dim traderate As Double
                    ' Null rates become 0, so the update text never holds an empty value.
                    srate = IIf(IsDBNull(dt.Rows(0)("salerate")) = True, 0, dt.Rows(0)("salerate"))
                    prate = IIf(IsDBNull(dt.Rows(0)("purchaserate")) = True, 0, dt.Rows(0)("purchaserate"))
                    mrp = IIf(IsDBNull(dt.Rows(0)("mrp")) = True, 0, dt.Rows(0)("mrp"))
                    insrate = IIf(IsDBNull(dt.Rows(0)("instrate")) = True, 0, dt.Rows(0)("instrate"))
                    msrrate = IIf(IsDBNull(dt.Rows(0)("msrrate")) = True, 0, dt.Rows(0)("msrrate"))
                    traderate = IIf(IsDBNull(dt.Rows(0)("traderate")) = True, 0, dt.Rows(0)("traderate"))
                    strSelect = "update product set salerate=" & srate & _
                                ",purchaserate=" & prate & ", " & _
                                "mrp=" & mrp & ", " & _
                                "msrrate=" & msrrate & ", " & _
                                "instrate=" & insrate & ", " & _
                                "traderate=" & traderate & " " & _
                                "where pno1 = " & myReader("pno1") & ""
                    MessageBox.Show(strSelect, "", MessageBoxButtons.YesNo)
                    G_cmd1 = New OleDbCommand(strSelect, con)
                    Try
                        G_cmd1.ExecuteNonQuery()
                        ' cnt counts only successful updates and drives the progress bar; a failed
                        ' update is reported and the loop moves on.
                        cnt += 1
                        upproduct = True
                        prgBar.Value = cnt
                        Application.DoEvents()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Loop
        End If
        ' The summary and the button re-enable happen only when at least one update succeeded.
        If upproduct Then
            MessageBox.Show("Product rate Updated successfully,Total: " & cnt & " products affected.")
            btn.IsEnabled = True
        End If
    End Function
    ''' <summary>
    ''' Packs every product as insert and update text, with a web image link in place of the local
    ''' image path, and sends the whole batch to the web service tagged P.
    ''' </summary>
    Public Shared Sub mkm_ImportProductWEB(Optional ByVal fileStr As String = "", Optional ByVal msgFlag As Boolean = False)
        Try
            Dim imagePath
            Dim retval As String
            Dim lnkimgPrdt
            Dim strProdImgCode As String = ""
            ' The proxy supplies the web image folder for licno and receives the finished batch.
            Dim obj As PMS_IE.pmsSync.pmsWebService = New PMS_IE.pmsSync.pmsWebService()
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim G_Conw As OleDbConnection = New OleDbConnection
            Dim strConnection As String = ""
            strConnection = Replace(strConnection, "localhost", "203.0.113.10")
            Dim tPcode As Long
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim imported As String = ""

            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            Dim numOFPartyExist As Integer = 0
            rs.Open("SELECT pno1,pname,iif(mrp is null,0,mrp) as mrp,iif(salerate is null,0,salerate) as salerate,groupname,iif(company is null,0,company) as company,ImgProductPath,Getup FROM product ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    If imported <> "" Then
                        imported = imported & "," & rs.Fields("pno1").Value
                    Else
                        imported = rs.Fields("pno1").Value
                    End If
                    numOFPartyExist = 0

                    strProdImgCode = ""
                    ' ImgProductPath holds a local file path; only its file name is carried over
                    ' into the web link.
                    If Not IsDBNull(rs.Fields("ImgProductPath").Value) Then
                        strProdImgCode = rs.Fields("ImgProductPath").Value
                    Else

                    End If

                    imagePath = ""
                    Dim Partrow As String
                    Try
                        If strProdImgCode.Trim <> "" Then
                            ' FileInfo.Name keeps the part after the last folder, so
                            ' "D:\pics\p1.jpg" gives "p1.jpg"; an invalid path is ignored and
                            ' leaves no image.
                            Dim Info As New FileInfo(strProdImgCode)
                            imagePath = Info.Name
                        End If
                    Catch ex As System.Exception
                    End Try
                    ' The web image folder for licno is prefixed, and the link is blanked when the
                    ' product has no image.
                    lnkimgPrdt = obj.dmGetimagePath(licno) & "\" & imagePath
                    If imagePath = "" Then
                        lnkimgPrdt = ""
                    End If
                    Partrow = ""
                    If numOFPartyExist > 0 Then
                        Dim cmd1 As New OleDbCommand("update product set pname='" & SqlQuote(rs.Fields("pname").Value) & "', " & _
                                                      "mrp=" & rs.Fields("mrp").Value & ",salerate=" & rs.Fields("salerate").Value & " " & _
                                                      ",groupname='" & SqlQuote(rs.Fields("groupname").Value) & "',company='" & SqlQuote(rs.Fields("company").Value) & "'" & _
                                                      ",ImgProductPath='" & SqlQuote(lnkimgPrdt) & "',Getup='" & SqlQuote(rs.Fields("Getup").Value) & "' where pno1=" & rs.Fields("pno1").Value & "", G_Conw)
                        If retval <> "" Then
                            retval = retval & "|" & rs.Fields("pno1").Value & "-----" & cmd1.CommandText
                        Else
                            retval = rs.Fields("pno1").Value & "-----" & cmd1.CommandText
                        End If

                        Try
                            dmUploadProductsImageToWeb(rs.Fields("ImgProductPath").Value)
                        Catch ex As System.Exception
                            MessageBox.Show(ex.Message)

                        End Try
                    Else
                        Dim Imgname As String
                        ' Imgname holds the update text, the alternative the receiver can use when
                        ' the pno1 already exists there.
                        Imgname = "update product set pname='" & SqlQuote(rs.Fields("pname").Value) & "', " & _
                                                      "mrp=" & rs.Fields("mrp").Value & ",salerate=" & rs.Fields("salerate").Value & " " & _
                                                      ",groupname='" & SqlQuote(rs.Fields("groupname").Value) & "',company='" & SqlQuote(rs.Fields("company").Value) & "'" & _
                                                      ",ImgProductPath='" & SqlQuote(lnkimgPrdt) & "',Getup='" & SqlQuote(rs.Fields("Getup").Value) & "' where pno1=" & rs.Fields("pno1").Value & ""
                        ' The OleDbCommand only holds the statement text; it is never executed
                        ' here, as the statements run on the web side.
                        Dim cmd1 As New OleDbCommand("insert into product(pno1,pno,pname,mrp,salerate,groupname,company,ImgProductPath,Getup) values(" & rs.Fields("pno1").Value & ",0,'" & SqlQuote(rs.Fields("pname").Value) & "', " & "" & rs.Fields("mrp").Value & "," & rs.Fields("salerate").Value & ", " & "'" & SqlQuote(rs.Fields("groupname").Value) & "'," & rs.Fields("company").Value & ",'" & SqlQuote(lnkimgPrdt) & "','" & SqlQuote(rs.Fields("Getup").Value) & "')", G_Conw)
                        ' Same layout as the other WEB methods: pno1-----insert-----update,
                        ' entries joined by "|".
                        If retval <> "" Then
                            retval = retval & "|" & rs.Fields("pno1").Value & "-----" & cmd1.CommandText & "-----" & Imgname
                        Else
                            retval = rs.Fields("pno1").Value & "-----" & cmd1.CommandText & "-----" & Imgname
                        End If

                        Try
                            ' The image upload is tried only for products with a stored path, and
                            ' any failure is ignored so the batch still goes out.
                            If Not IsDBNull(rs.Fields("ImgProductPath").Value) Then
                                dmUploadProductsImageToWeb(rs.Fields("ImgProductPath").Value)
                            End If
                        Catch ex As System.Exception

                        End Try
                    End If
                    rs.MoveNext()

                Loop

            End If
            ' All products go out in a single call tagged P, with licno identifying the licence on
            ' the web side.
            obj.dmExecuteQueryString(licno, retval, "P")
            con.Close()
            If msgFlag = False Then
                MsgBox("Product transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Packs every group as insert and update text keyed by gno and sends the batch to the web
    ''' service tagged G.
    ''' </summary>
    Public Shared Sub mkm_ImportGroupWEB(Optional ByVal fileStr As String = "", Optional ByVal msgFlag As Boolean = False)
        Try
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim numOFPartyExist
            Dim G_Con1 As OleDbConnection = New OleDbConnection
            Dim imported As String = ""
            Dim obj As PMS_IE.pmsSync.pmsWebService = New PMS_IE.pmsSync.pmsWebService()
            Dim tPcode As Long
            Dim clsexpstofprod As New clsExportStockPartyProduct
            Dim dtExportRecord As DataTable = New DataTable
            Dim tmpFl As String = ""
            Dim drow As DataRow
            Dim strPcode As String = ""
            Dim strPno As String = ""
            Dim grpName As String = ""
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If

            rs.Open("SELECT gno,groupno,groupname from [group]", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Dim retval As String = ""
            If rs.RecordCount > 0 Then

                Do While Not rs.EOF
                    numOFPartyExist = 0
                    If numOFPartyExist > 0 Then
                        Dim cmd1 As New OleDbCommand("update [group] set groupno='" & SqlQuote(rs.Fields("groupno").Value) & "', " & _
                                                      "groupname='" & SqlQuote(rs.Fields("groupname").Value) & "' " & _
                                                      "where gno=" & rs.Fields("gno").Value & "", G_Con1)
                    Else
                        ' grpName is the update alternative keyed by gno; the insert built next is
                        ' the other half of the entry.
                        grpName = "update [group] set groupno='" & SqlQuote(rs.Fields("groupno").Value) & "', " & _
                                                      "groupname='" & SqlQuote(rs.Fields("groupname").Value) & "' " & _
                                                      "where gno=" & rs.Fields("gno").Value & ""

                        Dim cmd1 As New OleDbCommand("insert into [group](gno,groupno,groupname) values(" & rs.Fields("gno").Value & ",'" & SqlQuote(rs.Fields("groupno").Value) & "', '" & SqlQuote(rs.Fields("groupname").Value) & "')", G_Con1)
                        ' Entries read gno-----insert-----update and are joined by "|".
                        If retval <> "" Then
                            retval = retval & "|" & rs.Fields("gno").Value & "-----" & cmd1.CommandText & "-----" & grpName
                        Else
                            retval = rs.Fields("gno").Value & "-----" & cmd1.CommandText & "-----" & grpName
                        End If
                    End If
                    rs.MoveNext()

                Loop
                ' The web call is skipped when no group produced an entry.
                If retval <> "" Then
                    obj.dmExecuteQueryString(licno, retval, "G")
                End If
            End If
            con.Close()

            If msgFlag = False Then
                MsgBox("Group transfered successfully.")
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' An empty path throws ArgumentException before the Try block, so callers see it; other errors
    ''' inside are swallowed.
    ''' </summary>
    Public Shared Function dmUploadProductsImageToWeb(ByVal imgPath As String)
        Dim imageByte() As Byte = Nothing
        If String.IsNullOrEmpty(imgPath) Then
            Throw New ArgumentException("Image file name can not be null or empty.", "Image file path")
        End If
        Try
            Dim Info As New FileInfo(imgPath)
            Dim numBytes As Long = Info.Length
            Dim fStream As New FileStream(imgPath, FileMode.Open, FileAccess.Read)
            Dim br As New BinaryReader(fStream)
            Dim strName As String = ""

            strName = Info.Name

            ' Reads the whole image into memory in one call, and Convert.ToInt32 limits the size
            ' to what an Int32 can hold.
            imageByte = br.ReadBytes(Convert.ToInt32(numBytes))
            Info = Nothing
            fStream.Close()
            fStream.Dispose()
            br.Close()
            Dim ws As New PMS_IE.pmsSync.pmsWebService
            ' When WSURL is set it redirects the proxy, and a Timeout of -1 lifts the time limit
            ' on calls.
            If WSURL.Trim <> "" Then
                ws.Url = WSURL
                ws.Timeout = -1
            End If

        Catch ex As System.Exception

        End Try
    End Function
    Private Function Compress(ByVal fi As FileInfo) As GZipStream
        Using instream As FileStream = fi.OpenRead()
            ' Hidden files and files already ending in .gz are passed over; otherwise a compressed
            ' copy is written beside the source with ".gz" appended, so "log.xml" becomes
            ' "log.xml.gz".
            If (File.GetAttributes(fi.FullName) And
                FileAttributes.Hidden) <> FileAttributes.Hidden And fi.Extension <> ".gz" Then

                Using outstream As FileStream = File.Create(fi.FullName + ".gz")
                    Using gzStream As New GZipStream(outstream, CompressionMode.Compress)

                        instream.CopyTo(gzStream)
                        Console.WriteLine("Compressed {0} from {1} to {2} bytes.", fi.Name, fi.Length.ToString(), outstream.Length.ToString())
                    End Using
                End Using
            End If

        End Using
    End Function
    Public Function aa()
        Dim fi
        Dim Decompress As New System.IO.Compression.GZipStream(Compress(fi), CompressionMode.Decompress)
    End Function
    ''' <summary>
    ''' Writes the decompressed content next to the source under its name minus the last extension.
    ''' </summary>
    Private Sub Decompress(ByVal fi As FileInfo)
        Using instream As FileStream = fi.OpenRead()
            Dim orgFilename As String = fi.FullName
            ' Removing the extension's length strips only the last extension: "log.xml.gz" becomes
            ' "log.xml", and File.Create overwrites any file already there.
            Dim newFileName As String = orgFilename.Remove(orgFilename.Length - fi.Extension.Length)

            Using outstream As FileStream = File.Create(newFileName)
                Using gzStream As New GZipStream(instream, CompressionMode.Decompress)
                    gzStream.CopyTo(outstream)
                    Console.WriteLine("Decompressed: {0}", fi.Name)
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Collects sale orders not yet sent as text blocks of one header line plus detail lines, and
    ''' hands the list to dm_GetOrderInSql.
    ''' </summary>
    Public Shared Sub dm_ImportSaleOrderWEB()
        Dim chkPartyExist
        Try

            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim rsrec As ADODB.Recordset = New ADODB.Recordset
            If G_Con.State = ConnectionState.Closed Then
                G_Con.Open()
            End If
            Dim lnstr As String = ""
            Dim sqltra As String
            Dim strLine As String = ""
            ' Only orders whose sqlflag is 0 are read.
            Dim sqlquery As String = "SELECT OrderIn.sno, OrderIn.date, OrderIn.pcode, OrderIn.calculationon, OrderIn.noofitem, OrderIn.total, OrderIn.otheradj, OrderIn.gross, OrderIn.header, OrderIn.footer, OrderIn.narration, OrderIn.salespersonno, OrderIn.PrintCopy, OrderIn.refno, OrderIn.sqlflag, OrderIn.sno1, OrderIn.Remarks2 FROM OrderIn where sqlflag = 0"
            rs.Open(sqlquery, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            Dim linestr As String
            Dim busine As String = ""

            Dim entdt
            Dim strTemp As String

            Dim arrayOrderIn As New List(Of String)
            Dim obj1 As clsExportStockPartyProduct
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    ' The order date is sent as yyyy-MM-dd text; a null date stays DBNull.Value.
                    If Not IsDBNull(rs.Fields("date").Value) Then
                        entdt = Format(rs.Fields("date").Value, "yyyy-MM-dd")
                    Else
                        entdt = DBNull.Value
                    End If

                    strTemp = ""
                    busine = ""
                    ' Header layout: |H| then sno, date, pcode, calculationon, noofitem, total,
                    ' otheradj, gross and narration, read back in that order as arr(0) to arr(8).
                    strTemp = "|H|" & rs.Fields("sno").Value & "|" & entdt & "|" & rs.Fields("pcode").Value & "|" & rs.Fields("calculationon").Value & "|" & rs.Fields("noofitem").Value & "|" & rs.Fields("total").Value & "|" & rs.Fields("otheradj").Value & "|" & rs.Fields("gross").Value & "|" & rs.Fields("narration").Value

                    If busine <> "" Then
                        busine = busine & vbNewLine & strTemp
                    Else
                        busine = strTemp
                    End If
                    ' Detail lines are fetched per order, matched by sno.
                    sqltra = "SELECT OrderIndetail.sno, OrderIndetail.pno1, OrderIndetail.quantity, OrderIndetail.free, OrderIndetail.rate, OrderIndetail.amount, OrderIndetail.ReleaseQty, OrderIndetail.godownname, OrderIndetail.packing, OrderIndetail.sqlflag, OrderIndetail.sno1 FROM OrderIndetail where sno =" & rs.Fields("sno").Value
                    strLine = ""
                    linestr = ""
                    ' rsrec is reused for every order, so it is closed after each pass before the
                    ' next Open.
                    rsrec.Open(sqltra, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
                    If rsrec.RecordCount > 0 Then
                        Do While Not rsrec.EOF
                            With rsrec
                                ' Detail layout: |T| then sno, pno1, quantity, free, rate, amount,
                                ' ReleaseQty and godownname, read as arr(0) to arr(7); the
                                ' receiver ignores this sno and uses its own order number.
                                linestr = "|T|" & .Fields("sno").Value & "|" & .Fields("pno1").Value & "|" & .Fields("quantity").Value & "|" & .Fields("free").Value & "|" & .Fields("rate").Value & "|" & .Fields("amount").Value & "|" & .Fields("ReleaseQty").Value & "|" & .Fields("godownname").Value
                            End With

                            If strLine <> "" Then
                                strLine = strLine & vbNewLine & linestr
                            Else
                                strLine = linestr
                            End If
                            rsrec.MoveNext()
                        Loop
                        If strLine <> "" Then
                            busine = busine & vbNewLine & strLine
                        End If
                    End If
                    rsrec.Close()
                    ' One list entry per order: the header line followed by its detail lines,
                    ' separated by vbNewLine.
                    arrayOrderIn.Add(busine)
                    rs.MoveNext()
                Loop
            End If
            obj1 = New clsExportStockPartyProduct
            ' The collected orders are applied within this process to the database named by the
            ' OrderInConnection setting.
            obj1.dm_GetOrderInSql(arrayOrderIn)


            If chkPartyExist = False Then
                MsgBox("Stock transfered successfully.")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replays the |H| and |T| blocks built by dm_ImportSaleOrderWEB into the database named by the
    ''' OrderInConnection setting: each header is upserted by sno and its detail lines replace any
    ''' existing ones.
    ''' </summary>
    Public Function dm_GetOrderInSql(ByVal lst As List(Of String)) As String
        Dim lnstr As String
        Dim mno As Long
        Try
            Dim lstr As List(Of String)
            lstr = lst
            Dim hddata As Boolean = False
            Dim G_cmd As New OleDbCommand()
            Dim G_Conb As OleDbConnection = New OleDbConnection
            Dim da As New OleDbDataAdapter
            Dim dt As New DataTable
            Dim docno As Long
            Dim stronexit As String = ""
            Dim linestr As String = ""
            Dim conStr As String
            Dim strLine As String
            Dim i As Long
            Dim arrLine() As String
            Dim isExisthd As Boolean = False
            '****************creating connection*****************
            conStr = My.Settings.OrderInConnection

            '*************opening connection********************
            If lstr.Count = 0 Then
                ' An empty list returns before any connection is opened.
                Return ""
            End If
            G_Conb.ConnectionString = conStr
            G_Conb.Open()
            '*********start point of head entry ..........."

            For u As Integer = 0 To lstr.Count - 1
                ' Each entry is one order, split back into its lines.
                arrLine = Split(lstr(u), vbNewLine)
                For i = 0 To arrLine.Length - 1
                    If Mid(arrLine(i), 1, 3) = "|H|" Then
                        ' Mid from position 4 drops the "|H|" marker, so "|H|15|..." leaves
                        ' "15|..." and arr(0) is the sno.
                        stronexit = Mid(arrLine(i), 4, Len(arrLine(i)))
                        If stronexit <> "" Then
                            Dim arr() As String = Split(stronexit, "|")
                            Dim retpsty As String
                            retpsty = "select sno from orderin where sno=" & arr(0)

                            da = New OleDbDataAdapter(retpsty, G_Conb)
                            dt = New DataTable

                            da.Fill(dt)
                            ' When the sno already exists in the target, the order keeps that
                            ' number and is updated.
                            If dt.Rows.Count > 0 Then
                                isExisthd = True
                            Else
                                isExisthd = False
                            End If

                            mno = arr(0)
                            If isExisthd = False Then
                                ' A new order is inserted under the number from
                                ' as_NewNumberNoType, so its sno in the target need not equal the
                                ' source sno.
                                mno = as_NewNumberNoType("orderin", "sno", "OrderIn", G_Conb)

                                lnstr = "insert into orderin (sno,date,pcode,calculationon,noofitem,total,otheradj,gross,narration) " & _
                                        "values(" & mno & ",'" & SqlQuote(arr(1)) & "'," & arr(2) & ",'" & SqlQuote(arr(3)) & "'," & arr(4) & "," & arr(5) & "," & _
                                                    "" & arr(6) & "," & arr(7) & ",'" & SqlQuote(arr(8)) & "')"
                            ElseIf isExisthd = True Then
                                lnstr = "update orderin set date='" & SqlQuote(arr(1)) & "', pcode=" & arr(2) & ",calculationon='" & SqlQuote(arr(3)) & "',noofitem=" & arr(4) & ",total=" & arr(5) & ",otheradj=" & arr(6) & ",gross=" & arr(7) & ",narration='" & SqlQuote(arr(8)) & "' where sno =" & mno
                            End If

                            G_cmd = New OleDbCommand(lnstr, G_Conb)
                            Try
                                G_cmd.ExecuteNonQuery()
                                ' hddata is cleared only when the header statement succeeds, which
                                ' makes the next |T| line delete existing details first.
                                hddata = False
                            Catch ex As System.Exception
                            End Try
                        End If
                    ElseIf Mid(arrLine(i), 1, 3) = "|T|" Then
                        If hddata = False Then
                            ' Details of order mno are removed once, before its first line is
                            ' inserted, so a resent order replaces its lines rather than doubling
                            ' them.
                            stronexit = "delete from orderindetail where sno=" & mno

                            G_cmd.CommandText = stronexit
                            G_cmd.Connection = G_Conb
                            G_cmd.ExecuteNonQuery()
                            hddata = True
                        End If
                        strLine = Mid(arrLine(i), 4, Len(arrLine(i)))
                        If strLine <> "" Then
                            Dim arr() As String = Split(strLine, "|")


                            ' arr(0), the source sno, is left out; every line is attached to mno,
                            ' the number the header was saved under.
                            linestr = "insert into orderindetail (sno,pno1,quantity,free,rate,amount,ReleaseQty,godownname) values(" & mno & "," & arr(1) & "," & arr(2) & "," & arr(3) & "," & arr(4) & "," & arr(5) & "," & arr(6) & ",'" & SqlQuote(arr(7)) & "')"
                            G_cmd = New OleDbCommand(linestr, G_Conb)
                            Try
                                ' A failing detail line is skipped silently and the remaining
                                ' lines are still inserted.
                                G_cmd.ExecuteNonQuery()
                            Catch ex As System.Exception
                            End Try
                        End If
                    End If

                Next

            Next

        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Runs the same header and detail replay as dm_GetOrderInSql, aimed at the database behind
    ''' G_Con's connection string.
    ''' </summary>
    Public Function dm_GetOrderInMdb() As String
        Dim lstr As List(Of String)
        Dim lnstr As String
        Dim mno As Long
        Try
            Dim hddata As Boolean = False
            Dim G_cmd As New OleDbCommand()
            Dim G_Conb As OleDbConnection = New OleDbConnection
            Dim da As New OleDbDataAdapter
            Dim dt As New DataTable

            Dim docno As Long
            Dim stronexit As String = ""
            Dim linestr As String = ""
            Dim conStr As String

            Dim strLine As String
            Dim i As Long
            Dim arrLine() As String
            Dim isExisthd As Boolean = False
            If lstr.Count = 0 Then
                Return ""
            End If
            ' A separate OleDb connection is opened from G_Con's connection string, so these
            ' commands run on their own connection.
            conStr = G_Con.ConnectionString
            G_Conb.ConnectionString = conStr
            G_Conb.Open()
            For u As Integer = 0 To lstr.Count - 1
                arrLine = Split(lstr(u), vbNewLine)
                For i = 0 To arrLine.Length - 1
                    If Mid(arrLine(i), 1, 3) = "|H|" Then
                        stronexit = Mid(arrLine(i), 4, Len(arrLine(i)))
                        If stronexit <> "" Then
                            Dim arr() As String = Split(stronexit, "|")
                            Dim retpsty As String
                            retpsty = "select sno from orderin where sno=" & arr(0)

                            da = New OleDbDataAdapter(retpsty, G_Conb)
                            dt = New DataTable

                            da.Fill(dt)
                            If dt.Rows.Count > 0 Then
                                isExisthd = True
                            Else
                                isExisthd = False
                            End If

                            mno = arr(0)
                            If isExisthd = False Then
                                ' New orders take a number from as_NewNumberNoType on this
                                ' connection, just as in dm_GetOrderInSql.
                                mno = as_NewNumberNoType("orderin", "sno", "OrderIn", G_Conb)

                                lnstr = "insert into orderin (sno,date,pcode,calculationon,noofitem,total,otheradj,gross,narration) " & _
                                        "values(" & mno & ",'" & SqlQuote(arr(1)) & "'," & arr(2) & ",'" & SqlQuote(arr(3)) & "'," & arr(4) & "," & arr(5) & "," & _
                                                    "" & arr(6) & "," & arr(7) & ",'" & SqlQuote(arr(8)) & "')"
                            ElseIf isExisthd = True Then
                                lnstr = "update orderin set date='" & SqlQuote(arr(1)) & "', pcode=" & arr(2) & ",calculationon='" & SqlQuote(arr(3)) & "',noofitem=" & arr(4) & ",total=" & arr(5) & ",otheradj=" & arr(6) & ",gross=" & arr(7) & ",narration='" & SqlQuote(arr(8)) & "' where sno =" & mno
                            End If

                            G_cmd = New OleDbCommand(lnstr, G_Conb)
                            Try
                                G_cmd.ExecuteNonQuery()
                                hddata = False
                            Catch ex As System.Exception
                            End Try
                        End If
                    ElseIf Mid(arrLine(i), 1, 3) = "|T|" Then
                        If hddata = False Then
                            ' Existing details of mno are deleted before its first line is
                            ' inserted, so lines are replaced, not appended.
                            stronexit = "delete from orderindetail where sno=" & mno

                            G_cmd.CommandText = stronexit
                            G_cmd.Connection = G_Conb
                            G_cmd.ExecuteNonQuery()
                            hddata = True
                        End If
                        strLine = Mid(arrLine(i), 4, Len(arrLine(i)))
                        If strLine <> "" Then
                            Dim arr() As String = Split(strLine, "|")


                            linestr = "insert into orderindetail (sno,pno1,quantity,free,rate,amount,ReleaseQty,godownname) values(" & mno & "," & arr(1) & "," & arr(2) & "," & arr(3) & "," & arr(4) & "," & arr(5) & "," & arr(6) & ",'" & SqlQuote(arr(7)) & "')"
                            G_cmd = New OleDbCommand(linestr, G_Conb)
                            Try
                                G_cmd.ExecuteNonQuery()
                            Catch ex As System.Exception
                            End Try
                        End If
                    End If

                Next

            Next

        Catch ex As System.Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Function
End Class
