' Shows a product picker form and works in two modes chosen by P_Status. When P_Status is 0 it
' fills the form's 14-column grid from the cached product string, which can first be refreshed
' from the ProdSelection table, sets up the headers and returns -1. When P_Status is above 0 it
' places the form next to the name box, fills the detail fields from the current grid row, looks
' up stock, preselects the row matching the typed name, shows the form modally and writes the
' choice back to the caller's boxes. The display mode reads rows that the load mode put in the
' grid. After a load, the ByRef P_Status is set to G_PRSDCOUNT, so the caller's next call with the
' same variable runs the display mode.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Module Sk_ModSelection


    Public Function Sk_ProdSelectionWindowUnv_Optional_1(ByRef P_Frm As Object, ByRef P_Nbox As Control, ByRef P_Tbox As TextBox, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As Control, Optional ByRef P_Qtype As Integer = 0, Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_KBox As TextBox = Nothing, Optional ByRef P_Status As Integer = 0, Optional ByRef P_Fbox As Object = Nothing) As Object
        ' A failing statement is skipped and the next one runs, so an empty recordset or a missing
        ' control leaves earlier values in place instead of raising an error.
        On Error Resume Next
        Dim I_Row As Integer
        Dim I_Col As Double
        Dim S_Col As Double
        Dim B_Col As Long
        Dim R_Inst As Double
        Dim C_Inst As Double
        Dim B_Inst As Double
        Dim L_Inst As Double
        Dim Companies As String
        Dim CCount As Integer
        Dim Count As Integer
        Dim I_Comrst As ADODB.Recordset
        Dim I_Frmrst As ADODB.Recordset
        Dim P_Tag, p_Tag2 As Object
        Dim PCount As Integer
        Dim Posrect As RECT
        Dim S_Pno As String
        Dim E_row As Integer
        Dim G_Count As Integer
        Dim p_Form As String
        Dim G_CNSCOMPFLAG As Integer

        Dim bEditStatus As Boolean

        I_Frmrst = New ADODB.Recordset

        With P_Frm

            ' If P_Fbox is omitted, reading its Name fails and p_Form stays unset, so the trimmed
            ' text is empty and Check3 is cleared.
            p_Form = P_Fbox.Name

            If LTrim(RTrim(p_Form)) <> "" Then
                .Check3.Value = 1
            Else
                .Check3.Value = 0
            End If

            If P_Status = 0 Then
                ' Only the first ProdSelection record is read. An empty ProductStr keeps the
                ' previously cached G_PRODUCTSTR and G_PRSDCOUNT.
                If G_PRODSELECTIONTABLE = True Then
                    I_Frmrst.Open("Select * From ProdSelection", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                    PCount = I_Frmrst.RecordCount
                    If PCount > 0 Then
                        If I_Frmrst.Fields("ProductStr").Value <> "" Then
                            G_PRODUCTSTR = I_Frmrst.Fields("ProductStr").Value
                            G_PRSDCOUNT = I_Frmrst.Fields("ProdCount").Value
                        End If
                    End If
                    I_Frmrst.Close()
                End If

                ' The first Parameter record supplies the caption text for Label6.
                I_Frmrst.Open("Select * From Parameter", P_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If I_Frmrst.Fields("ProductSelectionGrid").Value <> "" Then
                    .Label6.text = I_Frmrst.Fields("ProductSelectionGrid").Value
                End If
                I_Frmrst.Close()

                ' The grid is sized to the cached row count and fully selected, so assigning Clip
                ' spreads the tab- and carriage-return-delimited string across every cell.
                .MSHFlexGrid1.Rows = G_PRSDCOUNT
                .MSHFlexGrid1.Cols = 14
                .MSHFlexGrid1.FixedRows = 0
                .MSHFlexGrid1.FixedCols = 0

                .MSHFlexGrid1.Row = 0
                .MSHFlexGrid1.col = 0
                .MSHFlexGrid1.RowSel = .MSHFlexGrid1.Rows - 1
                .MSHFlexGrid1.ColSel = .MSHFlexGrid1.Cols - 1

                .MSHFlexGrid1.Clip = G_PRODUCTSTR

                '''to make the free line
                .MSHFlexGrid1.Rows = .MSHFlexGrid1.Rows + 1
                ' The appended empty row is moved to position 0 and made fixed, which turns it
                ' into the header row. For example, 250 loaded rows become rows 1 to 250 under one
                ' header.
                .MSHFlexGrid1.RowPosition(.MSHFlexGrid1.Rows - 1) = 0
                .MSHFlexGrid1.FixedRows = 1

                .MSHFlexGrid1.Row = 1
                .MSHFlexGrid1.col = P_FocusCol

                ' Widths are in twips. Columns 8 to 12 get width 1, which hides them while keeping
                ' the pack, rate and MRP values that the display mode reads. Alignment 1 is
                ' left-centred and 7 is right-centred.
                .MSHFlexGrid1.TextMatrix(0, 0) = "NO"
                .MSHFlexGrid1.ColWidth(0) = 1000
                .MSHFlexGrid1.ColAlignment(0) = 1
                .MSHFlexGrid1.ColAlignmentFixed(0) = 1

                .MSHFlexGrid1.TextMatrix(0, 1) = "PRODUCT NAME"
                .MSHFlexGrid1.ColWidth(1) = 3000
                .MSHFlexGrid1.ColAlignment(1) = 1
                .MSHFlexGrid1.ColAlignmentFixed(1) = 1

                .MSHFlexGrid1.TextMatrix(0, 2) = "PNO"
                .MSHFlexGrid1.ColWidth(2) = 1000
                .MSHFlexGrid1.ColAlignment(2) = 1
                .MSHFlexGrid1.ColAlignmentFixed(2) = 1

                .MSHFlexGrid1.TextMatrix(0, 3) = "PACKING"
                .MSHFlexGrid1.ColWidth(3) = 1000
                .MSHFlexGrid1.ColAlignment(3) = 7
                .MSHFlexGrid1.ColAlignmentFixed(3) = 1

                .MSHFlexGrid1.TextMatrix(0, 4) = "COMPANY"
                .MSHFlexGrid1.ColWidth(4) = 3000
                .MSHFlexGrid1.ColAlignment(4) = 1
                .MSHFlexGrid1.ColAlignmentFixed(4) = 1

                .MSHFlexGrid1.TextMatrix(0, 5) = "GROUP"
                .MSHFlexGrid1.ColWidth(5) = 1500
                .MSHFlexGrid1.ColAlignment(5) = 1
                .MSHFlexGrid1.ColAlignmentFixed(5) = 1

                .MSHFlexGrid1.TextMatrix(0, 6) = "P.TAX"
                .MSHFlexGrid1.ColWidth(6) = 1500
                .MSHFlexGrid1.ColAlignment(6) = 1
                .MSHFlexGrid1.ColAlignmentFixed(6) = 1

                .MSHFlexGrid1.TextMatrix(0, 7) = "S.TAX"
                .MSHFlexGrid1.ColWidth(7) = 1500
                .MSHFlexGrid1.ColAlignment(7) = 1
                .MSHFlexGrid1.ColAlignmentFixed(7) = 1

                .MSHFlexGrid1.TextMatrix(0, 8) = "PK1"
                .MSHFlexGrid1.ColWidth(8) = 1
                .MSHFlexGrid1.ColAlignment(8) = 1
                .MSHFlexGrid1.ColAlignmentFixed(8) = 1

                .MSHFlexGrid1.TextMatrix(0, 9) = "PK2"
                .MSHFlexGrid1.ColWidth(9) = 1
                .MSHFlexGrid1.ColAlignment(9) = 1
                .MSHFlexGrid1.ColAlignmentFixed(9) = 1


                .MSHFlexGrid1.TextMatrix(0, 10) = "PRATE"
                .MSHFlexGrid1.ColWidth(10) = 1
                .MSHFlexGrid1.ColAlignment(10) = 1
                .MSHFlexGrid1.ColAlignmentFixed(10) = 1

                .MSHFlexGrid1.TextMatrix(0, 11) = "SRATE"
                .MSHFlexGrid1.ColWidth(11) = 1
                .MSHFlexGrid1.ColAlignment(11) = 1
                .MSHFlexGrid1.ColAlignmentFixed(11) = 1

                .MSHFlexGrid1.TextMatrix(0, 12) = "MRP"
                .MSHFlexGrid1.ColWidth(12) = 1
                .MSHFlexGrid1.ColAlignment(12) = 1
                .MSHFlexGrid1.ColAlignmentFixed(12) = 1

                .MSHFlexGrid1.TextMatrix(0, 13) = "COMPOSITION"
                .MSHFlexGrid1.ColWidth(13) = 1500
                .MSHFlexGrid1.ColAlignment(13) = 7
                .MSHFlexGrid1.ColAlignmentFixed(13) = 1

                .MSHFlexGrid1.ColData(13) = "120"
                .MSHFlexGrid1.Row = 1
                .MSHFlexGrid1.col = 0
                ' Gives the first data cell the system window background colour before focus moves
                ' to the requested column.
                .MSHFlexGrid1.CellBackColor = &H80000005
                .MSHFlexGrid1.col = P_FocusCol
                .Label9.text = P_Tag
                .MSHFlexGrid1.LeftCol = 0
                .MSHFlexGrid1.Tag = p_Tag2

                If Val(G_CNSCOMPFLAG) > 0 Then
                    Dim I_Prodcompdetailrst As ADODB.Recordset
                    Dim Prevpno As Long
                    Dim CompName As String
                    Dim CurPno As Integer
                    Dim I_Row2 As Integer
                    Dim Iname As String

                    I_Prodcompdetailrst = New ADODB.Recordset
                    .MSHFlexGrid1.ColWidth(13) = 5000
                    .MSHFlexGrid1.ColAlignment(13) = 1
                    .MSHFlexGrid1.ColAlignmentFixed(13) = 1

                    G_Count = .MSHFlexGrid1.Rows - 1

                    For I_Row2 = 1 To G_Count
                        CurPno = .MSHFlexGrid1.TextMatrix(I_Row2, 0)
                        CompName = ""
                        I_Prodcompdetailrst.Open("Select [Comp].Compname As Compname From prodcompdetail INNER JOIN [Comp] On Prodcompdetail.Compno = [Comp].Compno Where Val(Prodcompdetail.Pno) = '" & CurPno & "' Order By [Comp].Compname", G_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockUnspecified)
                        While I_Prodcompdetailrst.EOF <> True
                            If CompName = "" Then
                                CompName = I_Prodcompdetailrst.Fields("Compname").Value
                            Else
                                CompName = CompName & ", " & I_Prodcompdetailrst.Fields("Compname").Value
                            End If
                            I_Prodcompdetailrst.MoveNext()
                        End While
                        I_Prodcompdetailrst.Close()
                        .MSHFlexGrid1.TextMatrix(I_Row2, 13) = CompName
                    Next

                End If

                ' -1 tells the caller that the grid was loaded and nothing was shown.
                Sk_ProdSelectionWindowUnv_Optional_1 = -1
            End If

            If P_Status > 0 Then
                ' Carries the last chosen name from P_KBox into the name box's tag. The search
                ' further down falls back to that tag when the box is empty.
                P_Nbox.Tag = P_KBox.Tag
                .Text1.Text = ""
                .Text2.Text = ""
                .Label1.text = LTrim(RTrim(P_Nbox.Text))

                .Label10.text = P_Qtype

                .Text1.Tag = P_Tbox.Tag

                ' GetWindowRect returns the name box's screen position in pixels. Each edge is
                ' converted to twips so it can be compared with the form size.
                Call GetWindowRect(P_Nbox.Handle.ToInt32, Posrect)

                R_Inst = (Posrect.Top * TwipsPerPixelY)
                C_Inst = (Posrect.Left * TwipsPerPixelX)
                L_Inst = (Posrect.bottom * TwipsPerPixelY)
                B_Inst = (Posrect.Right * TwipsPerPixelX)

                ' S_Col and I_Col are where the form's right and bottom edges would fall if its
                ' top-left sat at the box's top-left.
                S_Col = PixelsToTwipsX(.Width) + C_Inst
                I_Col = PixelsToTwipsY(.Height) + R_Inst

                ' If the form would run past the right screen edge, it is right-aligned with the
                ' box instead. For example, at 15 twips per pixel, a box whose left edge is at 900
                ' px and a 400 px wide form give 13500 + 6000 = 19500, which exceeds 15360 on a
                ' 1024 px screen, so the left edge becomes the box's right edge minus 6000.
                If S_Col > PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
                    C_Inst = (B_Inst) - (PixelsToTwipsX(.Width))
                End If

                ' In the same way, an overflow at the bottom moves the form up so that its bottom
                ' lines up with the box's bottom.
                If I_Col > PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
                    R_Inst = (L_Inst) - (PixelsToTwipsY(.Height))
                End If

                .Top = TwipsToPixelsY(R_Inst)
                .Left = TwipsToPixelsX(C_Inst)


                ' Scrolls horizontally only when the focus column is off screen.
                If .MSHFlexGrid1.ColIsVisible(P_FocusCol) = False Then .MSHFlexGrid1.LeftCol = P_FocusCol

                I_Row = .MSHFlexGrid1.Row

                ' Val turns blank hidden cells into 0, so the pack and rate fields always hold
                ' numbers.
                .Pack1.text = Val(.MSHFlexGrid1.TextMatrix(I_Row, 8))
                .Pack2.text = Val(.MSHFlexGrid1.TextMatrix(I_Row, 9))
                .PRATE.text = Val(.MSHFlexGrid1.TextMatrix(I_Row, 10))
                .SRATE.text = Val(.MSHFlexGrid1.TextMatrix(I_Row, 11))
                .MRP.text = Val(.MSHFlexGrid1.TextMatrix(I_Row, 12))
                .SCHEME.text = ""
                .EXCISE.text = ""
                .DISCOUNT.text = ""
                .PWEXCISE.text = ""
                ' The tax cells are copied as text, without Val.
                .PTAX.text = .MSHFlexGrid1.TextMatrix(I_Row, 6)
                .STAX.text = .MSHFlexGrid1.TextMatrix(I_Row, 7)

                ' Looks up current stock for the product number in column 0, using the two pack
                ' sizes and the query type stored in Label10. The results go to Label11 and
                ' Label3.
                Call Sk_ProdStockCurQtyForSelWndUnv(P_Frm, Val(.MSHFlexGrid1.TextMatrix(I_Row, 0)), Val(.Pack1.text), Val(.Pack2.text), .Label11, .Label3, Val(.Label10.text))
                ' Preselects the grid row matching the typed name, or the last chosen name when
                ' nothing has been typed.
                If LTrim(RTrim(P_Nbox.Text)) = "" Then
                    Call SK_Resetgridtext(.MSHFlexGrid1, LTrim(RTrim(P_Nbox.Tag)), 0, 0)
                Else
                    Call SK_Resetgridtext(.MSHFlexGrid1, LTrim(RTrim(P_Nbox.Text)), 0, 0)
                End If

                ' Label1 only held the search text, so it is cleared before the form is shown.
                .Label1.text = ""
                .Frame1.Visible = True
                ' The form is modal. Text1 and Text2 hold the user's entry and its outcome once
                ' the form closes.
                .ShowDialog()

                E_row = .MSHFlexGrid1.Row

                ' When Text2 evaluates to 0 and a positive amount is in Text1, the caller's boxes
                ' get the amount and the product name, and focus moves to P_Sbox. When Text2
                ' evaluates to 10, the same values are written but focus goes to P_Fbox, which is
                ' made a tab stop first. In any other case the box texts stay unchanged.
                If Val(.Text2.Text) = 0 And Val(.Text1.Text) > 0 Then
                    P_Tbox.Text = .Text1.Text
                    P_Nbox.Text = .MSHFlexGrid1.TextMatrix(E_row, 1)
                    P_Sbox.Focus()
                ElseIf Val(.Text2.Text) = "10" And Val(.Text1.Text) > 0 Then
                    P_Fbox.TabStop = True
                    P_Tbox.Text = .Text1.Text
                    P_Nbox.Text = .MSHFlexGrid1.TextMatrix(E_row, 1)
                    P_Fbox.Focus()
                End If

                ' The tags are updated from the final row even when nothing was committed, so the
                ' next opening preselects that product.
                P_Nbox.Tag = .MSHFlexGrid1.TextMatrix(E_row, 1)
                P_KBox.Tag = .MSHFlexGrid1.TextMatrix(E_row, 1)
                P_Tbox.Tag = .Text1.Tag

                ' Returns the numeric outcome from Text2 so the caller can tell how the window was
                ' closed.
                Sk_ProdSelectionWindowUnv_Optional_1 = Val(.Text2.Text)
            End If

            ' Writes the loaded row count back through the ByRef P_Status, which switches the
            ' caller's next call to display mode.
            If P_Status = 0 Then
                P_Status = G_PRSDCOUNT
            End If
        End With
    End Function

End Module
