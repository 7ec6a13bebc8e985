Imports System.IO
Imports System.Data.OleDb
Imports Finisar

Public Class testSyncForm

    ''' <summary>
    ''' One instance serves every method on the form that writes a .db file, so all of them go
    ''' through the same object.
    ''' </summary>
    Dim objAppMgt As New clsAppMgtSqLite

    Private Sub testSyncForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Returns no value on any path; errors surface only as a message box.
    ''' </summary>
    Private Function dmExportSaleAsDB(ByVal fltr As String, ByVal Constr As String, Optional ByVal fltrDate As String = "") As String
        Dim strQry As String = ""
        Dim DtStart As New DataTable
        Dim DtFooter As New DataTable
        Dim DtDetail As New DataTable

        ' Opens common.con with Constr only when it is closed; an already open connection is used
        ' as it is, and Constr is ignored. The connection is left open afterwards for later calls.
        If common.con.State = ConnectionState.Closed Then
            common.con.ConnectionString = Constr
            common.con.Open()
        End If

        Dim DaStart As OleDbDataAdapter
        Dim DaQuery As OleDbDataAdapter
        Dim QryStart As String = ""
        Try

            strQry = "select invno,invdate,challanno,challandate,pcode,amount,gross,cashdiscount,cashdiscountper,noitem,paid, total,frieght,msrno,frieght,remarks,prodwisetax,prodwisediscount,cashdiscounton,OtherAdj,RefundAmt from sale where " & fltr & " "
            QryStart = "select invno,invdate,challanno,challandate,pcode,amount,gross,cashdiscount,cashdiscountper,noitem,paid, total,frieght,msrno,frieght,remarks,prodwisetax,prodwisediscount,cashdiscounton,OtherAdj,RefundAmt,autoInc from sale "
            ' This is the query that the adapter runs and that is passed on to
            ' dmCreateDbFileforUpload, so every row and column of sale is read.
            strQry = "select * from sale"
            QryStart = strQry
            DaStart = New OleDbDataAdapter(strQry, common.con)
            ' Setting this to False leaves every filled row in the Added state instead of
            ' Unchanged.
            DaStart.AcceptChangesDuringFill = False
            DaStart.Fill(DtStart)
            DtStart.TableName = "SALE"
            ' Nothing is written when sale has no rows. The first table goes to SALE.db with False
            ' as the last flag, and the detail table below goes to the same file with True.
            If DtStart.Rows.Count > 0 Then objAppMgt.dmCreateDbFileforUpload(DtStart, "SALE.db", QryStart, True, False)

            '   '''' ---------------------------------------------- Details
            strQry = "select invno,pno1,quantity,amount,freequantity,tax,discount,discountper,rate,scheme,orgrate,  batchno,expdate,mrp,taxper,cashdis,godownname,NetRate,NetAmount from saledetail where invno in (select invno from sale where " & fltr & ")"
            QryStart = "select autoInc,invno,pno1,quantity,amount,freequantity,tax,discount,discountper,rate,scheme,orgrate,  batchno,expdate,mrp,taxper,cashdis,godownname,NetRate,NetAmount from saledetail where invno in (select invno from sale)"
            strQry = "select * from saledetail"
            QryStart = strQry
            ' Pauses half a second between the sale write and the detail read and write to the
            ' same SALE.db.
            Threading.Thread.Sleep(500)
            DaQuery = New OleDbDataAdapter(strQry, common.con)
            DaQuery.AcceptChangesDuringFill = False
            DaQuery.Fill(DtDetail)
            DtDetail.TableName = "SALEDETAIL"
            ' As with sale, an empty saledetail table writes nothing.
            If DtDetail.Rows.Count > 0 Then objAppMgt.dmCreateDbFileforUpload(DtDetail, "SALE.db", QryStart, True, True)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Moves sale rows from the SQLite file into the OLE DB sale table. Its return value is never
    ''' set.
    ''' </summary>
    Private Function dmImportSaleAsDB() As String
        Dim strQry As String = ""
        Dim DtMaster As New DataTable
        Dim DtFooter As New DataTable
        Dim DtDetail As New DataTable

        Dim cnOLEDB As New OleDbConnection

        ' Uses a separate connection built from common.con's connection string, which is opened
        ' and closed here without changing the state of common.con.
        cnOLEDB.ConnectionString = common.con.ConnectionString

        Dim strOLEDestinationFilePath As String = String.Empty
        Dim ssqlconnectionstring As SQLite.SQLiteConnection
        ssqlconnectionstring = New SQLite.SQLiteConnection()

        Dim QryStart As String = ""
        strQry = "select * from sale"
        QryStart = strQry


        ' Version=3 selects the SQLite 3 file format. The path is fixed relative to the
        ' application's startup folder.
        ssqlconnectionstring.ConnectionString = "Data Source=" & Application.StartupPath & "\PMS-IE\App\upload\SALE.db;Version=3"
        ssqlconnectionstring.Open()

        Dim sdaSec As SQLite.SQLiteDataAdapter
        sdaSec = New SQLite.SQLiteDataAdapter(QryStart, ssqlconnectionstring)
        ' Rows stay in the Added state after the fill, so Update below issues an INSERT for each
        ' one rather than treating the rows as already saved.
        sdaSec.AcceptChangesDuringFill = False
        sdaSec.Fill(DtMaster)
        ' The SQLite connection is closed before any OLE DB write, because all the data now lives
        ' in DtMaster.
        ssqlconnectionstring.Close()

        cnOLEDB.Open()
        Dim objOLEDBcmd As New OleDbCommand()
        ' If Update throws before Commit, the Using block disposes the uncommitted transaction,
        ' which rolls it back.
        Using txn As OleDbTransaction = cnOLEDB.BeginTransaction(IsolationLevel.ReadCommitted)
            objOLEDBcmd = New OleDbCommand(QryStart, cnOLEDB, txn)

            Dim dboledb As New OleDbDataAdapter(objOLEDBcmd)

            ' The builder derives the INSERT command from the select * from sale query, so it
            ' needs that query to return the key columns of the table.
            Dim objOLEDBcmdbuilder As New OleDbCommandBuilder(dboledb)

            Try
                ' A row that fails, for example on a duplicate key, gets a RowError and is skipped
                ' while the remaining rows are still sent and then committed.
                dboledb.ContinueUpdateOnError = True

                dboledb.Update(DtMaster)
                txn.Commit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Using
        cnOLEDB.Close()
        Try


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' An empty filter is passed, together with the current connection string.
        dmExportSaleAsDB("", common.con.ConnectionString)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        dmImportSaleAsDB()
    End Sub
    ''' <summary>
    ''' Copies every table listed by the OLE DB schema into pmsCloud.db and logs progress to
    ''' cloudDriveErr.txt. It returns the schema table for display.
    ''' </summary>
    Private Function dmReturnTablesName(ByVal tbName As String) As DataTable
        ' Four restriction slots that are all Nothing filter nothing, so GetSchema lists every
        ' table of every type the provider reports.
        Dim Restrictions(3) As String
        Dim schemaTable As DataTable
        Dim dt1 As New DataTable
        Dim Da As Object
        Dim backupFailed As Boolean = False
        schemaTable = common.con.GetSchema("Tables", Restrictions)
        Dim strQry As String = ""

        ' Appends to the log and never overwrites it. The time uses hh, which is a 12-hour clock
        ' with no AM/PM marker.
        IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "START TIME:-" & Format(Now, "hh:mm:ss") & vbNewLine)

        For mj As Integer = 0 To schemaTable.Rows.Count - 1
            dt1 = New DataTable
            Try
                strQry = "select * from [" & schemaTable.Rows(mj)("TABLE_NAME").ToString & "]"
                ' This check is case-sensitive, so only these exact spellings get an explicit
                ' column list; any other spelling is read with select *.
                If schemaTable.Rows(mj)("TABLE_NAME").ToString = "distributionparameter" Or schemaTable.Rows(mj)("TABLE_NAME").ToString = "Operator" Then
                    strQry = dmReturnSqlQueryWithColumnName(schemaTable.Rows(mj)("TABLE_NAME").ToString)
                End If
                Da = New OleDbDataAdapter(strQry, common.con)
                Da.AcceptChangesDuringFill = False
                Da.Fill(dt1)
                dt1.TableName = schemaTable.Rows(mj)("TABLE_NAME").ToString
                ' Each table is written with the same file name and flags; what happens to an
                ' existing table is decided inside dmCreateDbFileforUpload.
                objAppMgt.dmCreateDbFileforUpload(dt1, "pmsCloud.db", strQry, True, False)
            Catch ex As Exception
                ' A failing table is logged with its name and message, and the loop continues with
                ' the next one. backupFailed then changes the final message.
                IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "ERROR " & schemaTable.Rows(mj)("TABLE_NAME").ToString & ":-" & ex.Message & vbNewLine)
                backupFailed = True
            End Try
        Next
        IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "Completed TIME:-" & Format(Now, "hh:mm:ss") & vbNewLine)
        If backupFailed Then
            MessageBox.Show("Database BackUp Created with errors. See cloudDriveErr.txt.")
        Else
            MessageBox.Show("Database BackUp Created Successfully.")
        End If
        Return schemaTable
    End Function
    ''' <summary>
    ''' Runs the same table-by-table copy into pmsCloud.db as dmReturnTablesName, but keeps no
    ''' failure flag and shows no message box; errors reach only the log file.
    ''' </summary>
    Private Function dmDatabaseBackUpToDBfiles() As DataTable
        Dim Restrictions(3) As String
        Dim schemaTable As DataTable
        Dim dt1 As New DataTable
        Dim Da As Object
        schemaTable = common.con.GetSchema("Tables", Restrictions)
        Dim strQry As String = ""

        IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "START TIME:-" & Format(Now, "hh:mm:ss") & vbNewLine)

        For mj As Integer = 0 To schemaTable.Rows.Count - 1
            dt1 = New DataTable
            Try
                strQry = "select * from [" & schemaTable.Rows(mj)("TABLE_NAME").ToString & "]"
                If schemaTable.Rows(mj)("TABLE_NAME").ToString = "distributionparameter" Or schemaTable.Rows(mj)("TABLE_NAME").ToString = "Operator" Then
                    strQry = dmReturnSqlQueryWithColumnName(schemaTable.Rows(mj)("TABLE_NAME").ToString)
                End If
                Da = New OleDbDataAdapter(strQry, common.con)
                Da.AcceptChangesDuringFill = False
                Da.Fill(dt1)
                dt1.TableName = schemaTable.Rows(mj)("TABLE_NAME").ToString
                objAppMgt.dmCreateDbFileforUpload(dt1, "pmsCloud.db", strQry, True, False)
            Catch ex As Exception
                IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "ERROR " & schemaTable.Rows(mj)("TABLE_NAME").ToString & ":-" & ex.Message & vbNewLine)
            End Try
        Next
        IO.File.AppendAllText(Application.StartupPath + "\cloudDriveErr.txt", "Completed TIME:-" & Format(Now, "hh:mm:ss") & vbNewLine)
        Return schemaTable
    End Function
    ''' <summary>
    ''' Builds explicit column lists for the two tables, comparing names without regard to case. Any
    ''' other name returns Nothing, since the implicit return variable is never set for it.
    ''' </summary>
    Public Function dmReturnSqlQueryWithColumnName(ByVal tblName As String) As String
        If UCase(tblName) = UCase("distributionparameter") Then
            'ActualCases
            dmReturnSqlQueryWithColumnName = "SELECT recordname, beforeinvoicehead, invoicehead, partynameprint, partynameprintsize, invoicenoprint, invoicedateprint, ordernoprint, orderdateprint, challannoprint, challandateprint, dlnoprint, cstprint, bstnoprint, noofcasesprint, rdpermitprint, bankprint, throughprint, lrnoprint, lrdateprint, freightpaidprint, asm, asmprint, msr, msrprint, sno, snoprint, snocol, product, productprint, productcol, mfg, mfgprint, mfgcol, mfgprintsize, pack, packingprint, packcol, batch, batchprint, batchcol, expdate, expdateprint, expdatecol, mfgdate, mfgdateprint, mfgdatecol, mrp, mrpprint, mrpcol, traderate, traderateprint, traderatecol, qty, qtyprint, qtycol, free, freeprint, freecol, discountrate, discountrateprint, discountratecol, taxrate, taxrateprint, taxratecol, salerate, salerateprint, saleratecol, amountrate, amountrateprint, amountratecol, leakage, leakageprint, leakagecol, [short], shortprint, shortcol, cases, casesprint, casescol, casecalculation, privatemark, privatemarkprint, privatemarkcol,noofitemprint, noofitemcol, totalcases, totalqty, totalfree, duedate, duedateprint, discountbyprodprint, amountprint, lessdiscountprint, grandtotalprint, otheradjprint, roundedoffprint, netpayableprint, amountontax, line1, line2, line3, line4, line5, line6, line7, lastline, lastlinespace, printcreditadj, printpaymentadj, invoiceprintno, privatemarkauto, forcompany, companyhead, proddiscountpos, discount1print, discount2print, discount3print, printmidstyle, productprintsize, batchprintsize, actualratescheme, packprintsize, pagelength, actualratecol, expdateformat, compheadapp, netdiscvalue, qtyalign, totalvaluepos, DisALPrint, RemarksPrint, RemarksStyle, flatrate, flatrateprint, cashcredit, customhead, headline1, headline2, headline3, headline4, headline5, headline6, headline7, headline8, headline9, headline10, headrefby, hline, bottomstyle, totalmidlinespace, line8, line9, line10, line11, line12, line13, line14, line15, bottomlinestyle, customfooter, footerline, productheader, pheadertype, HeaderSize, FooterSize, TaxTotalCol, netsalerate, netsalerateprint, netsaleratecol, netsaleamount, netsaleamountprint, netsaleamountcol, TaxPrintSize, TaxAlign, NetTotal, QtyFreeLot, printtaxtype, discount1printon, discount1printper, ProdLineSize, TradeDiscount, TradeDiscountPrint, TradeDiscountcol, Vline, VlineSize, discountamount, discountamountprint, discountamountcol, Taxamount, Taxamountprint, Taxamountcol, PrintOutstanding, AmountTotal, TaxTotal, DiscountTotal, Pagewithoutheader, pagetotal, pageend, SubTotalTax, SubTotalProdDiscount, SubTotalTot, SubTotalCashDis, SubTotalOtherAdj, page2pos, page2, interestdiscountbillprint, interestdiscountbillprintname, qtywithpack, multimrp, page2posline, Discount4print, BatchToPrint, BatchToPrintName, BatchToPrintCol, BatchToPrintNameSize, BatchToPrintAlign, IntimationPrintName, IntimationType, ProductOrder, Discount5Print, InWordsPosition,ProdLineSpace, PackQty, PackQtyCol, PackQtyPrint, PackQtyPrintSize, PackQtyAlign, PageC_FText, PageB_FText, PageBreakStyle, PageBreakLine, PageBreakLineChar, LessNetPayable, FullAddress, ActualCases, QtySize, ProductCode, ProductCodeCol, ProductCodePrint, ProductCodePrintSize, ProductCodeAlign, DiscountRs, DiscountRsCol, DiscountRsPrint, DiscountRsPrintSize, PageHeaderSize, NetWithoutRs, PackInv, PackInvPrint, PackInvCol, Hlinestyle, DiscountBeforeTax, ExtraLines  FROM distributionparameter"
        ElseIf UCase(tblName) = UCase("operator") Then
            ' Square brackets quote the names Date, password and group, as [short] is quoted in
            ' the list above, because the SQL dialect reserves them.
            dmReturnSqlQueryWithColumnName = "SELECT Sno, [Date], UserName, [password], [group], Pcode, Savepassword, Lastmodify, ViewRecords, Autocomplete, RightsVerification, IdleOutTime, LastLoginDate,ActiveLogin, LastDaysmodify, NoOfDays, ActiveFromInvDate, ActiveFromCurDate, sysName FROM Operator"
        End If
        Return dmReturnSqlQueryWithColumnName
    End Function
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Binds the grid to the schema rows, so it shows the table list after the backup has
        ' finished.
        dgTbl.DataSource = dmReturnTablesName("")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Account type 1 becomes the query text accounttype=1.
        dmReturnPartyClosingBalance(1)
    End Sub
  

    ''' <summary>
    ''' acTp is concatenated into the SQL text, so it must be a value the party table's accounttype
    ''' column accepts in literal form.
    ''' </summary>
    Private Function dmReturnPartyClosingBalance(ByVal acTp As Object) As DataTable
        Dim dtParty As New DataTable
        Dim dt As New DataTable
        ' Columns added by name alone are String typed, so a closing balance of 1250.5 is stored
        ' as its text form, 1250.5.
        dt.Columns.Add("pcode")
        dt.Columns.Add("pname")
        dt.Columns.Add("balance")
        Dim drn As DataRow
        Dim closingBal As Double
        Dim strQry As String = ""
        strQry = "select pcode,pname from party where accounttype=" & acTp
        dtParty = common.as_TableDataListInDataTable(strQry, common.con)
        If dtParty.Rows.Count > 0 Then
            For ik As Integer = 0 To dtParty.Rows.Count - 1
                drn = dt.NewRow()
                ' The balance is computed as of the current moment for each party in turn, one
                ' ReturnBalance call per row.
                closingBal = common.ReturnBalance(dtParty.Rows(ik)("pcode"), Now, common.con)
                drn("pcode") = dtParty.Rows(ik)("pcode")
                drn("pname") = dtParty.Rows(ik)("pname")
                drn("balance") = closingBal
                dt.Rows.Add(drn)
            Next
        End If
        ' The result table is passed straight to the sync; the function itself returns no value.
        dmSyncPartyClosingBalance(dt)
    End Function

    ''' <summary>
    ''' Upserts each row's balance and date into closingbalance, keyed on pcode, over the connection
    ''' named in the TestSyncClosingBalanceConnection setting.
    ''' </summary>
    Public Function dmSyncPartyClosingBalance(ByVal dt As DataTable) As String
        Dim cnOLEDB As New OleDbConnection
        Dim strChk As String
        Dim cmdOLE As OleDb.OleDbCommand
        Dim dtbl As New DataTable
        Dim Da As New OleDb.OleDbDataAdapter
        cnOLEDB.ConnectionString = My.Settings.TestSyncClosingBalanceConnection
        cnOLEDB.Open()
        Dim i As Int64
        For ij As Integer = 0 To dt.Rows.Count - 1
            ' A parameterized existence check decides whether to use UPDATE or INSERT for this
            ' pcode.
            strChk = "select pcode from closingbalance where pcode = ?"
            Da = New OleDb.OleDbDataAdapter(strChk, cnOLEDB)
            Da.SelectCommand.Parameters.AddWithValue("@pcode", dt.Rows(ij)("pcode"))
            ' Clearing the table first makes Rows.Count reflect only the current pcode and not
            ' rows left over from earlier passes.
            dtbl.Clear()
            Da.Fill(dtbl)
            If dtbl.Rows.Count > 0 Then
                strChk = "update closingbalance set cbalance=?,cdate=? where pcode = ?"
            Else
                strChk = "insert into  closingbalance (pcode,cbalance,cdate) values (?,?,?)"
            End If

            cmdOLE = New OleDb.OleDbCommand(strChk, cnOLEDB)
            ' OLE DB binds ? markers by position, not by name, so the parameters must be added in
            ' the order the ? markers appear. UPDATE needs cbalance, cdate, pcode, while INSERT
            ' needs pcode, cbalance, cdate.
            If dtbl.Rows.Count > 0 Then
                cmdOLE.Parameters.AddWithValue("@cbalance", dt.Rows(ij)("balance"))
                ' The date is stored as text with a four-digit year, then a two-digit month and
                ' day, separated by slashes.
                cmdOLE.Parameters.AddWithValue("@cdate", Format(Now, "yyyy/MM/dd"))
                cmdOLE.Parameters.AddWithValue("@pcode", dt.Rows(ij)("pcode"))
            Else
                cmdOLE.Parameters.AddWithValue("@pcode", dt.Rows(ij)("pcode"))
                cmdOLE.Parameters.AddWithValue("@cbalance", dt.Rows(ij)("balance"))
                cmdOLE.Parameters.AddWithValue("@cdate", Format(Now, "yyyy/MM/dd"))
            End If
            Try
                ' A failing statement is silently skipped. i counts only the statements that ran
                ' without an exception.
                cmdOLE.ExecuteNonQuery()
                i = i + 1
            Catch ex As Exception

            End Try
            
        Next
        cnOLEDB.Close()
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim objsync As New clsSync
        ' Uploads pmsCloud.db from the upload folder where the backup writes it.
        objsync.dmUploaCSVFILEToWeb(Application.StartupPath & "\PMS-IE\App\upload\pmsCloud.db", "cl", "cld", "c1")
        ' This message appears whenever the upload call returns without throwing.
        MessageBox.Show("BackUp Uploaded Succesfully.")
    End Sub
End Class
