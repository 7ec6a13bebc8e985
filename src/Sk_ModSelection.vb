' Helpers for a shared pop-up pick list (the default SK_FrmSelection form) that sits over a text
' box and lets the user choose one value from a single-column flex grid. The three
' Sk_Selectionwindow variants position the form beside the calling control and fill the grid from
' an ADO query, a combo box or a comma-separated string. They then show it modally and copy the
' form's Text1 back into the caller's control. While the list is open, Sk_Setsearchtext builds a
' typed search string in a label, and SK_Resetgridtext jumps the grid to the first row starting
' with that text. The form is a single shared instance, so each call clears Text1, Text2 and
' Label1 before reuse and closes the form afterwards.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module Sk_ModSelection
    Public G_PRSD As ADODB.Recordset
    Public G_PRSDCOUNT As Integer
    Public G_PRODUCTSTR As Object
    Public G_PRODSELECTIONTABLE As Boolean
    Public MasterFile As String

    ''' <summary>
    ''' Win32 call that fills the RECT with the control's window bounds in screen pixels; the
    ''' selection routines use it to place the pop-up next to that control.
    ''' </summary>
    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Int32, ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' Key filter: a key code whose character is not in the allowed list is replaced by 0 in the
    ''' caller's variable and returned as 0, so a keypress handler that assigns the result back
    ''' cancels the key. Backspace (8) and Enter (13) are allowed so editing and confirming still
    ''' work.
    ''' </summary>
    Function KeyValidateCreteria1(ByRef Intkeyvalue As Short) As Short

        On Error Resume Next

        Dim ValidKeys As String

        ValidKeys = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789.:" & Chr(8) & Chr(13)

        ' InStr returns 0 when the character is absent, which is the only case that zeroes the
        ' key.
        If InStr(ValidKeys, Chr(Intkeyvalue)) = 0 Then
            Intkeyvalue = 0
        End If
        KeyValidateCreteria1 = Intkeyvalue

    End Function
    ''' <summary>
    ''' Incremental search over the grid's current column. With text, it optionally sorts ascending
    ''' and selects the first data row whose cell starts with the trimmed text, ignoring case. With
    ''' empty text, it re-sorts and selects row 1. A nonzero NoSort skips the sorting, and a nonzero
    ''' jkNobgColor leaves cell colours alone. It always returns nothing.
    ''' </summary>
    Function SK_Resetgridtext(ByRef Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef tx As Object, Optional ByRef NoSort As Object = 0, Optional ByRef jkNobgColor As Object = 0) As Object
        On Error Resume Next

        Dim S As String
        Dim searchText As Object
        Dim Col As Object
        Dim y As Object
        Dim z As Object
        Dim searchCol As Object
        Dim J As Object
        If tx <> "" Then
            ' Clears the highlight from the cell that is current before moving, so only the newly
            ' found cell ends up coloured.
            If jkNobgColor = 0 Then Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            If NoSort = 0 Then Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            Tgt.Refresh()
            z = Tgt.Rows
            searchCol = Tgt.Col
            ' Starts at 1 to skip the fixed header row. Example: tx "ab" has y = 2, so cell "ABC"
            ' gives Left = "AB", and the upper-cased strings match.
            For J = 1 To z - 1
                y = Len(Trim(tx))
                S = Tgt.get_TextMatrix(J, searchCol)
                searchText = Trim(tx)
                Col = Left(S, y)

                If UCase(searchText) = UCase(Col) Then
                    Tgt.TopRow = J
                    Tgt.Row = J
                    Tgt.Col = searchCol
                    If jkNobgColor = 0 Then Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
                    ' Leaves at the first match, which after the ascending sort is the
                    ' alphabetically first hit. If nothing matches, the loop ends and the selected
                    ' row stays where it was.
                    GoTo SHWO
                End If

            Next J
        Else
            If jkNobgColor = 0 Then Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            ' Sort is reset to 0 before the ascending sort is applied again, and the grid is then
            ' sent to row 1 with that cell highlighted.
            Tgt.Sort = 0
            Tgt.Refresh()
            If NoSort = 0 Then Tgt.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending
            Tgt.Refresh()
            Tgt.TopRow = 1
            Tgt.Row = 1
            If jkNobgColor = 0 Then Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)

        End If


