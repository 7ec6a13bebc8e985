' Shows a lookup dialog placed beside a name text box, first reloading its grid from the query
' stored in the grid's Tag when asked to. It then scrolls the grid so the focus column shows and
' opens the form modally. When the dialog closes, Text1 is copied into the name box, and focus
' moves to the second box when Text2 is not a nonzero number. The function and the dialog share
' the form's text boxes, labels, Frame1, Timer1 and MSHFlexGrid1, and Timer1 is enabled only while
' the dialog is open.
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection

    Public Function Sk_UnivSelectionWindow(ByRef P_Frm As Object, ByRef P_Nbox As Control, ByRef P_Sbox As Control, Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_ReturnCol As Integer = 0, Optional ByRef P_RecallData As Integer = 0)

        ' Any failing step is skipped and the next line runs, so a missing control or a failed
        ' query does not stop the dialog from showing.
        On Error Resume Next

        Dim FRM As Object
        Dim IntRw, IntCl As Integer
        Dim Ero As Integer
        Dim XTop, XLeft As Double
        Dim XBottom, XRight As Double
        Dim CurLeftValWidth, CurTopValHeight As Double
        Dim Apdo As ADODB.Recordset
        Dim Rct As RECT
        Dim SrNoOldRow, SrNoNewRow As Integer


        FRM = P_Frm

        Apdo = New ADODB.Recordset
        P_Frm.Text1.Text = ""
        P_Frm.Text2.Text = ""

        P_Frm.Label1.Text = P_Nbox.Text

        ' The box's screen rectangle comes in pixels and is converted to twips, so it can be
        ' compared with the form size in one unit.
        GetWindowRect(P_Nbox.Handle.ToInt32, Rct)
        XTop = Rct.Top * VB6.TwipsPerPixelY
        XLeft = Rct.Left * VB6.TwipsPerPixelX
        XBottom = Rct.bottom * VB6.TwipsPerPixelY
        XRight = Rct.Right * VB6.TwipsPerPixelX
        CurLeftValWidth = VB6.PixelsToTwipsX(P_Frm.Width) + XLeft
        CurTopValHeight = VB6.PixelsToTwipsY(P_Frm.Height) + XTop

        ' If the form would pass the right screen edge, it is right-aligned to the box instead:
        ' with the box's right edge at 800 px and a form 300 px wide, the left edge becomes 500
        ' px.
        If CurLeftValWidth > VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
            XLeft = XRight - VB6.PixelsToTwipsX(P_Frm.Width)
        End If

        ' The same rule applies at the bottom, so the form's bottom edge meets the box's bottom
        ' edge.
        If CurTopValHeight > VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
            XTop = XBottom - VB6.PixelsToTwipsY(P_Frm.Height)
        End If

        P_Frm.Top = VB6.TwipsToPixelsY(XTop)
        P_Frm.Left = VB6.TwipsToPixelsX(XLeft)


        'Added on 28-Sep-2004 Start

        Dim lngRecd As Integer
        Dim StrTag As String

        StrTag = P_Frm.MSHFlexGrid1.Tag
        If LTrim(RTrim(StrTag)) <> "" Then
            ' A value of 1 reloads only when the query's record count differs from the grid's data
            ' rows (Rows minus the header row), 2 always reloads, and any other value keeps the
            ' current contents.
            If P_RecallData = 1 Or P_RecallData = 2 Then
                SrNoOldRow = P_Frm.MSHFlexGrid1.Rows - 1
                Apdo.Open(StrTag, (G_Con), CursorTypeEnum.adOpenStatic)
                Ero = Apdo.RecordCount
                Apdo.Close()
                If P_RecallData = 2 Or Val(Ero) <> Val(SrNoOldRow) Then
                    ' Headers, widths and alignments are saved first because binding a new
                    ' Recordset replaces them.
                    Dim mhead(P_Frm.MSHFlexGrid1.get_Cols - 1) As Object
                    Dim mWidth(P_Frm.MSHFlexGrid1.get_Cols - 1) As Object
                    Dim mAlign(P_Frm.MSHFlexGrid1.get_Cols - 1) As Object
                    Dim mAlignFixed(P_Frm.MSHFlexGrid1.get_Cols - 1) As Object

                    For lngRecd = 0 To P_Frm.MSHFlexGrid1.get_Cols - 1

                        mhead(lngRecd) = P_Frm.MSHFlexGrid1.get_TextMatrix(0, lngRecd)
                        mWidth(lngRecd) = P_Frm.MSHFlexGrid1.get_ColWidth(lngRecd)
                        mAlign(lngRecd) = P_Frm.MSHFlexGrid1.get_ColAlignment(lngRecd)
                        mAlignFixed(lngRecd) = P_Frm.MSHFlexGrid1.get_ColAlignmentFixed(lngRecd)

                    Next

                    P_Frm.MSHFlexGrid1.Clear()
                    ' This leaves one fixed header row and one empty data row, so an empty result
                    ' still gives a usable grid.
                    P_Frm.MSHFlexGrid1.Rows = 2
                    P_Frm.MSHFlexGrid1.FixedRows = 1
                    P_Frm.MSHFlexGrid1.FixedCols = 0

                    Apdo.Open(StrTag, (G_Con), CursorTypeEnum.adOpenDynamic)
                    If Apdo.EOF = False Then
                        P_Frm.MSHFlexGrid1.Recordset = Apdo
                    End If

                    Apdo.Close()


                    For lngRecd = 0 To P_Frm.MSHFlexGrid1.get_Cols - 1

                        P_Frm.MSHFlexGrid1.set_TextMatrix(0, lngRecd, mhead(lngRecd))
                        P_Frm.MSHFlexGrid1.set_ColWidth(lngRecd, mWidth(lngRecd))
                        P_Frm.MSHFlexGrid1.set_ColAlignment(lngRecd, mAlign(lngRecd))
                        P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(lngRecd, mAlignFixed(lngRecd))

                    Next

                    P_Frm.MSHFlexGrid1.Tag = StrTag
                End If
            End If
        End If

        'Added on 28-Sep-2004 End.

        P_Frm.MSHFlexGrid1.Col = P_FocusCol
        P_Frm.Label9.Text = P_ReturnCol
        P_Frm.MSHFlexGrid1.LeftCol = 0

        'Start Code on 18 Sep 2004 for 6 Column Display in Flexgrid and in Grid21

        If P_FocusCol < P_Frm.MSHFlexGrid1.get_Cols - 1 Then
            If P_Frm.MSHFlexGrid1.get_ColIsVisible(P_FocusCol + 1) = False Then
                Do While Not P_Frm.MSHFlexGrid1.get_ColIsVisible(P_FocusCol + 1) = True
                    P_Frm.MSHFlexGrid1.LeftCol = P_Frm.MSHFlexGrid1.LeftCol + 1
                    If P_Frm.MSHFlexGrid1.LeftCol = P_FocusCol Then
                        Exit Do
                    End If
                Loop
            End If
        Else
            If P_Frm.MSHFlexGrid1.get_ColIsVisible(P_FocusCol) = False Then
                P_Frm.MSHFlexGrid1.LeftCol = P_FocusCol
            End If
        End If

        'End Code on 18 Sep 2004 for 6 Column Display in Flexgrid and in Grid21

        With FRM

            Call SK_Resetgridtext(P_Frm.MSHFlexGrid1, P_Frm.Label1.Text, 0, 0)
            ' Label8 shows the number of data rows, not counting the header.
            .Label8.Text = .MSHFlexGrid1.Rows - 1
            .Frame1.Visible = True
        End With


        IntRw = P_Frm.MSHFlexGrid1.Row
        IntCl = 0
        ' The current row's first cell is passed to Sk_ProdStockCurQty, and its result is shown in
        ' Label10.
        SrNoNewRow = P_Frm.MSHFlexGrid1.get_TextMatrix(IntRw, IntCl)  'With custom print in grid Bug-1505 and fecte during universal  selection Bug-6862

        P_Frm.Label10.Text = Sk_ProdStockCurQty(SrNoNewRow)

        P_Frm.Timer1.Enabled = True

        ' This call blocks until the dialog closes, and Text1 and Text2 are read only afterwards.
        P_Frm.ShowDialog()

        P_Frm.Timer1.Enabled = False

        P_Nbox.Text = P_Frm.Text1.Text

        ' Val returns 0 for empty or non-numeric text, so focus also goes to P_Sbox in those
        ' cases.
        If Val((P_Frm.Text2.Text)) = 0 Then
            P_Sbox.Focus()
        End If

        'Added on 13-Sep-2004
        FRM = Nothing

    End Function

End Module
