Imports System.Data.OleDb

''' <summary>
''' Multi-unit quantities of a bill: each line's billed and free quantity with the units per pack
''' (product.pack2), collected per line and stored in multiunitdetail under the bill's number.
''' </summary>
Public Class pmsClsMultiUnit_UC
    ''' <summary>
    ''' Adds one row for line rowNo (a line taken from several batches gives several rows); the columns are made on first use.
    ''' </summary>
    Public Sub dmFillMultiUnitDatatable(ByVal dt As DataTable, ByVal pno1 As Object, ByVal batchno As Object, ByVal rowNo As Integer, ByVal unitsPerPack As Object, ByVal qty As Object, ByVal free As Object, ByVal looseQty As Object, ByVal unitName As String, ByVal looseUnit As String, ByVal remarks As String)
        If dt.Columns.Count = 0 Then
            For Each c As String In {"rowno", "pno1", "batchno", "unitsperpack", "quantity", "freequantity", "loosequantity", "units", "unitname", "looseunit", "remarks"}
                dt.Columns.Add(c)
            Next
        End If
        Dim per As Double = Val(unitsPerPack & "")
        If per <= 0 Then per = 1
        dt.Rows.Add(rowNo, Val(pno1 & ""), batchno & "", per, Val(qty & ""), Val(free & ""), Val(looseQty & ""), (Val(qty & "") + Val(free & "")) * per + Val(looseQty & ""), unitName, looseUnit, remarks)
    End Sub

    ''' <summary>
    ''' Stores dt's rows for bill sno of kind transType (direction 1 out of stock, 2 into stock);
    ''' with replace, rows stored before for the same bill go first. dt is emptied for the next bill.
    ''' </summary>
    Public Sub dmAcceptMultiUnit(ByVal dt As DataTable, ByVal sno As String, ByVal locationCode As Object, ByVal transType As Integer, ByVal direction As Integer, ByVal replace As Boolean)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim cn As OleDbConnection = common.con
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As OleDbCommand
        If replace Then
            cmd = New OleDbCommand("delete from multiunitdetail where transtype=? and sno=?", cn)
            cmd.Parameters.AddWithValue("?", transType)
            cmd.Parameters.AddWithValue("?", sno)
            cmd.ExecuteNonQuery()
        End If
        For Each r As DataRow In dt.Rows
            cmd = New OleDbCommand("insert into multiunitdetail (transtype,sno,location,direction,rowno,pno1,batchno,unitsperpack,quantity,freequantity,loosequantity,units,unitname,looseunit,remarks) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
            For Each v As Object In New Object() {transType, sno, locationCode & "", direction, Val(r("rowno")), Val(r("pno1")), r("batchno") & "", Val(r("unitsperpack")), Val(r("quantity")), Val(r("freequantity")), Val(r("loosequantity")), Val(r("units")), r("unitname") & "", r("looseunit") & "", r("remarks") & ""}
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        Next
        dt.Rows.Clear()
    End Sub
End Class
