Partial Module Sk_ModSelection
    'Product Selection Routine For Billing
    Function Sk_ResetSelectionWndUnv_BillSeries(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef BillCompSelect As Object) As Object
        ' A step that fails is skipped and the next one still runs, so callers never see an error.
        ' The grid may then be left in whatever state the last step that succeeded gave it.
        On Error Resume Next
        Dim Ctrcount As Integer
        Dim R1 As Object
        Dim ch As Integer
        Dim Tmp As String
        Dim RowText As String
        Dim i As Integer
        Dim strsql As String
        Dim iitot As Object, tmpstr As String
        Dim TRs As ADODB.Recordset, fr As Object
        Dim f As Integer
        Dim cptr As Integer
        Dim arycol() As Object, HeadWidth() As Object, HeadAlign() As Object, headAlignf() As Object
        Dim s1 As String
        TRs = New ADODB.Recordset
        ' Shift picks the mode. With 0 the grid is rebuilt from the products of the bill series'
        ' companies, and with 1 the full list cached from the ProdSelection table is restored. Any
        ' other value changes nothing.
        If Shift = 0 Then   'Product Selection PopUp Window
            ' ProDSeriesSelection calls this only after finding at least one company row, and
            ' passes them as a comma-separated list. The list is pasted inside IN ( ), so "3,7"
            ' gives product.company in (3,7).
            If BillCompSelect <> "" Then
                fr = BillCompSelect
            End If
            cptr = 0
            ' The cell text and the current column are kept so the cursor column can be put back
            ' once the grid is rebuilt.
            iitot = P_Tgt.Text
            R1 = P_Tgt.Col
            strsql = P_Tgt.Tag
            Ctrcount = P_Tgt.Cols - 1   'Stores the original number of columns in the recordset of the grid
            cptr = 0
            ' s1 is a correlated subquery counting the composition rows of each product. It is
            ' embedded twice in the iif that produces the COMPOSITION column.
            s1 = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
            ' Whatever query the Tag held is replaced by this fixed fourteen-column list ordered
            ' by product name. PACKING joins the trimmed pack sizes, so packs 10 and 1 show as "10
            ' X 1".
            strsql = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & s1 & ")<>null,(" & s1 & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode where product.company in (" & LTrim(RTrim(fr)) & ") Order By product.pname"
            If LTrim(RTrim(strsql)) <> "" Then
                If P_Tgt.Col = 0 Then
                    Tmp = "product.Pno1"
                End If
                If P_Tgt.Col = 1 Then
                    Tmp = "product.pname"
                End If
                If P_Tgt.Col = 2 Then
                    Tmp = "product.Pno"
                End If
                If P_Tgt.Col = 3 Then
                    Tmp = "Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2)))"
                End If
                If P_Tgt.Col = 4 Then
                    Tmp = "Party.Pname"
                End If
                If P_Tgt.Col = 5 Then
                    Tmp = "product.groupname"
                End If
                If P_Tgt.Col = 6 Then
                    Tmp = "Product.Purchasetax"
                End If
                If P_Tgt.Col = 7 Then
                    Tmp = "Product.Saletax"
                End If
                ReDim arycol(0 To Ctrcount)
                ReDim HeadWidth(0 To Ctrcount)
                ReDim HeadAlign(0 To Ctrcount)
                ReDim headAlignf(0 To Ctrcount)
                ' The grid is set to one fixed row plus one blank row. If the query returns
                ' nothing it is not bound, and the grid keeps that shape.
                P_Tgt.Clear()
                P_Tgt.Rows = 2
                P_Tgt.FixedRows = 1
                P_Tgt.FixedCols = 0
                ' The result is bound to the grid only when it has at least one row.
                TRs.Open(strsql, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                If Not TRs.EOF Then
                    P_Tgt.Recordset = TRs
                    f = 5
                End If
                TRs.Close()
                If cptr = 0 Then
                    Sk_ResetSelectionWndUnv_BillSeries = tmpstr
                    ' Storing the query in the Tag lets Sk_UnivSelectionWindow re-run it when
                    ' reopened with P_RecallData 1 or 2. This keeps the series filter for a later
                    ' recall.
                    P_Tgt.Tag = strsql
                Else
                    Sk_ResetSelectionWndUnv_BillSeries = tmpstr & "::" & "0"
                    P_Tgt.set_ColData(13, 120)
                End If
                ' Columns 0 to 12 get ColData 0, so column 13 is the only one that can keep the
                ' 120 marker. The other modes read that marker as "composition column shown".
                For i = 0 To P_Tgt.Cols - 1
                    If i < 13 Then
                        P_Tgt.set_ColData(i, 0)
                    End If
                Next i
                P_Tgt.Col = R1
                P_Tgt.Row = 1
                ' The cell in row 1 of the saved column is painted pure green as the cursor mark.
                P_Tgt.CellBackColor = ColorTranslator.FromOle(RGB(0, 255, 0))
                P_Tgt.Focus()
            End If
        Else
            ' This reset rebuilds the grid from the text block held in G_PRODUCTSTR rather than by
            ' querying. It stores the unfiltered query in the Tag.
            If Shift = 1 Then   'Grid Reset Window
                cptr = 0
                iitot = P_Tgt.Text
                R1 = P_Tgt.Col
                strsql = P_Tgt.Tag
                Ctrcount = P_Tgt.Cols - 1   'Stores the original number of columns in the recordset of the grid
                cptr = 0
                R1 = P_Tgt.Col
                strsql = P_Tgt.Tag
                Ctrcount = P_Tgt.Cols - 1   'Stores the original number of columns in the recordset of the grid
                cptr = 0
                s1 = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
                ' This has the same columns as the series query but no company filter. It becomes
                ' the Tag at the end, so a later recall lists every product.
                strsql = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & s1 & ")<>null,(" & s1 & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode Order By product.pname"
                'Retrieving the stored prodselection recordset from the prodselection table
                If G_PRODSELECTIONTABLE = True Then
                    ' Only the first ProdSelection row is read, and the static cursor makes
                    ' RecordCount usable. The globals are replaced only when ProductStr is not
                    ' empty; otherwise the values they already hold are used.
                    TRs.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                    ch = TRs.RecordCount
                    If ch > 0 Then
                        If TRs.Fields("ProductStr").Value <> "" Then
                            G_PRODUCTSTR = TRs.Fields("ProductStr").Value
                            G_PRSDCOUNT = TRs.Fields("ProdCount").Value
                        End If
                    End If
                    TRs.Close()
                End If
                ' The grid is hidden while it is rebuilt so the in-between states are not drawn.
                ' It is shown again at the end.
                P_Tgt.Visible = False
                ch = P_Tgt.Row
                ' The product name in column 1 of the current row is kept and handed to
                ' SK_Resetgridtext after the rebuild.
                RowText = P_Tgt.get_TextMatrix(ch, 1)
                ' A 120 in column 13's ColData means the composition column was shown before the
                ' reset. cptr remembers this so the marker and width can be put back afterwards.
                If P_Tgt.get_ColData(13) = "120" Then
                    cptr = 5
                End If
                ReDim arycol(0 To Ctrcount)
                ReDim HeadWidth(0 To Ctrcount)
                ReDim HeadAlign(0 To Ctrcount)
                ReDim headAlignf(0 To Ctrcount)
                ' Header captions, widths and alignments are saved because the paste below
                ' overwrites row 0. They are written back once the header row is in place.
                For i = 0 To P_Tgt.Cols - 1
                    arycol(i) = P_Tgt.get_TextMatrix(0, i)
                    HeadWidth(i) = P_Tgt.get_ColWidth(i)
                    HeadAlign(i) = P_Tgt.get_ColAlignment(i)
                    headAlignf(i) = P_Tgt.get_ColAlignmentFixed(i)
                Next
                P_Tgt.Clear()
                ' The grid is sized to G_PRSDCOUNT rows by 14 columns with no fixed rows, and all
                ' of it is selected. Assigning Clip then fills the selection from a text block
                ' whose columns are split by tabs and rows by carriage returns.
                P_Tgt.Rows = G_PRSDCOUNT
                P_Tgt.Cols = 14
                P_Tgt.FixedRows = 0
                P_Tgt.FixedCols = 0
                P_Tgt.Row = 0
                P_Tgt.Col = 0
                P_Tgt.RowSel = P_Tgt.Rows - 1
                P_Tgt.ColSel = P_Tgt.Cols - 1
                P_Tgt.Clip = G_PRODUCTSTR
                ' One row is added and moved to position 0 to become the fixed header, which
                ' pushes the pasted products down by one. For example, with G_PRSDCOUNT 50 the
                ' products end in rows 1 to 50 and the header sits in row 0.
                P_Tgt.Rows = P_Tgt.Rows + 1
                P_Tgt.set_RowPosition(P_Tgt.Rows - 1, 0)
                P_Tgt.FixedRows = 1
                P_Tgt.Row = 1
                P_Tgt.Col = 0
                For i = 0 To P_Tgt.Cols - 1
                    P_Tgt.set_TextMatrix(0, i, arycol(i))
                    P_Tgt.set_ColWidth(i, HeadWidth(i))
                    P_Tgt.set_ColAlignment(i, HeadAlign(i))
                    P_Tgt.set_ColAlignmentFixed(i, headAlignf(i))
                Next
                ' The reset returns "" rather than a criterion, unlike the filter modes.
                Sk_ResetSelectionWndUnv_BillSeries = ""
                P_Tgt.Row = 1
                P_Tgt.Col = 0
                ' &H80000005 is the system window colour. Row 1, column 0 is set back to the
                ' normal background before the green mark is placed in the saved column.
                P_Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)
                ' When the composition column was shown, its 120 marker and a width of 1500 are
                ' put back.
                If Val(cptr) > 0 Then
                    P_Tgt.set_ColData(13, 120)
                    P_Tgt.set_ColWidth(13, 1500)
                End If
                For i = 0 To P_Tgt.Cols - 1
                    If i < 13 Then
                        P_Tgt.set_ColData(i, 0)
                    End If
                Next i
                P_Tgt.Tag = strsql
                P_Tgt.Col = R1
                P_Tgt.Row = 1
                P_Tgt.CellBackColor = ColorTranslator.FromOle(RGB(0, 255, 0))
                ' SK_Resetgridtext receives the product name saved before the rebuild, while the
                ' grid is still hidden.
                SK_Resetgridtext(P_Tgt, RowText, 0, 0)
                P_Tgt.Visible = True
                P_Tgt.Focus()
            End If
        End If
    End Function
    Function Sk_ResetSelectionWndUnv(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid) As Object
        ' Errors are skipped silently, as in the billing-series routine. Only the F2 key does
        ' anything, and a value is returned only by the filter and reset paths.
        On Error Resume Next
        Dim Ctrcount As Integer
        Dim R1 As Integer
        Dim ch As Integer
        Dim Tmp1 As String, Gstr As String
        Dim RowText As String
        Dim i As Integer
        Dim strsql As String
        Dim iitot As Object, tmpstr As String
        Dim cptr As Integer
        Dim arySel() As String, arycol() As Object, HeadAlign() As Object, headAlignf() As Object
        Dim prodlst As ADODB.Recordset
        Dim s1 As String
        prodlst = New ADODB.Recordset
        ' F2 with Shift 0 filters the grid by the current cell's text, and F2 with Shift 4 reloads
        ' every product. Other keys or Shift values leave the grid as it is.
        If KeyCode = Keys.F2 Then   'Product Selection PopUp Window
            cptr = 0
            iitot = P_Tgt.Text
            R1 = P_Tgt.Col
            strsql = P_Tgt.Tag
            Ctrcount = P_Tgt.Cols - 1   'Stores the original number of columns in the recordset of the grid
            cptr = 0
            s1 = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
            ' This fixed query is only tested for being non-empty below. The query actually bound
            ' is built separately in Gstr.
            strsql = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.[groupname],Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & s1 & ")<>null,(" & s1 & "),0) As COMPOSITION FROM product LEFT JOIN party ON [product].[company] = party.pcode Order By product.pname"
            Dim f As Integer, HeadSort As String, FindStr As String
            ' This PACKING expression is shared by every query below, where "a" is the alias of
            ' the product table.
            Dim rstselsol As String = "LTrim(RTrim(Str(a.Pack1))) +' X ' + LTrim(RTrim(Str(a.Pack2))) AS PACKING"
            If Shift = 0 Then 'Selection PopUp Window
                If LTrim(RTrim(strsql)) <> "" Then
                    'Setting a flag to load the resultset with composition column
                    If P_Tgt.get_ColData(13) = "120" Then
                        cptr = 5
                    End If
                    ' The search column comes from the cursor column. If that column carries the
                    ' 120 marker, the search runs on composition names. Otherwise indices 0 to 9
                    ' map to Gstr's ten select columns, where column 6 is the unit name, so the
                    ' order differs from the billing-series grid.
                    If P_Tgt.get_ColData(R1) = "120" Then
                        HeadSort = "[Comp].[Compname]"
                    Else
                        If P_Tgt.Col = 0 Then
                            HeadSort = "a.Pno1"
                        End If
                        If P_Tgt.Col = 1 Then
                            HeadSort = "a.pname"
                        End If
                        If P_Tgt.Col = 2 Then
                            HeadSort = "a.Pno"
                        End If
                        If P_Tgt.Col = 3 Then
                            HeadSort = "Ltrim(Rtrim(Str(a.pack1))) + ' X ' + Ltrim(Rtrim(Str(a.Pack2)))"
                        End If
                        If P_Tgt.Col = 4 Then
                            HeadSort = "b.Pname"
                        End If
                        If P_Tgt.Col = 5 Then
                            HeadSort = "a.[groupname]"
                        End If
                        If P_Tgt.Col = 6 Then
                            HeadSort = "U.[unitname]"
                        End If
                        If P_Tgt.Col = 7 Then
                            HeadSort = "a.Purchasetax"
                        End If
                        If P_Tgt.Col = 8 Then
                            HeadSort = "a.Saletax"
                        End If
                        If P_Tgt.Col = 9 Then
                            HeadSort = "a.noofcase"
                        End If
                    End If
                    ' The returned string is used as Gstr's WHERE criterion. When it is empty the
                    ' grid is left untouched and nothing is returned.
                    FindStr = Sk_GetSelectionCreteria(HeadSort, iitot)
                    If LTrim(RTrim(FindStr)) <> "" Then
                        ' arySel holds the captions and arycol the widths. Both, with the
                        ' alignments, are written back after binding, since binding rebuilds the
                        ' columns.
                        ReDim arySel(0 To Ctrcount)
                        ReDim arycol(0 To Ctrcount)
                        ReDim HeadAlign(0 To Ctrcount)
                        ReDim headAlignf(0 To Ctrcount)
                        For i = 0 To P_Tgt.Cols - 1
                            arySel(i) = P_Tgt.get_TextMatrix(0, i)
                            arycol(i) = P_Tgt.get_ColWidth(i)
                            HeadAlign(i) = P_Tgt.get_ColAlignment(i)
                            headAlignf(i) = P_Tgt.get_ColAlignmentFixed(i)
                        Next
                        P_Tgt.Clear()
                        P_Tgt.Rows = 2
                        P_Tgt.FixedRows = 1
                        P_Tgt.FixedCols = 0
                        ' For the composition column the query still uses FindStr, and Tmp1
                        ' becomes an ADO Filter of "COMPOSITION > 0" applied to the opened
                        ' recordset.
                        If P_Tgt.get_ColData(R1) = "120" Then
                            s1 = "Select Count(ProdCompdetail.Compno) " & _
                            " From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno " & _
                            " Where ProdCompdetail.Pno = Product.Pno1 Having " & FindStr
                            Tmp1 = "COMPOSITION > 0 "
                            'assigns the flexgrid to the recordset having the selection column "compname"
                            Gstr = "SELECT a.Pno1,a.pname,a.Pno," & rstselsol & ",b.pname as companyname,a.groupname, " & _
                            "u.unitname,a.purchasetax as Ptax,a.saletax as Stax,a.noofcase " & _
                            " FROM ((product as a left join party as b on a.company =b.pcode)  " & _
                            " left join unit as u on a.unit=u.unitno) " & _
                            " Where " & FindStr & "  order by a.pname"
                        Else
                            s1 = "Select Count(ProdCompdetail.Compno) " & _
                            " From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno " & _
                            " Where ProdCompdetail.Pno = Product.Pno1"

                            If InStr(FindStr, "a.noofcase") > 0 Then
                                Tmp1 = Replace(FindStr, "a.noofcase", "ltrim(rtrim(str(iif(a.noofcase=null,0,a.noofcase))))")
                            Else
                                Tmp1 = FindStr
                            End If
                            Gstr = "SELECT a.Pno1,a.pname,a.Pno," & rstselsol & ",b.pname as companyname,a.groupname, " & _
                            "u.unitname,a.purchasetax as Ptax,a.saletax as Stax,a.noofcase " & _
                            " FROM ((product as a left join party as b on a.company =b.pcode)  " & _
                            " left join unit as u on a.unit=u.unitno) " & _
                            " Where " & FindStr & "  order by a.pname"
                        End If
                        prodlst.Open(Gstr, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                        ' The Filter is set before binding, so the grid only receives rows that
                        ' pass it.
                        If P_Tgt.get_ColData(R1) = "120" Then
                            prodlst.Filter = Tmp1
                        End If
                        ' An empty result is not bound, which leaves the header and one blank row.
                        If Not prodlst.EOF Then
                            P_Tgt.Recordset = prodlst
                            f = 5
                        End If
                        prodlst.Close()
                        For i = 0 To P_Tgt.Cols - 1
                            P_Tgt.set_TextMatrix(0, i, arySel(i))
                            P_Tgt.set_ColWidth(i, arycol(i))
                            P_Tgt.set_ColAlignment(i, HeadAlign(i))
                            P_Tgt.set_ColAlignmentFixed(i, headAlignf(i))
                        Next
                        ' With no composition column, the bare criterion is returned and the Tag
                        ' takes the new query. Sk_UnivSelectionWindow then re-runs the filtered
                        ' list on recall. In the other branch the Tag keeps its earlier query.
                        If cptr = 0 Then
                            Sk_ResetSelectionWndUnv = FindStr
                            P_Tgt.Tag = Gstr
                        Else
                            If P_Tgt.get_ColData(R1) = "120" Then
                                ' Column 13 is filled with each product's composition names, using
                                ' one query per grid row keyed on the product number in column 0.
                                ' The names are sorted and joined with ", ", so "Alpha" and "Beta"
                                ' give "Alpha, Beta". Alignment 1 is left-centre.
                                Dim prds As ADODB.Recordset
                                prds = New ADODB.Recordset
                                P_Tgt.set_ColWidth(13, 5000)
                                P_Tgt.set_ColAlignment(13, 1)
                                P_Tgt.set_ColAlignmentFixed(13, 1)
                                For ch = 1 To P_Tgt.Rows - 1
                                    tmpstr = P_Tgt.get_TextMatrix(ch, 0)
                                    Tmp1 = ""
                                    prds.Open("Select [Comp].[Compname] As [Compname] From prodcompdetail" & _
                                    " INNER JOIN [Comp] On Prodcompdetail.[Compno] = [Comp].[Compno]" & _
                                    " Where Val(Prodcompdetail.Pno) = '" & Replace(tmpstr, "'", "''") & "' Order By [Comp].[Compname]", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                                    While Not prds.EOF
                                        If Tmp1 = "" Then
                                            Tmp1 = prds.Fields("Compname").Value
                                        Else
                                            Tmp1 = Tmp1 & ", " & prds.Fields("Compname").Value
                                        End If
                                        prds.MoveNext()
                                    End While
                                    prds.Close()

                                    P_Tgt.set_TextMatrix(ch, 13, Tmp1)
                                Next
                                ' The suffix tells the caller whether the search ran on
                                ' composition names (120) or on another column (0). Column 13
                                ' keeps its marker in both cases.
                                Sk_ResetSelectionWndUnv = FindStr & "::" & "120"
                                P_Tgt.set_ColData(13, 120)
                            Else
                                Sk_ResetSelectionWndUnv = FindStr & "::" & "0"
                                P_Tgt.set_ColData(13, 120)
                            End If
                        End If

                        ' Only column 13 may keep the 120 marker, so columns 0 to 12 are set to 0.
                        For i = 0 To P_Tgt.Cols - 1
                            If i < 13 Then
                                P_Tgt.set_ColData(i, 0)
                            End If
                        Next i
                        P_Tgt.Col = R1
                        P_Tgt.Row = 1
                        ' The cell in row 1 of the cursor column is marked green and focused.
                        P_Tgt.CellBackColor = ColorTranslator.FromOle(RGB(0, 255, 0))
                        P_Tgt.Focus()
                    End If
                End If
            Else
                ' The cached globals are refreshed from ProdSelection as in the billing-series
                ' reset. The grid, however, is filled by binding a fresh query of all products
                ' instead of pasting the cached text.
                If Shift = 4 Then   'Grid Reset Window
                    If G_PRODSELECTIONTABLE = True Then
                        prodlst.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                        ch = prodlst.RecordCount
                        If ch > 0 Then
                            If prodlst.Fields("ProductStr").Value <> "" Then
                                G_PRODUCTSTR = prodlst.Fields("ProductStr").Value
                                G_PRSDCOUNT = prodlst.Fields("ProdCount").Value
                            End If
                        End If
                        prodlst.Close()
                    End If
                    P_Tgt.Visible = False
                    ch = P_Tgt.Row
                    RowText = P_Tgt.get_TextMatrix(ch, 1)
                    If P_Tgt.get_ColData(13) = "120" Then
                        cptr = 5
                    End If
                    'Generating Title Name For recordset columns
                    ReDim arySel(0 To Ctrcount)
                    ReDim arycol(0 To Ctrcount)
                    ReDim HeadAlign(0 To Ctrcount)
                    ReDim headAlignf(0 To Ctrcount)
                    For i = 0 To P_Tgt.Cols - 1
                        arySel(i) = P_Tgt.get_TextMatrix(0, i)
                        arycol(i) = P_Tgt.get_ColWidth(i)
                        HeadAlign(i) = P_Tgt.get_ColAlignment(i)
                        headAlignf(i) = P_Tgt.get_ColAlignmentFixed(i)
                    Next
                    P_Tgt.Clear()
                    ' The size and whole-grid selection are set before binding, and the bound
                    ' recordset then decides the final rows.
                    P_Tgt.Rows = G_PRSDCOUNT
                    P_Tgt.Cols = 14
                    P_Tgt.FixedRows = 0
                    P_Tgt.FixedCols = 0
                    P_Tgt.Row = 0
                    P_Tgt.Col = 0
                    P_Tgt.RowSel = P_Tgt.Rows - 1
                    P_Tgt.ColSel = P_Tgt.Cols - 1
                    Gstr = "SELECT a.Pno1,a.pname,a.Pno," & rstselsol & ",b.pname as companyname,a.groupname, " & _
                    "u.unitname,a.purchasetax as Ptax,a.saletax as Stax,a.noofcase " & _
                    " FROM ((product as a left join party as b on a.company =b.pcode) " & _
                    " left join unit as u on a.unit=u.unitno) " & _
                    " order by a.pname"
                    prodlst.Open(Gstr, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)
                    P_Tgt.Recordset = prodlst
                    ' An extra row is added and moved to the top to act as the fixed header. The
                    ' captions, widths and alignments saved above are then written back into it.
                    P_Tgt.Rows = P_Tgt.Rows + 1
                    P_Tgt.set_RowPosition(P_Tgt.Rows - 1, 0)
                    P_Tgt.FixedRows = 1
                    P_Tgt.Row = 1
                    P_Tgt.Col = 0
                    For i = 0 To P_Tgt.Cols - 1
                        P_Tgt.set_TextMatrix(0, i, arySel(i))
                        P_Tgt.set_ColWidth(i, arycol(i))
                        P_Tgt.set_ColAlignment(i, HeadAlign(i))
                        P_Tgt.set_ColAlignmentFixed(i, headAlignf(i))
                    Next
                    Sk_ResetSelectionWndUnv = ""
                    P_Tgt.Row = 1
                    P_Tgt.Col = 0
                    P_Tgt.CellBackColor = ColorTranslator.FromOle(&H80000005)

                    For i = 0 To P_Tgt.Cols - 1
                        If i < 13 Then
                            P_Tgt.set_ColData(i, 0)
                        End If
                    Next i
                    ' The Tag receives the unfiltered query, so a later recall shows every
                    ' product.
                    P_Tgt.Tag = Gstr
                    P_Tgt.Col = R1
                    P_Tgt.Row = 1
                    P_Tgt.CellBackColor = ColorTranslator.FromOle(RGB(0, 255, 0))
                    P_Tgt.Visible = True
                    P_Tgt.Focus()
                End If
            End If
        End If
    End Function
    Function Sk_RevalidateProdSelection(ByRef P_Frm As Object, ByRef P_Sbox As Control, ByRef P_Chk As CheckBox) As Object
        On Error Resume Next
        ' Controls are compared by Name. P_Chk is unchecked whenever the form's active control has
        ' a different name from P_Sbox, and the function returns no value.
        If P_Frm.ActiveControl.Name <> P_Sbox.Name Then
            P_Chk.CheckState = CheckState.Unchecked
        End If
    End Function
End Module
