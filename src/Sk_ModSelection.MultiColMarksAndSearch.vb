' Runs a multi-select pick list on a hierarchical flex grid and its search and stock-quantity
' helpers. Each data row carries a 1/0 mark in column 0 or 1, shown in column 0 by a picture and
' colour, and the marked rows' values of a chosen column can be joined into one comma string. The
' search functions sort the grid by the active column once, flag that column in ColData, then jump
' to the first row whose cell starts with the typed text, ignoring case. The last function sums
' quantities from the Stock table over the shared connection into two labels. Every function runs
' under On Error Resume Next, so a failing statement is skipped and the next one runs.
Partial Module Sk_ModSelection
    Public Function SK_MultiSelection(ByRef P_Frm As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)
        On Error Resume Next
        Dim rtrx As Integer, ccol
        ' The starting cell is saved so it can be restored after the select-all branch has moved
        ' the current cell and selection.
        rtrx = P_Tgt.Row : ccol = P_Tgt.Col
        Select Case KeyCode
            Case Keys.Space
                ' A mark of 0 in column 1 means unmarked. Column 0 is made current so that the
                ' picture and colour land on this row's first cell.
                If P_Tgt.TextMatrix(rtrx, 1) = 0 Then
                    P_Tgt.Col = 0
                    P_Tgt.CellPicture = P_Frm.Image2.Image
                    P_Tgt.CellBackColor = Color.Red
                    P_Tgt.TextMatrix(rtrx, 1) = 1
                Else
                    P_Tgt.Col = 0
                    P_Tgt.CellPicture = P_Frm.Image1.Image
                    P_Tgt.CellBackColor = P_Tgt.BackColorFixed
                    P_Tgt.TextMatrix(rtrx, 1) = 0
                End If
                P_Frm.Text1.Focus()
            Case Keys.F3
                rtrx = P_Tgt.Row : ccol = P_Tgt.Col
                ' ColData(0) holds the select-all state: 0 marks every row and 1 clears every row.
                ' Each range starts at row 1, so row 0 is left out, as in the loops below.
                If P_Tgt.ColData(0) = 0 Then
                    P_Tgt.Row = 1 : P_Tgt.Col = 0 : P_Tgt.RowSel = P_Tgt.Rows - 1 : P_Tgt.ColSel = 0
                    P_Tgt.CellPicture = P_Frm.Image2.Image
                    P_Tgt.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                    P_Tgt.CellBackColor = Color.Red
                    P_Tgt.Row = 1 : P_Tgt.Col = 1 : P_Tgt.RowSel = P_Tgt.Rows - 1 : P_Tgt.ColSel = 1
                    P_Tgt.Text = 1

                    ' The current cell is moved off the ranges before the select-all state is
                    ' flipped for the next F3.
                    P_Tgt.Row = 1 : P_Tgt.Col = 2
                    P_Tgt.ColData(0) = 1
                Else
                    P_Tgt.Row = 1 : P_Tgt.Col = 0 : P_Tgt.RowSel = P_Tgt.Rows - 1 : P_Tgt.ColSel = 0
                    P_Tgt.CellPicture = P_Frm.Image1.Image
                    P_Tgt.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                    P_Tgt.CellBackColor = P_Tgt.BackColorFixed

                    P_Tgt.Row = 1 : P_Tgt.Col = 1 : P_Tgt.RowSel = P_Tgt.Rows - 1 : P_Tgt.ColSel = 1
                    P_Tgt.Text = 0

                    P_Tgt.Row = 1 : P_Tgt.Col = 2
                    P_Tgt.ColData(0) = 0
                End If
                P_Frm.Text1.Focus()
        End Select
        ' The saved cell is restored and painted green. OLE colours are BGR, so &HFF00 sets only
        ' the green byte.
        P_Tgt.Row = rtrx : P_Tgt.Col = ccol
        P_Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
        P_Tgt.Focus()
    End Function

    ''' <summary>
    ''' Joins the trimmed column P_Col text of every row from 1 to Rows-1 whose column 1 mark equals
    ''' 1, with commas between values. For example, marked rows holding " A " and "C" give "A,C",
    ''' and no marked rows give "". A blank first value is not kept, so the next value starts the
    ''' string without a leading comma.
    ''' </summary>
    Public Function Sk_MultiColSelStr(ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Col As Object) As Object
        On Error Resume Next
        Dim lc1 As Integer
        Dim lcbuffer As String = ""
        For lc1 = 1 To P_Tgt.Rows - 1
            If P_Tgt.TextMatrix(lc1, 1) = 1 Then
                If lcbuffer = "" Then
                    lcbuffer = LTrim(RTrim(P_Tgt.TextMatrix(lc1, P_Col)))
                Else
                    lcbuffer = lcbuffer & "," & LTrim(RTrim(P_Tgt.TextMatrix(lc1, P_Col)))
                End If

            End If
        Next
        Return lcbuffer
    End Function

    ''' <summary>
    ''' With non-blank text, the grid is sorted ascending and the current column is scanned from row
    ''' 0 for the first cell that starts with the trimmed text, ignoring case. For example, " ab "
    ''' matches "Abacus" because Left("Abacus", 2) is "Ab". With blank text, the sort is cleared,
    ''' reapplied, and row 1 becomes current.
    ''' </summary>
    Public Function SK_ResetMlisttext(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef tx As String)
        On Error Resume Next

        If LTrim(RTrim(tx)) <> "" Then
            ' &H80000005 is the system window colour, so the old green highlight is cleared before
            ' the cursor moves.
            Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            Tgt.Refresh()
            Dim RW, CL, LC, LC1 As Int16, A, B, C As String

            RW = Tgt.Rows
            CL = Tgt.Col
            For LC = 0 To RW - 1
                LC1 = Len(Trim(tx))
                A = Tgt.TextMatrix(LC, CL)
                B = Trim(tx)
                C = Left(A, LC1)
                If UCase(B) = UCase(C) Then
                    Tgt.TopRow = LC
                    Tgt.Row = LC
                    Tgt.Col = CL
                    Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
                    Exit For
                End If
            Next
        Else
            Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            Tgt.Sort = 0
            Tgt.Refresh()
            Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            Tgt.Refresh()
            Tgt.TopRow = 1
            Tgt.Row = 1
            Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
        End If
    End Function
    ''' <summary>
    ''' P_Lbl.Text holds the search text. An empty P_Lbl.Tag starts the scan at row 1, and any other
    ''' Tag continues from the current row. ColData(P_Col) = 10 means the column is already sorted,
    ''' so later keystrokes only search. Every other column is reset to 0, so switching columns
    ''' forces a new sort.
    ''' </summary>
    Public Function SK_ResetgridtextMultiColWnd(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As Windows.Forms.Label, ByRef P_Col As Object, ByRef P_Lbl2 As System.Windows.Forms.Label)
        On Error Resume Next
        Dim RW, CL, LC, LC1 As Integer, A, B, C As String, trow, tcol As Integer, tstr As String, PSortVal As Double


        Dim searchText As String = P_Lbl.Text

        If searchText <> "" Then
            RW = Tgt.Rows
            CL = Tgt.Col
            ' The sort runs only the first time this column is searched after another column was
            ' flagged.
            If Val(Tgt.ColData(P_Col)) = 0 Then
                'Create Temporary CoLumn From Main Column
                'Sort Above temp col & Set Top Row
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
                If LTrim(RTrim(P_Lbl2.Text)) <> "" Then
                    ' When P_Lbl2.Text names this column, rows are ordered by a numeric key held
                    ' in a temporary extra column.
                    If P_Col = Val(P_Lbl2.Text) Then
                        Tgt.Cols = Tgt.Cols + 1
                        For tcol = 1 To Tgt.Rows - 1
                            ' The key is the cell's trailing digits followed by "1". "AB-12"
                            ' becomes "AB-121", reversed to "121-BA", Val gives 121, and reversing
                            ' back gives 121. "X" gives 1.
                            tstr = Tgt.TextMatrix(tcol, P_Col) + "1"
                            PSortVal = Val(StrReverse(tstr))
                            Tgt.TextMatrix(tcol, Tgt.Cols - 1) = Val(StrReverse(PSortVal))
                        Next
                        ' The sort keys on the current column, so the temporary column is made
                        ' current. P_Lbl2.Tag 0 sorts ascending, and any other value uses 2,
                        ' generic descending. Removing the column afterwards leaves the rows in
                        ' their new order.
                        Tgt.Col = Tgt.Cols - 1
                        If Val(P_Lbl2.Tag) = 0 Then
                            Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                        Else
                            Tgt.Sort = 2
                        End If
                        Tgt.Cols = Tgt.Cols - 1
                        Tgt.Col = P_Col
                    Else
                        ' Tgt.Text is the current cell. Numeric text gets a generic ascending
                        ' sort. Otherwise 5 gives a case-insensitive string ascending sort.
                        If IsNumeric(LTrim(RTrim(Tgt.Text))) = True Then
                            Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                            Tgt.Refresh()
                        Else
                            Tgt.Sort = 5
                            Tgt.Refresh()
                        End If
                    End If
                Else
                    If IsNumeric(LTrim(RTrim(Tgt.Text))) = True Then
                        Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                        Tgt.Refresh()
                    Else
                        Tgt.Sort = 5
                        Tgt.Refresh()
                    End If
                End If
                For tcol = 0 To Tgt.Cols - 1
                    If tcol <> P_Col Then
                        Tgt.ColData(tcol) = 0
                    End If
                Next
                Tgt.ColData(P_Col) = 10
            Else
                Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            End If

            RW = Tgt.Rows
            CL = Tgt.Col

            ' An empty Tag restarts the search at the first data row. Otherwise the search
            ' continues from the row found last.
            If P_Lbl.Tag = "" Then
                trow = 1
            Else
                trow = Tgt.Row
            End If
            ' The first row whose cell prefix equals the trimmed search text, ignoring case, is
            ' scrolled to the top, made current and painted green. The loop then stops.
            For LC = trow To RW - 1
                LC1 = Len(Trim(searchText))
                A = Tgt.TextMatrix(LC, CL)
                B = Trim(searchText)
                C = Left(A, LC1)
                If UCase(B) = UCase(C) Then
                    Tgt.TopRow = LC
                    Tgt.Row = LC
                    Tgt.Col = CL
                    Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
                    Exit For
                End If
            Next
        Else
            ' With empty search text, an unflagged column is re-sorted ascending and flagged, and
            ' the cursor returns to row 1.
            Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            If Val(Tgt.ColData(P_Col)) = 0 Then
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                Tgt.Refresh()
                Tgt.ColData(P_Col) = 10
            End If
            Tgt.TopRow = 1
            Tgt.Row = 1
            Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
        End If
    End Function
    ''' <summary>
    ''' Follows the same flag, search and highlight steps as SK_ResetgridtextMultiColWnd, with three
    ''' differences. The temporary key column is filled and removed without a sort. The only sort
    ''' applied is the case-insensitive string sort, used when the current text is not numeric.
    ''' Searching and the empty-text reset both start at row 0 instead of row 1.
    ''' </summary>
    Public Function SK_ResetgridtextMultiColWnd_ListGrid(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As Windows.Forms.Label, ByRef P_Col As Object, ByRef P_Lbl2 As System.Windows.Forms.Label)
        On Error Resume Next
        Dim RW, CL, LC, LC1 As Integer, A, B, C As String, trow, tcol As Integer, tstr, PSortStr As String
        Dim searchText As String = P_Lbl.Text

        If searchText <> "" Then
            RW = Tgt.Rows
            CL = Tgt.Col
            If Val(Tgt.ColData(P_Col)) = 0 Then
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
                If LTrim(RTrim(P_Lbl2.Text)) <> "" Then
                    If P_Col = Val(P_Lbl2.Text) Then
                        Tgt.Cols = Tgt.Cols + 1
                        For tcol = 1 To Tgt.Rows - 1
                            tstr = Tgt.TextMatrix(tcol, P_Col) + "1"
                            PSortStr = Val(StrReverse(tstr))
                            Tgt.TextMatrix(tcol, Tgt.Cols - 1) = Val(StrReverse(PSortStr))
                        Next
                        Tgt.Col = Tgt.Cols - 1
                        Tgt.Cols = Tgt.Cols - 1
                        Tgt.Col = P_Col
                    Else


                        If IsNumeric(LTrim(RTrim(Tgt.Text))) = True Then
                        Else
                            Tgt.Sort = 5
                            Tgt.Refresh()
                        End If
                    End If
                Else


                End If
                For tcol = 0 To Tgt.Cols - 1
                    If tcol <> P_Col Then
                        Tgt.ColData(tcol) = 0
                    End If
                Next
                Tgt.ColData(P_Col) = 10
            Else
                Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            End If

            RW = Tgt.Rows
            CL = Tgt.Col

            ' An empty Tag scans from row 0, so row 0 takes part in the match.
            If P_Lbl.Tag = "" Then
                trow = 0
            Else
                trow = Tgt.Row
            End If
            For LC = trow To RW - 1
                LC1 = Len(Trim(searchText))
                A = Tgt.TextMatrix(LC, CL)
                B = Trim(searchText)
                C = Left(A, LC1)
                If UCase(B) = UCase(C) Then
                    Tgt.TopRow = LC
                    Tgt.Row = LC
                    Tgt.Col = CL
                    Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
                    Exit For
                End If
            Next
        Else

            Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
            ' Sort = 0 clears the sort without reordering, and the column is then flagged as
            ' handled.
            If Val(Tgt.ColData(P_Col)) = 0 Then
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.Refresh()
                Tgt.ColData(P_Col) = 10
            End If
            Tgt.TopRow = 0
            Tgt.Row = 0
            Tgt.CellBackColor = ColorTranslator.FromOle(&HFF00)
        End If
    End Function
    ''' <summary>
    ''' Shows the current stock for product P_No in P_Lbl1 and a batch caption in P_Lbl2. Only the
    ''' numeric Val of P_No is placed in the SQL text.
    ''' </summary>
    Public Function Sk_ProdStockCurQtyForSelWndUnv2(ByRef P_Frm As Object, ByRef P_No As Object, ByRef P_Pk1 As Object, ByRef P_Pk2 As Object, ByRef P_Lbl1 As Windows.Forms.Label, ByRef P_Lbl2 As Windows.Forms.Label, ByRef P_Qtype As Integer)
        On Error Resume Next
        Dim lcCurQty As String, lcNoOfBatch
        Dim S, B As Double
        Dim ST1, ST2 As String
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset

        ' A positive P_Qtype reads strip and tablet totals separately. Otherwise a single Quantity
        ' total is read.
        If P_Qtype > 0 Then
            rs.Open("Select Sum(Stock.QuantityStrip) As QtyS,Sum(Stock.QuantityTAb) As QtyT From Stock Where Stock.Pno1 = (" & Val(P_No) & ")", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' An empty sum is shown as "0", and other sums are formatted with no decimals.
            If rs.Fields("QtyS").Value <> "" Then
                ST2 = Format(rs.Fields("QtyS").Value, "########0")
            Else
                ST2 = "0"
            End If
            If rs.Fields("QtyT").Value <> "" Then
                ST1 = Format(rs.Fields("QtyT").Value, "########0")
            Else
                ST1 = "0"
            End If
            rs.Close()

            ' B is the number of tablets per strip, P_Pk1 times P_Pk2. Whole strips are carried
            ' out of the tablet count. For example, 3 strips and 25 tablets with packs 2 and 10
            ' give B = 20, which adds 1 strip and leaves 25 Mod 20 = 5 tablets, shown as "Cur Qty:
            ' 4-5". A B of 0 skips the carry.
            B = (Val(P_Pk1) * Val(P_Pk2))
            If Val(ST1) >= Val(B) Then
                If Val(B) > 0 Then
                    S = Val(ST1) / Val(B)
                    S = Fix(Val(S))
                    ST2 = Val(ST2) + Val(S)
                    ST1 = Val(ST1) Mod Val(B)
                    ST1 = Fix(Val(ST1))
                End If
            End If
            ' The second section of the format shows negative totals in braces.
            ST2 = Format(Val(ST2), "########0;{########0}")
            ST1 = Format(Val(ST1), "########0;{########0}")
            ' The tablet part is appended only when some loose tablets remain.
            If Val(ST1) > 0 Then
                P_Lbl1.Text = "Cur Qty: " & ST2 & "-" & ST1
            Else
                P_Lbl1.Text = "Cur Qty: " & ST2
            End If
            P_Lbl2.Text = "No. of Batch In Stock: " & Val(lcNoOfBatch)

        Else
            rs.Open("Select Sum(Stock.Quantity) As Qty From Stock Where Stock.Pno1 = (" & Val(P_No) & ")", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' A null total shows "0.00". A whole total shows no decimals, and a fractional one
            ' shows one or two decimals, so 12.5 shows "12.5".
            If Not IsDBNull(rs.Fields("Qty").Value) Then
                If rs.Fields("Qty").Value = Fix(rs.Fields("Qty").Value) Then
                    lcCurQty = Format(Val(rs.Fields("Qty").Value), "########0")
                Else
                    lcCurQty = Format(Val(rs.Fields("Qty").Value), "########0.0#")
                End If
            Else
                lcCurQty = "0.00"
            End If
            rs.Close()
            P_Lbl1.Text = "Cur Qty: " & lcCurQty
            P_Lbl2.Text = "No. of Batch In Stock: " & Val(lcNoOfBatch)
        End If
    End Function
End Module
