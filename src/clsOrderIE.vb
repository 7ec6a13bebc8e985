Imports ADODB
Imports System.Data.OleDb
Imports System.IO
Imports PMS_IE.clsMapping
Imports Finisar.SQLite

''' <summary>
''' Reads order files or mobile SQLite databases into a fixed order table and writes them into the
''' OrderIn and OrderIndetail tables over the shared ADO connection G_Con; the party table is
''' written over the OleDb connection con.
''' </summary>
Public Class clsOrderIE
    ''' <summary>
    ''' Shared mapping helper; mkm_LocaldbIE uses it to check senders and products, while
    ''' DM_Import_Orders creates its own instance.
    ''' </summary>
    Dim objMap As New clsMapping

    ''' <summary>
    ''' Returns the filled order table, or Nothing when the row check fails or a .DB file is picked
    ''' through the dialog. A non-empty autoPath skips the dialog; otherwise ImpPath_Setting is only
    ''' the dialog's starting folder.
    ''' </summary>
    Public Function dmPrepareOrderDatatableFromFile(Optional ByVal autoPath As String = "", Optional ByVal ImpPath_Setting As String = "") As DataTable
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim txt As String = ""
        Dim fileName As String = ""
        Dim openFD As New OpenFileDialog
        Dim fileContaint As String = ""
        Dim fileExt As String = ""
        Dim rowArray() As String
        Dim columnArray() As String
        Dim noCol As Integer
        Dim noRow As Long
        Dim errorString As String = ""
        Dim notMatchValidFile As Boolean = False

        ' Every result starts from the same 15-column schema, so pipe fields and XML elements land
        ' in columns by position or by name.
        dt = dmPrepareOrderDatatableSchema(dt)

        ' frmOrderImport.chkDB is shared state: set means the rows came from a mobile database.
        ' DM_Import_Orders reads it to copy salespersonno and to delete imported lines from that
        ' file.
        frmOrderImport.chkDB.Checked = False

        openFD.Filter = "*.CSV|*.csv|*.TXT|*.txt|*.XML|*.xml|*.DB|*.db"

        ' Both branches below repeat the same parsing; a change to one branch usually needs the
        ' same change in the other.
        If autoPath = "" Then
            If ImpPath_Setting.Trim <> "" Then
                openFD.InitialDirectory = ImpPath_Setting
            End If
            If openFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                fileName = openFD.FileName
                frmOrderImport.TextBox1.Text = fileName
                fileExt = openFD.Filter.Chars(openFD.FilterIndex).ToString()
                ' Mid$ is 1-based while LastIndexOf is 0-based, so the start lands on the dot: for
                ' "C:\a\orders.csv" the index is 11, Mid$ starts at 12 and yields ".csv". Any
                ' other extension leaves the text empty, and an empty table is returned.
                fileExt = Mid$(fileName, fileName.LastIndexOf(".") + 1, fileName.Length - 1)

                If fileExt.ToUpper = ".TXT" Then
                    fileContaint = System.IO.File.ReadAllText(openFD.FileName)
                ElseIf fileExt.ToUpper = ".CSV" Then
                    fileContaint = System.IO.File.ReadAllText(openFD.FileName)
                ElseIf fileExt.ToUpper = ".XML" Then
                    ' XML is loaded by matching element names to the schema columns, and the
                    ' 13-field row check is skipped.
                    dt.ReadXml(openFD.FileName)
                    Return dt
                ElseIf fileExt.ToUpper = ".DB" Then
                    ' In the dialog path a database file is handed to the company import and the
                    ' order selection form, and nothing is returned to the caller.
                    frmSelectOrder.lblFileStr.Text = fileName
                    clsExportStockPartyProduct.mkm_CompanyImport(fileName)
                    frmSelectOrder.ShowDialog()
                    Exit Function
                End If

                ' Rows are split on carriage return only, and rows that are blank after trimming
                ' are skipped.
                rowArray = fileContaint.Split(vbCr)
                For noRow = 0 To rowArray.Length - 1
                    If rowArray(noRow).Trim = "" Then Continue For
                    columnArray = rowArray(noRow).Split("|")
                    ' Each row must have exactly 13 pipe fields; these fill OrderNumber through
                    ' CompName by position, leaving OrderInDetailSNO and salespersonno empty. The
                    ' first bad row stops parsing, and rows already added are discarded with the
                    ' table.
                    If columnArray.Length <> 13 Then
                        notMatchValidFile = True
                        Exit For
                    End If

                    ' Fields are stored as text and converted to each column's type by the
                    ' DataTable, so a non-numeric value in a Double column raises an exception out
                    ' of this method.
                    dr = dt.NewRow
                    For noCol = 0 To columnArray.Length - 1
                        dr(noCol) = columnArray(noCol)
                    Next

                    dt.Rows.Add(dr)
                Next

                ' On a bad file the user is told and the function falls through, returning
                ' Nothing.
                If notMatchValidFile = True Then
                    MessageBox.Show("Invalid file,Please select valid file of Order.")
                Else
                    Return dt
                End If

            End If
        Else
            ' Automatic path, used when the caller already knows the file, for example from a
            ' mobile download.
            fileName = autoPath
            frmOrderImport.TextBox1.Text = fileName
            fileExt = Mid$(fileName, fileName.LastIndexOf(".") + 1, fileName.Length - 1)

            If fileExt.ToUpper = ".TXT" Then
                fileContaint = System.IO.File.ReadAllText(fileName)
            ElseIf fileExt.ToUpper = ".CSV" Then
                fileContaint = System.IO.File.ReadAllText(fileName)
            ElseIf fileExt.ToUpper = ".XML" Then
                dt.ReadXml(fileName)
                Return dt
            ElseIf fileExt.ToUpper = ".DB" Then
                ' The schema always has 15 columns, so a .DB file returns the empty table with
                ' chkDB set, and the caller reads the actual rows later.
                If dt.Columns.Count <> 15 Then
                    notMatchValidFile = True
                Else
                    frmOrderImport.chkDB.Checked = True
                    Return dt
                End If
            End If

            ' Same parsing and 13-field check as in the dialog path.
            rowArray = fileContaint.Split(vbCr)
            For noRow = 0 To rowArray.Length - 1
                If rowArray(noRow).Trim = "" Then Continue For
                columnArray = rowArray(noRow).Split("|")
                If columnArray.Length <> 13 Then
                    notMatchValidFile = True
                    Exit For
                End If

                dr = dt.NewRow
                For noCol = 0 To columnArray.Length - 1
                    dr(noCol) = columnArray(noCol)
                Next

                dt.Rows.Add(dr)
            Next

            If notMatchValidFile = True Then
                MessageBox.Show("Invalid file,Please select valid file of Order.")
            Else
                Return dt
            End If
        End If

    End Function
    ''' <summary>
    ''' Adds the 15 order columns to the given table and names it "Order". Column order matters:
    ''' pipe files fill the columns by index, and dm_HideOrdGridColumns hides indexes 2 and 5. Any
    ''' exception is swallowed and Nothing is returned.
    ''' </summary>
    Public Function dmPrepareOrderDatatableSchema(ByVal dt As DataTable) As DataTable
        Try
            dt.TableName = "Order"
            dt.Columns.Add("OrderNumber", Type.GetType("System.Double"))
            dt.Columns.Add("OrderDate", Type.GetType("System.DateTime"))
            dt.Columns.Add("SupplierID", Type.GetType("System.String"))
            dt.Columns.Add("SupplierProductCode", Type.GetType("System.Double"))
            dt.Columns.Add("UPC", Type.GetType("System.String"))
            dt.Columns.Add("BuyerProductCode", Type.GetType("System.Double"))
            dt.Columns.Add("BuyerProductName", Type.GetType("System.String"))
            dt.Columns.Add("BuyerProductPack", Type.GetType("System.String"))
            dt.Columns.Add("Quantity", Type.GetType("System.Double"))
            dt.Columns.Add("FreeQuantity", Type.GetType("System.Double"))
            dt.Columns.Add("Remarks", Type.GetType("System.String"))
            dt.Columns.Add("CompCode", Type.GetType("System.Double"))
            dt.Columns.Add("CompName", Type.GetType("System.String"))
            dt.Columns.Add("OrderInDetailSNO", Type.GetType("System.String"))
            dt.Columns.Add("salespersonno", Type.GetType("System.String"))
            Return dt


        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Saves one order from Mdtable into OrderIn and OrderIndetail and returns True once at least
    ''' one line is written. The header comes from the first row with OrderNumber &gt; 0, and only
    ''' lines with that same OrderNumber are written. _SELF takes party and product codes from the
    ''' row itself instead of the mapping tables, isBulk suppresses the success message, and DbFile
    ''' names a mobile database whose new parties are copied in first.
    ''' </summary>
    Public Function DM_Import_Orders(ByVal Mdtable As Data.DataTable, Optional ByVal _SELF As Boolean = False, Optional ByVal isBulk As Boolean = False, Optional ByVal DbFile As String = "") As Boolean
        '**********************************************************************************************
        'FUNCTION NAME  : DM_Import_Orders
        'CREATED DATE   : 04 MAY 2013
        '***********************************************************************************************
        Dim MobjMap As New clsMapping
        Dim Mss As New DataTable
        Dim done As Boolean = False

        Dim MObjADO As New ADODB.Recordset
        Dim MObjADO1 As New ADODB.Recordset
        ' Rows with a missing or zero OrderNumber are ignored entirely; an empty selection makes
        ' the function return False without touching the database.
        Dim MrowsFetched As DataRow() = Mdtable.Select("OrderNumber > 0", "", DataViewRowState.CurrentRows)
        Dim mdrOrder As DataRow
        Dim mExport_order_no As Double
        Dim mExport_order_no1 As Double
        Dim mExport_order_no2 As Double
        Dim mextra As Double

        Dim mconversionFactor2 As Double
        Dim mconversionFactor1 As Double
        Dim mOrderNumber As Double
        Dim mPurchaseOrder As Double
        Dim mCarrierCode As Double
        Dim mFreightCode As Double
        Dim mTermCode As Double
        Dim mFOBCode As Double
        Dim mShipToCode As Double
        Dim mBuyerProductCode As Double
        Dim mCompCode As Double

        Dim mOrderNo As Double
        Dim mId As String
        Dim mRefId As String
        Dim mPartyCode As Integer
        Dim mAmount As Double
        Dim mOrderDeatailNo As Double
        Dim mInternetcode As String
        Dim mProductName As String
        Dim mUnit As String
        Dim mQty As Double
        Dim mFreeQty As Double
        Dim mRate As Double
        Dim mTotal As Double
        Dim mNewOrderNo As String

        Dim mPCode As Long
        Dim mPno As Integer

        If MrowsFetched.Length > 0 Then
            mdrOrder = MrowsFetched(0)
            Try

                mOrderNo = 0
                mAmount = 0
                mOrderNumber = 0
                mCarrierCode = 0
                mFreightCode = 0
                mTermCode = 0
                mFOBCode = 0


                ' The incoming order number becomes OrderIn.refno, which is how a re-import finds
                ' the existing header.
                mId = CStr(mdrOrder("OrderNumber"))


                ' With _SELF the SupplierID column already holds the local party code; otherwise
                ' the sender name in CompName is looked up in the mapping.
                If _SELF Then
                    mPartyCode = Val(mdrOrder("SupplierID"))
                Else
                    mPartyCode = MobjMap.dm_GetSenderCode(mdrOrder("CompName"), False)
                End If
                'check for new party
                If DbFile.Trim <> "" Then
                    ' A party created on the mobile side gets a fresh pcode in the main database,
                    ' and that code replaces the one read from the row. A return of 0 means there
                    ' was nothing to copy, so the code is kept.
                    Dim NewPCODE As Long
                    NewPCODE = dmImportNewPartyFromMobile(DbFile, mPartyCode)
                    If NewPCODE <> 0 Then
                        mPartyCode = NewPCODE
                    End If
                End If
                ' With no party code nothing is written and the function returns False.
                If mPartyCode = 0 Then MsgBox("Create Party First ???", vbInformation) : Exit Function
                ' Looking up by refno decides between inserting a new header and rewriting the
                ' existing one under its current sno.
                MObjADO.Open("SELECT * FROM OrderIn where OrderIn.refno = '" & Replace(mId, "'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
                ' A static cursor reports a real count, so a provider that answers -1 leaves the
                ' whole save skipped.
                If MObjADO.RecordCount >= 0 Then
                    Dim mRecCount_ME As Integer
                    mRecCount_ME = MObjADO.RecordCount
                    ' A new order takes the next sno from SK_NewMultiIntSNo; a result of 0 starts
                    ' numbering at 1.
                    If mRecCount_ME = 0 Then
                        mNewOrderNo = SK_NewMultiIntSNo("sno", "OrderIn", G_Con, "", "")
                        If CDbl(mNewOrderNo) = 0 Then mNewOrderNo = 1
                    Else
                        ' Declining the overwrite returns False and leaves the stored order
                        ' untouched.
                        Dim CHOICE As Object
                        CHOICE = MsgBox("Update OrderNumber = " & mNewOrderNo & " ?" & Chr(13) & "Are You Sure ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                        If CHOICE = vbNo Then Exit Function
                    End If
                    ' Only a new header is appended; an existing one is edited in place and keeps
                    ' its sno.
                    If mRecCount_ME = 0 Then MObjADO.AddNew()
                    If mRecCount_ME = 0 Then
                        MObjADO.Fields("sno").value = mNewOrderNo
                    Else
                        mNewOrderNo = MObjADO.Fields("sno").value
                    End If

                    ' On re-import every old line of this sno is deleted so the lines below
                    ' replace them instead of adding to them.
                    If mRecCount_ME > 0 Then MObjADO1.Open("Delete * From OrderIndetail Where OrderIndetail.sno = " & mNewOrderNo & "", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                    MObjADO.Fields("refno").value = mId
                    ' The header date is the import day formatted as dd/MM/yyyy, not the OrderDate
                    ' column of the file.
                    MObjADO.Fields("date").value = Format(Now, "dd/MM/yyyy")
                    MObjADO.Fields("narration").value = mdrOrder("Remarks")
                    MObjADO.Fields("pcode").value = mPartyCode
                    ' The item count is the number of rows with a positive OrderNumber in the
                    ' whole table, which equals the line count when the table holds one order.
                    MObjADO.Fields("noofitem").value = MrowsFetched.Length

                    ' salespersonno exists only in rows read from a mobile database, so it is
                    ' copied only while chkDB is set.
                    If frmOrderImport.chkDB.Checked Then
                        MObjADO.Fields("salespersonno").value = Val(mdrOrder("salespersonno"))
                    End If

                    mAmount = 0
                    If Trim(mdrOrder("Remarks")) <> "" Then MObjADO.Fields("narration").value = mdrOrder("Remarks")
                    ' Lines are matched by text comparison with the header's OrderNumber.
                    Dim MrowsFetched1 As DataRow() = Mdtable.Select("OrderNumber ='" & mdrOrder("OrderNumber") & "'", "", DataViewRowState.CurrentRows)
                    If MrowsFetched1.Length > 0 Then
                        For Each mdrOrderdetail As DataRow In MrowsFetched1
                            Dim Item As String = ""
                            Dim _Rate As Double = 0
                            Dim mQtyinFree As Double
                            mPno = 0
                            Dim pGUID As New Guid

                            ' The product number comes from the party's product mapping, or
                            ' directly from BuyerProductCode with _SELF.
                            If Not _SELF Then
                                mPno = MobjMap.dm_GetPno1(mPartyCode, Val(mdrOrderdetail("BuyerProductCode") & ""), False)
                            Else
                                mPno = Val(mdrOrderdetail("BuyerProductCode") & "")
                            End If

                            ' One unknown product abandons the whole order: lines already written
                            ' for this sno are deleted and the function returns False before the
                            ' header is saved.
                            If mPno = 0 Then
                                If MObjADO1.State = ObjectStateEnum.adStateOpen Then
                                    MObjADO1.CancelUpdate()
                                    MObjADO1.Close()
                                End If
                                MObjADO1.Open("Delete * From OrderIndetail Where OrderIndetail.sno = " & mNewOrderNo & "", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                                Exit Function
                            End If


                            Dim Mrate_Me As Double
                            Dim MmrpMe As Double

                            ' The rate is the product's purchase rate, taken from its newest stock
                            ' entry or from the product table; the file's own price columns are
                            ' not used.
                            JK_GetStockFelds(mPno, G_Con, MmrpMe, Mrate_Me)

                            MObjADO1.Open("SELECT * FROM OrderIndetail", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
                            MObjADO1.AddNew()

                            MObjADO1.Fields("sno").value = Val(mNewOrderNo)
                            MObjADO1.Fields("pno1").value = mPno
                            MObjADO1.Fields("quantity").value = (mdrOrderdetail("Quantity"))
                            MObjADO1.Fields("free").value = (mdrOrderdetail("FreeQuantity"))
                            MObjADO1.Fields("rate").value = Mrate_Me
                            MObjADO1.Fields("packing").value = (mdrOrderdetail("BuyerProductPack"))
                            ' The line amount is rate times quantity, for example 12.5 × 4 = 50,
                            ' and it adds to the running header total.
                            MObjADO1.Fields("amount").value = (Val(Mrate_Me * Val(mdrOrderdetail("Quantity"))))
                            mAmount = mAmount + Val(Mrate_Me * Val(mdrOrderdetail("Quantity")))
                            MObjADO1.Update()
                            MObjADO1.Update()
                            MObjADO1.Close()
                            done = True
                        Next
                    End If

                    ' Header total and gross hold the sum of line amounts with two decimals: lines
                    ' of 50 and 30.25 give "80.25".
                    MObjADO.Fields("total").value = Format(Val(mAmount), "########0.00")
                    MObjADO.Fields("gross").value = Format(Val(mAmount), "########0.00")
                    ' A new record is saved with Update; an existing one is saved with UpdateBatch
                    ' for the current record.
                    If mRecCount_ME = 0 Then
                        MObjADO.Update()
                    Else
                        MObjADO.UpdateBatch(AffectEnum.adAffectCurrent)
                    End If

                    If mRecCount_ME = 0 Then
                        MObjADO.Update()
                    Else
                        MObjADO.UpdateBatch(AffectEnum.adAffectCurrent)
                    End If
                    MObjADO.Close()
                    ' The app database gives up its lines only once the order header is saved.
                    If done And frmOrderImport.chkDB.Checked = True Then
                        For Each mdrOrderdetail As DataRow In MrowsFetched1
                            mkm_deleteLocalDB(frmOrderImport.TextBox1.Text, mId, mdrOrderdetail("OrderInDetailSNO"))
                        Next
                    End If
                    ' The result is set only here, so any exit before this point returns False.
                    DM_Import_Orders = done

                End If

            Catch ex As Exception
                ' Errors are shown to the user rather than raised, and the function then returns
                ' whatever result was already set.
                MsgBox(ex.Message)
            End Try
            ' In bulk runs the caller reports the outcome. Here a success also clears chkDB so the
            ' next import starts as a file import.
            If Not isBulk Then
                If done Then
                    MsgBox("Order No :" & mNewOrderNo & " is Imported", vbInformation)
                    frmOrderImport.chkDB.Checked = False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the ByRef price outputs for a product number, preferring its newest stock entry by
    ''' entdate. Mrp, Purchaserate and Salerate fall back to the product table when still zero;
    ''' Netrate, discount, Scheme and ExpDate come only from stock. On Error Resume Next means a
    ''' failed query just leaves outputs at their reset values.
    ''' </summary>
    Public Sub JK_GetStockFelds(ByVal P_Pno As Object, ByVal Gconnection As Connection, Optional ByRef Mrp As Double = 0, Optional ByRef Purchaserate As Double = 0, Optional ByRef Netrate As Double = 0, Optional ByRef Salerate As Double = 0, Optional ByRef Scheme As Object = Nothing, Optional ByRef discount As Double = 0, Optional ByRef ExpDate As Object = Nothing)
        On Error Resume Next
        Dim RsJKGetStockFelds As New ADODB.Recordset
        Dim mrowcount As Object
        ' Outputs are reset first so a product with no stock row reports zeros. Scheme is not
        ' reset and keeps the caller's value in that case.
        Salerate = 0
        Purchaserate = 0
        Mrp = 0
        Netrate = 0
        discount = 0
        ExpDate = Nothing
        ' P_Pno is placed into the SQL text, and Val on the column lets numeric and text product
        ' numbers match.
        RsJKGetStockFelds.Open("Select * From Stock Where Val(pno1) = " & P_Pno & " Order By entdate Desc ", Gconnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        mrowcount = RsJKGetStockFelds.RecordCount
        If mrowcount > 0 Then
            If IsDBNull(RsJKGetStockFelds.Fields("Salerate").value) = False Then Salerate = RsJKGetStockFelds.Fields("Salerate").value
            If IsDBNull(RsJKGetStockFelds.Fields("purchaserate").value) = False Then Purchaserate = RsJKGetStockFelds.Fields("purchaserate").value
            If IsDBNull(RsJKGetStockFelds.Fields("mrp").value) = False Then Mrp = RsJKGetStockFelds.Fields("mrp").value
            If IsDBNull(RsJKGetStockFelds.Fields("netrate").value) = False Then Netrate = RsJKGetStockFelds.Fields("netrate").value
            If IsDBNull(RsJKGetStockFelds.Fields("scheme").value) = False Then Scheme = RsJKGetStockFelds.Fields("scheme").value
            If IsDBNull(RsJKGetStockFelds.Fields("discount").value) = False Then discount = RsJKGetStockFelds.Fields("discount").value
            If IsDBNull(RsJKGetStockFelds.Fields("expdate").value) = False Then ExpDate = RsJKGetStockFelds.Fields("expdate").value
        End If
        RsJKGetStockFelds.Close()

        ' The product table is read only when one of the three main prices is still zero.
        If Val(Mrp) = 0 Or Val(Purchaserate) = 0 Or Val(Salerate) = 0 Then
            RsJKGetStockFelds.Open("Select * From product Where Val(pno1) = " & P_Pno, Gconnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            mrowcount = RsJKGetStockFelds.RecordCount
            If mrowcount > 0 Then
                ' Only zero values are replaced: a stock row with mrp 100, purchaserate 0 and
                ' salerate 90 takes just purchaserate from the product row.
                If Val(Salerate) = 0 Then
                    If IsDBNull(RsJKGetStockFelds.Fields("salerate").value) = False Then Salerate = RsJKGetStockFelds.Fields("salerate").value
                End If
                If Val(Purchaserate) = 0 Then
                    If IsDBNull(RsJKGetStockFelds.Fields("purchaserate").value) = False Then Purchaserate = RsJKGetStockFelds.Fields("purchaserate").value
                End If
                If Val(Mrp) = 0 Then
                    If IsDBNull(RsJKGetStockFelds.Fields("mrp").value) = False Then Mrp = RsJKGetStockFelds.Fields("mrp").value
                End If
            End If
            RsJKGetStockFelds.Close()
        End If
    End Sub

    ''' <summary>
    ''' Indexes 2 and 5 are SupplierID and BuyerProductCode in the schema order; any error, such as
    ''' a grid with fewer columns, is ignored.
    ''' </summary>
    Public Sub dm_HideOrdGridColumns(ByVal dgv As DataGridView)
        On Error Resume Next
        dgv.Columns(2).Visible = False 'supplier code
        dgv.Columns(5).Visible = False 'bpcode
    End Sub

    ''' <summary>
    ''' Imports every order ticked in frmSelectOrder's grid from the SQLite file fileStr, one
    ''' DM_Import_Orders call per order. Returns the table of the last order processed. Runs under
    ''' On Error Resume Next, so a failing step is skipped and the loop continues.
    ''' </summary>
    Public Function mkm_LocaldbIE(ByVal fileStr As String, Optional ByVal _Self As Boolean = False) As DataTable
        On Error Resume Next
        Dim dt As New DataTable
        Dim dres As New DataTable
        Dim validority As Boolean = False
        Dim dt1 As New DataTable
        Dim dres1 As New DataTable
        dt = dmPrepareOrderDatatableSchema(dt)

        Dim MconLocalDB As SQLiteConnection
        MconLocalDB = New SQLiteConnection
        ' The file path is put straight into the connection string, version 3 format.
        MconLocalDB.ConnectionString = "Data Source=" & fileStr & ";Version=3"
        MconLocalDB.Open()

        Dim mCompName As String = ""

        Dim frm As frmSelectOrder = frmSelectOrder
        Dim ds As New DataTable

        ' Grid column 0 is the tick box and column 1 holds the order's serialno; unticked rows are
        ' skipped.
        For mcnt As Integer = 0 To frm.DataGridView1.Rows.Count - 1
            If frm.DataGridView1.Rows(mcnt).Cells(0).Value = False Then
                Continue For
            End If

            mCompName = frm.DataGridView1.Rows(mcnt).Cells(1).Value

            Dim str As String = ""

            ' Query results fill the schema columns by alias name. BuyerProductPack has no alias
            ' and stays empty, OrderNumber is the mobile serialno, and OrderInDetailSNO keeps each
            ' line's key for later deletion from the file.
            str = "select od.serialno as OrderNumber,oi.[date] as OrderDate, oi.pcode as SupplierID,pno_one as SupplierProductCode,'' as UPC," & _
                   "od.pno_one as BuyerProductCode, p.pname as BuyerProductName,od.quantity as Quantity,od.free as FreeQuantity,'' as Remarks," & _
                   "0 as CompCode,c.name as CompName,od.snodetail as OrderInDetailSNO," & _
                   "case when oi.salespersonno is null then 0 else oi.salespersonno end as salespersonno " & _
                   "from orderindetail as od left outer join orderin as oi on od.serialno=oi.serialno" & _
                   " left outer join product as p on od.pno_one=p.pno1 " & _
                   " inner join company as c where oi.serialno=@serialno"

            Dim da As New SQLiteDataAdapter(str, MconLocalDB)
            ' The serialno is bound as a parameter, so it is never part of the SQL text.
            dmAddSQLiteParameter(da.SelectCommand, "@serialno", mCompName)
            ' The table is cleared for each order, so it holds only the current order's lines when
            ' passed to the import.
            dt.Clear()
            da.Fill(dt)

            ds = New DataTable

            Dim newDt As DataRow

            ' The list of unmapped products is created once and never cleared, so products from
            ' earlier orders are shown again for later ones.
            If dres1.Columns.Count = 0 Then
                dres1.Columns.Add("Product Name", Type.GetType("System.String"))
                dres1.Columns.Add("Product Code", Type.GetType("System.String"))

            End If


            Dim sender As String


            ' Column 12 is CompName, the sender checked against the partner and product mappings;
            ' missing mappings open the mapping windows modally.
            If _Self = False Then

                For k As Integer = 0 To dt.Rows.Count - 1
                    sender = dt.Rows(k).Item(12)
                    Dim ProductCode As Long
                    ProductCode = dt.Rows(k).Item("BuyerProductCode")
                    'check SupplierID
                    If objMap.dmVerifyPartner(sender) = False Then
                        MessageBox.Show("File sender not found,Please Map.")
                        dmOpenPartnerMapWindow(sender)
                    End If

                    'check product code
                    If objMap.dmVerifySenderProduct(sender, ProductCode) = False Then
                        newDt = dres1.NewRow
                        newDt(0) = dt.Rows(k).Item(6)
                        newDt(1) = dt.Rows(k).Item("BuyerProductCode")
                        dres1.Rows.Add(newDt)
                    End If
                Next
            End If


            ' sender keeps the value from the last row checked, so the product window is labelled
            ' with that party.
            If dres1.Rows.Count > 0 Then
                MessageBox.Show("Product Not Mapped,Please Map.")
                dmOpenProductMapWindow(sender, dres1)
            End If

            ' The import always passes True for _SELF, so party and product codes come straight
            ' from the mobile file whatever the mapping checks found. Bulk mode suppresses
            ' per-order messages, and fileStr lets new mobile parties be created first.
            If DM_Import_Orders(dt, True, True, fileStr) Then validority = True
        Next

        frm = Nothing

        If validority = True Then
            MessageBox.Show("Order Imported successfully!")
        End If

        MconLocalDB.Close()
        ' Returns only the last ticked order's rows, or an empty table if none were ticked.
        Return dt

    End Function

    ''' <summary>
    ''' Removes one imported line from the mobile SQLite file, and removes the order header as well
    ''' once no lines remain for that serialno. Errors are ignored.
    ''' </summary>
    Public Sub mkm_deleteLocalDB(ByVal fileStr As String, ByVal sno As String, ByVal snodetail As String)
        On Error Resume Next

        Dim objsql As SQLiteCommand
        Dim MconLocalDB As SQLiteConnection
        MconLocalDB = New SQLiteConnection
        MconLocalDB.ConnectionString = "Data Source=" & fileStr & ";Version=3"


        MconLocalDB.Open()
        ' Both keys are needed: serialno alone would remove every line of the order.
        objsql = New SQLiteCommand("delete from orderindetail where serialno=@serialno  and snodetail=@snodetail")
        objsql.Connection = MconLocalDB
        dmAddSQLiteParameter(objsql, "@serialno", sno)
        dmAddSQLiteParameter(objsql, "@snodetail", snodetail)
        objsql.ExecuteNonQuery()
        MconLocalDB.Close()
        MconLocalDB.Open()

        Dim valCheckerrowcount As Integer = 0
        ' The remaining line count decides the header delete; for example, removing the last of
        ' three lines leaves 0 and the orderin row goes too.
        objsql = New SQLiteCommand("select count(serialno) as serialno from orderindetail where serialno=@serialno")
        objsql.Connection = MconLocalDB
        dmAddSQLiteParameter(objsql, "@serialno", sno)
        Dim objsqlRe As SQLiteDataReader
        objsqlRe = objsql.ExecuteReader
        objsqlRe.Read()
        valCheckerrowcount = Val(objsqlRe("serialno"))
        objsqlRe.Close()

        MconLocalDB.Close()

        MconLocalDB.Open()
        ' A header is deleted only when no lines remain, so one partly imported order keeps its
        ' header.
        If valCheckerrowcount <= 0 Then
            objsql = New SQLiteCommand("delete from orderin where serialno=@serialno")
            objsql.Connection = MconLocalDB
            dmAddSQLiteParameter(objsql, "@serialno", sno)
            objsql.ExecuteNonQuery()
        End If
        MconLocalDB.Close()

    End Sub

    ''' <summary>
    ''' Adds a named parameter through the generic IDbCommand interface, so it works for both the
    ''' command and the adapter's SelectCommand.
    ''' </summary>
    Private Shared Sub dmAddSQLiteParameter(ByVal cmd As IDbCommand, ByVal name As String, ByVal value As Object)
        Dim prm As IDbDataParameter = cmd.CreateParameter()
        prm.ParameterName = name
        prm.Value = value
        cmd.Parameters.Add(prm)
    End Sub

    ''' <summary>
    ''' Opens the partner mapping dialog with parties whose names contain the sender's first word,
    ''' listed read-only.
    ''' </summary>
    Private Sub dmOpenPartnerMapWindow(ByVal partnerName As String)
        On Error Resume Next
        Dim pm As New frmPartnerMap
        Dim dt As New DataTable
        Dim str As String = ""
        pm.TextBox1.Text = partnerName
        pm.lblPname.Text = partnerName

        Dim mpartner As String
        ' Takes the text up to and including the first space: "ABC Traders" gives "ABC ". With no
        ' space, IndexOf returns -1, the length becomes 0, and the LIKE pattern '%%' matches every
        ' party.
        mpartner = Mid$(partnerName, 1, partnerName.IndexOf(" ") + 1)
        str = "select pcode as [Party Code],pname as [Party Name] from party where pname like '%" & Replace(mpartner, "'", "''") & "%'"
        dt = as_TableDataListInDataTable(str, con)

        pm.DataGridView1.DataSource = dt
        For k As Integer = 0 To pm.DataGridView1.Columns.Count - 1
            pm.DataGridView1.Columns(k).ReadOnly = True
        Next
        ' Shown modally, so the import loop waits until the mapping is done.
        pm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the unmapped products, name first and code second, read-only, and waits until the
    ''' dialog is closed.
    ''' </summary>
    Private Sub dmOpenProductMapWindow(ByVal partnerName As String, ByVal dt As DataTable)
        On Error Resume Next
        Dim pm As New frmPrdMapping
        pm.lblSupp.Text = partnerName
        pm.dgvPrd.DataSource = dt
        For k As Integer = 0 To pm.dgvPrd.Columns.Count - 1
            pm.dgvPrd.Columns(k).ReadOnly = True
        Next
        pm.dgvPrd.Columns(0).Width = 500
        pm.dgvPrd.Columns(1).Width = 150
        pm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies a party created on the mobile side into the main party table and returns its new
    ''' pcode, or 0 when there is nothing to copy. The local row is matched by PCODE, and newCreated
    ''' = 0 marks it as already copied.
    ''' </summary>
    Public Function dmImportNewPartyFromMobile(ByVal fileStr As String, ByVal PCODE As Long) As Long
        Dim msstr As String = ""
        Dim dt As New DataTable

        Dim objsql As SQLiteConnection
        Dim LDa As New SQLiteDataAdapter
        Dim DA As New OleDbDataAdapter
        Dim cmd As New SQLiteCommand

        objsql = New SQLiteConnection
        objsql.ConnectionString = "Data Source=" & fileStr & ";Version=3"
        objsql.Open()

        ' Finding the row with newCreated = 0 means it was copied before, so the caller keeps its
        ' own code.
        LDa = New SQLiteDataAdapter("select pcode from party where pcode =" & PCODE & " and newCreated=0", objsql)
        LDa.Fill(dt)

        If dt.Rows.Count > 0 Then
            Return 0
        Else
            dt.Clear()
            dt = New DataTable

            Dim cmdbox As New OleDbCommand
            If con.State = ConnectionState.Closed Then con.Open()
            ' An absent local party also returns 0.
            msstr = "select * from party where pcode = " & PCODE

            LDa = New SQLiteDataAdapter(msstr, objsql)
            LDa.Fill(dt)

            If dt.Rows.Count > 0 Then
                Dim dRow As DataRow = dt.Rows(0)
                Dim NEW_PCODE As Long
                ' The new code is allocated on G_Con, but the row is inserted through con.
                NEW_PCODE = SK_NewMultiIntSNo("pcode", "party", G_Con, "", "")
                ' OleDb parameters are positional: the AddWithValue calls must follow the column
                ' order of this insert, and their names do not matter.
                msstr = "insert into party (pcode,pname,address1,address2,city,state,phone1,pincode,accounttype) values(?,?,?,?,?,?,?,?,? )"
                cmdbox = New OleDbCommand(msstr, con)
                cmdbox.Parameters.AddWithValue("@pcode", CDbl(NEW_PCODE))
                cmdbox.Parameters.AddWithValue("@pname", dRow("pname").ToString())
                cmdbox.Parameters.AddWithValue("@address1", dRow("address1").ToString())
                cmdbox.Parameters.AddWithValue("@address2", dRow("address2").ToString())
                cmdbox.Parameters.AddWithValue("@city", dRow("city").ToString())
                cmdbox.Parameters.AddWithValue("@state", dRow("state").ToString())
                cmdbox.Parameters.AddWithValue("@phone1", dRow("phone").ToString())
                cmdbox.Parameters.AddWithValue("@pincode", dRow("pin").ToString())
                cmdbox.Parameters.AddWithValue("@accounttype", Val(dRow("accounttype").ToString()))
                Try
                    ' The local flag is cleared only after a successful insert. If the insert
                    ' fails the message is shown, the flag stays set, and NEW_PCODE is still
                    ' returned.
                    cmdbox.ExecuteNonQuery()


                    'update party newCreated to false in local db
                    msstr = "update party set newCreated = 0 where pcode =" & PCODE
                    cmd = New SQLiteCommand(msstr, objsql)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

                dRow = Nothing

                ' The local row keeps its old pcode, so a later call for the same code finds
                ' newCreated = 0 and returns 0.
                Return NEW_PCODE

            Else
                Return 0
            End If

        End If
    End Function

    ''' <summary>
    ''' Merges every downloaded XML order file in the App\Download folder into one DataSet and
    ''' returns it, or Nothing if the folder cannot be listed. Each file must hold at least two
    ''' tables with the same layout as the first file read.
    ''' </summary>
    Public Function dmGetOrderInMdb() As DataSet

        Dim fPath As String = ""

        ' The stored folder wins; when none is set, the folder is created under the program's
        ' startup path.
        fPath = dmCheckFileCreationPath()
        Dim filepath As String = ""
        If fPath.Trim <> "" Then
            If System.IO.Directory.Exists(fPath & "\PMS-IE\App\Download") = False Then
                System.IO.Directory.CreateDirectory(fPath & "\PMS-IE\App\Download")
            End If
            filepath = fPath & "\PMS-IE\App\Download"
        Else

            If System.IO.Directory.Exists(Application.StartupPath & "\PMS-IE\App\Download") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\App\Download")
            End If
            filepath = Application.StartupPath & "\PMS-IE\App\Download"
        End If

        Dim dsinner As New DataSet
        Dim dsouter As New DataSet
        Dim dtdetails As New DataTable

        Dim dirInform As New System.IO.DirectoryInfo(filepath)
        Try
            Dim filesInform As System.IO.FileInfo() = dirInform.GetFiles()
            Dim fi As System.IO.FileInfo
            Dim xmlFull As String = ""
            For Each fi In filesInform
                If fi.Extension.ToUpper = ".XML" Then
                    xmlFull = fi.FullName
                    Try
                        dsinner = New DataSet
                        dsinner.ReadXml(xmlFull, XmlReadMode.Auto)

                        ' flName records which file each header came from; only the first row of
                        ' table 0 gets the name.
                        dsinner.Tables(0).Columns.Add("flName")

                        ' The combined schema comes from the first XML file read, plus the same
                        ' flName column.
                        If dsouter.Tables.Count = 0 Then
                            dsouter.ReadXmlSchema(xmlFull)
                            dsouter.Tables(0).Columns.Add("flName")
                        End If

                        dsinner.Tables(0).Rows(0).Item("flName") = fi.Name

                        ' A file that fails, for example one without a second table, is skipped
                        ' silently, though a header already merged from it stays.
                        dsouter.Tables(0).Merge(dsinner.Tables(0))
                        dsouter.Tables(1).Merge(dsinner.Tables(1))
                    Catch ex As Exception

                    End Try

                End If
            Next
            ' An empty folder returns a DataSet with no tables.
            Return dsouter
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the download folder set in parameter2, or an empty string when no enabled row exists
    ''' or the lookup fails.
    ''' </summary>
    Public Function dmCheckFileCreationPath() As String

        Dim sqlString As String = ""
        Dim dt As New DataTable
        Dim path As String = ""
        ' Only a row whose FieldValue1 is 1 counts, and the path is read from the column spelled
        ' FiledValue2.
        sqlString = "select FiledValue2 from parameter2 where FieldName1='APPXMLFILEPATH' and FieldValue1=1"
        Try
            dt = as_TableDataListInDataTable(sqlString, con)
            If dt.Rows.Count > 0 Then
                path = dt.Rows(0).Item("FiledValue2")
            End If
        Catch ex As Exception

        End Try

        ' The empty result makes dmGetOrderInMdb fall back to the startup path.
        Return path

    End Function

End Class
