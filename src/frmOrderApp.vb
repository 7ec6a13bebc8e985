Imports System.Data.OleDb
Public Class frmOrderApp
    ''' <summary>
    ''' Order data for the load step comes from this instance. Button1 creates its own separate
    ''' clsOrderIE instance to find the file path.
    ''' </summary>
    Dim obj As New clsOrderIE

    ''' <summary>
    ''' F3 pressed without Shift flips chkFlag. Its CheckedChanged handler then ticks or clears the
    ''' first cell of every DG row.
    ''' </summary>
    Private Sub frmOrderApp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Shift = 0 Then
            If e.KeyCode = System.Windows.Forms.Keys.F3 Then
                If chkFlag.Checked = False Then
                    chkFlag.Checked = True
                Else
                    chkFlag.Checked = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The master grid DG is bound to the first table and DGdetail to the second. Party names are
    ''' filled in first so the grid shows names beside the codes.
    ''' </summary>
    Private Sub frmOrderApp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        Dim dsG As New DataSet
        ds = obj.dmGetOrderInMdb()
        ' The form closes when either table is missing. Later steps use Tables(0) and
        ' Tables(1) by position.
        If Not ds.Tables.Contains("orderin") Or Not ds.Tables.Contains("orderindetail") Then
            MessageBox.Show("Order does not exist.")
            Me.Dispose()
            Exit Sub
        End If
        ' These two columns exist only in memory for display. They are filled from the party table
        ' below and are never written back.
        ds.Tables(0).Columns.Add("pname")
        ds.Tables(0).Columns.Add("sname")
        dsG = ds.Copy
        ' With no header rows, the form stays open and shows the label with empty grids.
        If ds.Tables(0).Rows.Count = 0 Then
            lblError.Text = "Not found."
            lblError.Visible = True
        End If
        Dim strCode As String = ""
        ' Each header row needs two lookups through the same party query. The salesperson number
        ' is also matched against pcode. A row with no match gets an empty name, because
        ' retValueByKey returns "" on a missing row or on any error.
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            strCode = "select pname from party where pcode = ?"
            ds.Tables(0).Rows(i)("pname") = retValueByKey(strCode, ds.Tables(0).Rows(i)("pcode"))
            ds.Tables(0).Rows(i)("sname") = retValueByKey(strCode, ds.Tables(0).Rows(i)("salespersonno"))
        Next
        DG.DataSource = ds.Tables(0)
        DGdetail.DataSource = ds.Tables(1)

    End Sub

    ''' <summary>
    ''' Runs caller-built SQL on the shared connection. It returns the first column of the first
    ''' row, or "" when there are no rows or anything throws, for example a DBNull that cannot be
    ''' assigned to String.
    ''' </summary>
    Private Function retValueMaster(ByVal query As Object) As String
        Dim cmd As New OleDbCommand(query, con)
        Dim dr As OleDbDataReader
        Dim retValue As String = ""
        Try
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                retValue = dr(0)
                Return retValue
            Else
                Return retValue
            End If

        Catch ex As Exception
            Return retValue
        End Try
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so the key fills the single ? placeholder.
    ''' The Using block closes the reader so the shared connection is free for the next command.
    ''' </summary>
    Private Function retValueByKey(ByVal query As String, ByVal key As Object) As String
        Dim retValue As String = ""
        Try
            Dim cmd As New OleDbCommand(query, con)
            cmd.Parameters.AddWithValue("@key", key)
            Using dr As OleDbDataReader = cmd.ExecuteReader
                If dr.Read() Then retValue = dr(0)
            End Using
        Catch ex As Exception
        End Try
        Return retValue
    End Function

    ''' <summary>
    ''' For each ticked header row, this reserves or reuses an sno and rebuilds the detail lines
    ''' from DGdetail. It then inserts or updates the header and moves the row's source file into
    ''' processed. Afterwards it can convert the new orders to sales and delete their rows from xxx.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sno As Long = 0
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim sql As String = ""
        Dim apporderno As String = ""
        Dim isInvFound As Boolean = False
        Dim strOrdNo As String = ""
        Dim isDone As Boolean = False
        Dim strFilePath As String = ""

        Dim ob As New clsOrderIE
        Dim sNoAll As Double
        Dim cgst As Double
        Dim saletax As String = String.Empty
        ' A blank configured path falls back to the application folder, so the Download and
        ' processed folders are always built under some base.
        strFilePath = ob.dmCheckFileCreationPath
        If strFilePath.Trim = "" Then
            strFilePath = Application.StartupPath
        End If

        If Not IO.Directory.Exists(strFilePath & "\PMS-IE\App\Download\processed") Then
            IO.Directory.CreateDirectory(strFilePath & "\PMS-IE\App\Download\processed")
        End If

        '=====================================================
        '24.08.2016 Check if Invoice exist .. Than not generate invoice again use Same invoice number .. 
        '=====================================================

        Dim clsC As New asClsConvertOrderToSale
        Try
            ' Cells(0) is the tick column set by chkFlag. Unticked rows are skipped entirely.
            For i As Integer = 0 To DG.Rows.Count - 1
                If DG.Rows(i).Cells(0).Value = False Then Continue For
                apporderno = DG.Rows(i).Cells("Column2").Value
                ' The first column read back is apporderno itself. A matching row with a non-empty
                ' value counts as an existing order, and its sno (second column) is reused. No
                ' match, or an empty value, means a new sno is reserved.
                sql = "select apporderno,sno from orderin where apporderno = ? "
                cmd = New OleDbCommand(sql, con)
                cmd.Parameters.AddWithValue("@apporderno", If(apporderno, ""))
                dr = cmd.ExecuteReader
                Dim newInv As New PmsInvoiceNoGenerating
                If dr.HasRows Then
                    dr.Read()
                    Dim strInvExist As Object = IIf(IsDBNull(dr(0)), "", dr(0).ToString)
                    If strInvExist = "" Then
                        '=====================================================
                        '05.10.2016 Generating invoice no from single method .. 
                        '=====================================================
                        sno = newInv.JK_MissingStrSnoOnly("orderininvnoList", Now, "date", "", "sno", "orderin", "", "1111112", "ORDERIN", "sno")
                        newInv.JK_AcceptSale(sno, "orderininvnoList", "1111112")
                        isInvFound = False
                    Else
                        sno = dr(1)
                        isInvFound = True
                    End If
                Else

                    sno = newInv.JK_MissingStrSnoOnly("orderininvnoList", Now, "date", "", "sno", "orderin", "", "1111112", "ORDERIN", "sno")

                    newInv.JK_AcceptSale(sno, "orderininvnoList", "1111112")
                    isInvFound = False
                End If
                ' The reader must be closed before the next command runs on the same connection.
                dr.Close()
                ' A zero sno ends the whole loop through the outer Catch. Rows saved before it
                ' stay saved.
                If sno = 0 Then Throw New ApplicationException("No order number could be reserved for " & apporderno)

                ' An existing order's detail lines are deleted so they can be re-inserted from the
                ' grid, which avoids duplicates. Delete errors are ignored.
                If isInvFound Then
                    sql = "delete * from orderindetail where sno =" & sno
                    cmd = New OleDbCommand(sql, con)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                End If

                ' sNoAll sums the tax of this order's lines and is written to the header's
                ' prodwisetax.
                sNoAll = 0
                For j As Integer = 0 To DGdetail.Rows.Count - 1
                    ' Column 5 of a detail row links it to its header. With apporderno "A12", only
                    ' detail rows holding "A12" there are saved under this sno.
                    If DGdetail.Rows(j).Cells(5).Value <> apporderno Then Continue For
                    '===============================================
                    saletax = ""
                    cgst = 0
                    ' The product's saletax string is "" when no product matches. Rate (Cells 3),
                    ' quantity (Cells 1), free (Cells 2) and that string go to TaxCal, and its
                    ' result is stored as the line's tax.
                    saletax = retValueByKey("select saletax from product where pno1=?", DGdetail.Rows(j).Cells(0).Value)
                    cgst = TaxCal(DGdetail.Rows(j).Cells(3).Value, 0, _
                           DGdetail.Rows(j).Cells(1).Value, DGdetail.Rows(j).Cells(2).Value, 0, saletax, 0, 0, 0, 0, 0, 0)
                    '===============================================
                    sql = "insert into orderindetail (sno,pno1,quantity,free,rate,amount,batchno,taxper,tax)  " & _
                          "values (" & sno & ",?,?,?,?,?,?,?," & cgst.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    sNoAll += cgst
                    cmd = New OleDbCommand(sql, con)
                    ' These AddWithValue calls must stay in placeholder order, since OleDb ignores
                    ' the names.
                    cmd.Parameters.AddWithValue("@pno1", DGdetail.Rows(j).Cells(0).Value)
                    cmd.Parameters.AddWithValue("@quantity", DGdetail.Rows(j).Cells(1).Value)
                    cmd.Parameters.AddWithValue("@free", DGdetail.Rows(j).Cells(2).Value)
                    cmd.Parameters.AddWithValue("@rate", DGdetail.Rows(j).Cells(3).Value)
                    cmd.Parameters.AddWithValue("@amount", DGdetail.Rows(j).Cells(4).Value)
                    cmd.Parameters.AddWithValue("@batchno", Convert.ToString(DGdetail.Rows(j).Cells(6).Value))
                    cmd.Parameters.AddWithValue("@taxper", If(saletax, ""))
                    cmd.ExecuteNonQuery()
                Next
                If isInvFound = False Then
                    ' The date is written as an Access literal between # marks in MM/dd/yyyy. The
                    ' seven placeholders are pcode, noofitem, total, salespersonno, apporderno,
                    ' gross and refno, in that order.
                    sql = "insert into orderin (sno,[date],pcode,noofitem,total,salespersonno,apporderno,gross,refno,prodwisetax)  " & _
                           "values (" & sno & ",#" & CDate(DG.Rows(i).Cells("Column3").Value).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, ?," & _
                           "?,?, ?" & _
                           ",?,?" & _
                           ",?," & sNoAll.ToString(System.Globalization.CultureInfo.InvariantCulture) & " )"
                    ' Only newly inserted snos are collected, comma-separated, e.g. "101,102".
                    ' Updated orders are left out of the success message and the sale conversion.
                    If strOrdNo.Trim <> "" Then
                        strOrdNo += "," & sno
                    Else
                        strOrdNo = sno
                    End If
                Else
                    ' The update's placeholder order is pcode, noofitem, total, gross,
                    ' salespersonno. That is why the binding below differs by branch.
                    sql = "update orderin set [date]=#" & CDate(DG.Rows(i).Cells("Column3").Value).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & _
                             "#, pcode=?" & _
                             ",noofitem=?,total = ?,gross = " & _
                             "?,salespersonno=?,prodwisetax=" & sNoAll.ToString(System.Globalization.CultureInfo.InvariantCulture) & " where sno =" & sno
                End If

                cmd = New OleDbCommand(sql, con)
                cmd.Parameters.AddWithValue("@pcode", DG.Rows(i).Cells("Column8").Value)
                cmd.Parameters.AddWithValue("@noofitem", DG.Rows(i).Cells("Column5").Value)
                cmd.Parameters.AddWithValue("@total", DG.Rows(i).Cells("Column6").Value)
                ' Both branches bind pcode, noofitem and total first, then follow their own
                ' statement's remaining placeholder order.
                If isInvFound = False Then
                    cmd.Parameters.AddWithValue("@salespersonno", DG.Rows(i).Cells("Column9").Value)
                    cmd.Parameters.AddWithValue("@apporderno", Convert.ToString(DG.Rows(i).Cells("Column2").Value))
                    cmd.Parameters.AddWithValue("@gross", DG.Rows(i).Cells("Column6").Value)
                    cmd.Parameters.AddWithValue("@refno", If(apporderno, ""))
                Else
                    cmd.Parameters.AddWithValue("@gross", DG.Rows(i).Cells("Column6").Value)
                    cmd.Parameters.AddWithValue("@salespersonno", DG.Rows(i).Cells("Column9").Value)
                End If
                cmd.ExecuteNonQuery()
                isDone = True
                '==================================================================
                If IO.File.Exists(strFilePath & "\PMS-IE\App\Download\processed\" & DG.Rows(i).Cells("fl").Value) Then IO.File.Delete(strFilePath & "\PMS-IE\App\Download\processed\" & DG.Rows(i).Cells("fl").Value)
                If IO.File.Exists(strFilePath & "\PMS-IE\App\Download\" & DG.Rows(i).Cells("fl").Value) Then IO.File.Move(strFilePath & "\PMS-IE\App\Download\" & DG.Rows(i).Cells("fl").Value, strFilePath & "\PMS-IE\App\Download\processed\" & DG.Rows(i).Cells("fl").Value)
                '==================================================================
            Next
            ' isDone is set by any saved row. If every row was an update, the message shows no
            ' order number.
            If isDone Then
                MessageBox.Show("Sale order saved successfully as Order No:-" & strOrdNo)
            End If

            '===========================================================
            If chkSale.Checked = True Then
                Dim Retinv As String
                Dim asClsConvertOrderToSale1 As New asClsConvertOrderToSale
                If (strOrdNo.Trim <> "") Then
                    Retinv = asClsConvertOrderToSale1.asConvertOrderToSale(strOrdNo, con, "SALE")
                    If Retinv.Trim <> "" Then
                        MessageBox.Show("Order Converted successfuly in sale No of Invoice = " & Retinv)
                    End If
                    If con.State = ConnectionState.Closed Then
                        con.Open()
                    End If
                End If
            End If

            '================================================================
            Dim sArry() As String
            ' Split on an empty strOrdNo gives one empty element, so the loop then runs once with
            ' the key "OrderIn".
            sArry = Split(strOrdNo, ",")
            If sArry.Length > 0 Then
                For i As Integer = 0 To sArry.Length - 1
                    ' Keys are "OrderIn" plus the sno, e.g. "OrderIn101". Failures are ignored so
                    ' the remaining keys are still tried.
                    sql = "delete * from xxx where sno ='OrderIn" & sArry(i) & "'"
                    cmd = New OleDbCommand(sql, con)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next

            End If
            '=================================================================
        Catch ex As Exception
            ' An exception stops the remaining rows. Earlier rows' inserts, updates and file moves
            ' are already done.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ans As DialogResult = Nothing
        ' Rejecting writes nothing. The form closes only after Yes.
        ans = MessageBox.Show("Are you sure to reject?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ans = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The ticks set here decide which orders Button1 saves.
    ''' </summary>
    Private Sub chkFlag_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFlag.CheckedChanged
        If chkFlag.Checked = True Then
            For i As Integer = 0 To DG.Rows.Count - 1
                DG.Rows(i).Cells(0).Value = True
            Next
        Else
            For i As Integer = 0 To DG.Rows.Count - 1
                DG.Rows(i).Cells(0).Value = False
            Next
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
