Imports System
Imports System.Math
Imports PMS_IE.clsFileExtensions
Partial Public Class clsImportPurJasper
    Private Function dmBuildPurchaseExpiryDateString(ByVal rawDateValue As String, ByVal expFormNo As Integer) As String
        Dim rawDatetStr As String = rawDateValue.Replace("-", "").Replace("/", "").Trim
        ' Codes 6 and 7 with all eight digits use the two-digit day and month split; only shorter
        ' input reaches their single-digit branches below.
        If (expFormNo = 6 Or expFormNo = 7) And rawDatetStr.Length = 8 Then
            'ddmmyyyy rawDatetStr
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2) & "/" & Mid(rawDatetStr, 5, 4)
        ElseIf expFormNo = 0 Then
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2) & "/" & Mid(rawDatetStr, 5, 4)
        ElseIf expFormNo = 1 Then
            Return Mid(rawDatetStr, 1, 4) & "/" & Mid(rawDatetStr, 5, 2) & "/" & Mid(rawDatetStr, 7, 2)
        ElseIf expFormNo = 2 Then
            Return Mid(rawDatetStr, 5, 4) & "/" & Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 2)
        ElseIf expFormNo = 6 Then
            ' Seven digits such as "1022025" become "1/02/2025".
            Return Mid(rawDatetStr, 1, 1) & "/" & Mid(rawDatetStr, 2, 2) & "/" & Mid(rawDatetStr, 4, 4)
        ElseIf expFormNo = 7 Then
            Return Mid(rawDatetStr, 1, 2) & "/" & Mid(rawDatetStr, 3, 1) & "/" & Mid(rawDatetStr, 4, 4)
        End If
        ' Other codes return the digits with separators removed.
        Return rawDatetStr
    End Function

End Class
