' Shows a modal multi-column lookup grid next to a text box and, on an F2 keypress inside that
' grid, refilters or reloads it. Sk_MultiColSelectionWindow_1 puts its arguments on the form's
' labels and tags, positions the form, fills the grid from an ADO query and optional filter, then
' shows the dialog. After the dialog closes it writes the chosen text back and moves focus. It
' also stores the selected value, SQL and filter in the text box's Tag, so the next call starts
' from the same query and filter. Sk_ResetSelectionWnd keeps each column's heading, width and
' alignment across a Clear and restores them afterwards.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection

    ''' <summary>
    ''' Returns Val of the form's Text2 after the dialog closes. The caller can use 0, 10 or 20 to
    ''' tell how the dialog ended and where focus went.
    ''' </summary>
    Public Function Sk_MultiColSelectionWindow_1(ByRef P_Nbox As System.Windows.Forms.Control, ByRef P_Sql As Object, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As System.Windows.Forms.Control, Optional ByRef P_Colheading As String = "", Optional ByRef P_ColWidth As String = "", Optional ByRef P_ColAlignment As String = "", Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_ReturnCol As Integer = 0, Optional ByRef P_MasterForm As Object = Nothing, Optional ByRef P_Header As String = "", Optional ByRef P_Sort As Integer = 0, Optional ByRef P_Alt As Integer = 0, Optional ByRef P_MSQL As String = "", Optional ByRef P_SendTab As Integer = 0, Optional ByRef P_Fbox As Object = Nothing, Optional ByRef P_KeyDStr As String = "", Optional ByRef P_SeriesNoCol As String = "", Optional ByRef P_SeriesColSort As Integer = 0) As Object
        ' Every failing statement is skipped, not raised. For example, a Tag with fewer than three
        ' "[::]" parts leaves the missing parts as empty strings.
        On Error Resume Next

        Dim Counter As Integer
        Dim Return_Value As String
        Dim W_Colsplit As Object
        Dim W_Widthsplit As Object
        Dim W_alignsplit As Object
        Dim Wrsm As ADODB.Recordset
        Dim Tmpsplit As Object
        Dim Rowsok As Integer
        Dim W_Col_GetString As Object
        Dim W_Col_Tmpsplit As Object
        Dim Tmp As Object
        Dim Num_Left As Double
        Dim Num_Top As Double
        Dim Num_Right As Double
        Dim Num_Bottom As Double
        Dim Tst_Right As Double
        Dim Tst_Bottom As Double
        Dim Tmp_Fbox As String
        Dim W_Rect As RECT
        Dim WI_Rect As RECT
        With My.Forms.SK_FrmMulticolSelection
            If P_SeriesNoCol <> "" Then
                .Label13.Text = P_SeriesNoCol
            Else
                .Label13.Text = ""
            End If
            ' The series column text and its sort flag are put on Label13 before the form is
            ' shown, so they are in place when the dialog opens.
            .Label13.Tag = P_SeriesColSort

            ' GetWindowRect returns screen pixels, so each edge is multiplied by twips-per-pixel
            ' to keep all the maths below in twips.
            GetWindowRect(P_Nbox.FindForm.Handle.ToInt32, W_Rect)


            .Label14.Text = W_Rect.Top * TwipsPerPixelX
            .Label15.Text = W_Rect.Left * TwipsPerPixelX

            Tmp_Fbox = P_Fbox.Name

            ' Check3 is ticked only when the follow-on box has a non-blank name. The result branch
            ' for code 10 moves focus to that box.
            If LTrim(RTrim(Tmp_Fbox)) <> "" Then
                .Check3.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                .Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If


            Tmp = P_MasterForm
            .Label10.Text = P_Header
            Tmp = P_Nbox
            My.Forms.SK_FrmMulticolSelection.Text1.Text = ""

            My.Forms.SK_FrmMulticolSelection.Text2.Text = ""

            My.Forms.SK_FrmMulticolSelection.Label1.Text = P_Nbox.Text

            ' The grid's Tag keeps the caller's original SQL, even if a saved search string
            ' replaces P_Sql further down.
            My.Forms.SK_FrmMulticolSelection.MSHFlexGrid1.Tag = P_Sql

            ' Label11.Tag holds the master SQL and Label11.Text starts empty. Label11.Text later
            ' gets the active SQL and filter, which are saved back into the text box's Tag.
            .Label11.Tag = P_MSQL

            .Label11.Text = ""


            GetWindowRect(P_Nbox.Handle.ToInt32, WI_Rect)


            ' Screen edges of the text box, converted to twips. The dialog's top-left corner is
            ' placed on the box's top-left corner.
            Num_Top = WI_Rect.Top * TwipsPerPixelY
            Num_Left = WI_Rect.Left * TwipsPerPixelX
            Num_Bottom = WI_Rect.bottom * TwipsPerPixelY
            Num_Right = WI_Rect.Right * TwipsPerPixelX

            Tst_Right = PixelsToTwipsX(My.Forms.SK_FrmMulticolSelection.Width) + Num_Left
            Tst_Bottom = PixelsToTwipsY(My.Forms.SK_FrmMulticolSelection.Height) + Num_Top

            ' If the form would run past the right edge of the primary screen, its right edge is
            ' lined up with the box's right edge instead. Example: screen 1920 px wide, form 600
            ' px wide, box spanning 1500–1700 px. Then 1500+600 = 2100 > 1920, so the left edge
            ' becomes 1700−600 = 1100 px.
            If Tst_Right > PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) Then
                Num_Left = Num_Right - PixelsToTwipsX(My.Forms.SK_FrmMulticolSelection.Width)
            End If

            ' Same rule vertically: when the form would pass the screen bottom, its bottom edge is
            ' lined up with the box's bottom edge.
            If Tst_Bottom > PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) Then
                Num_Top = Num_Bottom - PixelsToTwipsY(My.Forms.SK_FrmMulticolSelection.Height)
            End If

            My.Forms.SK_FrmMulticolSelection.Top = TwipsToPixelsY(Num_Top)
            My.Forms.SK_FrmMulticolSelection.Left = TwipsToPixelsX(Num_Left)

            ' Reset to one header row plus one empty data row and seven columns before any data is
            ' bound.
            .MSHFlexGrid1.Rows = 2
            .MSHFlexGrid1.Cols = 7
            .MSHFlexGrid1.FixedRows = 1

            Dim Str_Sql As String
            Dim Str_SrchString As String
            Dim Str_SelectionCriteria As String

            Str_Sql = ""
            Str_SrchString = ""
            Str_SelectionCriteria = ""

            ' The box's Tag, when set, has the form "SQL[::]search SQL[::]filter" as written by
            ' this function's last steps. Each part is picked out by its position.
            If LTrim(RTrim(P_Nbox.Tag)) <> "" Then
                Tmpsplit = Split(P_Nbox.Tag, "[::]")
                Str_Sql = Tmpsplit(0)
                Str_SrchString = Tmpsplit(1)
                Str_SelectionCriteria = Tmpsplit(2)
            End If
            ' A saved search string replaces the caller's query, so reopening the lookup runs the
            ' last query used.
            If LTrim(RTrim(Str_SrchString)) <> "" Then
                P_Sql = Str_SrchString
                .Label11.Text = Str_SrchString
            End If

            Wrsm = New ADODB.Recordset
            ' The grid is bound only when the query returns rows, so an empty result leaves the
            ' blank two-row grid.
            Wrsm.Open(P_Sql, P_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified, -1)
            If Not Wrsm.EOF Then
                .MSHFlexGrid1.Recordset = Wrsm
            End If

            ' The filter is appended to Label11.Text after a "[::]" so it is written back into the
            ' Tag together with the SQL.
            If LTrim(RTrim(Str_SelectionCriteria)) <> "" Then
                .Label11.Text = .Label11.Text & "[::]" & Str_SelectionCriteria
                Wrsm.Filter = Str_SelectionCriteria
                Wrsm.Filter = Str_SelectionCriteria

                ' With adClipString, every row ends with vbCr, so the split gives one more element
                ' than there are records. UBound is therefore the record count. Example: 3
                ' matching records give 4 elements and Rowsok = 3.
                W_Col_GetString = Wrsm.GetString(StringFormatEnum.adClipString, -1, vbTab, vbCr)
                W_Col_Tmpsplit = Split(W_Col_GetString, vbCr)
                Rowsok = UBound(W_Col_Tmpsplit)
                ' When nothing matches, Rowsok is 0 and the grid keeps the unfiltered rows bound
                ' above.
                If Rowsok > 0 Then
                    .MSHFlexGrid1.Clear()
                    ' One fixed header row plus Rowsok data rows. Selecting from row 1, column 0
                    ' to the last cell lets the Clip assignment paste the tab/CR text into the
                    ' data rows only.
                    .MSHFlexGrid1.Rows = Rowsok + 1
                    .MSHFlexGrid1.FixedRows = 1
                    .MSHFlexGrid1.FixedCols = 0
                    .MSHFlexGrid1.Row = 1
                    .MSHFlexGrid1.Col = 0
                    .MSHFlexGrid1.RowSel = .MSHFlexGrid1.Rows - 1
                    .MSHFlexGrid1.ColSel = .MSHFlexGrid1.Cols - 1
                    .MSHFlexGrid1.Clip = W_Col_GetString
                    ' The cursor goes back to the first data cell and that cell gets the grid's
                    ' normal back colour.
                    .MSHFlexGrid1.Row = 1
                    .MSHFlexGrid1.Col = 0
                    .MSHFlexGrid1.CellBackColor = .MSHFlexGrid1.BackColor
                End If
            End If

            Wrsm.Close()

            ' Every column starts at width 1200 with fixed alignment 1. The comma-separated lists
            ' below then override columns by position, starting from column 0.
            For Counter = 0 To .MSHFlexGrid1.Cols - 1
                .MSHFlexGrid1.set_ColWidth(Counter, 1200)
                .MSHFlexGrid1.set_ColAlignmentFixed(Counter, 1)

            Next

            If LTrim(RTrim(P_Colheading)) <> "" Then
                W_Colsplit = Split(P_Colheading, ",")
            End If

            If LTrim(RTrim(P_ColWidth)) <> "" Then
                W_Widthsplit = Split(P_ColWidth, ",")
            End If

            If LTrim(RTrim(P_ColAlignment)) <> "" Then
                W_alignsplit = Split(P_ColAlignment, ",")
            End If

            ' Header, width and alignment lists are applied independently. A list shorter than the
            ' column count leaves the remaining columns at their defaults.
            For Counter = LBound(W_Colsplit) To UBound(W_Colsplit)
                .MSHFlexGrid1.set_TextMatrix(0, Counter, W_Colsplit(Counter))
            Next

            For Counter = LBound(W_Widthsplit) To UBound(W_Widthsplit)
                .MSHFlexGrid1.set_ColWidth(Counter, W_Widthsplit(Counter))
            Next

            For Counter = LBound(W_alignsplit) To UBound(W_alignsplit)
                .MSHFlexGrid1.set_ColAlignment(Counter, W_alignsplit(Counter))
            Next

            .MSHFlexGrid1.Col = P_FocusCol
            ' The return column index and, below, the Alt flag and key string are put on the
            ' form's labels and tags for the dialog to use.
            .Label9.Text = P_ReturnCol
            .MSHFlexGrid1.LeftCol = 0

            .Label8.Tag = P_Alt
            ' With no saved SQL, SK_Resetgridtext gets the box's current text, but only when
            ' P_Sort is 0. With saved SQL, it gets that SQL and P_Sort is not checked.
            If LTrim(RTrim(Str_Sql)) = "" Then
                If P_Sort = 0 Then
                    SK_Resetgridtext(My.Forms.SK_FrmMulticolSelection.MSHFlexGrid1, My.Forms.SK_FrmMulticolSelection.Label1.Text, 0, 0)
                End If
            Else
                SK_Resetgridtext(My.Forms.SK_FrmMulticolSelection.MSHFlexGrid1, Str_Sql, 0, 0)
            End If

            ' Label8 holds the data row count: total rows minus the header row.
            .Label8.Text = .MSHFlexGrid1.Rows - 1
            .Label6.Tag = P_KeyDStr

            My.Forms.SK_FrmMulticolSelection.ShowDialog()

            ' Nothing is written back unless Text1 holds non-blank text. Code 0 moves focus to
            ' P_Sbox, or sends TAB when P_SendTab is set.
            If Val(.Text2.Text) = 0 And Len(Trim(.Text1.Text)) > 0 Then
                P_Nbox.Text = .Text1.Text
                If P_SendTab = 0 Then
                    P_Sbox.Focus()
                Else
                    SendKeys.Send("{TAB}")
                End If
            ElseIf Val(.Text2.Text) = "10" And Len(Trim(.Text1.Text)) > 0 Then
                P_Fbox.TabStop = True
                P_Nbox.Text = .Text1.Text
                P_Fbox.Focus()
            ElseIf Val(.Text2.Text) = "20" And Len(Trim(.Text1.Text)) > 0 Then
                P_Nbox.Text = .Text1.Text
                P_Nbox.Focus()

                SendKeys.Send(.Label12.Text)
            End If

            ' The value in the focus column of the grid's current row is saved first in the Tag,
            ' ahead of the SQL and filter in Label11.Text.
            Tmp = .MSHFlexGrid1.Row
            Return_Value = .MSHFlexGrid1.get_TextMatrix(Tmp, P_FocusCol)
            P_Nbox.Tag = Return_Value & "[::]" & .Label11.Text

            Sk_MultiColSelectionWindow_1 = Val(.Text2.Text)
            My.Forms.SK_FrmMulticolSelection.Close()

        End With
    End Function

    ''' <summary>
    ''' Handles F2 in the selection grid. With no modifier (Shift = 0) it filters by the current
    ''' cell. With the Alt value 4 of the VB6 shift mask it reloads the unfiltered query. It returns
    ''' the filter used, or "" after a reload.
    ''' </summary>
    Public Function Sk_ResetSelectionWnd(ByRef Shift As Object, ByRef KeyCode As Object, ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, Optional ByRef P_Lbl As System.Windows.Forms.Label = Nothing, Optional ByRef P_Type As Integer = 0, Optional ByRef P_MSQL As String = "") As Object
        On Error Resume Next
        Dim Counter As Integer
        Dim Allfieldkeys As String
        Dim Tmprs As ADODB.Recordset

        If KeyCode = System.Windows.Forms.Keys.F2 Then
            Tmprs = New ADODB.Recordset
            Dim Flgtab As Integer
            Flgtab = 0
            Dim Utxt As Object
            Dim Wcol As Object
            Dim Str_Sql As String
            Dim Str_poslimit As Integer
            Dim Fieldvalues As Object
            Dim Str_Clip As String
            Dim W_Col_Tmpsplit() As String
            Dim Tmp_Pos As Integer
            Utxt = P_Tgt.Text
            Wcol = P_Tgt.Col
            ' The grid's Tag holds the SQL its rows came from. Both branches query it again on the
            ' global connection G_Con.
            Str_Sql = CType(P_Tgt, System.Windows.Forms.Control).Tag
            ' The save arrays are sized to the column count, one slot per column, because Clear
            ' and rebinding wipe headings and layout.
            Str_poslimit = P_Tgt.Cols - 1

            Flgtab = 0
            If Shift = 0 Then
                If LTrim(RTrim(Str_Sql)) <> "" Then
                    ' The filter is built from the bound field name of the current column and the
                    ' current cell's text. A blank result leaves the grid untouched.
                    Allfieldkeys = P_Tgt.get_DataField(0, Wcol)
                    Fieldvalues = Sk_GetSelectionCreteria(Allfieldkeys, Utxt)
                    If LTrim(RTrim(Fieldvalues)) <> "" Then
                        Dim Tmp_colhead_arr(Str_poslimit) As Object
                        Dim Tmp_colwidth_arr(Str_poslimit) As Object
                        Dim Tmp_colAlign_arr(Str_poslimit) As Object
                        Dim Tmp_colAlign_arrFxd(Str_poslimit) As Object
                        For Counter = 0 To P_Tgt.Cols - 1
                            Tmp_colhead_arr(Counter) = P_Tgt.get_TextMatrix(0, Counter)
                            Tmp_colwidth_arr(Counter) = P_Tgt.get_ColWidth(Counter)
                            Tmp_colAlign_arr(Counter) = P_Tgt.get_ColAlignment(Counter)
                            Tmp_colAlign_arrFxd(Counter) = P_Tgt.get_ColAlignmentFixed(Counter)
                            ' A column with an empty heading is hidden by setting its width to 0.
                            If P_Tgt.get_TextMatrix(0, Counter) = "" Then
                                P_Tgt.set_ColWidth(Counter, 0)
                            End If
                        Next
                        P_Tgt.Clear()
                        P_Tgt.Rows = 2
                        P_Tgt.FixedRows = 1

                        P_Tgt.FixedCols = 0
                        P_Tgt.Redraw = True

                        Dim Tmpfilter As Object
                        Tmpfilter = Fieldvalues
                        Tmprs.Open(Str_Sql, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                        Tmprs.Filter = Tmpfilter
                        ' Row counting works as in the lookup window: UBound of the vbCr split
                        ' equals the number of matching records.
                        Str_Clip = Tmprs.GetString(StringFormatEnum.adClipString, -1, vbTab, vbCr)
                        W_Col_Tmpsplit = Split(Str_Clip, vbCr)
                        Str_poslimit = UBound(W_Col_Tmpsplit)
                        If Str_poslimit > 0 Then
                            ' The grid is hidden while the clipboard text is pasted so the refill
                            ' is not drawn row by row.
                            CType(P_Tgt, System.Windows.Forms.Control).Visible = False
                            P_Tgt.Clear()
                            P_Tgt.Rows = Str_poslimit + 1
                            P_Tgt.FixedRows = 1

                            P_Tgt.FixedCols = 0
                            P_Tgt.Row = 1
                            P_Tgt.Col = 0
                            P_Tgt.RowSel = P_Tgt.Rows - 1
                            P_Tgt.ColSel = P_Tgt.Cols - 1
                            P_Tgt.Clip = Str_Clip
                            P_Tgt.Row = 1
                            P_Tgt.Col = 0
                            P_Tgt.CellBackColor = P_Tgt.BackColor
                            CType(P_Tgt, System.Windows.Forms.Control).Visible = True
                        End If
                        Tmprs.Close()

                        ' Saved headings, widths and alignments go back column by column, and each
                        ' column's ColData is reset to 0.
                        For Counter = 0 To P_Tgt.Cols - 1
                            P_Tgt.set_TextMatrix(0, Counter, Tmp_colhead_arr(Counter))
                            P_Tgt.set_ColWidth(Counter, Tmp_colwidth_arr(Counter))
                            P_Tgt.set_ColAlignment(Counter, Tmp_colAlign_arr(Counter))
                            P_Tgt.set_ColAlignmentFixed(Counter, Tmp_colAlign_arrFxd(Counter))

                            P_Tgt.set_ColData(Counter, 0)
                        Next
                        ' For type 1, the label keeps "SQL[::]filter". The Alt branch reads part 0
                        ' of it to find the query to reload.
                        If P_Type = 1 Then
                            P_Lbl.Text = Str_Sql & "[::]" & Fieldvalues
                        End If
                        Sk_ResetSelectionWnd = Fieldvalues
                        CType(P_Tgt, System.Windows.Forms.Control).Tag = Str_Sql

                        Dim Tmp_Cnt As Integer
                        For Tmp_Cnt = 0 To P_Tgt.Cols - 1
                            P_Tgt.set_ColData(Tmp_Cnt, 0)
                            If P_Tgt.get_TextMatrix(0, Tmp_Cnt) = "" Then
                                P_Tgt.set_ColWidth(Tmp_Cnt, 0)
                            End If
                        Next
                        ' The cursor goes back to the column the user pressed F2 on, row 1, and
                        ' that cell gets a fixed highlight colour before the grid takes focus.
                        P_Tgt.Col = Wcol
                        P_Tgt.Row = 1
                        P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
                        CType(P_Tgt, System.Windows.Forms.Control).Focus()
                    End If
                End If
            ElseIf Shift = 4 Then
                Dim Tmpsplit() As String

                ' Reload order: the SQL saved in the label for type 1, otherwise P_MSQL (which is
                ' also stored in the label), otherwise the SQL in the grid's Tag.
                If P_Type = 1 And LTrim(RTrim(P_Lbl.Text)) <> "" Then
                    Tmpsplit = Split(P_Lbl.Text, "[::]")
                    Str_Sql = Tmpsplit(0)
                    P_Lbl.Text = ""
                Else
                    If LTrim(RTrim(P_MSQL)) <> "" Then
                        Str_Sql = P_MSQL
                        P_Lbl.Text = P_MSQL
                    End If
                End If
                If LTrim(RTrim(Str_Sql)) <> "" Then

                    ' A ColData value of "120" on column 13 sets the flag that makes column 13 get
                    ' width 1500 after the reload.
                    If P_Tgt.get_ColData(13) = "120" Then
                        Flgtab = 5
                    End If
                    Dim Tmp_colhead_arr(Str_poslimit) As Object
                    Dim Tmp_colwidth_arr(Str_poslimit) As Object
                    Dim Tmp_colAlign_arr(Str_poslimit) As Object
                    Dim Tmp_colAlign_arrFxd(Str_poslimit) As Object
                    For Counter = 0 To P_Tgt.Cols - 1
                        Tmp_colhead_arr(Counter) = P_Tgt.get_TextMatrix(0, Counter)
                        Tmp_colwidth_arr(Counter) = P_Tgt.get_ColWidth(Counter)
                        Tmp_colAlign_arr(Counter) = P_Tgt.get_ColAlignment(Counter)
                        Tmp_colAlign_arrFxd(Counter) = P_Tgt.get_ColAlignmentFixed(Counter)
                    Next
                    P_Tgt.Clear()
                    P_Tgt.Rows = 2
                    P_Tgt.FixedRows = 1

                    P_Tgt.FixedCols = 0
                    Tmprs.Open(Str_Sql, G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified, -1)
                    ' Rows are bound only when the query returns any, and layout is restored
                    ' either way.
                    If Not Tmprs.EOF Then
                        P_Tgt.Recordset = Tmprs
                        Tmp_Pos = 5
                    End If
                    For Counter = 0 To P_Tgt.Cols - 1
                        P_Tgt.set_TextMatrix(0, Counter, Tmp_colhead_arr(Counter))
                        P_Tgt.set_ColWidth(Counter, Tmp_colwidth_arr(Counter))
                        P_Tgt.set_ColAlignment(Counter, Tmp_colAlign_arr(Counter))
                        P_Tgt.set_ColAlignmentFixed(Counter, Tmp_colAlign_arrFxd(Counter))
                        P_Tgt.set_ColData(Counter, 0)
                    Next
                    Tmprs.Close()
                    ' An empty return value tells the caller that no filter is active after the
                    ' reload.
                    Sk_ResetSelectionWnd = ""
                    Dim Tmp_Col As Integer
                    If Val(Flgtab) > 0 Then
                        P_Tgt.set_ColData(13, 120)
                        P_Tgt.set_ColWidth(13, 1500)
                    End If
                    For Tmp_Col = 0 To P_Tgt.Cols - 1
                        P_Tgt.set_ColData(Tmp_Col, 0)
                    Next
                    CType(P_Tgt, System.Windows.Forms.Control).Tag = Str_Sql

                    P_Tgt.Col = Wcol
                    P_Tgt.Row = 1
                    P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
                    CType(P_Tgt, System.Windows.Forms.Control).Focus()
                End If

            End If

        End If
    End Function
End Module
