' Reports a product's summed stock quantity as a labelled string, and prepares a selection form by
' stopping and clearing it, binding a recordset to its grid and applying comma-separated headings,
' widths and alignments by column position.
Partial Module Sk_ModSelection
    Public Function Sk_ProdStockCurQty(ByRef P_No)
        On Error Resume Next
        Dim P_Qty As String
        Dim Rs_Prds As New ADODB.Recordset
        ' Sums Quantity over every Stock row whose Val(Pno1) matches the product number, with
        ' single quotes doubled in the value.
        Rs_Prds.Open("Select Sum(Quantity) As Qty From Stock Where Val(Pno1) = '" & Replace(CStr(P_No), "'", "''") & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        With Rs_Prds
            ' A Null sum (no matching rows) or a total of zero or less gives "0.00"; a total of
            ' 12.5 formats as "12.50".
            If Not IsDBNull(.Fields("Qty").Value) AndAlso .Fields("Qty").Value > 0 Then
                P_Qty = Format(.Fields("Qty").Value, "########0.00")
            Else
                P_Qty = "0.00"
            End If
            .Close()
        End With
        ' The result is display text such as "CURR QTY: 12.50", not a number.
        Sk_ProdStockCurQty = "CURR QTY: " & P_Qty
    End Function

    Public Function Sk_LoadUnivSelectionWindow(ByRef P_Frm As Object, ByRef P_Sql As Object, ByRef P_Con As ADODB.Connection, Optional ByRef P_Colheading As String = "", _
    Optional ByRef P_ColWidth As String = "", Optional ByRef P_ColAlignment As String = "", Optional ByRef recSet As ADODB.Recordset = Nothing)

        On Error Resume Next
        Dim i As Integer
        Dim Ary_ColAlign, Ary_ColW, Ary_ColHead
        Dim Ary_ColCnt As Integer
        Dim Rs_Tmp As ADODB.Recordset
        ' The form is hidden, its timer stopped and both text boxes cleared before the grid
        ' reloads; the SQL is kept in the grid's Tag.
        P_Frm.Hide()
        P_Frm.Timer1.Enabled = False
        P_Frm.Text1.Text = ""
        P_Frm.Text2.Text = ""
        P_Frm.MSHFlexGrid1.Tag = P_Sql
        ' The heading count sets the column count, so "Code,Name,Qty" gives 3 columns; without
        ' headings the grid gets 7.
        If LTrim(RTrim(P_Colheading)) <> "" Then
            Ary_ColHead = Split(P_Colheading, ",")
            Ary_ColCnt = UBound(Ary_ColHead) + 1
            P_Frm.MSHFlexGrid1.Rows = 2
            P_Frm.MSHFlexGrid1.set_Cols(Ary_ColCnt)
            P_Frm.MSHFlexGrid1.FixedRows = 1
        Else
            P_Frm.MSHFlexGrid1.Rows = 2
            P_Frm.MSHFlexGrid1.set_Cols(7)
            P_Frm.MSHFlexGrid1.FixedRows = 1
        End If

        If LTrim(RTrim(P_ColWidth)) <> "" Then
            Ary_ColW = Split(P_ColWidth, ",")
        End If

        If LTrim(RTrim(P_ColAlignment)) <> "" Then
            Ary_ColAlign = Split(P_ColAlignment, ",")
        End If

        ' A recordset passed in is used as it is; otherwise P_Sql is opened on P_Con.
        If recSet Is Nothing Then
            Rs_Tmp = New ADODB.Recordset
            Rs_Tmp.Open(P_Sql, P_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
        Else
            Rs_Tmp = recSet
        End If

        ' Only a non-empty recordset is bound, so an empty result leaves the two-row grid set up
        ' above.
        If Not Rs_Tmp.EOF Then
            P_Frm.MSHFlexGrid1.Recordset = Rs_Tmp
        End If
        Rs_Tmp = Nothing
        ' Every column first gets width 1200 and fixed alignment 1; the lists below then override
        ' these by position.
        For i = 0 To P_Frm.MSHFlexGrid1.get_Cols() - 1
            P_Frm.MSHFlexGrid1.set_ColWidth(i, 1200)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(i, 1)
        Next
        For i = LBound(Ary_ColHead) To UBound(Ary_ColHead)
            P_Frm.MSHFlexGrid1.set_TextMatrix(0, i, Ary_ColHead(i))
        Next

        ' Widths apply from column 0, so a shorter list leaves the remaining columns at 1200.
        For i = LBound(Ary_ColW) To UBound(Ary_ColW)
            P_Frm.MSHFlexGrid1.set_ColWidth(i, Ary_ColW(i))
        Next

        For i = LBound(Ary_ColAlign) To UBound(Ary_ColAlign)
            P_Frm.MSHFlexGrid1.set_ColAlignment(i, Ary_ColAlign(i))
        Next

    End Function

End Module