SHWO:

    End Function
    ''' <summary>
    ''' Sends a SendKeys-style key string through WScript.Shell to whatever window has focus. An
    ''' empty string does nothing.
    ''' </summary>
    Function KeyCommon(ByVal K As String)
        'this function does not forget to take Shift it is key combination
        On Error Resume Next
        Dim S As Object
        If K <> "" Then
            S = CreateObject("WScript.Shell", "")
            S.SendKeys(K)
            S = Nothing
        End If

    End Function
    ''' <summary>
    ''' Keypress handler for the pop-up grid, which must be frm.ActiveControl. Slbl holds the
    ''' upper-case search text built so far. Enter copies column 0 of the current row into Nbox, Esc
    ''' just closes, Backspace shortens the search text, and any other key is appended. Both editing
    ''' cases re-run SK_Resetgridtext.
    ''' </summary>
    Function Sk_Setsearchtext(ByRef frm As Object, ByRef Nbox As System.Windows.Forms.TextBox, ByRef Slbl As System.Windows.Forms.Label, ByRef KeyAscii As Short, ByRef Container As Object, Optional ByRef jkNobgColor As Object = 0) As Object
        On Error Resume Next

        Dim p As Integer
        Dim Kr As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Select Case KeyAscii
            ' Enter hides the container and returns focus to the text box after copying the
            ' selected row's first column.
            Case 13
                Kr = frm.ActiveControl.Row
                Nbox.Text = frm.ActiveControl.get_TextMatrix(Kr, 0)
                Nbox.Focus()
                Container.Visible = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            Case Is = 27
                Container.Visible = False
                Nbox.Focus()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            ' Backspace on an empty label does nothing except restore the cursor; otherwise one
            ' trailing character is removed. Example: "ABC" becomes "AB" and the search is redone.
            Case Is = 8
                p = Len(Trim(Slbl.Text))
                If p > 0 Then
                    Kr = p - 1
                    Slbl.Text = Left(Trim(Slbl.Text), Kr)
                    Slbl.Text = UCase(Slbl.Text)
                    SK_Resetgridtext(frm.ActiveControl, (Slbl).Text, 0, jkNobgColor)
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
        End Select

        ' call a search function 1

        Slbl.Text = Slbl.Text & Chr(KeyAscii)
        Slbl.Text = UCase(Slbl.Text)
        ' Passing 0 for NoSort means every keystroke re-sorts the grid before searching.
        SK_Resetgridtext(frm.ActiveControl, (Slbl).Text, 0, jkNobgColor)


        ' end of search function call 1
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Function
    ''' <summary>
    ''' Fills the pick list from the query P_Sql on P_Con and shows it modally. It writes the chosen
    ''' text back into P_Nbox and then moves focus on, unless the form put a nonzero value in Text2.
    ''' The current text of P_Nbox is used as the initial search. If the query fails to open, the
    ''' function exits before the form is shown.
    ''' </summary>
    Function Sk_Selectionwindow(ByRef P_Nbox As System.Windows.Forms.Control, ByRef P_Sql As Object, ByRef P_Title As Object, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As System.Windows.Forms.Control, Optional ByRef SendTab As Integer = 0) As Object
        On Error Resume Next

        Dim N As Integer
        Dim Topy, Lefty, Rightx, Bottomy As Double
        Dim Toppos, Leftpos, Rightpos, Bottompos As Double
        Dim p As Integer
        Dim RV As RECT
        Dim t As ADODB.Recordset


        Dim Xfrm As SK_FrmSelection


        Xfrm = My.Forms.SK_FrmSelection
        Xfrm.Text1.Text = ""
        Xfrm.Text2.Text = ""
        Xfrm.Label1.Text = LTrim(RTrim(P_Nbox.Text))

        ' Control bounds are converted from pixels to twips for comparison with the form size,
        ' then converted back when the form is placed.
        GetWindowRect(P_Nbox.Handle.ToInt32(), RV)

        Topy = RV.Top * VB6.TwipsPerPixelY
        Lefty = RV.Left * VB6.TwipsPerPixelX
        Bottomy = RV.bottom * VB6.TwipsPerPixelY
        Rightx = RV.Right * VB6.TwipsPerPixelX

        Rightpos = VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width) + Lefty
        Bottompos = VB6.PixelsToTwipsY((My.Forms.SK_FrmSelection.Height)) + Topy

        ' If the form would run past the right edge of the primary screen, its right edge is
        ' aligned with the control's right edge instead. Example at 15 twips per pixel: control
        ' left 900 and right 1000, form width 300 and screen width 1024 give 18000 > 15360, so
        ' Lefty = 15000 - 4500 = 10500 twips, which is 700 pixels. The bottom check works the same
        ' way.
        If Rightpos > VB6.PixelsToTwipsX((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width)) Then
            Lefty = Rightx - VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width)
        End If
        If Bottompos > VB6.PixelsToTwipsY((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)) Then
            Topy = Bottomy - VB6.PixelsToTwipsY(My.Forms.SK_FrmSelection.Height)
        End If


        My.Forms.SK_FrmSelection.Top = VB6.TwipsToPixelsY(Topy)
        My.Forms.SK_FrmSelection.Left = VB6.TwipsToPixelsX(Lefty)

        Xfrm.MSHFlexGrid1.Rows = 2
        Xfrm.MSHFlexGrid1.FixedRows = 1


        t = New ADODB.Recordset
        ' Err is cleared first because errors are being skipped, so the check below reflects only
        ' the Open call.
        Err.Clear()
        t.Open(P_Sql, P_Con, ADODB.CursorTypeEnum.adOpenStatic)
        If Err.Number <> 0 Then Exit Function
        ' A static cursor is opened so RecordCount gives a real count; the grid is bound only when
        ' rows came back.
        N = t.RecordCount
        If N > 0 Then
            Xfrm.MSHFlexGrid1.Recordset = t
        End If
        t.Close()

        Xfrm.MSHFlexGrid1.set_ColWidth(0, 3750)
        Xfrm.MSHFlexGrid1.set_ColAlignmentFixed(0, 1)
        Xfrm.MSHFlexGrid1.set_ColAlignment(0, 1)

        Xfrm.MSHFlexGrid1.set_TextMatrix(0, 0, P_Title)


        If LTrim(RTrim(My.Forms.SK_FrmSelection.Label1.Text)) <> "" Then
            SK_Resetgridtext(Xfrm.MSHFlexGrid1, My.Forms.SK_FrmSelection.Label1.Text)
        End If

        ' Rows includes the header, so 20 rows shows "7 MORE RECORDS"; the label counts rows
        ' beyond the first 13.
        If Xfrm.MSHFlexGrid1.Rows > 13 Then
            Xfrm.Label2.Visible = True
            Xfrm.Label3.Visible = True
            p = Xfrm.MSHFlexGrid1.Rows - 13
            Xfrm.Label3.Text = (p & " MORE RECORDS")
        End If

        My.Forms.SK_FrmSelection.ShowDialog()

        P_Nbox.Text = Xfrm.Text1.Text
        ' Text2 was cleared above, so unless the form sets it to a nonzero value, focus moves on:
        ' either by a simulated Tab key when SendTab is 1, or to P_Sbox.
        If Val(Xfrm.Text2.Text) = 0 Then
            If SendTab = 1 Then
                Call KeyCommon("{TAB}")
            Else
                P_Sbox.Focus()
            End If
        End If
        My.Forms.SK_FrmSelection.Close()

        Xfrm = Nothing


    End Function
    ''' <summary>
    ''' Same pop-up, but the rows are the items of P_Ncombo. It starts with no search text, sorts
    ''' the items and highlights row 1. The chosen text is copied into P_Nbox, and focus is not
    ''' moved afterwards.
    ''' </summary>
    Function Sk_Selectionwindow1(ByRef P_Nbox As System.Windows.Forms.Control, ByRef P_Ncombo As System.Windows.Forms.ComboBox, ByRef P_Title As Object, Optional ByRef P_Sbox As Object = Nothing) As Object
        On Error Resume Next

        Dim I As Integer
        Dim Topy, Lefty, Rightx, Bottomy As Double
        Dim Toppos, Leftpos, Rightpos, Bottompos As Double
        Dim p As Integer

        Dim R As RECT
        Dim Xfrm As SK_FrmSelection


        Xfrm = My.Forms.SK_FrmSelection

        My.Forms.SK_FrmSelection.Text1.Text = ""
        My.Forms.SK_FrmSelection.Label1.Text = ""

        GetWindowRect(P_Nbox.Handle.ToInt32(), R)

        Topy = R.Top * VB6.TwipsPerPixelY
        Lefty = R.Left * VB6.TwipsPerPixelX
        Bottomy = R.bottom * VB6.TwipsPerPixelY
        Rightx = R.Right * VB6.TwipsPerPixelX

        Rightpos = VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width) + Lefty
        Bottompos = VB6.PixelsToTwipsY((My.Forms.SK_FrmSelection).Height) + Topy

        If Rightpos > VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
            Lefty = Rightx - VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width)
        End If
        If Bottompos > VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
            Topy = Bottomy - VB6.PixelsToTwipsY(My.Forms.SK_FrmSelection.Height)
        End If


        My.Forms.SK_FrmSelection.Top = VB6.TwipsToPixelsY(Topy)
        My.Forms.SK_FrmSelection.Left = VB6.TwipsToPixelsX(Lefty)


        Xfrm.MSHFlexGrid1.Rows = 1


        For N% = 0 To P_Ncombo.Items.Count - 1
            I = Xfrm.MSHFlexGrid1.Rows
            Xfrm.MSHFlexGrid1.Rows = I + 1
            Xfrm.MSHFlexGrid1.set_TextMatrix(I, 0, VB6.GetItemString(P_Ncombo, N))
        Next N%

        ' FixedRows is set after filling, so the header stays fixed. With an empty combo, the grid
        ' is left with the header alone.
        Xfrm.MSHFlexGrid1.FixedRows = 1
        Xfrm.MSHFlexGrid1.set_ColWidth(0, 3750)
        Xfrm.MSHFlexGrid1.set_ColAlignmentFixed(0, 1)
        Xfrm.MSHFlexGrid1.set_ColAlignment(0, 1)


        Xfrm.MSHFlexGrid1.set_TextMatrix(0, 0, P_Title)

        Xfrm.MSHFlexGrid1.Row = 1
        Xfrm.MSHFlexGrid1.Col = 0

        ' Sorting is done with row 1, column 0 current, and row 1 is then highlighted as the
        ' default choice.
        Xfrm.MSHFlexGrid1.Sort = MSHierarchicalFlexGridLib.SortSettings.flexSortGenericAscending

        Xfrm.MSHFlexGrid1.Row = 1
        Xfrm.MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00&)
        If Xfrm.MSHFlexGrid1.Rows > 13 Then
            Xfrm.Label2.Visible = True
            Xfrm.Label3.Visible = True
            p = Xfrm.MSHFlexGrid1.Rows - 13
            Xfrm.Label3.Text = (p & " MORE RECORDS")

        End If
        My.Forms.SK_FrmSelection.ShowDialog()
        P_Nbox.Text = Xfrm.Text1.Text
        My.Forms.SK_FrmSelection.Close()
        Xfrm = Nothing

    End Function
    ''' <summary>
    ''' Same pop-up, with rows taken from the comma-separated list P_STx. Each item is trimmed and
    ''' empty items are dropped. The current text of P_Nbox is the initial search. Focus goes to
    ''' P_Sbox unless the form leaves a nonzero value in Text2.
    ''' </summary>
    Function Sk_SelectionwindowTx(ByRef P_Nbox As System.Windows.Forms.Control, ByRef P_STx As Object, ByRef P_Title As Object, ByRef P_Sbox As System.Windows.Forms.Control) As Object
        On Error Resume Next

        Dim I As Integer
        Dim Slashpos As Integer
        Dim Frontpos As String
        Dim Backpos As String
        Dim Stx As String
        Dim Topy, Lefty, Rightx, Bottomy As Double
        Dim Toppos, Leftpos, Rightpos, Bottompos As Double
        Dim p As Integer

        Dim R As RECT
        Dim Xfrm As SK_FrmSelection


        Xfrm = My.Forms.SK_FrmSelection
        My.Forms.SK_FrmSelection.Text1.Text = ""
        My.Forms.SK_FrmSelection.Text2.Text = ""
        My.Forms.SK_FrmSelection.Label1.Text = LTrim(RTrim(P_Nbox.Text))


        GetWindowRect(P_Nbox.Handle.ToInt32(), R)

        Topy = R.Top * VB6.TwipsPerPixelY
        Lefty = R.Left * VB6.TwipsPerPixelX
        Bottomy = R.bottom * VB6.TwipsPerPixelY
        Rightx = R.Right * VB6.TwipsPerPixelX

        Rightpos = VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width) + Lefty
        Bottompos = VB6.PixelsToTwipsY((My.Forms.SK_FrmSelection.Height)) + Topy

        If Rightpos > VB6.PixelsToTwipsX((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width)) Then
            Lefty = Rightx - VB6.PixelsToTwipsX(My.Forms.SK_FrmSelection.Width)
        End If
        If Bottompos > VB6.PixelsToTwipsY((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)) Then
            Topy = Bottomy - VB6.PixelsToTwipsY(My.Forms.SK_FrmSelection.Height)
        End If


        My.Forms.SK_FrmSelection.Top = VB6.TwipsToPixelsY(Topy)
        My.Forms.SK_FrmSelection.Left = VB6.TwipsToPixelsX(Lefty)


        Xfrm.MSHFlexGrid1.Rows = 1
        Xfrm.MSHFlexGrid1.set_ColWidth(0, 3750)
        Xfrm.MSHFlexGrid1.set_ColAlignmentFixed(0, 1)
        Xfrm.MSHFlexGrid1.set_ColAlignment(0, 1)

        Xfrm.MSHFlexGrid1.set_TextMatrix(0, 0, P_Title)
        Stx = LTrim(RTrim(P_STx))
        Slashpos = Len(Trim(Stx))
        ' Each pass removes one item from the front of Stx. Example: "A, B,C" gives "A", leaving "
        ' B,C"; after trimming, "B" leaves "C". Slashpos always equals Len(Stx) here, so
        ' Right(Stx, Slashpos - I) keeps exactly the text after the comma.
        Do While Slashpos <> 0
            For I = 1 To Slashpos
                Backpos = Mid(Stx, I, 1)
                If Backpos = "," Then
                    Frontpos = Left(Stx, I - 1)
                    Stx = Right(Stx, Slashpos - I)
                    Exit For
                End If
            Next I
            If LTrim(RTrim(Frontpos)) <> "" Then
                I = Xfrm.MSHFlexGrid1.Rows
                Xfrm.MSHFlexGrid1.Rows = I + 1
                Xfrm.MSHFlexGrid1.set_TextMatrix(I, 0, LTrim(RTrim(Frontpos)))
                Frontpos = ""
            ElseIf I > Slashpos Then
                I = Xfrm.MSHFlexGrid1.Rows
                Xfrm.MSHFlexGrid1.Rows = I + 1
                Xfrm.MSHFlexGrid1.set_TextMatrix(I, 0, LTrim(RTrim(Stx)))
                Stx = ""
                Frontpos = ""
            End If
            Stx = LTrim(RTrim(Stx))
            Slashpos = Len(Trim(Stx))
        Loop

        ' With no items, one blank row is added so the grid still has a data row beneath the fixed
        ' header.
        If Xfrm.MSHFlexGrid1.Rows > 1 Then
            Xfrm.MSHFlexGrid1.FixedRows = 1
        Else
            Xfrm.MSHFlexGrid1.Rows = Xfrm.MSHFlexGrid1.Rows + 1
            Xfrm.MSHFlexGrid1.FixedRows = 1
        End If

        If LTrim(RTrim(My.Forms.SK_FrmSelection.Label1.Text)) <> "" Then

            SK_Resetgridtext(Xfrm.MSHFlexGrid1, My.Forms.SK_FrmSelection.Label1.Text)
        End If

        If Xfrm.MSHFlexGrid1.Rows > 13 Then
            Xfrm.Label2.Visible = True
            Xfrm.Label3.Visible = True
            p = Xfrm.MSHFlexGrid1.Rows - 13
            Xfrm.Label3.Text = (p & " MORE RECORDS")
        End If

        ' Without search text, selection starts at the first data row; with it, SK_Resetgridtext
        ' has already chosen the row.
        If LTrim(RTrim(My.Forms.SK_FrmSelection.Label1.Text)) = "" Then Xfrm.MSHFlexGrid1.Row = 1
        My.Forms.SK_FrmSelection.ShowDialog()
        P_Nbox.Text = Xfrm.Text1.Text
        If Val(Xfrm.Text2.Text) = 0 Then
            P_Sbox.Focus()
        End If
        My.Forms.SK_FrmSelection.Close()
        Xfrm = Nothing


    End Function
End Module
