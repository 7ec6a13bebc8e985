Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module Sk_ModSelection

    ''' <summary>
    ''' Sequential layout keeps the four 32-bit integer fields in their declared order, which
    ''' matches the left, top, right, bottom rectangle layout that native Windows calls expect.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim bottom As Integer
    End Structure

    ''' <summary>
    ''' Looks up a comma-separated list of text values in P_Tbl by the P_Strfield column and returns
    ''' the matching P_Intfield values joined by commas. For example, "A,B" becomes the list
    ''' 'A','B', and rows (A,3) and (B,7) give "3,7". Output follows recordset order, not input
    ''' order, and values with no match are dropped. When the source control's text is blank the
    ''' result is an empty string.
    ''' </summary>
    Function SK_MultiStrvalidateForOthers(ByRef ValueToValidate As String, ByRef P_Intfield As Object, ByRef P_Strfield As Object, ByRef P_Tbl As Object, ByRef ConS As ADODB.Connection) As String
        ' Any failing statement is skipped and execution continues, so a bad table or field name
        ' shows up only as an empty or partial result, never as an exception.
        On Error Resume Next
        Dim Rcds As New ADODB.Recordset
        Dim rslt As String
        Dim RsltINT As String
        Dim RsltSTR As String
        Dim cnt As Integer
        Dim arr
        Dim i As Integer
        Dim StrTmp As String
        Dim SrcCtrl As Object

        If Not LTrim(RTrim(SrcCtrl.Text)) = "" Then
            rslt = False
            ' A limit of -1 keeps every piece, including empty ones between doubled commas. Pieces
            ' are not trimmed, so "A, B" looks up " B" with its leading space.
            arr = Split(ValueToValidate, ",", -1)
            For i = LBound(arr) To UBound(arr)
                If StrTmp = "" Then
                    ' Each item is quoted and any embedded single quote is doubled, so O'Neil
                    ' becomes 'O''Neil'. The field and table names are concatenated into the SQL
                    ' exactly as given.
                    StrTmp = "'" & Replace(arr(i), "'", "''") & "'"
                Else
                    StrTmp = StrTmp & ",'" & Replace(arr(i), "'", "''") & "'"
                End If
            Next
            ' A static cursor is opened so that RecordCount returns a real count. The string
            ' column is selected first and the integer column second, and the loop below reads
            ' them by index in that order.
            Rcds.Open("Select " & P_Strfield & " , " & P_Intfield & " From " & P_Tbl & " Where " & P_Strfield & " In (" & StrTmp & ")", ConS, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            cnt = Rcds.RecordCount
            If cnt > 0 Then

                ' Both lists grow in step, one entry per row, but only the integer list is
                ' returned.
                Do While Not Rcds.EOF
                    If RsltSTR = "" Then
                        RsltSTR = Rcds.Fields(0).Value
                    Else
                        RsltSTR = RsltSTR & "," & Rcds.Fields(0).Value
                    End If
                    If RsltINT = "" Then
                        RsltINT = Rcds.Fields(1).Value
                    Else
                        RsltINT = RsltINT & "," & Rcds.Fields(1).Value
                    End If
                    Rcds.MoveNext()
                Loop
                rslt = RsltINT
            Else
                Rcds.Close()
            End If
        Else
            rslt = ""
        End If
        Return rslt
    End Function
    ''' <summary>
    ''' Filters the grid on the label's text within whichever column is current when called. Rows
    ''' whose cell contains the text stay visible and all others are collapsed to zero height. The
    ''' first match is scrolled to the top and painted green. An empty label makes every row visible
    ''' again and highlights row 1.
    ''' </summary>
    Function asSearchAnyWhere(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As System.Windows.Forms.Label)
        On Error Resume Next
        Dim i As Integer, J As Integer
        Dim FillColor As Integer
        Dim txt As String, strLineItm As String
        Dim firstMatchedRow As Short
        txt = P_Lbl.Text
        If txt <> "" Then
            J = Tgt.Rows
            ' FillColor holds the current column index, not a colour. The search runs over that
            ' column only.
            FillColor = Tgt.Col

            ' The loop starts at 1 so the fixed header row 0 is never tested or hidden.
            For i = 1 To Tgt.Rows - 1
                strLineItm = Tgt.get_TextMatrix(i, FillColor)
                ' CellBackColor acts on the current Row/Col cell, not on row i, so this repeatedly
                ' resets the same current cell to white.
                Tgt.CellBackColor = Color.White
                ' InStr is called without a compare argument, so case sensitivity follows the
                ' module's Option Compare setting.
                If InStr(strLineItm, txt) > 0 Then

                    ' Row heights are in twips. A height of 277 shows a normal row and 0 hides it
                    ' without deleting any data.
                    Tgt.set_RowHeight(i, 277)
                    ' Because row 0 is never scanned, a value of 0 here can mean that nothing has
                    ' matched yet.
                    If firstMatchedRow = 0 Then
                        firstMatchedRow = i
                    End If

                Else
                    Tgt.set_RowHeight(i, 0)
                End If
            Next i

            ' Moving Row/Col to the first match and setting TopRow scrolls that row into view
            ' before it is painted green.
            If firstMatchedRow > 0 Then
                Tgt.Row = firstMatchedRow
                Tgt.Col = FillColor
                Tgt.CellBackColor = Color.White
                Tgt.TopRow = firstMatchedRow
                Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0))
            End If
        Else

            ' With an empty search text, every data row is restored to the visible height.
            For i = 1 To Tgt.Rows - 1
                Tgt.set_RowHeight(i, 277)
                Tgt.CellBackColor = Color.White
            Next i
            Tgt.Col = Tgt.Col
            Tgt.Row = 1
            Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0))
        End If


    End Function
    ''' <summary>
    ''' Handles F2 in a multi-select product grid and does nothing for other keys. With no modifier,
    ''' it builds a criterion from the current cell, reloads the grid with the matching products,
    ''' restores the saved headings, widths and alignments, and returns the criterion. In
    ''' composition mode the criterion gets a "::120" or "::0" suffix. With Alt, it rebuilds the
    ''' full product list and returns an empty string. A ColData value of "120" marks the
    ''' composition column, and the marker on column 13 turns composition mode on.
    ''' </summary>
    Function Sk_ResetSelectionWndUnv_MultiSel(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)
        On Error Resume Next

        Dim i As Integer
        Dim tmpStr, OrginalQry, JoinForRemain As String
        Dim J As Integer
        Dim ColCap As String
        Dim ShowSelectedRec As String
        Dim StrQry As Object
        Dim ColNo As Integer
        Dim RowNo As Integer
        Dim tGrid_FixCols As Integer
        Dim CompMode As Integer
        Dim RelSno As Integer
        Dim Origval As String
        Dim SelForm As Object
        Dim ColSaveHeadings() As Object, ColSaveWidth() As Object, ColAlignmnt() As Object, ColAlignFixed() As Object
        Dim Rgs_Set As New ADODB.Recordset

        If KeyCode = Keys.F2 Then
            CompMode = 0
            ' CInt of non-numeric cell text raises an error that On Error Resume Next skips, which
            ' leaves RelSno at 0.
            RelSno = CInt(P_Tgt.Text)
            ColNo = P_Tgt.Col
            Origval = CStr(P_Tgt.Tag)
            ' tGrid_FixCols is the total column count. It sizes the save arrays below to hold
            ' indices 0 through Cols.
            tGrid_FixCols = P_Tgt.Cols
            CompMode = 0

            StrQry = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"

            '==================== Prepare the query string
            Origval = "SELECT product.Pno1, product.pname , product.Pno AS PNO, Format(Sum(Stock.Quantity),'########0;{########0}') AS [CURR QTY], Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING, party.pname AS COMPANY, product.groupname AS [GROUP] FROM (product LEFT JOIN party ON product.company = party.pcode) LEFT JOIN stock ON product.Pno1 = stock.pno1 Where Val(Product.Pno1) Not In (" & StrQry & ") GROUP BY product.Pno1, product.pname, product.Pno, Product.pack1 ,Product.Pack2, party.pname, product.groupname order by product.pname"

            ' The packing text is built for the alias a. For example, pack1 = 10 and pack2 = 15
            ' give "10 X 15"; the trims strip the leading space that Str adds to positive numbers.
            Dim part2 As String = "LTrim(RTrim(Str(a.Pack1))) +' X ' + LTrim(RTrim(Str(a.Pack2))) AS PACKING"
            ' Shift is the VB6 modifier mask: 0 means no modifier key is held.
            If Shift = 0 Then
                If Not LTrim(RTrim(Origval)) = "" Then
                    ' A "120" marker on column 13 means the composition column is active, so
                    ' CompMode 5 makes the return value carry a suffix.
                    If P_Tgt.get_ColData(13) = "120" Then
                        CompMode = 5
                    End If

                    ' The composition column filters on component names. Otherwise the column
                    ' index picks the SQL expression: 2 product code, 3 name, 4 Pno, 6 packing, 7
                    ' company, 8 group. Any other column leaves ColCap empty.
                    If P_Tgt.get_ColData(ColNo) = "120" Then
                        ColCap = "[Comp].[Compname]"
                    Else
                        If P_Tgt.Col = 2 Then ColCap = "a.Pno1"
                        If P_Tgt.Col = 3 Then ColCap = "product.pname"
                        If P_Tgt.Col = 4 Then ColCap = "product.Pno"
                        If P_Tgt.Col = 6 Then ColCap = "Ltrim(Rtrim(Str(product.pack1))) + ' X ' + Ltrim(Rtrim(Str(product.Pack2)))"
                        If P_Tgt.Col = 7 Then ColCap = "party.Pname"
                        If P_Tgt.Col = 8 Then ColCap = "product.[groupname]"

                    End If

                    ' The criterion comes back from Sk_GetSelectionCreteria for the chosen column
                    ' expression and the current cell's number. It is pasted verbatim into a WHERE
                    ' clause, and a blank result leaves the grid untouched.
                    ShowSelectedRec = Sk_GetSelectionCreteria(ColCap, RelSno)
                    If Not LTrim(RTrim(ShowSelectedRec)) = "" Then
                        ReDim ColSaveHeadings(tGrid_FixCols), ColSaveWidth(tGrid_FixCols), ColAlignmnt(tGrid_FixCols), ColAlignFixed(tGrid_FixCols) ' This will save us the column width and alignment settings.
                        For i = 0 To P_Tgt.Cols - 1 ' Save the various column headings and widths for restoring them later
                            ColSaveHeadings(i) = P_Tgt.get_TextMatrix(0, i)
                            ColSaveWidth(i) = P_Tgt.get_ColWidth(i)
                            ColAlignmnt(i) = P_Tgt.get_ColAlignment(i)
                            ColAlignFixed(i) = P_Tgt.get_ColAlignmentFixed(i)
                        Next i

                        ' Clear wipes headings as well as data, which is why they were saved
                        ' first. The grid then keeps one header row and two non-scrolling columns.
                        P_Tgt.Clear()
                        P_Tgt.Rows = 2
                        P_Tgt.FixedRows = 1
                        P_Tgt.FixedCols = 2 'NON SCROLLABLE
                        If P_Tgt.get_ColData(ColNo) = "120" Then


                            StrQry = "Select Count(ProdCompdetail.Compno)  From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno  Where ProdCompdetail.Pno = Product.Pno1 Having " & ShowSelectedRec & ""
                            JoinForRemain = "COMPOSITION > 0 "
                            ' This query uses the aliases a, b and u, so the criterion must refer
                            ' to those aliases. JoinForRemain is applied afterwards as a recordset
                            ' Filter.
                            OrginalQry = "SELECT a.Pno1,a.pname,a.Pno," & part2 & ",b.pname as companyname,a.groupname, u.unitname,a.purchasetax as Ptax,a.saletax as Stax,a.noofcase  FROM ((product as a left join party as b on a.company =b.pcode)   left join unit as u on a.unit=u.unitno)  Where " & ShowSelectedRec & "  order by a.pname"
                        Else
                            StrQry = "Select Count(ProdCompdetail.Compno)  From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno  Where ProdCompdetail.Pno = Product.Pno1"
                            If InStr(ShowSelectedRec, "a.noofcase") > 0 Then
                                ' When the criterion mentions a.noofcase, a copy is made with that
                                ' column turned into text and with null mapped to 0.
                                JoinForRemain = Replace(ShowSelectedRec, "a.noofcase", "ltrim(rtrim(str(iif(a.noofcase=null,0,a.noofcase))))")
                            Else
                                JoinForRemain = ShowSelectedRec
                            End If
                            ' The criterion sits in the WHERE clause before GROUP BY, so it can
                            ' only test ungrouped product, party or stock columns. The quantity
                            ' format shows negatives in braces, so -5 displays as {5}.
                            OrginalQry = "SELECT product.Pno1, product.pname , product.Pno AS PNO, Format(Sum(Stock.Quantity),'########0;{########0}') AS [CURR QTY], Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING, party.pname AS COMPANY, product.groupname AS [GROUP] FROM (product LEFT JOIN party ON product.company = party.pcode) LEFT JOIN stock ON product.Pno1 = stock.pno1 Where " & ShowSelectedRec & " GROUP BY product.Pno1, product.pname, product.Pno, Product.pack1 ,Product.Pack2, party.pname, product.groupname order by product.pname " ' Returning the list to the basic state
                        End If

                        Rgs_Set.Open(OrginalQry, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                        If P_Tgt.get_ColData(ColNo) = "120" Then
                            ' The Filter is applied client-side to the opened recordset and is
                            ' used only for the composition column.
                            Rgs_Set.Filter = JoinForRemain
                        End If

                        ' The recordset is bound only when it has rows. With no rows, the grid
                        ' stays cleared with its single blank data row.
                        If Not Rgs_Set.EOF Then
                            P_Tgt.Recordset = Rgs_Set ' The exported recordset gets applied here
                            J = 5
                        End If
                        Rgs_Set.Close()
                        ' flexFillRepeat makes the following cell-property assignments cover the
                        ' whole Row..RowSel by Col..ColSel range. Here that means column 0 of
                        ' every data row receives the picture and the fixed back colour.
                        P_Tgt.FillStyle = MSHierarchicalFlexGridLib.FillStyleSettings.flexFillRepeat
                        P_Tgt.Row = 1
                        P_Tgt.Col = 0
                        P_Tgt.RowSel = P_Tgt.Rows - 1
                        P_Tgt.ColSel = 0
                        P_Tgt.CellPicture = SelForm.Image1.Picture
                        P_Tgt.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                        P_Tgt.CellBackColor = P_Tgt.BackColorFixed


                        ' Column 1 of every data row is set to 0 as a per-row flag, and later this
                        ' column is narrowed to width 1.
                        P_Tgt.Row = 1
                        P_Tgt.Col = 1
                        P_Tgt.RowSel = P_Tgt.Rows - 1
                        P_Tgt.ColSel = 1
                        P_Tgt.Text = 0 ' Make all fields of col1 as YES

                        ' Switching back to flexFillSingle makes later cell assignments touch only
                        ' the current cell.
                        P_Tgt.Row = 1
                        P_Tgt.Col = 2
                        P_Tgt.FillStyle = MSHierarchicalFlexGridLib.FillStyleSettings.flexFillSingle
                        P_Tgt.set_ColWidth(0, 300) ' .Set_ColWidth does not handle the fixed columns.
                        P_Tgt.set_ColAlignmentFixed(0, MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                        P_Tgt.set_ColAlignment(0, MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                        P_Tgt.set_ColWidth(1, 1)
                        ' This loop reapplies the saved heading, width and alignment for every
                        ' column, including columns 0 and 1, after the settings just made above.
                        For i = 0 To P_Tgt.Cols - 1
                            P_Tgt.set_TextMatrix(0, i, ColSaveHeadings(i))
                            P_Tgt.set_ColWidth(i, ColSaveWidth(i))
                            P_Tgt.set_ColAlignment(i, ColAlignmnt(i))
                            P_Tgt.set_ColAlignmentFixed(i, ColAlignFixed(i))
                        Next
                        ' Outside composition mode the plain criterion is returned and the query
                        ' text is kept in Tag.
                        If CompMode = 0 Then
                            Sk_ResetSelectionWndUnv_MultiSel = ShowSelectedRec
                            P_Tgt.Tag = OrginalQry
                        Else

                            ' When the current column is the composition column, column 13 is
                            ' widened and filled row by row. The component names for each row's
                            ' product number, read from column 0, are joined with ", ", for
                            ' example "Calcium, Zinc".
                            If P_Tgt.get_ColData(ColNo) = "120" Then
                                Dim rgs_SET2 As New ADODB.Recordset
                                P_Tgt.set_ColWidth(13, 5000)
                                P_Tgt.set_ColAlignment(13, MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                                P_Tgt.set_ColAlignmentFixed(13, MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignLeftCenter)
                                For i = 1 To P_Tgt.Rows - 1
                                    RelSno = CInt(P_Tgt.get_TextMatrix(i, 0))
                                    tmpStr = ""
                                    ' One query runs per grid row, comparing Val of the detail
                                    ' product number with the row's number.
                                    rgs_SET2.Open("Select [Comp].[Compname] As [Compname] From prodcompdetail INNER JOIN [Comp] On Prodcompdetail.[Compno] = [Comp].[Compno] Where Val(Prodcompdetail.Pno) = '" & RelSno & "' Order By [Comp].[Compname]", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                                    Do While Not rgs_SET2.EOF
                                        If tmpStr = "" Then
                                            tmpStr = rgs_SET2.Fields("Compname").Value
                                        Else
                                            tmpStr = tmpStr & ", " & rgs_SET2.Fields("Compname").Value
                                        End If
                                        rgs_SET2.MoveNext()
                                    Loop
                                    rgs_SET2.Close()
                                    P_Tgt.set_TextMatrix(i, 13, tmpStr)
                                Next i
                                ' The suffix separates a composition-column filter ("::120") from
                                ' a filter on another column ("::0").
                                Sk_ResetSelectionWndUnv_MultiSel = ShowSelectedRec & "::120"
                                ' Column 13 keeps its "120" marker in both branches, so
                                ' composition mode persists into the next F2.
                                P_Tgt.set_ColData(13, 120)
                            Else
                                Sk_ResetSelectionWndUnv_MultiSel = ShowSelectedRec & "::0"
                                P_Tgt.set_ColData(13, 120)
                            End If
                        End If
                        ' The markers are reset on columns 2 to 12 only, so column 13's
                        ' composition marker survives.
                        For i = 2 To P_Tgt.Cols - 1
                            If i < 13 Then
                                P_Tgt.set_ColData(i, 0)
                            End If
                        Next i

                        ' The focus returns to the column where F2 was pressed, with row 1
                        ' highlighted.
                        P_Tgt.Col = ColNo
                        P_Tgt.Row = 1
                        P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0))
                        P_Tgt.Focus()
                    End If

                End If
            Else

                ' A Shift value of 4 is the Alt bit of the VB6 modifier mask.
                If Shift = 4 Then
                    ' When the global flag is set, the first ProdSelection row supplies the stored
                    ' product string and count. That count becomes the grid's starting row count
                    ' below.
                    If G_PRODSELECTIONTABLE = True Then
                        Rgs_Set.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                        RelSno = Rgs_Set.RecordCount

                        If RelSno > 0 Then
                            If Rgs_Set.Fields("ProductStr").Value <> "" Then
                                G_PRODUCTSTR = Rgs_Set.Fields("ProductStr").Value
                                G_PRSDCOUNT = Rgs_Set.Fields("ProdCount").Value
                            End If

                        End If
                        Rgs_Set.Close()

                    End If
                    ' The grid stays hidden while it is rebuilt and is shown again at the end.
                    P_Tgt.Visible = False

                    RowNo = P_Tgt.Row
                    ColCap = P_Tgt.get_TextMatrix(RowNo, 1)
                    If P_Tgt.get_ColData(13) = "120" Then
                        CompMode = 5
                    End If
                    ReDim ColSaveHeadings(tGrid_FixCols), ColSaveWidth(tGrid_FixCols), ColAlignmnt(tGrid_FixCols), ColAlignFixed(tGrid_FixCols) ' This will save us the column width and alignment settings.
                    For i = 0 To P_Tgt.Cols - 1 ' Save the various column headings and widths for restoring them later
                        ColSaveHeadings(i) = P_Tgt.get_TextMatrix(0, i)
                        ColSaveWidth(i) = P_Tgt.get_ColWidth(i)
                        ColAlignmnt(i) = P_Tgt.get_ColAlignment(i)
                        ColAlignFixed(i) = P_Tgt.get_ColAlignmentFixed(i)
                    Next i
                    ' The grid is cleared and reset to 14 columns with no fixed rows or columns,
                    ' and the whole grid is selected before binding.
                    P_Tgt.Clear()
                    P_Tgt.Rows = G_PRSDCOUNT
                    P_Tgt.Cols = 14
                    P_Tgt.FixedRows = 0
                    P_Tgt.FixedCols = 0 'NON SCROLLABLE
                    P_Tgt.Row = 0
                    P_Tgt.Col = 0
                    P_Tgt.RowSel = P_Tgt.Rows - 1
                    P_Tgt.ColSel = P_Tgt.Cols - 1
                    StrQry = "SELECT product.Pno1, product.pname , product.Pno AS PNO, Format(Sum(Stock.Quantity),'########0;{########0}') AS [CURR QTY], Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING, party.pname AS COMPANY, product.groupname AS [GROUP] FROM (product LEFT JOIN party ON product.company = party.pcode) LEFT JOIN stock ON product.Pno1 = stock.pno1 Where " & "" & " GROUP BY product.Pno1, product.pname, product.Pno, Product.pack1 ,Product.Pack2, party.pname, product.groupname order by product.pname " ' Returning the list to the basic state
                    Rgs_Set.Open(StrQry, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                    P_Tgt.Recordset = Rgs_Set
                    ' An extra row is appended and moved to position 0. FixedRows = 1 then turns
                    ' it into the header row above the bound data.
                    P_Tgt.Rows = P_Tgt.Rows + 1
                    P_Tgt.set_RowPosition(P_Tgt.Rows - 1, 0)
                    P_Tgt.FixedRows = 1
                    P_Tgt.Row = 1
                    P_Tgt.Col = 0
                    ' The saved layout is restored from column 2 onward. Columns 0 and 1 keep
                    ' whatever the binding gave them.
                    For i = 2 To P_Tgt.Cols - 1
                        P_Tgt.set_TextMatrix(0, i, ColSaveHeadings(i))
                        P_Tgt.set_ColWidth(i, ColSaveWidth(i))
                        P_Tgt.set_ColAlignment(i, ColAlignmnt(i))
                        P_Tgt.set_ColAlignmentFixed(i, ColAlignFixed(i))
                    Next
                    Sk_ResetSelectionWndUnv_MultiSel = ""
                    P_Tgt.Row = 1
                    P_Tgt.Col = 0
                    ' &H80000005 is the OLE system colour for the window background, so the first
                    ' cell returns to the normal background.
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    ' The markers on columns 0 to 12 are cleared, and column 13 keeps its marker.
                    For i = 0 To P_Tgt.Cols - 1
                        If i < 13 Then
                            P_Tgt.set_ColData(i, 0)
                        End If
                    Next i


                    ' Tag keeps the full-list query text.
                    P_Tgt.Tag = StrQry
                    P_Tgt.Col = ColNo
                    P_Tgt.Row = 1
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 255, 0))

                    P_Tgt.Visible = True
                    P_Tgt.Focus()
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Checks whether a batch is being sold on an invoice date earlier than its purchase entry
    ''' date. The strictness level is read from parameter2's CHECKBATCHPURDATE row: 1 warns and 2
    ''' also says the sale is not allowed. The function returns that level when the entry date is
    ''' later than the invoice date, and 0 otherwise. For example, with entry 10/03 and invoice
    ''' 05/03 at level 1, a warning appears and 1 is returned; an invoice dated 12/03 returns 0.
    ''' </summary>
    Function asCheckBatchIfSoldBeforePurchaseDate(ByRef asProductName As String, ByRef asBatchNO As String, ByRef asPno1 As Integer, ByRef asInvDate As String) As Short
        On Error Resume Next
        Dim rsCheckBatch As ADODB.Recordset

        Dim bProceed As Boolean
        Dim lCheckBatchPurDate As Short
        Dim strSQL As String

        ' A blank batch number exits at once with the default return value of 0.
        If Trim(asBatchNO) = "" Then Exit Function


        '=======> FIND OUT IF PARAMETER IS ON.
        strSQL = "select * from parameter2 where UCASE(fieldname1)='CHECKBATCHPURDATE'"
        rsCheckBatch = New ADODB.Recordset
        bProceed = True    'assume ok

        ' A static cursor is opened so that RecordCount is usable. Only the first matching
        ' parameter row's value is read.
        rsCheckBatch.Open(strSQL, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        lCheckBatchPurDate = 0
        If rsCheckBatch.RecordCount > 0 Then
            lCheckBatchPurDate = rsCheckBatch.Fields("fieldvaLue1").Value
        End If
        rsCheckBatch.Close()
        asCheckBatchIfSoldBeforePurchaseDate = 0

        If lCheckBatchPurDate = 0 Then bProceed = False 'no then dont check

        '=======> END FIND OUT IF PARAMETER IS ON.

        If lCheckBatchPurDate > 0 Then

            'lType (0=no check, 1=warning, 2=validate and not allow bill
            '*NOTE:User can change 0 in parameter control table
            strSQL = "SELECT A.SNO,B.PNO1, B.BATCHNO, LAST(A.SDATE) AS ENTDATE " & _
                " FROM PURCHASE A INNER JOIN PURCHASEDETAIL B ON A.SNO=B.SNO " & _
                " WHERE B.PNO1=" & asPno1 & " AND B.BATCHNO='" & Replace(asBatchNO, "'", "''") & "'" & _
                " GROUP BY A.SNO, B.BATCHNO,B.PNO1"


            ' The purchase query groups by purchase number, giving one row per purchase of this
            ' batch and product. Only the first row returned is compared.
            rsCheckBatch = New ADODB.Recordset
            rsCheckBatch.Open(strSQL, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If rsCheckBatch.RecordCount > 0 Then
                If rsCheckBatch.Fields("ENTDATE").Value > CDate(asInvDate) Then
                    If lCheckBatchPurDate = 1 Then  'warning
                        ' The entry date is shown as day/month/year, and the invoice date is shown
                        ' exactly as it was passed in.
                        MsgBox("Batch Purchase/Entry Date is [" & VB6.Format(rsCheckBatch.Fields("ENTDATE").Value, "dd/MM/yyyy") & "] greater than the Sale Date [" & asInvDate & "].")
                    ElseIf lCheckBatchPurDate = 2 Then
                        MsgBox("Batch Purchase/Entry Date is [" & VB6.Format(rsCheckBatch.Fields("ENTDATE").Value, "dd/MM/yyyy") & "] greater than the Sale Date [" & asInvDate & "]." & vbCr & "You can not sale this Batch on this date.")
                    End If
                Else
                    ' Resetting the level to 0 makes the function report no conflict.
                    lCheckBatchPurDate = 0
                End If
            Else
                ' A batch with no purchase record also returns 0.
                lCheckBatchPurDate = 0
            End If
            rsCheckBatch.Close()
        End If
        asCheckBatchIfSoldBeforePurchaseDate = lCheckBatchPurDate
        ' The recordset reference is released once the result has been set.
        rsCheckBatch = Nothing
    End Function


End Module
