' Supports the product selection windows built on MSHFlexGrid. It provides a type-ahead search
' that sorts a column once and jumps to the first row starting with the typed text. It also
' provides a parameterised lookup that formats one record as text, an F2 reload of a multi-column
' grid that keeps its header layout, a modal selection popup placed beside its input control, and
' a batch-number prompt for sales and packing. Column sort state lives in each column's ColData (0
' means unsorted, 10 means sorted), and the first-letter group index lives in a second label's
' Text and Tag, which later searches read back. Every routine runs under On Error Resume Next, so
' a failing step is skipped silently rather than raised.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module Sk_ModSelection

    ''' <summary>
    ''' Search text comes from P_Lbl. P_Lbl2 holds the group index: its Text has the first letters
    ''' and its Tag has the matching start rows. When P_Lbl.Tag is empty, the search starts at the
    ''' indexed row for the first typed letter. Otherwise it starts at the current row.
    ''' </summary>
    Function SK_ResetgridtextProdSelWnd(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Lbl As System.Windows.Forms.Label, ByRef P_Col As Object, ByRef P_Lbl2 As System.Windows.Forms.Label)
        On Error Resume Next
        Dim text3, searchText, cellText As String
        Dim ctr, a, b, cr As Integer
        Dim pp() As String
        Dim tt() As String
        Dim FROMVAL As String
        Dim TOVAL As String
        Dim stType, stPrvWord, stGroupLetters, stGroupRows As String

        Dim i As Integer
        Dim ROWPOS As Integer
        Dim Col_Renamed As Integer
        Dim R, cNo As Integer
        Dim SearchString As String

        SearchString = P_Lbl.Text
        If (SearchString <> "") Then
            R = Tgt.Rows
            cNo = Tgt.Col

            ' ColData 0 means this column has not been sorted yet. The sort and the group index
            ' are rebuilt only then, so later keystrokes reuse both.
            If VB.Val(Tgt.get_ColData(P_Col)) = 0 Then
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)

                ' The sort type is chosen from the current cell only. Numeric text gets a generic
                ' sort; anything else gets a case-insensitive string sort.
                If IsNumeric(LTrim(RTrim(Tgt.Text))) Then
                    Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                    Tgt.Refresh()
                Else
                    Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortStringNoCaseAscending
                    Tgt.Refresh()
                End If
                ' Every other column among the first 13 is marked unsorted, so switching to it
                ' later forces a fresh sort.
                For i = 0 To Tgt.Cols - 1
                    If i <> P_Col And i < 13 Then
                        Tgt.set_ColData(i, 0)
                    End If
                Next
                ' The rows are walked in sorted order, and the row number is recorded wherever the
                ' first character changes. For example, if rows 1-3 start with "A" and rows 4-5
                ' with "B", the result is Text "A[::]B" and Tag "1[::]4". The change test is
                ' case-sensitive.
                For ROWPOS = 1 To Tgt.Rows - 1

                    stType = Microsoft.VisualBasic.Left(Tgt.get_TextMatrix(ROWPOS, cNo), 1)
                    If stType <> stPrvWord Then
                        If stGroupLetters = "" Then
                            stGroupLetters = stType
                        Else
                            stGroupLetters = stGroupLetters & "[::]" & stType
                        End If

                        If stGroupRows = "" Then
                            stGroupRows = ROWPOS
                        Else
                            stGroupRows = stGroupRows & "[::]" & ROWPOS
                        End If
                    End If
                    stPrvWord = Microsoft.VisualBasic.Left(Tgt.get_TextMatrix(ROWPOS, cNo), 1)
                Next ROWPOS
                P_Lbl2.Text = stGroupLetters
                P_Lbl2.Tag = stGroupRows

                ' The column is marked sorted so the block above is skipped on the next keystroke.
                If P_Col < 13 Then
                    Tgt.set_ColData(P_Col, 10)
                End If
            Else
                Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            End If
            R = Tgt.Rows
            cNo = Tgt.Col
            If P_Lbl.Tag = "" Then
                If LTrim(RTrim(P_Lbl2.Text)) <> "" Then
                    tt = Split(P_Lbl2.Text, "[::]")
                    pp = Split(P_Lbl2.Tag, "[::]")
                    ' The first group whose letter matches the search's first character, ignoring
                    ' case, supplies the start row. With the example index, a search for "b..."
                    ' starts at row 4.
                    For a = LBound(tt) To UBound(tt)
                        TOVAL = Microsoft.VisualBasic.Left(SearchString, 1)
                        FROMVAL = tt(a)
                        If (UCase(TOVAL) = UCase(FROMVAL)) Then
                            cr = CInt(pp(a))
                            Exit For
                        End If
                    Next
                Else
                    cr = 1
                End If
                ' If no group matched, cr keeps its default of 0 and the search falls back to row
                ' 1, the first data row.
                If VB.Val(cr) = 0 Then
                    cr = 1
                End If
            Else
                cr = Tgt.Row
            End If
            text3 = SearchString
            ' A linear scan compares the trimmed search text, ignoring case, with the same-length
            ' prefix of each cell in the current column. The first hit is scrolled to the top,
            ' selected and coloured green. If nothing matches, the grid position is left
            ' unchanged.
            For ctr = cr To R - 1
                b = Microsoft.VisualBasic.Len(Trim(SearchString))
                cellText = Tgt.get_TextMatrix(ctr, cNo)
                searchText = Trim(text3)
                If (UCase(searchText) = UCase(Microsoft.VisualBasic.Left(cellText, b))) Then
                    Tgt.TopRow = ctr
                    Tgt.Row = ctr
                    Tgt.Col = cNo
                    Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
                    Exit Function
                End If
            Next
        Else
            ' With no search text, the column is sorted once (generic ascending) if still
            ' unsorted, and the highlight returns to row 1.
            Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            If VB.Val(Tgt.get_ColData(P_Col)) = 0 Then
                Tgt.Sort = 0
                Tgt.Refresh()
                Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
                Tgt.Refresh()
                Tgt.set_ColData(P_Col, 10)
            End If
            Tgt.TopRow = 1
            Tgt.Row = 1
            Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00) 'vbGreen
        End If
    End Function

    ''' <summary>
    ''' Builds the SQL by turning each SP_CRVALUE token into an ADO "?" parameter, binding P_CRVALUE
    ''' to all of them. It returns "name : value" pairs from the first record, joined by three
    ''' spaces.
    ''' </summary>
    Function Sk_MultiColCRSQLValue(ByRef P_CRSQL As Object, ByRef P_CRVALUE As Object)
        On Error Resume Next
        Dim RSQUERY As New ADODB.Recordset
        Dim lstrFields As String
        Dim i, flagloop As Integer
        Dim Tempstr1, Tempstr2 As String
        Dim CRCMD As New ADODB.Command
        Dim CRText, CRSqlText As String
        Dim k, PrmCount As Integer

        CRText = Convert.ToString(P_CRVALUE)
        CRSqlText = Convert.ToString(P_CRSQL)
        ' The quoted form is unquoted first, so the resulting "?" is a placeholder rather than
        ' text inside a string literal.
        CRSqlText = Replace(CRSqlText, "'SP_CRVALUE'", "SP_CRVALUE")
        ' The count of tokens is one less than the split parts. For example, "a=SP_CRVALUE or
        ' b=SP_CRVALUE" splits into 3 parts, giving 2 parameters.
        PrmCount = UBound(Split(CRSqlText, "SP_CRVALUE"))
        CRSqlText = Replace(CRSqlText, "SP_CRVALUE", "?")

        CRCMD.ActiveConnection = G_Con
        CRCMD.CommandType = ADODB.CommandTypeEnum.adCmdText
        CRCMD.CommandText = CRSqlText
        For k = 1 To PrmCount
            ' Each parameter gets the same value. Its size is the value's length, or at least 1
            ' when the value is empty.
            CRCMD.Parameters.Append(CRCMD.CreateParameter(, ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, IIf(Len(CRText) > 0, Len(CRText), 1), CRText))
        Next k
        RSQUERY.Open(CRCMD, , ADODB.CursorTypeEnum.adOpenStatic)

        flagloop = RSQUERY.RecordCount

        If flagloop > 0 Then
            ' Starting at index 1 leaves field 0 out of the result; only the first record's
            ' remaining fields are read. With no records the result is an empty string.
            For i = 1 To RSQUERY.Fields.Count - 1
                Tempstr1 = RSQUERY.Fields(i).Name
                Tempstr2 = RSQUERY.Fields(i).Value
                If lstrFields = "" Then
                    lstrFields = Tempstr1 & " : " & Tempstr2
                Else
                    lstrFields = lstrFields & "   " & Tempstr1 & " : " & Tempstr2
                End If
            Next i
        End If
        RSQUERY.Close()
        Sk_MultiColCRSQLValue = lstrFields
    End Function

    ''' <summary>
    ''' Acts only when F2 is pressed with Shift equal to 4 and the SQL is non-blank. It rebinds the
    ''' grid to the query's rows and marks column 0 with P_IMG's picture.
    ''' </summary>
    Function Sk_ResetMultiColMultiSelectionWnd(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef P_Sql As Object, ByRef P_IMG As System.Windows.Forms.PictureBox)

        On Error Resume Next
        Dim RSQUERY As New ADODB.Recordset
        Dim MSG, SFLD() As Object
        Dim XJJ, TONOOFCOL As Integer
        Dim TITLE As Object
        Dim ZZWIDTH() As Object
        Dim ZZALIGNMENT() As Object
        Dim ZZALIGNMENTFIXED() As Object
        Dim MultiColFields As Integer

        Dim I, COL As Integer
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            COL = 0
            XJJ = P_Tgt.Col
            If Shift = 4 Then
                If LTrim(RTrim(P_Sql)) <> "" Then
                    TONOOFCOL = P_Tgt.Cols - 1
                    ReDim SFLD(TONOOFCOL)
                    ReDim ZZWIDTH(TONOOFCOL)
                    ReDim ZZALIGNMENT(TONOOFCOL)
                    ReDim ZZALIGNMENTFIXED(TONOOFCOL)
                    ' Captions, widths and alignments are saved per column before Clear and
                    ' recordset binding reset them, then copied back by index afterwards. The
                    ' arrays are sized to the column count before the reload.
                    For I = 0 To P_Tgt.Cols - 1
                        SFLD(I) = P_Tgt.get_TextMatrix(0, I)
                        ZZWIDTH(I) = P_Tgt.get_ColWidth(I)
                        ZZALIGNMENT(I) = P_Tgt.get_ColAlignment(I)
                        ZZALIGNMENTFIXED(I) = P_Tgt.get_ColAlignmentFixed(I)
                    Next I
                    P_Tgt.Clear()
                    P_Tgt.Rows = 2
                    P_Tgt.FixedRows = 1
                    P_Tgt.FixedCols = 2

                    RSQUERY.Open(P_Sql, G_Con, ADODB.CursorTypeEnum.adOpenDynamic)
                    If Not RSQUERY.EOF Then
                        P_Tgt.Recordset = RSQUERY
                        MultiColFields = 5
                    End If
                    RSQUERY.Close()
                    For I = 0 To P_Tgt.Cols - 1
                        P_Tgt.set_TextMatrix(0, I, SFLD(I))
                        P_Tgt.set_ColWidth(I, ZZWIDTH(I))
                        P_Tgt.set_ColAlignment(I, ZZALIGNMENT(I))
                        P_Tgt.set_ColAlignmentFixed(I, ZZALIGNMENTFIXED(I))
                    Next
                    ' Selects rows 1 to the last row in column 0, then applies the picture and the
                    ' fixed-area back colour.
                    P_Tgt.Row = 1
                    P_Tgt.Col = 0
                    P_Tgt.RowSel = P_Tgt.Rows - 1
                    P_Tgt.ColSel = 0

                    P_Tgt.CellPicture = P_IMG.Image
                    P_Tgt.CellPictureAlignment = MSHierarchicalFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                    P_Tgt.CellBackColor = P_Tgt.BackColorFixed

                    ' Column 1 over all data rows is set to 0, and its width of 1 makes it
                    ' practically invisible.
                    P_Tgt.Row = 1
                    P_Tgt.Col = 1
                    P_Tgt.RowSel = P_Tgt.Rows - 1
                    P_Tgt.ColSel = 1
                    P_Tgt.Text = 0


                    P_Tgt.set_ColWidth(0, 300)
                    P_Tgt.set_ColAlignmentFixed(0, 4)
                    P_Tgt.set_ColAlignment(0, 1)
                    P_Tgt.set_ColWidth(1, 1)

                    ' The user's original column is restored, with row 1 highlighted green and
                    ' focus on the grid.
                    P_Tgt.Col = XJJ
                    P_Tgt.Row = 1
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)
                    P_Tgt.Focus()
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows the modal selection form under the input control, pre-searched with the control's
    ''' text. It returns 0 when a choice was copied into P_Nbox, in which case focus moves to
    ''' P_Sbox. Otherwise it returns 1.
    ''' </summary>
    Function JK_Selectionwindow(ByRef P_Nbox As System.Windows.Forms.Control, ByRef P_Sql As Object, ByRef P_Title As Object, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As System.Windows.Forms.Control, Optional ByRef P_MasterForm As Object = Nothing) As Object
        On Error Resume Next
        Dim xView As SK_FrmSelection
        Dim TOPPP As Double
        Dim LefttT, High, Low As Double
        Dim RightT, BottomT As Double
        Dim Boundbox As RECT
        Dim rstfills As ADODB.Recordset
        Dim GTMPFORM As Object

        xView = SK_FrmSelection
        GTMPFORM = P_MasterForm

        SK_FrmSelection.Text1.Text = ""
        SK_FrmSelection.Text2.Text = ""
        SK_FrmSelection.Label1.Text = LTrim(RTrim(P_Nbox.Text))
        SK_FrmSelection.MSHFlexGrid1.Tag = P_Sql
        ' The control's screen rectangle is in pixels and is converted to twips so it can be
        ' compared with the form's size and the screen's size.
        GetWindowRect(P_Nbox.Handle.ToInt32, Boundbox)
        Low = Boundbox.Top * VB6.TwipsPerPixelY
        LefttT = Boundbox.Left * VB6.TwipsPerPixelX
        High = Boundbox.bottom * VB6.TwipsPerPixelY
        RightT = Boundbox.Right * VB6.TwipsPerPixelX
        TOPPP = VB6.PixelsToTwipsX(SK_FrmSelection.Width) + LefttT
        BottomT = VB6.PixelsToTwipsY(SK_FrmSelection.Height) + Low
        ' TOPPP is the form's right edge if left-aligned with the control. If it passes the screen
        ' width, the form is right-aligned with the control instead. For example, a form 400 wide
        ' at left 800 on a 1024-wide screen would end at 1200, so it moves left to the control's
        ' right edge minus 400. The same rule flips the form above the control's bottom edge.
        If TOPPP > VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
            LefttT = RightT - VB6.PixelsToTwipsX(SK_FrmSelection.Width)
        End If
        If BottomT > VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
            Low = High - VB6.PixelsToTwipsY(SK_FrmSelection.Height)
        End If

        SK_FrmSelection.Top = VB6.TwipsToPixelsY(Low)
        SK_FrmSelection.Left = VB6.TwipsToPixelsX(LefttT)
        With xView.MSHFlexGrid1
            .Rows = 2
            .FixedRows = 1
        End With
        Dim cnt As Integer

        rstfills = New ADODB.Recordset
        rstfills.Open(P_Sql, P_Con, ADODB.CursorTypeEnum.adOpenDynamic)

        If Not rstfills.EOF Then
            SK_FrmSelection.MSHFlexGrid1.Recordset = rstfills
        End If
        rstfills.Close()

        ' Column 0 is widened and left-aligned, and its header is replaced by the caller's title.
        SK_FrmSelection.MSHFlexGrid1.set_ColWidth(0, 3750)
        SK_FrmSelection.MSHFlexGrid1.set_ColAlignmentFixed(0, 1)
        SK_FrmSelection.MSHFlexGrid1.set_ColAlignment(0, 1)

        SK_FrmSelection.MSHFlexGrid1.set_TextMatrix(0, 0, P_Title)

        If LTrim(RTrim(SK_FrmSelection.Label1.Text)) <> "" Then
            Call SK_Resetgridtext(SK_FrmSelection.MSHFlexGrid1, SK_FrmSelection.Label1.Text, 0, 0)
        End If

        ' When there are more than 13 rows, the extra count is shown. For example, 20 rows display
        ' "7 MORE RECORDS".
        If SK_FrmSelection.MSHFlexGrid1.Rows > 13 Then
            SK_FrmSelection.Label2.Visible = True
            SK_FrmSelection.Label3.Visible = True
            cnt = SK_FrmSelection.MSHFlexGrid1.Rows - 13
            SK_FrmSelection.Label3.Text = cnt & " MORE RECORDS"
        End If
        JK_Selectionwindow = 0
        SK_FrmSelection.TopMost = True
        SK_FrmSelection.ShowDialog()
        ' A zero value in Text2 after the dialog closes means a row was accepted, and Text1 holds
        ' the chosen value.
        If VB.Val(xView.Text2.Text) = 0 Then
            P_Nbox.Text = xView.Text1.Text
            P_Sbox.Focus()
        Else
            JK_Selectionwindow = 1
        End If
        SK_FrmSelection.Close()
        xView = Nothing
    End Function

    ''' <summary>
    ''' Returns True (allow) for any invoice type other than SALE or PACKING, for a blank batch
    ''' number, and when the CHECKAPPCHAR setting in parameter2 has fieldvaLue1 equal to 0. A
    ''' missing setting row leaves the check enabled.
    ''' </summary>
    Public Function asCheckAppBatchChar(ByRef asProductName As String, ByRef asBatchNO As String, Optional ByRef InvType As String = "") As Boolean
        On Error Resume Next
        If InvType <> "SALE" And InvType <> "PACKING" Then
            asCheckAppBatchChar = True
            Exit Function
        End If
        Dim flgCheck As Boolean
        flgCheck = True
        If VB.Trim(asBatchNO) = "" Then
            asCheckAppBatchChar = True
            Exit Function
        End If
        Dim RsParameter As ADODB.Recordset
        Dim Happ, rapp As String
        Dim Happ1 As String
        Dim SQL, Msg As String
        SQL = "select * from parameter2 where fieldname1='CHECKAPPCHAR'"
        RsParameter = New ADODB.Recordset
        RsParameter.Open(SQL, G_Con, ADODB.CursorTypeEnum.adOpenStatic)
        If RsParameter.RecordCount > 0 Then
            If RsParameter.Fields("fieldvaLue1").Value = 0 Then
                flgCheck = False
            End If
        End If
        RsParameter.Close()
        If flgCheck = False Then
            asCheckAppBatchChar = True
            Exit Function
        End If
        Happ1 = VB.Left(VB.Trim(asBatchNO), 1)
        Happ = ""
        ' When this check applies, the user confirms the batch. No is the default button, and
        ' choosing No returns False.
        If Happ1 = Happ Then
            Msg = "Sorry!" & vbCr & "Batch No: " & asBatchNO & " for Product: " & asProductName & " has been purchased from TransferIn." & vbCr & "Do you want to continue with current Batch No?"
            If MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "Batch") = MsgBoxResult.No Then
                asCheckAppBatchChar = False
                Exit Function
            End If
        End If
        asCheckAppBatchChar = True

    End Function
End Module
