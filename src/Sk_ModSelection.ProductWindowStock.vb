' Shows a product's current stock and latest batch rates on a product selection window, and moves
' a sorted product grid to the row matching text typed into a label. The stock routine runs one
' aggregate query over the Stock table through the shared connection G_Con. It writes rates into
' text boxes on the form that owns the first label, and writes the quantity and batch count into
' the two labels. Both grid routines sort the grid, find the first row whose cell in the current
' column starts with the typed text, and tick the check box when that row is the only match.
#Region "Imports"
Imports ADODB
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Math
Imports VB = Microsoft.VisualBasic

#End Region

Partial Module Sk_ModSelection

    ''' <summary>
    ''' P_Qtype above zero reports stock as strips plus loose tablets, folding whole packs of P_Pk1
    ''' times P_Pk2 tablets into strips. Any other value reports a single summed Quantity.
    ''' </summary>
    Function Sk_ProdStockCurQtyForSelWnd(ByRef P_No As Object, ByRef P_Pk1 As Object, ByRef P_Pk2 As Object, ByRef P_Lbl1 As Label, ByRef P_Lbl2 As Label, ByRef P_Qtype As Integer)
        ' Any failing step is skipped rather than raised, so a missing product or a missing
        ' control can leave boxes and labels with their earlier text.
        On Error Resume Next
        Dim P_PackQty As Integer, p_NewStock As Double, P_Sname As String
        Dim P_Pk As Integer, P_Cur1 As String, P_Cur2 As String, P_Rcd As ADODB.Recordset, P_Form As Object
        ' The price boxes below are set on the open selection form. Only P_Lbl1 and
        ' P_Lbl2 belong to the caller.
        P_Form = P_Lbl1.FindForm()
        With P_Form
            P_Rcd = New ADODB.Recordset
            If P_Qtype > 0 Then
                ' All batches of the product collapse into one row: counts and sums span every
                ' batch, while last() takes the rates from one row only. The product number is
                ' matched through Val on Pno1, and quotes in P_No are doubled before being put in
                ' the literal.
                P_Rcd.Open("Select Count(Stock.Batchno) As Nbatch,last(stock.mrp) As Mrp, last(stock.salerate) As SRate, last(stock.purchaserate) As PRate, last(stock.scheme) As Scheme, last(stock.discount) As Discount, last(stock.excise) As Excise, last(stock.PRATEWEXCISE) As PWexcise,Sum(Stock.QuantityStrip) As QtyS,Sum(Stock.QuantityTAb) As QtyT From Stock Where Val(Stock.Pno1) = '" & Replace(P_No & "", "'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If Not IsDBNull(P_Rcd.Fields("QtyS").Value) Then
                    P_Cur2 = Format(P_Rcd.Fields("QtyS").Value, "########0")
                Else
                    P_Cur2 = "0"
                End If
                If Not IsDBNull(P_Rcd.Fields("QtyT").Value) Then
                    P_Cur1 = Format(P_Rcd.Fields("QtyT").Value, "########0")
                Else
                    P_Cur1 = "0"
                End If
                ' Each rate box is written only when its value is not empty. Otherwise it keeps
                ' whatever the form already showed.
                If P_Rcd.Fields("mrp").Value <> "" Then
                    .MRP.text = Format(P_Rcd.Fields("mrp").Value, "########0.00")
                End If

                If P_Rcd.Fields("Srate").Value <> "" Then
                    .SRATE.text = Format(P_Rcd.Fields("Srate").Value, "########0.00")
                End If

                If P_Rcd.Fields("PRate").Value <> "" Then
                    .PRATE.text = Format(P_Rcd.Fields("PRate").Value, "########0.00")
                End If

                If P_Rcd.Fields("Scheme").Value <> "" Then
                    .SCHEME.text = P_Rcd.Fields("Scheme").Value
                End If

                If P_Rcd.Fields("discount").Value <> "" Then
                    .DISCOUNT.text = Format(P_Rcd.Fields("discount").Value, "########0.00")
                End If

                ' In this branch excise and the excise-inclusive rate are shown only when excise
                ' is positive. The other branch writes them whenever they are not empty.
                If P_Rcd.Fields("Excise").Value > 0 Then
                    .PWEXCISE.text = Format(P_Rcd.Fields("PWexcise").Value, "########0.00")
                    .EXCISE.text = Format(P_Rcd.Fields("Excise").Value, "########0.00")
                End If

                ' P_Pk carries the batch count through to the second label after the recordset is
                ' closed.
                If P_Rcd.Fields("Nbatch").Value <> "" Then
                    P_Pk = P_Rcd.Fields("Nbatch").Value
                Else
                    P_Pk = 0
                End If


                P_Rcd.Close()
                ' Example: 25 tablets with P_Pk1 = 2 and P_Pk2 = 10 give a pack of 20. Fix(25 /
                ' 20) = 1 strip is added and 25 Mod 20 = 5 tablets remain. Fewer tablets than a
                ' pack, or a pack size of zero, leave both counts unchanged.
                P_PackQty = Val(P_Pk1) * Val(P_Pk2)
                If Val(P_Cur1) >= Val(P_PackQty) Then
                    If Val(P_PackQty) > 0 Then
                        p_NewStock = Val(P_Cur1) / Val(P_PackQty)
                        p_NewStock = Fix(Val(p_NewStock))
                        P_Cur2 = Val(P_Cur2) + Val(p_NewStock)
                        P_Cur1 = Val(P_Cur1) Mod Val(P_PackQty)
                        P_Cur1 = Fix(Val(P_Cur1))
                    End If
                End If
                ' The second section of the format shows negative counts in braces, for example -3
                ' becomes {3}.
                P_Cur2 = VB6.Format(Val(P_Cur2), "########0;{########0}")
                P_Cur1 = VB6.Format(Val(P_Cur1), "########0;{########0}")
                ' The dash and tablet count appear only when there is a loose remainder, giving
                ' "Cur Qty: 13-5" or just "Cur Qty: 13".
                If Val(P_Cur1) > 0 Then P_Lbl1.Text = "Cur Qty: " & P_Cur2 & "-" & P_Cur1 Else P_Lbl1.Text = "Cur Qty: " & P_Cur2

            Else
                P_Rcd.Open("Select Count(Stock.Batchno) As Nbatch,last(stock.mrp) As Mrp, last(stock.salerate) As SRate, last(stock.purchaserate) As PRate, last(stock.scheme) As Scheme, last(stock.discount) As Discount, last(stock.excise) As Excise, last(stock.PRATEWEXCISE) As PWexcise,Sum(Stock.Quantity) As Qty From Stock Where Val(Stock.Pno1) = '" & Replace(P_No & "", "'", "''") & "'", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

                ' A null sum, which occurs when the product has no stock rows, shows as "0.00",
                ' while real sums are shown without decimals.
                If Not IsDBNull(P_Rcd.Fields("Qty").Value) Then
                    P_Sname = Format(P_Rcd.Fields("Qty").Value, "########0")
                Else
                    P_Sname = "0.00"
                End If


                If P_Rcd.Fields("mrp").Value <> "" Then
                    .MRP.text = Format(P_Rcd.Fields("mrp").Value, "########0.00")
                End If

                If P_Rcd.Fields("Srate").Value <> "" Then
                    .SRATE.text = Format(P_Rcd.Fields("Srate").Value, "########0.00")
                End If

                If P_Rcd.Fields("PRate").Value <> "" Then
                    .PRATE.text = Format(P_Rcd.Fields("PRate").Value, "########0.00")
                End If

                If P_Rcd.Fields("Scheme").Value <> "" Then
                    .SCHEME.text = P_Rcd.Fields("Scheme").Value
                End If

                If P_Rcd.Fields("discount").Value <> "" Then
                    .DISCOUNT.text = Format(P_Rcd.Fields("discount").Value, "########0.00")
                End If

                If P_Rcd.Fields("PWexcise").Value <> "" Then
                    .PWEXCISE.text = Format(P_Rcd.Fields("PWexcise").Value, "########0.00")
                End If

                If P_Rcd.Fields("Excise").Value <> "" Then
                    .EXCISE.text = Format(P_Rcd.Fields("Excise").Value, "########0.00")
                End If


                If P_Rcd.Fields("Nbatch").Value <> "" Then
                    P_Pk = P_Rcd.Fields("Nbatch").Value
                Else
                    P_Pk = 0
                End If


                P_Rcd.Close()
                P_Lbl1.Text = "Cur Qty: " & P_Sname
            End If
            ' Both branches report the batch count the same way; with no batches Val gives 0.
            P_Lbl2.Text = "No. of Batch In Stock: " & Val(P_Pk)
        End With
        P_Form = Nothing
    End Function

    ''' <summary>
    ''' Incremental search: P_Lbl holds the typed text, P_Tgt is searched in its current column, and
    ''' P_Chk is ticked when exactly one row matches.
    ''' </summary>
    Function SK_ResetProdSelGridtext(ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As Label, ByRef P_Chk As CheckBox)
        On Error Resume Next

        Dim K As Integer, Kh As Integer, p_TLbl As String, p_TBdyLbl As String, p_TLen As Integer
        Dim p_Tstr As String, p_TBodystr As String, p_Bodystr As Object, p_Len As String
        Dim cnt As Object, p_LblStmt As String, p_TLblStmt As String, p_BodyStmt As String, Pcs As String
        Dim P_Wd As Integer, P_Ht As Integer, CurI As Integer, I1 As Integer, I2 As Integer, cnt1 As Integer, cnt2 As Integer
        p_LblStmt = P_Lbl.Text
        ' Blank text takes the Else branch, which resets the grid to its first row.
        If LTrim(RTrim(p_LblStmt)) <> "" Then
            ' The previously highlighted cell gets the reset colour before the selection moves.
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            cnt1 = 0
            cnt2 = 0
            ' Sorting ascending first means the matched row is the first in sort order that starts
            ' with the typed text.
            P_Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            P_Tgt.Refresh()
            I2 = P_Tgt.Rows
            CurI = P_Tgt.Col

            ' Rows start at 1, skipping the header row.
            For I1 = 1 To I2 - 1
                p_TLen = Len(Trim(p_LblStmt))
                p_Bodystr = P_Tgt.get_TextMatrix(I1, CurI)
                p_BodyStmt = LTrim(RTrim(p_LblStmt))
                ' A prefix match, case-insensitive: "PAR" matches a cell "Para 500".
                p_TBodystr = Left(p_Bodystr, p_TLen)

                If UCase(p_BodyStmt) = UCase(p_TBodystr) Then
                    P_Tgt.TopRow = I1
                    P_Tgt.Row = I1
                    P_Tgt.Col = CurI
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
                    cnt1 = 5
                    ' Scans every later row for a second prefix match. Any second match means the
                    ' search is still ambiguous.
                    For Kh = I1 + 1 To I2 - 1
                        p_TLen = Len(Trim(p_LblStmt))
                        p_Bodystr = P_Tgt.get_TextMatrix(Kh, CurI)
                        p_BodyStmt = LTrim(RTrim(p_LblStmt))
                        p_TBodystr = Left(p_Bodystr, p_TLen)
                        If UCase(p_BodyStmt) = UCase(p_TBodystr) Then
                            cnt2 = 5
                            Exit For
                        End If
                    Next Kh

                    ' For a unique match, the label is replaced by the full cell text and the box
                    ' is ticked. For example, "PARAC" becomes "PARACIP" when no other row starts
                    ' with "PARAC".
                    If Val(cnt2) = 0 Then
                        P_Chk.CheckState = System.Windows.Forms.CheckState.Checked
                        p_TLblStmt = P_Tgt.get_TextMatrix(I1, CurI)
                        P_Lbl.Text = p_TLblStmt
                    End If
                    Exit For
                End If
            Next I1

            ' No row matched, so the last character is removed and the rest uppercased, undoing
            ' the keystroke that broke the match. The cell under the current selection is
            ' highlighted again.
            If Val(cnt1) = 0 Then
                p_TLen = Len(Trim(P_Lbl.Text))
                If p_TLen > 0 Then
                    P_Lbl.Text = Left(P_Lbl.Text, p_TLen - 1)
                    P_Lbl.Text = UCase(P_Lbl.Text)
                End If
                P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
            End If
        Else
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            ' Clearing the sort and then sorting ascending again re-sorts the grid before it
            ' returns to row 1.
            P_Tgt.Sort = 0
            P_Tgt.Refresh()
            P_Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            P_Tgt.Refresh()
            P_Tgt.TopRow = 1
            P_Tgt.Row = 1
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
        End If
    End Function

    ''' <summary>
    ''' Same search as the routine above, but it tests uniqueness only against the next row. It
    ''' relies on the ascending sort placing rows with the same prefix next to each other.
    ''' </summary>
    Function SK_ResetProdSelGridtext_1(ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As Label, ByRef P_Chk As CheckBox)
        On Error Resume Next

        Dim K As Integer, Kh As Integer, p_TLbl As Integer, p_TBdyLbl As Integer, p_TLen As Integer
        Dim p_Tstr As String, p_TBodystr As String, p_Bodystr As Object, p_Len As String
        Dim cnt As Object, p_LblStmt As String, p_BdyLbl As String, p_TBodyStmt As String, Pcs As String
        Dim P_Wd As Integer, P_Ht As Integer, CurI As Integer, I1 As Integer, I2 As Integer, cnt1 As Integer
        p_LblStmt = P_Lbl.Text
        If LTrim(RTrim(p_LblStmt)) <> "" Then
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            cnt1 = 0
            P_Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            P_Tgt.Refresh()
            I2 = P_Tgt.Rows
            CurI = P_Tgt.Col

            For K = 1 To I2 - 1
                p_TLen = Len(Trim(p_LblStmt))
                p_Bodystr = P_Tgt.get_TextMatrix(K, CurI)
                p_TBodystr = LTrim(RTrim(p_LblStmt))
                p_Tstr = Left(p_Bodystr, p_TLen)
                ' For every row but the last, the next row's prefix is taken for comparison with
                ' the typed text.
                If K < P_Tgt.Rows - 1 Then
                    p_TBdyLbl = Len(Trim(p_LblStmt))
                    p_Bodystr = P_Tgt.get_TextMatrix(K + 1, CurI)
                    p_BdyLbl = LTrim(RTrim(p_LblStmt))
                    p_TBodyStmt = Left(p_Bodystr, p_TBdyLbl)
                Else
                    ' On the last row, p_TLbl is never assigned, so it converts to "0", which
                    ' never equals "A". A match on the last row is therefore always treated as
                    ' unique.
                    p_BdyLbl = p_TLbl
                    p_TBodyStmt = "A"
                End If


                If UCase(p_TBodystr) = UCase(p_Tstr) Then
                    P_Tgt.TopRow = K
                    P_Tgt.Row = K
                    P_Tgt.Col = CurI
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
                    cnt1 = 5
                    ' The match is unique when the next row does not start with the same text. In
                    ' that case the box is ticked and the label takes the full cell text.
                    If UCase(p_BdyLbl) <> UCase(p_TBodyStmt) Then
                        P_Chk.CheckState = System.Windows.Forms.CheckState.Checked
                        P_Lbl.Text = P_Tgt.get_TextMatrix(K, CurI)
                    End If
                    Exit For
                End If
            Next

            ' As in the routine above, a failed search drops the last typed character and
            ' uppercases the rest.
            If Val(cnt1) = 0 Then
                p_TLen = Len(Trim(P_Lbl.Text))
                If p_TLen > 0 Then
                    P_Lbl.Text = Left(P_Lbl.Text, p_TLen - 1)
                    P_Lbl.Text = UCase(P_Lbl.Text)
                End If
                P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
            End If
        Else
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            P_Tgt.Sort = 0
            P_Tgt.Refresh()
            P_Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            P_Tgt.Refresh()
            P_Tgt.TopRow = 1
            P_Tgt.Row = 1
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
        End If
    End Function

End Module
