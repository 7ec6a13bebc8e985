Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection

    Public Function Sk_UnivSelectionWindow(ByRef P_Frm As Object, ByRef P_Nbox As Control, ByRef P_Sbox As Control, Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_ReturnCol As Integer = 0, Optional ByRef P_RecallData As Integer = 0)

        ' Any failing step is skipped silently and the rest still runs, so a bad query or grid
        ' call never stops the dialog from opening.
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
        ' Cleared so a result from an earlier opening is not returned.
        CType(P_Frm, System.Object).Text1.Text = ""
        CType(P_Frm, System.Object).Text2.Text = ""

        CType(P_Frm, System.Object).Label1.Text = P_Nbox.Text

        GetWindowRect(CType(P_Nbox.Handle.ToInt32, Integer), Rct)
        XTop = Rct.Top * VB6.TwipsPerPixelY
        XLeft = Rct.Left_Renamed * VB6.TwipsPerPixelX
        XBottom = Rct.bottom * VB6.TwipsPerPixelY
        XRight = Rct.Right * VB6.TwipsPerPixelX
        CurLeftValWidth = VB6.PixelsToTwipsX(CType(P_Frm, System.Object).Width) + XLeft
        CurTopValHeight = VB6.PixelsToTwipsY(CType(P_Frm, System.Object).Height) + XTop

        ' The dialog is placed at the field's top-left. If it would run past the primary screen's
        ' right edge, it is right-aligned to the field instead. For example, on a 1024 px screen a
        ' 400 px dialog at a field starting at 700 px reaches 1100, so its left becomes the
        ' field's right minus 400.
        If CurLeftValWidth > VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) Then
            XLeft = XRight - VB6.PixelsToTwipsX(CType(P_Frm, System.Object).Width)
        End If

        ' Likewise, the dialog's bottom lines up with the field's bottom when it would run off the
        ' screen's lower edge.
        If CurTopValHeight > VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) Then
            XTop = XBottom - VB6.PixelsToTwipsY(CType(P_Frm, System.Object).Height)
        End If

        CType(P_Frm, System.Object).Top = VB6.TwipsToPixelsY(XTop)
        CType(P_Frm, System.Object).Left = VB6.TwipsToPixelsX(XLeft)


        'Added on 28-Sep-2004 Start

        Dim lngRecd As Integer
        Dim StrTag As String

        StrTag = CType(P_Frm.MSHFlexGrid1, Object).Tag
        If LTrim(RTrim(StrTag)) <> "" Then
            If P_RecallData = 1 Or P_RecallData = 2 Then
                SrNoOldRow = CType(P_Frm.MSHFlexGrid1, Object).Rows - 1
                Apdo.Open(StrTag, (G_Con), CursorTypeEnum.adOpenStatic)
                Ero = Apdo.RecordCount
                Apdo.Close()
                ' With 2 the grid is always rebuilt from the stored query.
                If P_RecallData = 2 Or Val(Ero) <> Val(SrNoOldRow) Then
                    ' Binding a recordset rebuilds the grid's columns, so headers, widths and
                    ' alignments are saved here and put back after binding.
                    Dim mhead(CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1) As Object
                    Dim mWidth(CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1) As Object
                    Dim mAlign(CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1) As Object
                    Dim mAlignFixed(CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1) As Object

                    For lngRecd = 0 To CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1

                        mhead(lngRecd) = CType(P_Frm.MSHFlexGrid1, Object).get_TextMatrix(0, lngRecd)
                        mWidth(lngRecd) = CType(P_Frm.MSHFlexGrid1, Object).get_ColWidth(lngRecd)
                        mAlign(lngRecd) = CType(P_Frm.MSHFlexGrid1, Object).get_ColAlignment(lngRecd)
                        mAlignFixed(lngRecd) = CType(P_Frm.MSHFlexGrid1, Object).get_ColAlignmentFixed(lngRecd)

                    Next

                    CType(P_Frm.MSHFlexGrid1, Object).Clear()
                    ' One fixed header row plus one blank row stays when the query returns
                    ' nothing, since an empty recordset is not bound.
                    CType(P_Frm.MSHFlexGrid1, Object).Rows = 2
                    CType(P_Frm.MSHFlexGrid1, Object).FixedRows = 1
                    CType(P_Frm.MSHFlexGrid1, Object).FixedCols = 0

                    Apdo.Open(StrTag, (G_Con), CursorTypeEnum.adOpenDynamic)
                    If Apdo.EOF = False Then
                        CType(P_Frm.MSHFlexGrid1, Object).Recordset = Apdo
                    End If

                    Apdo.Close()


                    For lngRecd = 0 To CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1

                        CType(P_Frm.MSHFlexGrid1, Object).set_TextMatrix(0, lngRecd, mhead(lngRecd))
                        CType(P_Frm.MSHFlexGrid1, Object).set_ColWidth(lngRecd, mWidth(lngRecd))
                        CType(P_Frm.MSHFlexGrid1, Object).set_ColAlignment(lngRecd, mAlign(lngRecd))
                        CType(P_Frm.MSHFlexGrid1, Object).set_ColAlignmentFixed(lngRecd, mAlignFixed(lngRecd))

                    Next

                    CType(P_Frm.MSHFlexGrid1, Object).Tag = StrTag
                End If
            End If
        End If

        'Added on 28-Sep-2004 End.

        CType(P_Frm.MSHFlexGrid1, Object).Col = P_FocusCol
        CType(P_Frm.Label9, Object).Text = P_ReturnCol
        CType(P_Frm.MSHFlexGrid1, Object).LeftCol = 0

        'Start Code on 18 Sep 2004 for 6 Column Display in Flexgrid and in Grid21

        If P_FocusCol < CType(P_Frm.MSHFlexGrid1, Object).get_Cols - 1 Then
            If CType(P_Frm.MSHFlexGrid1, Object).get_ColIsVisible(P_FocusCol + 1) = False Then
                Do While Not CType(P_Frm.MSHFlexGrid1, Object).get_ColIsVisible(P_FocusCol + 1) = True
                    CType(P_Frm.MSHFlexGrid1, Object).LeftCol = CType(P_Frm.MSHFlexGrid1, Object).LeftCol + 1
                    If CType(P_Frm.MSHFlexGrid1, Object).LeftCol = P_FocusCol Then
                        Exit Do
                    End If
                Loop
            End If
        Else
            If CType(P_Frm.MSHFlexGrid1, Object).get_ColIsVisible(P_FocusCol) = False Then
                CType(P_Frm.MSHFlexGrid1, Object).LeftCol = P_FocusCol
            End If
        End If

        'End Code on 18 Sep 2004 for 6 Column Display in Flexgrid and in Grid21

        With FRM

            Call SK_Resetgridtext(P_Frm.MSHFlexGrid1, P_Frm.Label1.Text, 0, 0)
            CType(.Label8, Object).Text = CType(.MSHFlexGrid1, Object).Rows - 1
            .Frame1.Visible = True
        End With


        IntRw = CType(P_Frm.MSHFlexGrid1, Object).Row
        IntCl = 0
        ' Column 0 of the current row is the key passed to the stock lookup.
        SrNoNewRow = CType(P_Frm.MSHFlexGrid1, Object).get_TextMatrix(IntRw, IntCl)  'With custom print in grid Bug-1505 and fecte during universal  selection Bug-6862

        CType(P_Frm.Label10, Object).Text = Sk_ProdStockCurQty(SrNoNewRow)

        CType(P_Frm.Timer1, Object).Enabled = True

        P_Frm.ShowDialog()

        CType(P_Frm.Timer1, Object).Enabled = False

        P_Nbox.Text = CType(P_Frm.Text1, Object).Text

        ' An empty or zero Text2 also counts as zero, so focus moves on.
        If Val((CType(P_Frm.Text2, Object).Text)) = 0 Then
            P_Sbox.Focus()
        End If

        'Added on 13-Sep-2004
        FRM = Nothing

    End Function

End Module
