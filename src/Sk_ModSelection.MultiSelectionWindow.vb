' Provides grid pick-lists for data-entry forms. F2 on a flex grid either narrows the grid by a
' criterion typed into the Sk_Frmcreteria dialog, built by asProductResetCreteria, or reloads the
' caller's full query. Both multi-selection window routines load a query into a three-column grid
' on the shared SK_FrmMultiSelection form, place the form beside a control and show it modally,
' then read the result back from the form's text boxes. Sk_MultiSelStr joins the ticked rows into
' a comma list, and SK_MultiStrvalidate maps such a list of names back to their codes. Every
' routine except Sk_MultiSelStr runs under On Error Resume Next, so a failing line is skipped and
' the routine carries on.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB
Partial Module Sk_ModSelection

    ''' <summary>
    ''' Handles F2 only. With no modifier (Shift 0), it filters the grid by the current column and
    ''' returns the criterion. With Shift 4 (Alt in the VB6 shift mask), it reloads asQuery
    ''' unfiltered and returns "". Any other Shift value leaves the grid alone and returns Nothing.
    ''' asColHeader, asColWidth and asColAlign are parallel comma lists, one entry per column.
    ''' </summary>
    Public Function asResetProductWindowF2(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef lblRestFldName As Label, ByRef asColWidth As String, ByRef asColAlign As String, ByRef asColHeader As String, ByRef asQuery As String)
        On Error Resume Next
        Dim dt_Result As New Recordset
        Dim aiCntr As String
        Dim asCrt As String
        Dim asWhere$
        Dim asOrder$
        Dim asColNme$
        Dim aiColCnt%
        Dim aiThisCol%
        Dim asName As String
        Dim aiSqlIndx As Integer
        Dim asSql As String
        Dim aiOrgRow As String
        Dim aiOrgCol%
        Dim aiTextLen%
        Dim asHead() As String, asWidth() As String, asAlign() As String


        If KeyCode = Keys.F2 Then
            aiSqlIndx = 0
            aiOrgRow = P_Tgt.Text
            aiOrgCol = P_Tgt.Col
            asOrder = P_Tgt.Tag
            aiColCnt = P_Tgt.Cols - 1
            aiSqlIndx = 0
            Dim ACTSQL As String
            ACTSQL = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"

            asOrder = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.[groupname],Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & ACTSQL & ")<>null,(" & ACTSQL & "),0) As COMPOSITION FROM product LEFT JOIN party ON [product].[company] = party.pcode Order By product.pname"
            ' The caller's asQuery is the base statement that the criterion is spliced into.
            asOrder = asQuery
            asHead = Split(asColHeader, ",")
            asWidth = Split(asColWidth, ",")
            asAlign = Split(asColAlign, ",")
            If Shift = 0 Then
                With P_Tgt
                    Dim asRestFldName As Object
                    ' The header caption of the current column is used directly as the SQL field
                    ' name in the criterion.
                    asRestFldName = .ColHeaderCaption(0, .Col)
                    aiCntr = aiOrgRow

                    ' The dialog opens prefilled with the current cell's text; an empty answer
                    ' gives "" and the query then runs unfiltered.
                    asCrt = asProductResetCreteria(asRestFldName, aiCntr)

                    ' This replacement runs before any UCase, so it only matches the lowercase
                    ' form "a.pack1".
                    asCrt = Replace(asCrt, "a.pack1", "ltrim(rtrim(str(a.pack1))) +' X ' +ltrim(rtrim(str(a.pack2)))")

                    ' From here the whole criterion, including the typed values, is upper-cased.
                    ' For example, header "Ptax" with value 5 gives " PURCHASETAX  LIKE '5' OR
                    ' PURCHASETAX  LIKE '5%'".
                    asCrt = Replace(UCase(asCrt), "PTAX", " purchasetax ")
                    asCrt = Replace(UCase(asCrt), "STAX", " saletax ")
                    Dim asNew As String
                    asNew = " LTrim(RTrim(Str(a.Pack1))) +' X ' + LTrim(RTrim(Str(a.Pack2))) "
                    asCrt = Replace(UCase(asCrt), "PACKING", asNew)
                    asCrt = Replace(UCase(asCrt), "COMPANYNAME", " b.pname ")
                    asCrt = Replace(UCase(asCrt), "A.NOOFCASE", " ltrim(rtrim(str(a.noofcase))) ")

                    asCrt = Replace(UCase(asCrt), "A.DPACK", " ltrim(rtrim(str(a.dpack))) ")
                    asCrt = Replace(UCase(asCrt), "A.PNO1", " ltrim(rtrim(str(a.pno1))) ")
                    If asCrt <> "" Then
                        ' The criterion is inserted ahead of every " order by", compared
                        ' case-insensitively. If the base query has no " order by", the SQL stays
                        ' unfiltered and only the recordset Filter below narrows the rows.
                        asOrder = Replace(asOrder, " order by", " where " & asCrt & " Order by", 1, -1, VB.CompareMethod.Text)
                    End If
                    dt_Result.Open(asOrder, G_Con, ADODB.CursorTypeEnum.adOpenDynamic)
                    If asCrt <> "" Then
                        ' The same criterion is applied again as an ADO Filter, with the "a." and
                        ' "u." prefixes stripped and pack1 renamed packing so it names recordset
                        ' columns. A Filter the provider rejects is skipped by Resume Next.
                        asName = Replace(Replace(asCrt, "a.", "", 1, -1, VB.CompareMethod.Text), "u.", "", 1, -1, VB.CompareMethod.Text)
                        asName = Replace(asName, "pack1", "packing", 1, -1, VB.CompareMethod.Text)
                        dt_Result.Filter = asName
                    End If
                    ' When nothing matches, the grid keeps its previous rows.
                    If dt_Result.EOF = False Then
                        .Recordset = dt_Result
                        aiSqlIndx = 5
                    End If
                    dt_Result.Close()
                    ' Column captions, widths and alignments are reapplied after binding; each
                    ' index reads all three lists.
                    For aiThisCol = LBound(asHead) To UBound(asHead)
                        .TextMatrix(0, aiThisCol) = asHead(aiThisCol)
                        .ColWidth(aiThisCol) = CInt(asWidth(aiThisCol))
                        .ColAlignment(aiThisCol) = CShort(asAlign(aiThisCol))
                        .ColAlignmentFixed(aiThisCol) = 1
                    Next
                    asResetProductWindowF2 = asCrt
                    .Col = aiOrgCol
                    .Row = 1
                    ' OLE colour 65280 is &HFF00, pure green, which highlights the first data row
                    ' of the original column.
                    .CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)
                    .Focus()
                End With
            ElseIf Shift = 4 Then
                With P_Tgt
                    .Clear()
                    ' The grid is cleared and sized to G_PRSDCOUNT rows and 14 columns before
                    ' rebinding.
                    .Rows = G_PRSDCOUNT
                    .Cols = 14
                    .FixedRows = 0
                    .FixedCols = 0
                    .Row = 0
                    .Col = 0
                    .RowSel = .Rows - 1
                    .ColSel = .Cols - 1
                    asOrder = asQuery
                    dt_Result.Open(asOrder, G_Con, ADODB.CursorTypeEnum.adOpenDynamic)
                    .Recordset = dt_Result
                    ' An extra row is appended and moved to position 0, then frozen as the header
                    ' row, so the data stays from row 1 down.
                    .Rows = .Rows + 1
                    .RowPosition(.Rows - 1) = 0
                    .FixedRows = 1
                    .Row = 1
                    .Col = 0
                    For aiThisCol = LBound(asHead) To UBound(asHead)
                        .TextMatrix(0, aiThisCol) = asHead(aiThisCol)
                        .ColWidth(aiThisCol) = CInt(asWidth(aiThisCol))
                        .ColAlignment(aiThisCol) = CShort(asAlign(aiThisCol))
                        .ColAlignmentFixed(aiThisCol) = 1
                    Next

                    asResetProductWindowF2 = ""
                    .Row = 1
                    .Col = 0
                    ' &H80000005 is the OLE system colour for window background; it resets the
                    ' cell before the green highlight is reapplied below.
                    .CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    Dim aieachcol As Integer
                    ' Columns 0 to 12 get ColData 0; column 13 keeps whatever it had.
                    For aieachcol = 0 To .Cols - 1
                        If aieachcol < 13 Then
                            .ColData(aieachcol) = 0
                        End If

                    Next
                    ' The grid's Tag stores the query now shown.
                    .Tag = asOrder
                    .Col = aiOrgCol
                    .Row = 1
                    .CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)
                    .Visible = True
                    .Focus()
                End With
            End If
        End If

    End Function
    ''' <summary>
    ''' Shows the criteria dialog modally and turns its text into an OR'd SQL condition on P_Fd.
    ''' Values separated by ":" are alternatives, each matched exactly or as a prefix, with single
    ''' quotes doubled. For example, field pname and input "ab:c'd" gives "pname Like 'ab' Or pname
    ''' Like 'ab%' or pname Like 'c''d' Or pname Like 'c''d%'". P_Fd is inserted as given.
    ''' </summary>
    Public Function asProductResetCreteria(ByRef P_Fd, ByRef P_CellText) As Object
        On Error Resume Next
        Dim asCrt As String, asOldCrt As String
        Dim aiCntr%
        Dim asChar As String, asChar1 As String
        Dim asResByDef As String
        Dim asBrek$
        Dim aiStrCntr%
        Dim aiBrkCntr%
        Dim aiLoadCntr%
        Dim asWhere$
        Dim asOrder$
        Dim asColNme$
        Dim aiColCnt%
        Dim aiThisCol%
        Dim asName As String
        Dim aiSqlIndx As Integer
        Dim asSql As String
        Dim aiOrgRow%
        Dim aiOrgCol%
        Dim aiTextLen%
        Dim Item As String
        Dim asvalue() As String

        Sk_Frmcreteria.Text1.Text = P_CellText
        Sk_Frmcreteria.ShowDialog()
        ' The text is read before Close, while the form still holds the typed value.
        asChar = LTrim(RTrim(Sk_Frmcreteria.Text1.Text))
        Sk_Frmcreteria.Close()
        If LTrim(RTrim(asChar)) <> "" Then
            asvalue = Split(asChar, ":")
            For aiCntr = LBound(asvalue) To UBound(asvalue)
                Item = Replace(asvalue(aiCntr), "'", "''")
                asCrt = P_Fd & " Like '" & Item & "' Or " & P_Fd & " Like '" & Item & "%'"
                If asOldCrt = "" Then
                    asOldCrt = asCrt
                Else
                    asOldCrt = asOldCrt & " or " & asCrt
                End If
            Next
            asProductResetCreteria = asOldCrt
        Else
            asProductResetCreteria = ""
        End If
        asProductResetCreteria = asProductResetCreteria


    End Function
    ''' <summary>
    ''' Fills the shared multi-selection form from P_Sql, shows it modally, then copies the form's
    ''' Text1 into P_Nbox. If Text2 is 0 or not numeric, focus moves to P_Sbox.
    ''' </summary>
    Public Function Sk_MultiSelectionwindow(ByRef P_Nbox As Control, ByRef P_Sql As Object, ByRef P_Title As Object, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As Control)
        On Error Resume Next
        Dim aiRespk%
        SK_FrmMultiSelection.Text1.Text = ""
        SK_FrmMultiSelection.Text2.Text = ""
        SK_FrmMultiSelection.Label1.Text = ""
        SK_FrmMultiSelection.MSHFlexGrid1.Tag = P_Sql
        Dim W As Double
        Dim H As Double

        Dim p As Sk_ModSelection.RECT
        Dim pp As SK_FrmMultiSelection
        Dim T As Double, L As Double
        Dim bottmwidth As Double, rightwidth As Double
        pp = SK_FrmMultiSelection

        ' The form's top-left corner is aligned with the control's screen rectangle, converted
        ' from pixels to twips. If the form would run past the right or bottom of the primary
        ' screen, it is aligned to the control's right or bottom edge instead. For example, at 15
        ' twips per pixel, left 700 px gives 10500; a 6000-twip form ends at 16500, beyond 1024 px
        ' (15360), so L becomes right×15 − 6000.
        GetWindowRect(P_Nbox.Handle.ToInt32, p)

        T = VB6.TwipsPerPixelY() * p.Top
        L = VB6.TwipsPerPixelX() * p.Left
        bottmwidth = VB6.TwipsPerPixelX() * p.bottom
        rightwidth = VB6.TwipsPerPixelX() * p.Right
        W = SK_FrmMultiSelection.Width + L
        H = SK_FrmMultiSelection.Height + T
        If W > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) Then
            L = rightwidth - SK_FrmMultiSelection.Width
        End If
        If H > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) Then
            T = bottmwidth - SK_FrmMultiSelection.Height
        End If
        SK_FrmMultiSelection.Top = T
        SK_FrmMultiSelection.Left = L


        Dim Rsval As ADODB.Recordset
        Rsval = New ADODB.Recordset
        ' This starting layout has 3 columns, 1 header row, 2 frozen columns and one empty data
        ' row; it stays that way when the query returns no rows.
        pp.MSHFlexGrid1.Cols = 3
        pp.MSHFlexGrid1.Rows = 2
        pp.MSHFlexGrid1.FixedRows = 1
        pp.MSHFlexGrid1.FixedCols = 2
        With Rsval
            ' Cursor type 3 is adOpenStatic, which gives a usable RecordCount for the check below.
            Rsval.Open(P_Sql, P_Con, 3, -1, -1)
            Dim valreccount As Integer
            valreccount = Rsval.RecordCount()
            If valreccount > 0 Then
                pp.MSHFlexGrid1.Recordset = Rsval
            End If
            Rsval.Close()
        End With
        ' Rows 1 to the last of column 0 are selected before the picture and fixed-colour
        ' background are set.
        pp.MSHFlexGrid1.Row = 1
        pp.MSHFlexGrid1.Col = 0
        pp.MSHFlexGrid1.RowSel = pp.MSHFlexGrid1.Rows - 1
        pp.MSHFlexGrid1.ColSel = 0
        pp.MSHFlexGrid1.CellPicture = pp.Image1.Image
        pp.MSHFlexGrid1.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        pp.MSHFlexGrid1.CellBackColor = pp.MSHFlexGrid1.BackColorFixed
        pp.MSHFlexGrid1.Row = 1
        ' Column 1 is set to 0 for the selected rows. Sk_MultiSelStr reads a 1 in this column as
        ' ticked, and ColWidth 1 below keeps the column out of sight.
        pp.MSHFlexGrid1.Col = 1
        pp.MSHFlexGrid1.RowSel = pp.MSHFlexGrid1.Rows - 1
        pp.MSHFlexGrid1.ColSel = 1
        pp.MSHFlexGrid1.Text = 0
        pp.MSHFlexGrid1.Row = 1
        pp.MSHFlexGrid1.Col = 2
        pp.MSHFlexGrid1.ColWidth(0) = 300
        pp.MSHFlexGrid1.ColAlignmentFixed(0) = 4
        pp.MSHFlexGrid1.ColAlignment(0) = 1
        pp.MSHFlexGrid1.ColWidth(1) = 1
        pp.MSHFlexGrid1.ColWidth(2) = 3450
        pp.MSHFlexGrid1.ColAlignmentFixed(2) = 5
        pp.MSHFlexGrid1.ColAlignment(2) = 1
        ' Column 2 shows the values, titled with P_Title.
        pp.MSHFlexGrid1.TextMatrix(0, 2) = P_Title
        If LTrim(RTrim(SK_FrmMultiSelection.Label1.Text)) <> "" Then
            Call Sk_ModSelection.SK_Resetgridtext(SK_FrmMultiSelection.MSHFlexGrid1, SK_FrmMultiSelection.Label1.Text, 0, 0)
        End If
        Dim Remaining As Integer
        ' Beyond 13 grid rows, header included, the labels show the overflow; for example, 20 rows
        ' shows "7 MORE RECORDS".
        If pp.MSHFlexGrid1.Rows > 13 Then
            pp.Label2.Visible = True
            pp.Label3.Visible = True
            Remaining = pp.MSHFlexGrid1.Rows - 13
            pp.Label3.Text = CStr(Remaining) & " MORE RECORDS"
        End If
        ' ShowDialog blocks until the form closes; the form is expected to leave the answer in
        ' Text1 and Text2.
        pp.ShowDialog()

        P_Nbox.Text = pp.Text1.Text
        If Val(pp.Text2.Text) = 0 Then
            P_Sbox.Focus()
        End If
        SK_FrmMultiSelection.Close()

        ' This only drops the local reference; the default form instance remains.
        pp = Nothing
    End Function
    ''' <summary>
    ''' Returns the trimmed column-2 values of every data row whose column 1 equals 1, joined by
    ''' commas. For example, rows (1,"A"), (0,"B") and (1," C ") give "A,C"; with no ticked rows it
    ''' returns "".
    ''' </summary>
    Public Function Sk_MultiSelStr(ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid) As Object
        Dim aiCntr As Integer
        Dim asSendStr As String
        Sk_MultiSelStr = ""
        asSendStr = ""
        For aiCntr = 1 To P_Tgt.Rows - 1
            If P_Tgt.TextMatrix(aiCntr, 1) = 1 Then
                If asSendStr = "" Then
                    asSendStr = LTrim(RTrim(P_Tgt.TextMatrix(aiCntr, 2)))
                Else
                    asSendStr = asSendStr & "," & LTrim(RTrim(P_Tgt.TextMatrix(aiCntr, 2)))
                End If
            End If
        Next
        Sk_MultiSelStr = asSendStr
    End Function

    ''' <summary>
    ''' Turns a comma list of names in P_Tbox into the matching rows of P_Tbl. It rewrites P_Tbox
    ''' with the found names and P_Nbox with their P_Intfield values, both in recordset order, so
    ''' names that are not found drop out. It returns True for a blank box or at least one match,
    ''' and False when nothing matches, leaving both boxes unchanged.
    ''' </summary>
    Public Function SK_MultiStrvalidate(ByRef P_Tbox As TextBox, ByRef P_Nbox As TextBox, ByRef P_Intfield As Object, ByRef P_Strfield As Object, ByRef P_Tbl As Object, ByRef ConS As ADODB.Connection) As Boolean
        On Error Resume Next
        Dim num%, index%
        Dim rs As ADODB.Recordset
        Dim astr, bstr, nstr As String
        Dim Item As Object

        If LTrim(RTrim(P_Tbox.Text)) <> "" Then
            rs = New ADODB.Recordset
            SK_MultiStrvalidate = False
            ' Items are quoted with single quotes doubled but not trimmed. For example, "ab,c"
            ' becomes "'ab','c'", while "ab, c" searches for " c" with the leading space.
            Item = Split(P_Tbox.Text, ",")
            For num = LBound(Item) To UBound(Item)
                If astr = "" Then
                    astr = "'" & Replace(Item(num), "'", "''") & "'"
                Else
                    astr = astr & ",'" & Replace(Item(num), "'", "''") & "'"
                End If
            Next
            ' The field and table names are placed into the SQL as given; cursor type 3 (static)
            ' supplies RecordCount.
            rs.Open("Select " & P_Strfield & " , " & P_Intfield & " From " & P_Tbl & " Where " & P_Strfield & " In (" & astr & ")", ConS, 3, -1, -1)
            index = rs.RecordCount
            If index > 0 Then
                Do While Not rs.EOF
                    If bstr = "" Then
                        bstr = rs(0).Value
                    Else
                        bstr = bstr & "," & rs(0).Value
                    End If
                    If nstr = "" Then
                        nstr = rs(1).Value
                    Else
                        nstr = nstr & "," & rs(1).Value
                    End If
                    rs.MoveNext()
                Loop
                P_Tbox.Text = bstr
                P_Nbox.Text = nstr
                rs.Close()
                SK_MultiStrvalidate = True
            Else
                rs.Close()
            End If
        Else
            SK_MultiStrvalidate = True
        End If
    End Function
    ''' <summary>
    ''' Runs the same load, placement and display steps as Sk_MultiSelectionwindow. It returns the
    ''' form's Text1 instead of writing it to a control, and never moves focus.
    ''' </summary>
    Public Function Sk_MultiSelectionwindowForOthers(ByRef ParentControl As Control, ByRef P_Sql As Object, ByRef P_Title As Object, ByRef P_Con As ADODB.Connection) As String
        On Error Resume Next
        Dim aiRespk%
        SK_FrmMultiSelection.Text1.Text = ""
        SK_FrmMultiSelection.Text2.Text = ""
        SK_FrmMultiSelection.Label1.Text = ""
        SK_FrmMultiSelection.MSHFlexGrid1.Tag = P_Sql
        Dim W As Double
        Dim H As Double

        Dim p As Sk_ModSelection.RECT
        Dim pp As SK_FrmMultiSelection
        Dim T As Double, L As Double
        Dim bottmwidth As Double, rightwidth As Double
        pp = SK_FrmMultiSelection

        GetWindowRect(ParentControl.Handle.ToInt32, p)

        T = VB6.TwipsPerPixelY() * p.Top
        L = VB6.TwipsPerPixelX() * p.Left
        bottmwidth = VB6.TwipsPerPixelX() * p.bottom
        rightwidth = VB6.TwipsPerPixelX() * p.Right
        W = SK_FrmMultiSelection.Width + L
        H = SK_FrmMultiSelection.Height + T
        If W > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) Then
            L = rightwidth - SK_FrmMultiSelection.Width
        End If
        If H > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) Then
            T = bottmwidth - SK_FrmMultiSelection.Height
        End If
        SK_FrmMultiSelection.Top = T
        SK_FrmMultiSelection.Left = L


        Dim Rsval As ADODB.Recordset
        Rsval = New ADODB.Recordset
        pp.MSHFlexGrid1.Cols = 3
        pp.MSHFlexGrid1.Rows = 2
        pp.MSHFlexGrid1.FixedRows = 1
        pp.MSHFlexGrid1.FixedCols = 2
        With Rsval
            Rsval.Open(P_Sql, P_Con, 3, -1, -1)
            Dim valreccount As Integer
            valreccount = Rsval.RecordCount()
            If valreccount > 0 Then
                pp.MSHFlexGrid1.Recordset = Rsval
            End If
            Rsval.Close()
        End With
        pp.MSHFlexGrid1.Row = 1
        pp.MSHFlexGrid1.Col = 0
        pp.MSHFlexGrid1.RowSel = pp.MSHFlexGrid1.Rows - 1
        pp.MSHFlexGrid1.ColSel = 0
        pp.MSHFlexGrid1.CellPicture = pp.Image1.Image
        pp.MSHFlexGrid1.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
        pp.MSHFlexGrid1.CellBackColor = pp.MSHFlexGrid1.BackColorFixed
        pp.MSHFlexGrid1.Row = 1
        pp.MSHFlexGrid1.Col = 1
        pp.MSHFlexGrid1.RowSel = pp.MSHFlexGrid1.Rows - 1
        pp.MSHFlexGrid1.ColSel = 1
        pp.MSHFlexGrid1.Text = 0
        pp.MSHFlexGrid1.Row = 1
        pp.MSHFlexGrid1.Col = 2
        pp.MSHFlexGrid1.ColWidth(0) = 300
        pp.MSHFlexGrid1.ColAlignmentFixed(0) = 4
        pp.MSHFlexGrid1.ColAlignment(0) = 1
        pp.MSHFlexGrid1.ColWidth(1) = 1
        pp.MSHFlexGrid1.ColWidth(2) = 3450
        pp.MSHFlexGrid1.ColAlignmentFixed(2) = 5
        pp.MSHFlexGrid1.ColAlignment(2) = 1
        pp.MSHFlexGrid1.TextMatrix(0, 2) = P_Title
        If LTrim(RTrim(SK_FrmMultiSelection.Label1.Text)) <> "" Then
            Call Sk_ModSelection.SK_Resetgridtext(SK_FrmMultiSelection.MSHFlexGrid1, SK_FrmMultiSelection.Label1.Text, 0, 0)
        End If
        Dim Remaining As Integer
        If pp.MSHFlexGrid1.Rows > 13 Then
            pp.Label2.Visible = True
            pp.Label3.Visible = True
            Remaining = pp.MSHFlexGrid1.Rows - 13
            pp.Label3.Text = CStr(Remaining) & " MORE RECORDS"
        End If
        pp.ShowDialog()
        ' The result is read before Close, while the form's text box still holds it.
        Sk_MultiSelectionwindowForOthers = pp.Text1.Text
        SK_FrmMultiSelection.Close()

        pp = Nothing
    End Function
End Module
