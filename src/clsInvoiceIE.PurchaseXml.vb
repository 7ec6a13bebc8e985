Imports System.Data.OleDb
Partial Public Class clsInvoiceIE


    Public Function dmValidateTaxName(ByVal PartnerName As String, ByVal TaxName As String) As String
        On Error Resume Next

        dmValidateTaxName = ""
        Dim sqlString As String
        Dim DtValid As New DataTable
        sqlString = "select TaxName from (TaxNameMapping as T left  outer join PARTNER_MAPPING as PM on T.PartnerCode=PM.pcode) " & _
                    " where  PM.partnerName='" & Replace(PartnerName, "'", "''") & "' and T.PartnerTax='" & Replace(TaxName, "'", "''") & "'"
        DtValid = as_TableDataListInDataTable(sqlString, con)
        If DtValid.Rows.Count > 0 Then dmValidateTaxName = DtValid.Rows(0).Item("TaxName").ToString

    End Function

    ''' <summary>
    ''' Writes one purchase header and its detail lines to an XML file in the PMS-IE\Upload folder
    ''' under the startup path. When dtFltr is blank, both queries select the single sno passed in.
    ''' </summary>
    Public Sub dmCreatePurchaseFile(ByVal sno As String, Optional ByVal isBulk As Boolean = False, Optional ByVal dtFltr As String = "")

        Dim P_sqlstring As String = ""
        Dim dtSales As New DataTable
        Dim dtSalesDetail As New DataTable
        Dim fname As String = ""
        Dim stxt As String = " where sno = '" & Replace(sno, "'", "''") & "'"
        Dim stxt1 = " where sno = '" & Replace(sno, "'", "''") & "'"
        ' A non-blank filter replaces the header query's tail exactly as given. It is also placed
        ' inside a subquery, so the detail query picks every line whose sno belongs to a matching
        ' header.
        If dtFltr.Trim() <> "" Then
            stxt = dtFltr
            stxt1 = " where sno in (select sno from purchase where " & stxt & ")"
        End If
        P_sqlstring = "select sno,invno,invdate,challanno,challandate,nofcases,DueDate,noitem,total,cashdiscountamount," & _
                "cashdiscountper,cashdiscount,gross,paid,transport,pcode,frieght,remarks," & _
                "lrno,lrdate,noofcases,beforefrieght,rdpermitno,sdate,Message,prodtax,proddis,padjustment,adjustment," & _
                "invamt,invamtother,cashdiscounton,roundedoff,numberd,Type,otheradj,ExciseAmt,OpenLoc,InvoiceType,camount,cprodtax,cproddiscount,croundedoff,cgross,cnoofitem,LotAdjustment,PPlan" & _
                " from purchase " & stxt
        ' If either query or the write fails, the message is shown and no file is produced;
        ' nothing is raised to the caller.
        Try

            dtSales = as_TableDataListInDataTable(P_sqlstring, con)
            ' The tables are added header first, then detail. dmAcceptPurchaseFromPurchase_XML
            ' reads them by position (0 and 1), so this order has to stay.
            dtSales.TableName = "PURCHASE"

            P_sqlstring = "select sno,pno,pno1,qtybilled,qtyfree,discountamount,discountper,total,netrate,purchaserate,salerate,mrp,batchno,TAX," & _
                        "taxper,qtyrepl,instrate,msrrate,scheme,mfgdate,expdate,traderate,packing,leakage,short,quantityactual,actualrate,Type,netamount,godownname," & _
                        "Excise,CstSuffered,ExciseCstAmt,FalseScheme,Schdis,ProductPos,LotQty,LotAmount,PRateWExcise,LessPerExcise,PackNo,orgmrp,saletax,touttax" & _
                        " from purchasedetail " & stxt1

            dtSalesDetail = as_TableDataListInDataTable(P_sqlstring, con)
            dtSalesDetail.TableName = "PURCHASEDETAIL"
            Dim ds As New DataSet
            ds.Tables.Add(dtSales)
            ds.Tables.Add(dtSalesDetail)
            ' The name is built from the sno plus the day, month and two-digit year. A second
            ' export of the same sno on the same day overwrites the earlier file.
            fname = "PUR_" & sno & "_" & Format(Now(), "ddMMyy") & ".xml"
            ' WriteSchema stores the column types in the file. The import depends on this, because
            ' it picks the quoting for each value from DataType.Name once the file is read back.
            ds.WriteXml(Application.StartupPath & "\PMS-IE\Upload\" & fname, XmlWriteMode.WriteSchema)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Imports one purchase from a two-table DataSet. If a purchase with the same invno and pcode
    ''' exists, its header is updated and its detail lines are replaced; otherwise the header is
    ''' inserted under a new sno. No return value is set.
    ''' </summary>
    Public Function dmAcceptPurchaseFromPurchase_XML(ByVal ds As DataSet)
        Dim sPurchaseString As String = ""
        Dim sDetailString As String = ""
        Dim sPurchaseValues As String = ""
        Dim sDetailValues As String = ""
        Dim sInsertString As String
        Dim dtPurChase As New DataTable
        Dim dtPurchaseDetail As New DataTable
        Dim fname As String = ""
        Dim sUpdateString As String = ""
        Dim ssQL As String, sDetailInsert As String
        Dim dtCheck As New DataTable
        Dim OLECmd As New OleDbCommand
        Dim isSuccess As Boolean = False

        If ds.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("Please select valid file.")
            Exit Function
        End If

        ' Only a DataSet with exactly two tables is used. With any other count dtPurChase stays
        ' empty, and the next check leaves without a message.
        If ds.Tables.Count = 2 Then
            dtPurChase = ds.Tables(0)
            dtPurchaseDetail = ds.Tables(1)
        End If

        If dtPurChase.Rows.Count = 0 Then Exit Function

        ' Column names go into the SQL as bracketed identifiers, so a name containing [ or ]
        ' rejects the whole file.
        If Not dmHasValidColumnNames(dtPurChase) OrElse Not dmHasValidColumnNames(dtPurchaseDetail) Then
            MessageBox.Show("Please select valid file.")
            Exit Function
        End If

        Dim HaveSno As Boolean = False
        Dim Sno As String
        Dim alreadyInUse As Boolean = False

        ' Only the first header row's invno and pcode decide whether this is a re-import. pcode
        ' passes through Val, so text such as "abc" compares as 0.
        ssQL = "select sno from purchase where invno = '" & Replace(dtPurChase.Rows(0).Item("invno").ToString, "'", "''") & "' and pcode = " & Val(dtPurChase.Rows(0).Item("pcode").ToString) & " "
        dtCheck = as_TableDataListInDataTable(ssQL, con)
        If dtCheck.Rows.Count > 0 Then

            Sno = dtCheck.Rows(0).Item("sno")
            alreadyInUse = True

        Else
            Sno = SK_NewMultiIntSNo("sno", "Purchase", G_Con, "", "")
        End If

        ' Each column adds to three strings in one pass: the bracketed column list, the INSERT
        ' values, and the "[col] = value" pairs used by the UPDATE.
        For i As Integer = 0 To dtPurChase.Rows.Count - 1

            HaveSno = False
            For j As Integer = 0 To dtPurChase.Columns.Count - 1

                If dtPurChase.Columns(j).ColumnName.ToUpper = "SNO" Then HaveSno = True

                If sPurchaseString.Trim <> "" Then
                    sPurchaseString = sPurchaseString & ",[" & dtPurChase.Columns(j).ColumnName & "]"
                    sUpdateString = sUpdateString & ",[" & dtPurChase.Columns(j).ColumnName & "] = "
                Else
                    sPurchaseString = "[" & dtPurChase.Columns(j).ColumnName & "]"
                    sUpdateString = "[" & dtPurChase.Columns(j).ColumnName & "] = "
                End If

                If dtPurChase.Columns(j).DataType.Name = "String" Then
                    If sPurchaseValues.Trim <> "" Then

                        If HaveSno Then
                            sPurchaseValues = sPurchaseValues & ",'" & Sno & "'"
                        Else
                            sPurchaseValues = sPurchaseValues & ",'" & Sno & "'"
                        End If

                    Else
                        If HaveSno Then
                            sPurchaseValues = "'" & Sno & "'"
                        Else
                            sPurchaseValues = "'" & Sno & "'"
                        End If

                    End If
                    sUpdateString = sUpdateString & "'" & Replace(dtPurChase.Rows(i)(j).ToString, "'", "''") & "'"

                ElseIf dtPurChase.Columns(j).DataType.Name = "DateTime" Then

                    ' Dates become Access literals in #MM/dd/yyyy# form. If Format fails on the
                    ' cell, both the INSERT and the UPDATE get Null in that place.
                    Try
                        If sPurchaseValues.Trim <> "" Then

                            sPurchaseValues = sPurchaseValues & ",#" & Format(dtPurChase.Rows(i)(j), "MM/dd/yyyy") & "#"
                        Else
                            sPurchaseValues = "#" & Format(dtPurChase.Rows(i)(j), "MM/dd/yyyy") & "#"

                        End If
                        sUpdateString = sUpdateString & "#" & Format(dtPurChase.Rows(i)(j), "MM/dd/yyyy") & "#"

                    Catch ex As Exception
                        If sPurchaseValues.Trim <> "" Then

                            sPurchaseValues = sPurchaseValues & ",Null"
                        Else
                            sPurchaseValues = "Null"

                        End If
                        sUpdateString = sUpdateString & "Null"
                    End Try

                ElseIf dtPurChase.Columns(j).DataType.Name = "Decimal" Then

                    ' Val keeps the leading number of the value's text, so "12.5" gives 12.5,
                    ' "12abc" gives 12 and "abc" gives 0. The same applies to the final Else
                    ' branch.
                    If sPurchaseValues.Trim <> "" Then

                        sPurchaseValues = sPurchaseValues & "," & Val(dtPurChase.Rows(i)(j)) & ""
                    Else
                        sPurchaseValues = Val(dtPurChase.Rows(i)(j))

                    End If

                    sUpdateString = sUpdateString & Val(dtPurChase.Rows(i)(j))

                ElseIf dtPurChase.Columns(j).DataType.Name = "Boolean" Then

                    ' Boolean cells are concatenated as their text, the words True or False.
                    If sPurchaseValues.Trim <> "" Then
                        sPurchaseValues = sPurchaseValues & "," & dtPurChase.Rows(i)(j) & ""
                    Else
                        sPurchaseValues = dtPurChase.Rows(i)(j)
                    End If

                    sUpdateString = sUpdateString & dtPurChase.Rows(i)(j)

                Else
                    If sPurchaseValues.Trim <> "" Then

                        sPurchaseValues = sPurchaseValues & "," & Val(dtPurChase.Rows(i)(j)) & ""
                    Else
                        sPurchaseValues = Val(dtPurChase.Rows(i)(j))

                    End If

                    sUpdateString = sUpdateString & Val(dtPurChase.Rows(i)(j))

                End If
            Next

        Next

        ' Only one of the two statements is completed. The UPDATE targets the sno found by the
        ' duplicate check.
        If alreadyInUse Then
            sUpdateString = "update purchase set " & sUpdateString & " where sno ='" & Sno & "'"
        Else
            sInsertString = "insert into purchase (" & sPurchaseString & ") values (" & sPurchaseValues & ")"
        End If


        ' This is the shared connection. It is opened here only if it is closed, and it is left
        ' open afterwards.
        If con.State = ConnectionState.Closed Then con.Open()

        Try

            If alreadyInUse Then
                OLECmd = New OleDbCommand(sUpdateString, con)
            Else
                OLECmd = New OleDbCommand(sInsertString, con)
            End If
            OLECmd.ExecuteNonQuery()

            ' The old detail lines of this sno are deleted, so a re-import replaces them rather
            ' than adding to them. This runs only if the header statement succeeded, since both
            ' sit in one Try.
            OLECmd = New OleDbCommand("delete * from purchasedetail where sno = '" & Sno & "'", con)
            OLECmd.ExecuteNonQuery()
            ' isSuccess is set only after both the header statement and the delete have run.
            isSuccess = True

        Catch ex As Exception

            MessageBox.Show(ex.Message)
        End Try




        'step two : fill purchasedetail table

        For i As Integer = 0 To dtPurchaseDetail.Rows.Count - 1

            ' Each detail row gets its own column list, values list and INSERT statement.
            HaveSno = False
            sDetailString = ""
            sDetailValues = ""
            For j As Integer = 0 To dtPurchaseDetail.Columns.Count - 1

                If dtPurChase.Columns(j).ColumnName.ToUpper = "SNO" Then HaveSno = True

                If sDetailString.Trim <> "" Then
                    sDetailString = sDetailString & ",[" & dtPurchaseDetail.Columns(j).ColumnName & "]"
                Else
                    sDetailString = "[" & dtPurchaseDetail.Columns(j).ColumnName & "]"

                End If

                If dtPurchaseDetail.Columns(j).DataType.Name = "String" Then
                    If sDetailValues.Trim <> "" Then

                        If HaveSno Then
                            sDetailValues = sDetailValues & ",'" & Sno & "'"
                        Else
                            sDetailValues = sDetailValues & ",'" & Sno & "'"
                        End If

                    Else
                        If HaveSno Then
                            sDetailValues = "'" & Sno & "'"
                        Else
                            sDetailValues = "'" & Sno & "'"
                        End If

                    End If

                ElseIf dtPurchaseDetail.Columns(j).DataType.Name = "DateTime" Then

                    ' Same date handling as the header: an #MM/dd/yyyy# literal, or Null when
                    ' Format fails.
                    Try
                        If sDetailValues.Trim <> "" Then
                            sDetailValues = sDetailValues & ",#" & Format(dtPurchaseDetail.Rows(i)(j), "MM/dd/yyyy") & "#"
                        Else
                            sDetailValues = "#" & Format(dtPurchaseDetail.Rows(i)(j), "MM/dd/yyyy") & "#"

                        End If

                    Catch ex As Exception
                        If sDetailValues.Trim <> "" Then

                            sDetailValues = sDetailValues & ",Null"
                        Else
                            sDetailValues = "Null"

                        End If

                    End Try

                ElseIf dtPurchaseDetail.Columns(j).DataType.Name = "Decimal" Then

                    If sDetailValues.Trim <> "" Then
                        sDetailValues = sDetailValues & "," & Val(dtPurchaseDetail.Rows(i)(j)) & ""
                    Else
                        sDetailValues = Val(dtPurchaseDetail.Rows(i)(j))
                    End If

                ElseIf dtPurchaseDetail.Columns(j).DataType.Name = "Boolean" Then

                    If sDetailValues.Trim <> "" Then
                        sDetailValues = sDetailValues & "," & dtPurchaseDetail.Rows(i)(j) & ""
                    Else
                        sDetailValues = dtPurchaseDetail.Rows(i)(j)
                    End If

                Else
                    If sDetailValues.Trim <> "" Then
                        sDetailValues = sDetailValues & "," & Val(dtPurchaseDetail.Rows(i)(j)) & ""
                    Else
                        sDetailValues = Val(dtPurchaseDetail.Rows(i)(j))

                    End If
                End If

            Next

            sDetailInsert = "insert into purchasedetail (" & sDetailString & ") values (" & sDetailValues & ")"
            ' A failing detail INSERT is swallowed and the loop moves on to the next row. The rows
            ' are attempted whatever the header step's outcome.
            Try

                OLECmd = New OleDbCommand(sDetailInsert, con)
                OLECmd.ExecuteNonQuery()

            Catch ex As Exception
            End Try


        Next

        ' The message depends only on the header and delete step. Failed detail inserts do not
        ' stop it from showing.
        If isSuccess Then MessageBox.Show("Purchase imported successfully to Sno : " & Sno)
    End Function

    ''' <summary>
    ''' Returns False if any column name contains [ or ], so "qty]x" fails. A table with no columns
    ''' passes.
    ''' </summary>
    Private Function dmHasValidColumnNames(ByVal dt As DataTable) As Boolean
        For Each col As DataColumn In dt.Columns
            If col.ColumnName.IndexOf("]"c) >= 0 OrElse col.ColumnName.IndexOf("["c) >= 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Maps the partner's tax name to the local TaxName through TaxNameMapping for partnerCode. It
    ''' then hands rate, MRP, quantities, Dist and the mapped name to SK_ModGlobal.TaxCal. If no
    ''' mapping is found, an empty name is passed.
    ''' </summary>
    Function DM_GetProdTax(ByVal TaxPer As Object, ByVal MRPInclusiveTax As Object, ByVal Rate As Object, ByVal Mrp As Object, _
                                 ByVal QTY As Object, ByVal FreeQty As Object, ByVal Dist As Object, ByVal Gconnection As Object, _
                                 Optional ByRef taxname As Object = "", Optional ByVal partnerCode As Object = 0) As Double

        Dim ADORs3 As ADODB.Recordset
        ADORs3 = New ADODB.Recordset
        Dim replacetaxName As String = ""

        ' The query runs on G_Con. A static cursor makes RecordCount give the real row count.
        ' partnerCode goes through Val, so non-numeric input matches PartnerCode 0.
        ADORs3.Open("Select TaxName from TaxNameMapping Where PartnerTAX = '" & Replace(taxname.ToString.Trim, "'", "''") & "' and PartnerCode=" & Val(partnerCode) & "", G_Con, _
                    ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        If ADORs3.RecordCount > 0 Then
            ' If several mappings match, only the first row's TaxName is used.
            replacetaxName = ADORs3.Fields("TaxName").Value
        End If


        Return SK_ModGlobal.TaxCal(Rate, Mrp, QTY, FreeQty, Dist, replacetaxName, 0, 0, 0, 0, 0, 0)
    End Function

    ''' <summary>
    ''' Runs the same TaxNameMapping lookup as DM_GetProdTax and returns the local name, or "" when
    ''' no row matches.
    ''' </summary>
    Function DM_GetLocalTaxName(ByVal Gconnection As Object, Optional ByRef taxname As Object = "", Optional ByVal partnerCode As Object = 0) As String

        Dim ADORs3 As ADODB.Recordset
        ADORs3 = New ADODB.Recordset
        Dim replacetaxName As String = ""

        ADORs3.Open("Select TaxName from TaxNameMapping Where PartnerTAX = '" & Replace(taxname.ToString.Trim, "'", "''") & "' and PartnerCode=" & Val(partnerCode) & "", G_Con, _
                    ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        If ADORs3.RecordCount > 0 Then
            replacetaxName = ADORs3.Fields("TaxName").Value
        End If
        Return replacetaxName
    End Function
    ''' <summary>
    ''' Looks up the stock row by numeric product number and batch. If the row exists, P_Qty is
    ''' taken off its quantity and the row's sale, institution and trade rates go back to the caller
    ''' through the ByRef parameters. If no row exists, a new one is added.
    ''' </summary>
    Function JK_SubtracttoStock(ByVal P_Pno As Object, ByVal P_Batchno As Object, ByVal P_Mrp As Object, ByVal P_Prate As Object, _
                    ByVal P_netrate As Object, ByVal P_Qty As Object, ByVal P_Scheme As Object, ByVal P_Dis As Object, _
                    ByVal P_ExpDate As Nullable(Of Date), ByVal Gconnection As ADODB.Connection, Optional ByRef P_Instrate As Object = 0, _
                    Optional ByRef P_Traderate As Object = 0, Optional ByRef P_Srate As Object = 0)
        ' GoTo 0 turns off error trapping, so any database error reaches the caller.
        On Error GoTo 0
        Dim Stockrecordcount As Object
        Dim ADORs5 As ADODB.Recordset
        Dim QTY As Object
        Dim oldQTY As Object
        ADORs5 = New ADODB.Recordset
        ' Val(pno1) makes the product match numeric, so "007" and "7" refer to the same stock. The
        ' batch is matched as exact text, with quotes doubled.
        ADORs5.Open("Select * From Stock Where Val(pno1) = " & Val(P_Pno) & " And batchno = '" & Replace(P_Batchno & "", "'", "''") & "'", Gconnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        Stockrecordcount = ADORs5.RecordCount
        If Stockrecordcount > 0 Then
            oldQTY = ADORs5.Fields("quantity").Value
            ' For example, a stored quantity of 50 and P_Qty of 8 leave 42. Nothing stops the
            ' result from going below zero.
            QTY = Val(oldQTY) - Val(P_Qty)
            ADORs5.Fields("quantity").Value = Val(QTY)
            'copy instrate and trate to return variable
            P_Srate = ADORs5.Fields("Salerate").Value
            P_Instrate = ADORs5.Fields("instrate").Value
            P_Traderate = ADORs5.Fields("traderate").Value
            ADORs5.UpdateBatch()
            ADORs5.UpdateBatch()
        Else
            ' A new stock row is created holding P_Qty as given, with the batch and product number
            ' from the arguments.
            ADORs5.AddNew()
            ADORs5.Fields("pno1").Value = P_Pno
            ADORs5.Fields("batchno").Value = P_Batchno
            ADORs5.Fields("quantity").Value = Val(P_Qty)
            ' The expiry and entry dates are written as dd/MM/yyyy text. The expiry is set only
            ' when P_ExpDate holds a date.
            If IsDate(P_ExpDate) Then ADORs5.Fields("expdate").Value = Format(P_ExpDate, "dd/MM/yyyy")
            ADORs5.Fields("entdate").Value = Format(Date.Now, "dd/MM/yyyy")
            ' A rate is stored only when it is positive, so a 0, blank or non-numeric rate leaves
            ' that field unset. Here P_Srate, P_Instrate and P_Traderate act as inputs.
            If Val(P_Mrp) > 0 Then ADORs5.Fields("mrp").Value = Val(P_Mrp)
            If Val(P_Prate) > 0 Then ADORs5.Fields("purchaserate").Value = Val(P_Prate)
            If Val(P_Srate) > 0 Then ADORs5.Fields("Salerate").Value = Val(P_Srate)
            If Val(P_Instrate) > 0 Then ADORs5.Fields("instrate").Value = Val(P_Instrate)
            If Val(P_netrate) > 0 Then ADORs5.Fields("netrate").Value = Val(P_netrate)
            If Val(P_Traderate) > 0 Then ADORs5.Fields("traderate").Value = Val(P_Traderate)

            ' The scheme is copied only when it is not blank after trimming.
            If LTrim(RTrim(P_Scheme)) <> "" Then ADORs5.Fields("scheme").Value = P_Scheme
            If Val(P_Dis) > 0 Then ADORs5.Fields("discount").Value = Val(P_Dis)
            ADORs5.Update()
        End If
        ADORs5.Close()
    End Function
End Class
