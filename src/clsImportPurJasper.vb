' Helpers for a purchase import. They turn raw expiry dates into slash-separated strings according
' to a format number. They also query the product, mapping and stock tables through the shared
' common.con connection, hand tax calculation to SK_ModGlobal, and build an empty, column-only
' table for MRP plans. The methods share no state of their own, so they can be called in any
' order.
Imports System
Imports System.Math
Imports PMS_IE.clsFileExtensions
Partial Public Class clsImportPurJasper
    Private Function dmBuildPurchaseExpiryDateString(ByVal rawDateValue As String, ByVal expFormNo As Integer) As String
        ' Dashes and slashes are removed before slicing, so "05-03-2024" and "05032024" both give
        ' "05032024".
        Dim rawDatetStr As String = rawDateValue.Replace("-", "").Replace("/", "").Trim
        ' An eight-character value under format 6 or 7 is split as 2/2/4 digits. The later format
        ' 6 and 7 branches therefore only handle other lengths. For example, "1-12-2024" under
        ' format 6 becomes "1122024" (7 characters) and gives "1/12/2024" at the format 6 branch.
        If (expFormNo = 6 Or expFormNo = 7) And rawDatetStr.Length = 8 Then
            'ddmmyyyy rawDatetStr
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2) & "/" & Mid(rawDatetStr, 5, 4)
        ElseIf expFormNo = 0 Then
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2) & "/" & Mid(rawDatetStr, 5, 4)
        ElseIf expFormNo = 1 Then
            ' "20240305" gives "2024/03/05".
            Return Mid(rawDatetStr, 1, 4) & "/" & Mid(rawDatetStr, 5, 2) & "/" & Mid(rawDatetStr, 7, 2)
        ElseIf expFormNo = 2 Then
            ' Year comes first, taken from the last four characters: "03052024" gives
            ' "2024/03/05".
            Return Mid(rawDatetStr, 5, 4) & "/" & Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2)
        ElseIf expFormNo = 6 Then
            Return Mid(rawDatetStr, 1, 1) & "/" & Mid(rawDatetStr, 2, 2) & "/" & Mid(rawDatetStr, 4, 4)
        ElseIf expFormNo = 7 Then
            ' "12-1-2024" becomes "1212024" and gives "12/1/2024".
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 1) & "/" & Mid(rawDatetStr, 4, 4)
        End If
        ' Any other format number returns the stripped string unchanged.
        Return rawDatetStr
    End Function

    ''' <summary>The connection on the UR database (common.ConStrUR), opened when openIt is True.</summary>
    Public Function dmGetPmsUrConnection(ByVal openIt As Boolean) As System.Data.OleDb.OleDbConnection
        ' The caller owns the returned connection and must close it.
        Dim cn As New System.Data.OleDb.OleDbConnection(common.ConStrUR)
        If openIt Then cn.Open()
        Return cn
    End Function

    ''' <summary>Tax amount of a line, as SK_ModGlobal.TaxCal works it out.</summary>
    Public Function TaxCal(ByVal rate, ByVal mrp, ByVal qty, ByVal free, ByVal dis, ByVal taxName, ByVal a7, ByVal a8, ByVal a9, ByVal a10, ByVal a11, ByVal a12) As Double
        Return SK_ModGlobal.TaxCal(rate, mrp, qty, free, dis, taxName, a7, a8, a9, a10, a11, a12)
    End Function

    ''' <summary>"name|PMS|pno1" of the product mapped to or named prdName, else of the product
    ''' sharing most of its words (more than half), else "".</summary>
    Public Function dmGetMostMatchedProductName(ByVal prdName As String) As String
        ' The left join lets a row match on a.pname even when the product has no mapping. Only the
        ' first returned row is used.
        Dim cmd As New System.Data.OleDb.OleDbCommand("select a.pname,a.pno1 from product as a left join PMSIE_PRDMAP as b on a.pno1=b.pno1 where b.PartnerPrdName=? or a.pname=?", common.con)
        cmd.Parameters.AddWithValue("@partnername", prdName.Trim)
        cmd.Parameters.AddWithValue("@pname", prdName.Trim)
        Dim dt As New DataTable
        Call New System.Data.OleDb.OleDbDataAdapter(cmd).Fill(dt)
        If dt.Rows.Count > 0 Then Return dt.Rows(0)("pname").ToString & "|PMS|" & dt.Rows(0)("pno1").ToString
        Dim seps() As Char = " -.,/()".ToCharArray
        Dim words() As String = prdName.ToUpper.Split(seps, StringSplitOptions.RemoveEmptyEntries)
        Dim best As String = "", bestScore As Integer = 0
        ' This fallback scans every product.
        For Each r As DataRow In common.as_TableDataListInDataTable("select pname,pno1 from product", common.con).Rows
            ' Distinct and Intersect count each shared word once, while words.Length still counts
            ' repeated input words.
            Dim score As Integer = r("pname").ToString.ToUpper.Split(seps, StringSplitOptions.RemoveEmptyEntries).Distinct.Intersect(words).Count
            ' Strict comparisons mean a tie keeps the earlier row. "PARA 500 TAB" has 3 words, so
            ' a product sharing 2 passes (4 > 3) but one sharing 1 fails. Empty input never
            ' scores, so the result is "".
            If score > bestScore And score * 2 > words.Length Then bestScore = score : best = r("pname").ToString & "|PMS|" & r("pno1").ToString
        Next
        Return best
    End Function

    ''' <summary>"YES" when no product has this name (validateOn 0) or code (1), else "NO".</summary>
    Public Function dmValidateNewProductMRPUpdate(ByVal productName As String, ByVal validateOn As Integer) As String
        Return dmValidateNewProduct(productName, validateOn)
    End Function

    ''' <summary>True when the product with code pno has no stock row of this batch ("*": of any batch).</summary>
    Public Function pmsStocknewMrpUpdate(ByVal pno As String, ByVal batch As String, ByVal checkOn As Integer) As Boolean
        ' OleDb binds "?" markers by position, so the three parameters must be added in this
        ' order. The third copy of batch makes "*" match every batch.
        Dim cmd As New System.Data.OleDb.OleDbCommand("select s.pno1 from stock as s inner join product as p on s.pno1=p.pno1 where p.pno=? and (s.batchno=? or ?='*')", common.con)
        cmd.Parameters.AddWithValue("@pno", pno.Trim)
        cmd.Parameters.AddWithValue("@batchno", batch.Trim)
        cmd.Parameters.AddWithValue("@any", batch.Trim)
        Dim dt As New DataTable
        Call New System.Data.OleDb.OleDbDataAdapter(cmd).Fill(dt)
        Return dt.Rows.Count = 0
    End Function

    ''' <summary>The MRP plan table that frmMrpConfig reads from MRP_Settings.xml.</summary>
    Public Function dmPrepareMrpSettingDatatable() As DataTable
        Dim dt As New DataTable("MRP_Settings")
        For Each c As String In {"plan", "itmCode", "itmName", "itmMrp", "itmRate", "itmVat"}
            ' Columns added without a type default to String.
            dt.Columns.Add(c)
        Next
        Return dt
    End Function

End Class
