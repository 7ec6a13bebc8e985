' Opens a modal product picker next to a name box, fills its grid from the product table joined to
' party, and writes the chosen product back to the caller's controls. A ProdSelectiongrid value
' from the Parameter table chooses between a list filtered on the first letter and the full
' product list. Before the dialog shows, the detail boxes and stock labels are filled from the
' grid's current row, and the grid is scrolled so the requested column is in view. After the
' dialog closes, the selected name is written to the name box's Tag, so a later call with an empty
' box filters on the last pick.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection

    ''' <summary>
    ''' P_Nbox supplies the search text and receives the chosen name, P_Tbox receives the form's
    ''' Text1, and P_Sbox gets focus after a pick. P_Qtype reaches the stock lookup through Label10
    ''' and is stored in the grid's Tag. P_FocusCol is the grid column made current.
    ''' </summary>
    Function Sk_ProdSelectionWindow(ByRef P_Nbox As Control, ByRef P_Tbox As TextBox, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As Control, Optional ByRef P_Qtype As Integer = 0, Optional ByRef P_FocusCol As Integer = 0) As Object
        ' Most failing steps fall through to the next line. A failed product query closes the
        ' picker without changing the boxes.
        On Error Resume Next
        Dim MyArr
        Dim ProdSelect As New SK_FrmProdSelection
        Dim Prow As Integer
        Dim Pno As Integer
        Dim strname As String
        Dim J As Integer
        Dim Scol As Integer
        Dim W, H, T, L, RB, RR As Double
        Dim Pos As RECT
        Dim Protyp As Object
        Dim Rs As ADODB.Recordset
        With ProdSelect
            .Text1.Text = ""
            .Text2.Text = ""
            .Label1.Text = LTrim(RTrim(P_Nbox.Text))
            .MSHFlexGrid1.Tag = Protyp
            .Label10.Text = CDbl(P_Qtype)
            ' The form's top-left corner is placed at the name box's top-left corner. If it would
            ' run past the primary screen's right or bottom edge, it is moved to end at the box's
            ' right or bottom edge. For example, a 500-wide form at left 1700 on a 1920-wide
            ' screen reaches 2200, so left becomes the box's right edge minus 500.
            GetWindowRect(P_Nbox.Handle.ToInt32, Pos)
            T = Pos.Top
            L = Pos.Left
            RB = Pos.bottom
            RR = Pos.Right
            W = .Width + L
            H = .Height + T
            If W > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
                L = RR - .Width
            End If

            If H > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
                T = RB - .Height
            End If

            .Top = T
            .Left = L
        End With
        With ProdSelect
            ' One fixed header row plus one data row. The thirteen columns match the thirteen
            ' fields each query below selects.
            .MSHFlexGrid1.Rows = 2
            .MSHFlexGrid1.Cols = 13
            .MSHFlexGrid1.FixedRows = 1
            Rs = New ADODB.Recordset
            J = 5
            ' Only the first Parameter row is read. If the read fails, Label6 keeps its earlier
            ' text, and the Err.Clear after it keeps that failure from closing the picker at the
            ' error check further down.
            Rs.Open("Select * From Parameter", P_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
            If Rs.Fields("ProdSelectiongrid").Value <> "" Then
                .Label6.Text = Rs.Fields("ProdSelectiongrid").Value
            End If
            Rs.Close()
            Err.Clear()
            ' A setting of 2 loads only products whose names start with the search text's first
            ' character. Any other value loads every product.
            If Val(.Label6.Text) = "2" Then

                ' With no text and no remembered Tag there is nothing to filter on, so all
                ' products are listed in name order.
                If LTrim(RTrim(P_Nbox.Text)) = "" And LTrim(RTrim(P_Nbox.Tag)) = "" Then
                    Scol = 0
                    Protyp = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING, party.pname,product.groupname," & _
                            "Product.Purchasetax,Product.Saletax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp " & _
                            "FROM product LEFT JOIN party ON product.company = party.pcode Order By Product.Pname"

                Else
                    ' Only the first character is used, followed by a wildcard, so "Aspirin" gives
                    ' A%. Single quotes are doubled so a leading quote cannot end the SQL literal.
                    If LTrim(RTrim(P_Nbox.Text)) = "" Then
                        strname = Left(P_Nbox.Tag, 1) & "%"
                    Else
                        strname = Left(P_Nbox.Text, 1) & "%"
                    End If
                    Protyp = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname," & _
                            "product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp " & _
                            "FROM product LEFT JOIN party ON product.company = party.pcode " & _
                            "Where product.pname Like '" & Replace(strname, "'", "''") & "'" & _
                           " Order By product.pname"
                End If
                Rs.Open(Protyp, P_Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                If Not Rs.eof Then
                    .MSHFlexGrid1.Recordset = Rs
                Else
                    ' If the first letter matches nothing, the query is repeated with the Tag's
                    ' first letter. If that also finds nothing, the grid keeps its single empty
                    ' data row.
                    Rs.Close()
                    strname = Left(P_Nbox.Tag, 1) & "%"
                    Protyp = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp " & _
                        "FROM product LEFT JOIN party ON product.company = party.pcode " & _
                        "Where product.pname Like '" & Replace(strname, "'", "''") & "'" & _
                       " Order By product.pname"
                    Rs.Open(Protyp, P_Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
                    If Not Rs.eof Then
                        .MSHFlexGrid1.Recordset = Rs
                    End If
                End If
                Rs.Close()
            Else
                Protyp = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING, party.pname,product.groupname,Product.Purchasetax,Product.Saletax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp " & _
                       "FROM product LEFT JOIN party ON product.company = party.pcode " & _
                       "Order By Product.Pname"
                Rs.Open(Protyp, P_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                If Not Rs.eof Then
                    .MSHFlexGrid1.Recordset = Rs
                End If
                Rs.Close()
            End If
            ' Errors are resumed, so this one check after all query paths catches a failure in the
            ' first query, in the retry or in binding the grid.
            If Err.Number <> 0 Then
                ProdSelect.Close()
                ProdSelect = Nothing
                Exit Function
            End If

            ' Header text, widths and alignment are set after binding, so they replace what the
            ' recordset put in row 0.
            .MSHFlexGrid1.TextMatrix(0, 0) = "NO"
            .MSHFlexGrid1.ColWidth(0) = 1000
            .MSHFlexGrid1.ColAlignment(0) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(0) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 1) = "PRODUCT NAME"
            .MSHFlexGrid1.ColWidth(1) = 3000
            .MSHFlexGrid1.ColAlignment(1) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(1) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 2) = "PNO"
            .MSHFlexGrid1.ColWidth(2) = 1000
            .MSHFlexGrid1.ColAlignment(2) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(2) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 3) = "PACKING"
            .MSHFlexGrid1.ColWidth(3) = 1000
            .MSHFlexGrid1.ColAlignment(3) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignRightCenter
            .MSHFlexGrid1.ColAlignmentFixed(3) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 4) = "COMPANY"
            .MSHFlexGrid1.ColWidth(4) = 3000
            .MSHFlexGrid1.ColAlignment(4) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(4) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 5) = "GROUP"
            .MSHFlexGrid1.ColWidth(5) = 1500
            .MSHFlexGrid1.ColAlignment(5) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(5) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 6) = "P.TAX"
            .MSHFlexGrid1.ColWidth(6) = 1500
            .MSHFlexGrid1.ColAlignment(6) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(6) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.TextMatrix(0, 7) = "S.TAX"
            .MSHFlexGrid1.ColWidth(7) = 1500
            .MSHFlexGrid1.ColAlignment(7) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(7) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            ' Columns 8 to 12 are one unit wide, which keeps them out of sight. They still hold
            ' the pack sizes, rates and MRP that fill the detail boxes below.
            .MSHFlexGrid1.TextMatrix(0, 8) = "PK1"
            .MSHFlexGrid1.ColWidth(8) = 1
            .MSHFlexGrid1.ColAlignment(8) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(8) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            .MSHFlexGrid1.TextMatrix(0, 9) = "PK2"
            .MSHFlexGrid1.ColWidth(9) = 1
            .MSHFlexGrid1.ColAlignment(9) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(9) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            .MSHFlexGrid1.TextMatrix(0, 10) = "PRATE"
            .MSHFlexGrid1.ColWidth(10) = 1
            .MSHFlexGrid1.ColAlignment(10) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(10) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            .MSHFlexGrid1.TextMatrix(0, 11) = "SRATE"
            .MSHFlexGrid1.ColWidth(11) = 1
            .MSHFlexGrid1.ColAlignment(11) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(11) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            .MSHFlexGrid1.TextMatrix(0, 12) = "MRP"
            .MSHFlexGrid1.ColWidth(12) = 1
            .MSHFlexGrid1.ColAlignment(12) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter
            .MSHFlexGrid1.ColAlignmentFixed(12) = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter

            ' After making the column current, the grid scrolls right from column 0 until the next
            ' column is visible, stopping once the focused column is leftmost. For example, with
            ' P_FocusCol 3 and column 4 hidden, LeftCol goes 1, 2, 3. The last column has no next
            ' column, so it is only scrolled to the left edge if hidden.
            .MSHFlexGrid1.Col = P_FocusCol
            .Label9.Text = MyArr

            .MSHFlexGrid1.LeftCol = 0
            If P_FocusCol < .MSHFlexGrid1.Cols - 1 Then
                If Not .MSHFlexGrid1.ColIsVisible(P_FocusCol + 1) Then
                    Do While Not .MSHFlexGrid1.ColIsVisible(P_FocusCol + 1)
                        .MSHFlexGrid1.LeftCol = .MSHFlexGrid1.LeftCol + 1
                        If .MSHFlexGrid1.LeftCol = P_FocusCol Then
                            Exit Do
                        End If
                    Loop
                End If
            Else
                If Not .MSHFlexGrid1.ColIsVisible(P_FocusCol) Then
                    .MSHFlexGrid1.LeftCol = P_FocusCol
                End If
            End If
            ' The hidden-column values pass through Val, so empty cells show 0. The tax columns
            ' are copied as text.
            Prow = .MSHFlexGrid1.Row
            .Pack1.Text = Val(.MSHFlexGrid1.TextMatrix(Prow, 8))
            .Pack2.Text = Val(.MSHFlexGrid1.TextMatrix(Prow, 9))
            .PRATE.Text = Val(.MSHFlexGrid1.TextMatrix(Prow, 10))
            .SRATE.Text = Val(.MSHFlexGrid1.TextMatrix(Prow, 11))
            .MRP.Text = Val(.MSHFlexGrid1.TextMatrix(Prow, 12))
            .SCHEME.Text = ""
            .EXCISE.Text = ""
            .DISCOUNT.Text = ""
            .PWEXCISE.Text = ""
            .PTAX.Text = .MSHFlexGrid1.TextMatrix(Prow, 6)
            .STAX.Text = .MSHFlexGrid1.TextMatrix(Prow, 7)
            ' The extra parentheses pass the product number, both pack sizes and the quantity type
            ' by value. Label11 and Label3 are handed over as the controls the stock lookup works
            ' on.
            Sk_ProdStockCurQtyForSelWnd((Val(.MSHFlexGrid1.TextMatrix(Prow, 0))), (Val(.Pack1.Text)), (Val(.Pack2.Text)), .Label11, .Label3, (Val(.Label10.Text)))
            .MSHFlexGrid1.Tag = P_Qtype


            ' The text that drove the filter, Text first and Tag as fallback, goes to
            ' SK_Resetgridtext. Label1, which held the trimmed name, is cleared afterwards.
            If LTrim(RTrim(P_Nbox.Text)) = "" Then
                If LTrim(RTrim(P_Nbox.Tag)) <> "" Then
                    SK_Resetgridtext(.MSHFlexGrid1, LTrim(RTrim(P_Nbox.Tag)), 0, 0)
                End If
            Else
                SK_Resetgridtext(.MSHFlexGrid1, LTrim(RTrim(P_Nbox.Text)), 0, 0)
            End If
            .Label1.Text = ""

            ' ShowDialog blocks until the picker closes. The grid's current row at that moment is
            ' taken as the chosen product.
            .ShowDialog()
            Pno = .MSHFlexGrid1.Row
            ' Text2 was cleared before the dialog opened, so the caller's boxes are updated unless
            ' the dialog left a nonzero number there.
            If Val(.Text2.Text) = 0 Then
                P_Tbox.Text = .Text1.Text
                P_Nbox.Text = .MSHFlexGrid1.TextMatrix(Pno, 1)
                Call P_Sbox.Focus()
            End If

            ' The Tag is set whether or not the boxes were updated. The next call falls back on it
            ' for filtering when the name box is empty.
            P_Nbox.Tag = .MSHFlexGrid1.TextMatrix(Pno, 1)

        End With
        ProdSelect.Close()
        ProdSelect = Nothing
    End Function


End Module
