' Opens a modal multi-column lookup dialog next to a textbox, fills it from an ADO query, and
' writes the chosen value back to that textbox. The single function first hands its parameters to
' the shared dialog form through labels, tags and check boxes, so the dialog can read them. It
' then places the form beside the textbox within the primary screen, loads and optionally filters
' the recordset into the grid, and applies headings, widths, alignment and font before showing it.
' After the dialog closes, the code in Text2 decides where focus goes. The textbox Tag is then
' rewritten with the chosen key and the SQL used, so the next call on the same textbox reuses
' them.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection


    ''' <summary>
    ''' The result is Val of the dialog's Text2 code. P_Sql is ByRef and may be replaced by SQL
    ''' saved in the textbox Tag. asFontSetting holds family;size;bold;italic;underline;strikethru.
    ''' </summary>
    Public Function Sk_MultiColSelectionWindow(ByRef P_Nbox As Control, ByRef P_Sql As Object, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As Control, Optional ByRef P_Colheading As String = "", Optional ByRef P_ColWidth As String = "", Optional ByRef P_ColAlignment As String = "", Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_ReturnCol As Integer = 0, Optional ByRef P_MasterForm As Form = Nothing, Optional ByRef P_Header As String = "", Optional ByRef P_Sort As Integer = 0, Optional ByRef P_Alt As Integer = 0, Optional ByRef P_MSQL As String = "", Optional ByRef P_SendTab As Integer = 0, Optional ByRef P_Fbox As Object = Nothing, Optional ByRef P_KeyDStr As String = "", Optional ByRef P_SeriesNoCol As String = "", Optional ByRef P_SeriesColSort As Integer = 0, Optional ByRef P_CRSQL As String = "", Optional ByRef P_CRCOL As Integer = 0, Optional ByRef NoSort As Object = 0, Optional ByRef asCheckParty As Boolean = False, Optional ByRef asFontSetting As String = "MS Sans Serif;10;0;0;0;1") As Object
        ' Any failing step, such as a missing Tag part, an empty heading list or an absent P_Fbox,
        ' is passed over and the next line runs.
        On Error Resume Next
        '*******************************************************************
        '*******************************************************************
        Dim T, tempno
        Dim fontFamily, FontSize, FontBold, FontUnder, FontItalic, FontStrikethru As String
        ' Names the default form instance, which later lines also reach directly as
        ' SK_FrmMulticolSelection.
        Dim Sk_MultiColSelection As SK_FrmMulticolSelection = SK_FrmMulticolSelection
        '-------------------------------------------------------------------
        '--- READ CURRENT SETTINGS AND SET DEFAULT IF NO CURRENT SETTING --- 
        '-------------------------------------------------------------------
        Dim fontvals() As String
        ' Commas are turned into semicolons first, so "Arial,9,1,0,0,0" splits into the same six
        ' fields as the semicolon form. The underline field is read but never applied to the font.
        fontvals = Split(Replace(asFontSetting, ",", ";"), ";")
        fontFamily = fontvals(0)
        FontSize = fontvals(1)
        FontBold = fontvals(2)
        FontItalic = fontvals(3)
        FontUnder = fontvals(4)
        ' Strikethru picks which grid fonts are set below: 0 sets FontFixed and Font, 1 sets only
        ' Font, and any other value sets only FontFixed.
        FontStrikethru = Val(fontvals(5))

        '**** Local grid variable*******************************
        Dim Arr_Header, Arr_ColWidth, Arr_ColAlignment As Object
        Dim Counter
        Dim varTop, varLeft, varBottom, varRight
        '**********************************
        Dim Tagsplit As Object
        Dim temp1 As Object, temp2 As Object, temp3 As Object
        Dim GridMaster, GridBox As Object

        '=========================
        '
        'P_SeriesNoCol is the Column No by which the Series would be checked
        'P_SeriesColSort is the Column No by which the Series would be sorted

        '-------------------------------

        If P_SeriesNoCol <> "" Then

            ' Label13 text and its Tag carry the series check column and series sort column to the
            ' dialog.
            Sk_MultiColSelection.Label13.Text = P_SeriesNoCol

        Else

            Sk_MultiColSelection.Label13.Text = ""

        End If

        Sk_MultiColSelection.Label13.Tag = P_SeriesColSort
        ' The asCheckParty flag reaches the dialog as the text YES or NO.
        If asCheckParty = False Then
            Sk_MultiColSelection.lblCheckParty.Text = "NO"
        Else
            Sk_MultiColSelection.lblCheckParty.Text = "YES"
        End If
        '
        Dim value As RECT
        ' Pixel rectangle of the textbox's parent form; its top and left are converted with
        ' TwipsPerPixelX into Label14 and Label15.
        GetWindowRect(P_Nbox.FindForm.Handle.ToInt32, value)
        '
        Sk_MultiColSelection.Label14.Text = value.Top * TwipsPerPixelX()
        Sk_MultiColSelection.Label15.Text = value.Left * TwipsPerPixelX()

        ' With the default Nothing the late-bound name read fails and is skipped, so asStr stays
        ' empty and Check3 stays unticked.
        Dim asStr = P_Fbox.name

        If LTrim(RTrim(asStr)) <> "" Then
            Sk_MultiColSelection.Check3.Checked = True
        Else
            Sk_MultiColSelection.Check3.Checked = False
        End If

        ' The cross-reference SQL and column are handed over only when SQL is given, and Check1
        ' flags that they are present.
        If LTrim(RTrim(P_CRSQL)) <> "" Then
            Sk_MultiColSelection.Label16.Text = P_CRSQL
            Sk_MultiColSelection.Label16.Tag = P_CRCOL
            Sk_MultiColSelection.Check1.Checked = True
        End If

        GridMaster = P_MasterForm
        Sk_MultiColSelection.Label10.Text = P_Header

        GridBox = P_Nbox
        ' Text1 receives the selected value and Text2 a result code, both read after ShowDialog,
        ' so they are cleared before every use.
        SK_FrmMulticolSelection.Text1.Text = ""
        SK_FrmMulticolSelection.Text2.Text = ""
        '-----------------------------------------------------------------------------
        '--- CONDITIONS DETERMINING IF THE SEARCH WINDOW WILL OPEN REPLACING THE GRID
        '-----------------------------------------------------------------------------
        SK_FrmMulticolSelection.Label1.Text = P_Nbox.Text  ' MIGHT NOT BE USED

        ' The grid Tag keeps the base SQL, and Label11.Tag keeps P_MSQL. Label11.Text collects the
        ' SQL actually used and is saved back into the textbox Tag at the end.
        SK_FrmMulticolSelection.MSHFlexGrid1.Tag = P_Sql

        Sk_MultiColSelection.Label11.Tag = P_MSQL
        Sk_MultiColSelection.Label11.Text = ""

        '----------------------------------------------------------------------
        '--- SETS UP DIMENSIONS FOR SEARCH WINDOW, CHECKING FOR PAGE BOUNDARY
        '----------------------------------------------------------------------
        Dim wCoords As RECT
        ' Screen rectangle of the textbox, whose top-left corner becomes the dialog's default
        ' position.
        GetWindowRect(P_Nbox.Handle.ToInt32, wCoords)
        '
        varTop = wCoords.Top
        varLeft = wCoords.Left
        varBottom = wCoords.bottom
        varRight = wCoords.Right
        '

        '
        Dim varChkLeft, varChkHeight As Object

        ' If the dialog would cross the right or bottom screen edge, it is aligned to the
        ' textbox's right or bottom edge instead. Example: left 900, right 1000, width 400, screen
        ' 1280: 1300 exceeds 1280, so left becomes 600.
        varChkLeft = SK_FrmMulticolSelection.Width + varLeft
        varChkHeight = SK_FrmMulticolSelection.Height + varTop

        '--- Left Coord
        If varChkLeft > Screen.PrimaryScreen.Bounds.Width Then
            varLeft = varRight - SK_FrmMulticolSelection.Width
        End If
        '--- Top Coord
        If varChkHeight > Screen.PrimaryScreen.Bounds.Height Then
            varTop = varBottom - SK_FrmMulticolSelection.Height
        End If
        SK_FrmMulticolSelection.Top = varTop
        SK_FrmMulticolSelection.Left = varLeft
        ' ----------------------------------------------------------------------

        '''''''''''''''''''''''''''''
        '--- START MULTI OPERATION ---
        '''''''''''''''''''''''''''''
        '--- Setup GRID DEFAULTS ---
        Sk_MultiColSelection.MSHFlexGrid1.Rows = 2
        Sk_MultiColSelection.MSHFlexGrid1.Cols = 7
        Sk_MultiColSelection.MSHFlexGrid1.FixedRows = 1
        Dim sTagValueRead_one, PriSQL, SecSQL As Object

        sTagValueRead_one = ""
        PriSQL = ""
        SecSQL = ""

        ' The Tag layout is key[::]primarySQL[::]filter, as written at the end. A Tag with one
        ' piece yields only the key, and the SQL parts stay empty.
        If LTrim(RTrim(P_Nbox.Tag)) <> "" Then
            Tagsplit = Split(P_Nbox.Tag, "[::]")
            '
            sTagValueRead_one = Tagsplit(0)
            If UBound(Tagsplit) >= 1 Then
                PriSQL = Tagsplit(1)
            End If
            If UBound(Tagsplit) >= 2 Then
                SecSQL = Tagsplit(2)
            End If
        End If


        '-----------------------------------------------------------------
        '--- DIFFERENCE BETWEEN SEARCH WINDOW AND GRID DISPLAY - Sort 
        '-----------------------------------------------------------------
        If LTrim(RTrim(PriSQL)) <> "" Then
            ' SQL saved in the Tag replaces the caller's query and is recorded in Label11 for the
            ' next save.
            P_Sql = PriSQL
            Sk_MultiColSelection.Label11.Text = PriSQL
        End If


        '-- Adodb' recordset ----------------------
        Dim rst As ADODB.Recordset = New ADODB.Recordset
        ' The grid is bound only when rows came back; otherwise it keeps the default two rows and
        ' seven columns.
        rst.Open(P_Sql, P_Con, ADODB.CursorTypeEnum.adOpenDynamic)

        If rst.EOF = False Then
            Sk_MultiColSelection.MSHFlexGrid1.Recordset = rst
        End If

        If LTrim(RTrim(SecSQL)) <> "" Then

            ' The filter is appended after [::] so that it survives in the Tag. The filtered rows
            ' are then taken as tab- and CR-delimited text and pasted into the grid through Clip.
            Sk_MultiColSelection.Label11.Text = Sk_MultiColSelection.Label11.Text & "[::]" & SecSQL
            '
            'Diff search condition
            rst.Filter = SecSQL
            rst.Filter = SecSQL
            temp1 = rst.GetString(ADODB.StringFormatEnum.adClipString, -1, vbTab, vbCr)


            ' GetString ends every row with the row delimiter, so splitting gives one extra piece.
            ' Example: three rows split into 4 pieces, UBound is 3, and Rows becomes 4, a header
            ' plus three data rows.
            temp2 = Split(temp1, vbCr)
            temp3 = UBound(temp2)
            '
            If (temp3 > 0) Then
                Sk_MultiColSelection.MSHFlexGrid1.Clear()
                Sk_MultiColSelection.MSHFlexGrid1.Rows = temp3 + 1
                Sk_MultiColSelection.MSHFlexGrid1.FixedRows = 1
                Sk_MultiColSelection.MSHFlexGrid1.FixedCols = 0
                Sk_MultiColSelection.MSHFlexGrid1.Row = 1
                Sk_MultiColSelection.MSHFlexGrid1.Col = 0
                ' Selecting from row 1 to the last row across all columns tells Clip where to
                ' paste the text.
                Sk_MultiColSelection.MSHFlexGrid1.RowSel = Sk_MultiColSelection.MSHFlexGrid1.Rows - 1
                Sk_MultiColSelection.MSHFlexGrid1.ColSel = Sk_MultiColSelection.MSHFlexGrid1.Cols - 1
                Sk_MultiColSelection.MSHFlexGrid1.Clip = temp1
                Sk_MultiColSelection.MSHFlexGrid1.Row = 1
                Sk_MultiColSelection.MSHFlexGrid1.Col = 0
                Sk_MultiColSelection.MSHFlexGrid1.CellBackColor = Sk_MultiColSelection.MSHFlexGrid1.BackColor
            End If
        End If
        '
        rst.Close()
        '-------------------------
        '
        For counter = 0 To (Sk_MultiColSelection.MSHFlexGrid1.Cols - 1)
            ' Each column gets a default width of 1200 and fixed alignment 1, which the caller's
            ' lists then override.
            Sk_MultiColSelection.MSHFlexGrid1.ColWidth(counter) = 1200
            Sk_MultiColSelection.MSHFlexGrid1.ColAlignmentFixed(counter) = 1
        Next counter
        '

        ' ******************************************************************

        If LTrim(RTrim(P_Colheading)) <> "" Then
            ' Each list is comma-separated, and entry i applies to column i from 0. For example,
            ' "Code,Name" heads columns 0 and 1 and leaves the rest unchanged.
            Arr_Header = Split(P_Colheading, ",")
        End If

        If LTrim(RTrim(P_ColWidth)) <> "" Then
            Arr_ColWidth = Split(P_ColWidth, ",")
        End If

        If LTrim(RTrim(P_ColAlignment)) <> "" Then
            Arr_ColAlignment = Split(P_ColAlignment, ",")
        End If

        '-- FlexGrid's settings (Cols' name, and  align)---
        For counter = LBound(Arr_Header) To UBound(Arr_Header)
            Sk_MultiColSelection.MSHFlexGrid1.TextMatrix(0, counter) = Arr_Header(counter)
        Next counter

        For counter = LBound(Arr_ColWidth) To UBound(Arr_ColWidth)
            Sk_MultiColSelection.MSHFlexGrid1.ColWidth(counter) = Arr_ColWidth(counter)
        Next counter

        For counter = LBound(Arr_ColAlignment) To UBound(Arr_ColAlignment)
            Sk_MultiColSelection.MSHFlexGrid1.ColAlignment(counter) = Arr_ColAlignment(counter)
        Next counter

        '--- FOCUS CN COLUMN NO. ---
        Sk_MultiColSelection.MSHFlexGrid1.Col = P_FocusCol

        '--- TEXT BOX'S VALUES ---
        Sk_MultiColSelection.Label9.Text = P_ReturnCol

        'Left most col
        Sk_MultiColSelection.MSHFlexGrid1.LeftCol = 0

        'P_Alt
        Sk_MultiColSelection.Label8.Tag = P_Alt
        '
        '--- CALL SORTING SUB ----
        If LTrim(RTrim(sTagValueRead_one)) = "" Then
            If P_Sort = 0 Then
                SK_Resetgridtext(SK_FrmMulticolSelection.MSHFlexGrid1, SK_FrmMulticolSelection.Label1.Text, NoSort, 0)
            End If
        Else
            SK_Resetgridtext(SK_FrmMulticolSelection.MSHFlexGrid1, sTagValueRead_one, NoSort, 0)
        End If
        '
        '--- RECORD COUNT ---
        Sk_MultiColSelection.Label8.Text = Sk_MultiColSelection.MSHFlexGrid1.Rows - 1
        Sk_MultiColSelection.Label6.Tag = P_KeyDStr

        '------------------------
        '--- Sort SELECTION --
        '------------------------

        Dim arFONT As Object = New System.Object
        Dim UseOld As New System.Drawing.FontStyle
        If FontStrikethru = 0 Then
            If Val(FontBold) = 1 Then
            Else
            End If
            If Val(FontItalic) = 1 Then
            Else
            End If
            ' Bold and italic combine with Or, so bold 1 and italic 1 give Bold Or Italic at the
            ' given point size.
            arFONT = New Font(fontFamily, FontSize, CType(IIf(FontBold = 1, FontStyle.Bold, FontStyle.Regular), FontStyle) Or CType(IIf(Val(FontItalic) = 1, FontStyle.Italic, FontStyle.Regular), FontStyle), GraphicsUnit.Point)
            Sk_MultiColSelection.MSHFlexGrid1.FontFixed = arFONT
            Sk_MultiColSelection.MSHFlexGrid1.Font = arFONT
        Else
            '------------------
            '--- STRIKE FONT --
            '------------------
            If FontStrikethru = 1 Then
                If Val(FontBold) = 1 Then
                Else
                End If
                If Val(FontItalic) = 1 Then
                Else
                End If


                arFONT = New Font(fontFamily, FontSize, CType(IIf(FontBold = 1, FontStyle.Bold, FontStyle.Regular), FontStyle) Or CType(IIf(Val(FontItalic) = 1, FontStyle.Italic, FontStyle.Regular), FontStyle), GraphicsUnit.Point)
                Sk_MultiColSelection.MSHFlexGrid1.Font = arFONT
            Else
                If Val(FontBold) = 1 Then
                Else
                End If
                If Val(FontItalic) = 1 Then
                Else
                End If
                arFONT = New Font(fontFamily, FontSize, CType(IIf(FontBold = 1, FontStyle.Bold, FontStyle.Regular), FontStyle) Or CType(IIf(Val(FontItalic) = 1, FontStyle.Italic, FontStyle.Regular), FontStyle), GraphicsUnit.Point)
                Sk_MultiColSelection.MSHFlexGrid1.FontFixed = arFONT
            End If
        End If

        Sk_MultiColSelection.MSHFlexGrid1.Col = P_FocusCol
        ' Modal: the code below runs only after the dialog closes.
        Sk_MultiColSelection.ShowDialog()
        '
        If (Val(Sk_MultiColSelection.Text2.Text) = 0 And (Len(Trim(Sk_MultiColSelection.Text1.Text)) > 0)) Then
            P_Nbox.Text = Sk_MultiColSelection.Text1.Text
            If P_SendTab = 0 Then
                P_Sbox.Focus()
            Else
                Call KeyCommon("{TAB}")
            End If
        Else
            If (Val(Sk_MultiColSelection.Text2.Text) = "10" And (Len(Trim(Sk_MultiColSelection.Text1.Text)) > 0)) Then
                P_Fbox.TabStop = True
                P_Nbox.Text = Sk_MultiColSelection.Text1.Text
                P_Fbox.Focus()
            Else
                If (Val(Sk_MultiColSelection.Text2.Text) = "20" And (Len(Trim(Sk_MultiColSelection.Text1.Text)) > 0)) Then
                    P_Nbox.Text = Sk_MultiColSelection.Text1.Text
                    P_Nbox.Focus()
                    Call KeyCommon(Sk_MultiColSelection.Label12.Text)
                End If
            End If
        End If
        '-----------------------------
        '--- ASSIGN CLICKED VALUES ---
        '-----------------------------
        T = Sk_MultiColSelection.MSHFlexGrid1.Row
        tempno = Sk_MultiColSelection.MSHFlexGrid1.TextMatrix(T, P_FocusCol)

        ' Rebuilds the key[::]primarySQL[::]filter layout that is parsed near the start.
        P_Nbox.Tag = tempno & "[::]" & Sk_MultiColSelection.Label11.Text 'save current sql to nboxtag

        Sk_MultiColSelectionWindow = Val(Sk_MultiColSelection.Text2.Text)

        ' Closes the shared default form and drops the local reference.
        SK_FrmMulticolSelection.Close()
        Sk_MultiColSelection = Nothing
    End Function

End Module
