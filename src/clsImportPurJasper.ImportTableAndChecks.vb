' Checks imported purchase data against the database and saves new product groups.
' RjPrepareDatatableFromFile builds an empty purchase table. The two validation methods accept
' that table as their optional dt, so rows already collected from a file are checked along with
' the database. Every query runs on the shared common.con connection. Each data reader is
' therefore closed before the next command runs on that connection.
Imports System.Data.OleDb

Partial Public Class clsImportPurJasper
#Region "Prepare Datatable"

    ''' <summary>
    ''' Builds an empty "purchase" table with 21 typed columns and no rows. The pname and pno
    ''' columns are the ones the validation methods below search with Select. Any expression that
    ''' uses the S.Disc column must wrap the name in brackets, because it contains a dot.
    ''' </summary>
    Private Function RjPrepareDatatableFromFile() As DataTable
        Dim dt As New DataTable("purchase")

        Dim dc As DataColumn
        dc = New DataColumn("pno", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("pname", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("group", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("batchno", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("qty", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("MRP", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("SaleRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("purRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("tradeRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("instRate", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("Size", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("Color", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("HSN_Code", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("PurTax", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("S.Disc", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)


        dc = New DataColumn("Discount", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("DiscPer", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("Scheme", Type.GetType("System.String"))
        dt.Columns.Add(dc)

        dc = New DataColumn("qtyFree", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        dc = New DataColumn("TotalAmt", Type.GetType("System.Decimal"))
        dt.Columns.Add(dc)

        ' ExpDate is the only DateTime column, and rows may leave it null.
        dc = New DataColumn("ExpDate", Type.GetType("System.DateTime"))
        dt.Columns.Add(dc)
        Return dt
    End Function

#End Region



    ''' <summary>
    ''' Returns the name passed in, never the new gno, whether the group existed or was just
    ''' inserted; an empty name when the insert failed.
    ''' </summary>
    Public Function dmSaveAndGetGroupCode(ByVal groupName As String) As String
        Dim strSql As String = ""
        Dim cmdTemp As OleDbCommand
        Dim drTemp As OleDb.OleDbDataReader
        Dim upTables As New ArrayList
        Dim firmNoCode As Integer

        ' The lookup uses the trimmed name, so "Tools " finds an existing "Tools" and returns
        ' without inserting.
        strSql = "select groupname from [group] where groupname=?"
        cmdTemp = New OleDbCommand(strSql, common.con)
        cmdTemp.Parameters.AddWithValue("@groupname", groupName.Trim)
        drTemp = cmdTemp.ExecuteReader
        ' The reader is closed on both branches before returning or running another command on
        ' common.con.
        If drTemp.HasRows Then
            drTemp.Read()
            drTemp.Close()
            Return groupName
        Else
            drTemp.Close()

            ' The new gno comes from common.as_NewNumberNoType, called with table "group" and
            ' column "gno".
            firmNoCode = common.as_NewNumberNoType("group", "gno", "group", common.con)
            strSql = "insert into [group] (gno,groupname) values (" & (firmNoCode) & ",?)"
            cmdTemp = New OleDbCommand(strSql, common.con)
            cmdTemp.Parameters.AddWithValue("@groupname", groupName)
            ' A failure in the insert or the delete is shown, and no name is returned for it.
            Try
                cmdTemp.ExecuteNonQuery()
                ' This delete runs only after the insert succeeds. It removes the xxx rows that
                ' have Name 'group' and no equal to the number just used.
                strSql = "delete * from xxx where Name ='group' and no in (" & firmNoCode & ")"
                cmdTemp = New OleDbCommand(strSql, common.con)
                cmdTemp.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Return ""
            End Try
            Return groupName
        End If
    End Function

    ''' <summary>
    ''' Returns "NO" when the product already exists and "YES" otherwise. It checks the product
    ''' table first, then the optional dt.
    ''' </summary>
    Public Function dmValidateNewProduct(ByVal productName As String, ByVal validateOn As Integer, Optional dt As DataTable = Nothing) As String
        Dim strSql As String = ""
        Dim cmdTemp As OleDbCommand
        Dim drTemp As OleDb.OleDbDataReader
        Dim dtTemp As New DataTable
        Dim dr() As DataRow

        '0=Name
        '1=Code
        If validateOn = 0 Then
            ' validateOn selects the match: 0 by pname, 1 by pno, 2 by the numeric pno1, and 3 by
            ' pno1 or pno. Quotes are doubled, so O'Neil becomes O''Neil inside the literal.
            strSql = "select pno1 from product where pname='" & productName.Trim.Replace("'", "''") & "'"
        ElseIf validateOn = 1 Then
            strSql = "select pno1 from product where pno='" & productName.Trim.Replace("'", "''") & "'"
        ElseIf validateOn = 2 Then
            ' Val reads only the leading digits, so "12AB" checks pno1=12 and "ABC" checks pno1=0.
            strSql = "select pno1 from product where pno1=" & Val(productName.ToString.Trim) & ""
        ElseIf validateOn = 3 Then
            strSql = "select pno1 from product where pno1=" & Val(productName.ToString.Trim) & " or pno='" & productName.ToString.Trim.Replace("'", "''") & "'"

        End If

        dtTemp = common.as_TableDataListInDataTable(strSql, common.con)
        If dtTemp.Rows.Count > 0 Then
            Return "NO"
        Else
            ' In dt, mode 0 matches pname and every other mode matches pno. Unlike the database
            ' query, this match uses the name without trimming it.
            If dt IsNot Nothing Then
                If validateOn = 0 Then
                    dr = dt.Select("pname='" & productName.Replace("'", "''") & "'")

                Else
                    dr = dt.Select("pno='" & productName.Replace("'", "''") & "'")

                End If

                If dr.Length > 0 Then
                    Return "NO"
                End If
            End If

            Return "YES"
        End If
    End Function
    ''' <summary>
    ''' Same contract as dmValidateNewProduct, but the lookup goes through the PMSIE_PRDMAP mapping
    ''' table. Mode 0 matches PartnerPrdName and mode 1 matches pno. Mode 2 matches a product whose
    ''' mapped partner name or own pname equals the input.
    ''' </summary>
    Public Function dmValidateNewProductINMAPTABLE(ByVal productName As String, ByVal validateOn As Integer, Optional dt As DataTable = Nothing) As String
        Dim strSql As String = ""
        Dim cmdTemp As OleDbCommand
        Dim drTemp As OleDb.OleDbDataReader
        Dim dr() As DataRow

        If validateOn = 0 Then
            strSql = "select pno1 from PMSIE_PRDMAP where PartnerPrdName=?"
        ElseIf validateOn = 1 Then
            strSql = "select pno1 from PMSIE_PRDMAP where pno=?"
        ElseIf validateOn = 2 Then
            strSql = "select a.PURCHASETAX,str(a.pack1) + 'X' + str(a.pack2) as pack,a.pno1,a.ProdPack from product as a left join PMSIE_PRDMAP as b on a.pno1=b.pno1 where  b.PartnerPrdName=? or a.pname=?"

        End If
        cmdTemp = New OleDbCommand(strSql, common.con)
        ' OleDb binds ? placeholders by position, not by name. In mode 2 the two values must stay
        ' in the same order as the placeholders.
        If validateOn = 0 OrElse validateOn = 1 Then
            cmdTemp.Parameters.AddWithValue("@name", productName.Trim)
        ElseIf validateOn = 2 Then
            cmdTemp.Parameters.AddWithValue("@partnername", productName.Trim)
            cmdTemp.Parameters.AddWithValue("@pname", productName.Trim)
        End If
        drTemp = cmdTemp.ExecuteReader
        ' Only whether a row exists matters. The columns selected in mode 2 are never read.
        If drTemp.HasRows Then
            drTemp.Close()
            Return "NO"
        Else
            drTemp.Close()
            If dt IsNot Nothing Then
                If validateOn = 0 Then
                    dr = dt.Select("pname='" & productName.Replace("'", "''") & "'")

                Else
                    dr = dt.Select("pno='" & productName.Replace("'", "''") & "'")

                End If

                If dr.Length > 0 Then
                    Return "NO"
                End If
            End If
            Return "YES"
        End If
    End Function
End Class
