' Fills a grid on a caller-supplied lookup form from a query, then optionally shows that form as a
' modal dialog beside a product text box and copies the chosen code and display column back to the
' caller's controls. The work runs in two phases: with asStatus 0 the grid is bound and laid out,
' and with asStatus above 0 the form is positioned, shown and its results read. Loading sets
' asStatus to the grid's row count when the query returns rows, so one call with status 0 runs
' both phases. An empty result leaves status 0 and returns -1 without showing the form. Parameters
' reach the dialog through hidden labels, and results come back through Text1, Text2 and
' cbEscapePressed. On Error Resume Next means a failing statement is skipped and the next one
' runs.
Imports Microsoft.VisualBasic.Compatibility

Partial Module Sk_ModSelection

    Public Function asShowProductWindow(ByRef asInvType As String, ByRef asProductForm As Object, ByRef asProductTextBox As TextBox, ByRef asProductCodeTextBox As TextBox, ByRef asMainQuery As String, ByRef asCon As ADODB.Connection, ByRef asSetFocusObject As Control, ByRef asExtraTextBox As Control, ByRef asColHeader As String, ByRef asColAlign As String, ByRef asColWidth As String, Optional ByRef asFocusColumnIndex As Integer = 0, Optional ByRef asStatus As Integer = 0, Optional ByRef asKeyDStr As String = "", Optional ByRef asShowStockValue As Integer = 0, Optional ByRef asResetFldName As String = "", Optional ByRef asShowProductForm As Boolean = True, Optional ByRef asReturnColumn As Short = 1, Optional ByRef asFontSetting As String = "MS Sans Serif;10;0;0;0;1", Optional ByRef dmCallFrom As String = "")

        On Error Resume Next

        'asStatus = Set Grid
        'asStatus = Show Grid

        Dim asShowForm As Object
        Dim mlByRowValue As Integer
        Dim mlXValue As Double
        Dim mlYValue As Double
        Dim slLeftPos As Double
        Dim slTopPos As Double
        Dim slRightPos As Double
        Dim slBottomPos As Double
        Dim lFlag As Integer

        ' asFontSetting must hold six semicolon-separated parts for every index below to exist, as
        ' the default does.
        Dim str1() As String = Split(asFontSetting, ";")
        Dim FontName As String = str1(0)
        Dim FontSize As String = str1(1)
        Dim FontBold As String = str1(2)
        Dim FontItalic As String = str1(3)
        Dim FontUnderline As String = str1(4)
        Dim BackgroundColor As String = Val(str1(5)) 'BackColor

        Dim M_LngSelection As Integer
        Dim asSetFocusCntnt As String

        Dim lCounter As Integer

        M_LngSelection = 0
        asSetFocusCntnt = ""

        'Defined object to access Parameter Table
        Dim RsWProd As New ADODB.Recordset 'Parameter
        Dim WRsProd As New ADODB.Recordset 'Product

        Dim M_Sql As String
        Dim TotRecord As Integer

        Dim ColWidthSplit() As String
        Dim ColAlignSplit() As String
        Dim ColHeaderSplit() As String
        Dim ColResetSplit() As String

        Dim IncCount As Short
        Dim RectData As RECT

        Dim rsField2 As New ADODB.Recordset

        ' asShowForm and asProductForm refer to the same form object, so settings made through
        ' either name land on one dialog.
        asShowForm = asProductForm

        ' Parameters are copied into labels on the form so they travel with it into the dialog;
        ' lblReturnColumn is read back after it closes.
        asShowForm.lblInvType.Text = asInvType
        asShowForm.lblResEtFldName.Text = asResetFldName
        asShowForm.Label13.Text = asShowStockValue

        asShowForm.lblWidth.Text = asColWidth
        asShowForm.lblAlign.Text = asColAlign
        asShowForm.lblHeader.Text = asColHeader
        asShowForm.lblQuery.Text = asMainQuery
        asShowForm.lblReturnColumn.Text = asReturnColumn

        ' A value of 1 hides only Label3, 2 hides both labels, and 0 shows both; any other value
        ' leaves their visibility as it was.
        If asShowStockValue = 1 Then
            asShowForm.Label3.Visible = False
            asShowForm.Label11.Visible = True
        End If

        If asShowStockValue = 2 Then
            asShowForm.Label3.Visible = False
            asShowForm.Label11.Visible = False
        End If

        If asShowStockValue = 0 Then
            asShowForm.Label3.Visible = True
            asShowForm.Label11.Visible = True
        End If

        If Not asSetFocusObject Is Nothing Then asSetFocusCntnt = asSetFocusObject.Name

        ' Check3 records whether the caller passed a control to receive focus afterwards.
        If LTrim$(RTrim$(asSetFocusCntnt)) <> "" Then
            asShowForm.Check3.Checked = True
        Else
            asShowForm.Check3.Checked = False
        End If

        M_Sql = ""

        If lFlag = 1 Then
            asStatus = 0
        End If

        If asStatus = 0 Then

            M_Sql = "select count(*) as Tot from tempptr"

            M_Sql = "select count(*) as Tot from product"

            RsWProd.Open(M_Sql, asCon, ADODB.CursorTypeEnum.adOpenStatic)
            RsWProd.Close()

            ' The caller's query is opened read-only and becomes the grid's data source further
            ' down.
            WRsProd.Open(asMainQuery, asCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

            RsWProd.Open("Select * From Parameter", asCon, ADODB.CursorTypeEnum.adOpenStatic)

            ' Only the first row of Parameter is read; a non-empty ProductSelectionGrid value is
            ' shown in Label6.
            If RsWProd.Fields("ProductSelectionGrid").Value <> "" Then
                asShowForm.Label6.Text = RsWProd.Fields("ProductSelectionGrid").Value
            End If

            RsWProd.Close()

            lCounter = 0

            ' The four comma lists are indexed in parallel by column number, so the width,
            ' alignment and reset lists need at least as many entries as the header list.
            ColWidthSplit = Split(asColWidth, ",")
            ColAlignSplit = Split(asColAlign, ",")
            ColHeaderSplit = Split(asColHeader, ",")
            ColResetSplit = Split(asResetFldName, ",")

            ' UBound is one less than the entry count: headers "Code,Name,Rate" give 2.
            asShowForm.MSHFlexGrid1.set_Cols(UBound(ColHeaderSplit))

            asShowForm.MSHFlexGrid1.FixedRows = 0
            asShowForm.MSHFlexGrid1.FixedCols = 0

            asShowForm.MSHFlexGrid1.Row = 0
            asShowForm.MSHFlexGrid1.Col = 0
            asShowForm.MSHFlexGrid1.RowSel = asShowForm.MSHFlexGrid1.Rows() - 1
            asShowForm.MSHFlexGrid1.ColSel = asShowForm.MSHFlexGrid1.get_Cols() - 1
            asShowForm.MSHFlexGrid1.Recordset = WRsProd
            ' An extra row is added after binding and moved to position 0; it becomes the fixed
            ' header row at the next step and receives the captions in the loop.
            asShowForm.MSHFlexGrid1.Rows = asShowForm.MSHFlexGrid1.Rows + 1
            asShowForm.MSHFlexGrid1.set_RowPosition((asShowForm.MSHFlexGrid1.Rows() - 1), 0)

            asShowForm.MSHFlexGrid1.FixedRows = 1
            asShowForm.MSHFlexGrid1.Row = 1
            asShowForm.MSHFlexGrid1.Col = asFocusColumnIndex

            For IncCount = LBound(ColHeaderSplit) To UBound(ColHeaderSplit)
                asShowForm.MSHFlexGrid1.set_TextMatrix(0, IncCount, ColHeaderSplit(IncCount))
                asShowForm.MSHFlexGrid1.set_ColWidth(IncCount, ColWidthSplit(IncCount))
                asShowForm.MSHFlexGrid1.set_ColAlignment(IncCount, ColAlignSplit(IncCount))
                asShowForm.MSHFlexGrid1.set_ColAlignmentFixed(IncCount, 1)

                ' Reset captions are written only when a reset list was supplied, which keeps
                ' ColResetSplit from being indexed when empty.
                If asResetFldName <> "" Then
                    asShowForm.MSHFlexGrid1.set_ColHeaderCaption(0, IncCount, ColResetSplit(IncCount))
                End If

            Next
            asShowForm.MSHFlexGrid1.Row = 1
            asShowForm.MSHFlexGrid1.Col = 0
            asShowForm.MSHFlexGrid1.Col = asFocusColumnIndex

            asShowForm.Label9.Text = 0

            asShowForm.MSHFlexGrid1.LeftCol = 0

            asShowForm.MSHFlexGrid1.Tag = asMainQuery
            asShowForm.Label1.Text = ""

            ' When the query returned rows, the grid's row count, including the added header row,
            ' is stored in the shared G_PRSDCOUNT and in asStatus, which sends control into the
            ' display phase.
            If Not (WRsProd.BOF And WRsProd.EOF) Then
                G_PRSDCOUNT = asShowForm.MSHFlexGrid1.Rows()

                asStatus = G_PRSDCOUNT
                TotRecord = asShowForm.MSHFlexGrid1.Rows()
            End If

            ' -1 marks a load-only call; it is replaced by the dialog's result when the display
            ' phase runs.
            asShowProductWindow = -1
        End If

        If asStatus > 0 Then

            asProductTextBox.Tag = asProductCodeTextBox.Tag
            asProductForm.Text1.Text = ""
            asProductForm.Text2.Text = ""


            asProductForm.Label1.text = LTrim$(RTrim$(asProductTextBox.Text))
            asProductForm.Label10.text = 0

            asShowForm.Text1.Tag = asProductCodeTextBox.Tag

            ' GetWindowRect gives screen pixels, which are converted to twips to compare with the
            ' form's size and the screen bounds.
            GetWindowRect(asProductTextBox.Handle.ToInt32, RectData)
            slTopPos = RectData.Top * VB6.TwipsPerPixelY
            slLeftPos = RectData.Left * VB6.TwipsPerPixelX
            slBottomPos = RectData.bottom * VB6.TwipsPerPixelY
            slRightPos = RectData.Right * VB6.TwipsPerPixelX
            mlXValue = VB6.PixelsToTwipsX(asProductForm.Width) + slLeftPos
            mlYValue = VB6.PixelsToTwipsY(asProductForm.Height) + slTopPos

            ' The form opens with its top-left corner at the box's top-left. If it would run past
            ' the screen's right edge, its right edge is aligned with the box's right edge
            ' instead. For example, a 1024-pixel screen, a box at 900 pixels and a 400-pixel form
            ' give 1300 > 1024, so the form's left becomes the box's right minus 400. The bottom
            ' edge is handled the same way.
            If mlXValue > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) Then slLeftPos = slRightPos - VB6.PixelsToTwipsX(asProductForm.Width)

            If mlYValue > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) Then slTopPos = slBottomPos - VB6.PixelsToTwipsY(asProductForm.Height)

            asProductForm.Top = VB6.TwipsToPixelsY(slTopPos)
            asProductForm.Left = VB6.TwipsToPixelsX(slLeftPos)

            ' The grid scrolls so the focus column is in view when the dialog opens.
            If asShowForm.MSHFlexGrid1.get_ColIsVisible(asFocusColumnIndex) = False Then
                asShowForm.MSHFlexGrid1.LeftCol = asFocusColumnIndex
            End If


            asShowForm.SCHEME.Text = ""
            asShowForm.EXCISE.Text = ""
            asShowForm.DISCOUNT.Text = ""
            asShowForm.PWEXCISE.Text = ""


            asShowForm.Text1.Text = Val(asShowForm.MSHFlexGrid1.get_TextMatrix(mlByRowValue, 0))
            asShowForm.Label1.Text = ""


            asShowForm.Frame1.Visible = True

            asShowForm.Label8.Text = asKeyDStr

            asShowForm.MSHFlexGrid1.Redraw = True

            ' Clearing the flag stops an Escape from an earlier use of the form from blanking this
            ' call's results.
            asShowForm.cbEscapePressed.Checked = False

            Dim isSet As Boolean = False
            For lCounter = 0 To asShowForm.MSHFlexGrid1.get_Cols() - 1

                ' Only the first column headed MFG or MANUFACTURER, in any letter case, is
                ' handled, because of the Exit For below.
                If UCase(asShowForm.MSHFlexGrid1.get_TextMatrix(0, lCounter)) = "MFG" Or _
                  UCase(asShowForm.MSHFlexGrid1.get_TextMatrix(0, lCounter)) = "MANUFACTURER" Then

                    isSet = True

                    ' This query uses the shared G_Con rather than asCon.
                    rsField2.Open("select * from parameter2 where fieldname1='CURRENTLANGUAGE' and fieldvalue1=1", G_Con, ADODB.CursorTypeEnum.adOpenStatic)

                    Dim lCntFont As Short

                    lCntFont = rsField2.RecordCount
                    Dim asFontName As String

                    If lCntFont > 0 Then
                        asFontName = IIf(IsDBNull(rsField2.Fields("FiledValue2").Value) = True, "", rsField2.Fields("FiledValue2").Value)
                    End If

                    rsField2.Close()

                    ' When no parameter2 row matches, asFontName stays Nothing, which VB compares
                    ' as equal to "", so no font is applied. Otherwise rows 1 to the last in that
                    ' column get the named font at size 15, and the cursor returns to the focus
                    ' column.
                    If asFontName <> "" Then
                        asShowForm.MSHFlexGrid1.Row = 1
                        asShowForm.MSHFlexGrid1.Col = lCounter

                        asShowForm.MSHFlexGrid1.RowSel = asShowForm.MSHFlexGrid1.Rows() - 1
                        asShowForm.MSHFlexGrid1.ColSel = lCounter

                        asShowForm.MSHFlexGrid1.CellFontName = asFontName
                        asShowForm.MSHFlexGrid1.CellFontSize = 15
                        asShowForm.MSHFlexGrid1.Row = 1
                        asShowForm.MSHFlexGrid1.Col = asFocusColumnIndex
                    End If

                    Exit For

                End If

            Next

            ' ShowDialog blocks until the form closes; when asShowProductForm is False, results
            ' are read from the form's current state.
            If asShowProductForm Then
                asShowForm.ShowDialog()
            End If

            Dim nRow As Integer
            Dim nRetColumn As Short

            nRow = asShowForm.MSHFlexGrid1.Row

            nRetColumn = Val(asShowForm.lblReturnColumn.Text)

            ' Text2 carries the dialog's result code, and each branch needs a positive product
            ' code in Text1. Code 0 copies the code and the return column, moving focus only for
            ' the "PUR" caller. Code 10 also makes the focus target tab-reachable and focuses it.
            ' Code 20 focuses the product box and sends the keys held in Label12.
            If Val(asShowForm.Text2.Text) = 0 And Val(asShowForm.Text1.Text) > 0 Then
                asProductCodeTextBox.Text = asShowForm.Text1.Text
                asProductTextBox.Text = asShowForm.MSHFlexGrid1.get_TextMatrix(nRow, nRetColumn)

                If dmCallFrom = "PUR" Then
                    asSetFocusObject.Focus()
                End If

            ElseIf Val(asShowForm.Text2.Text) = 10 And Val(asShowForm.Text1.Text) > 0 Then

                asSetFocusObject.TabStop = True
                asProductCodeTextBox.Text = asShowForm.Text1.Text
                asProductTextBox.Text = asShowForm.MSHFlexGrid1.get_TextMatrix(nRow, nRetColumn)
                asSetFocusObject.Focus()
            ElseIf Val(asShowForm.Text2.Text) = 20 And Val(asShowForm.Text1.Text) > 0 Then

                asProductCodeTextBox.Text = asShowForm.Text1.Text
                asProductTextBox.Text = asShowForm.MSHFlexGrid1.get_TextMatrix(nRow, nRetColumn)

                asProductTextBox.Focus()
                System.Windows.Forms.SendKeys.Send(asShowForm.Label12.Text)
            End If

            ' An Escape from the dialog blanks both boxes even after a branch above filled them.
            If asShowForm.cbEscapePressed.Checked = False Then
            Else
                asProductTextBox.Text = ""
                asProductCodeTextBox.Text = ""
            End If

            ' Text1.Tag was loaded from the product code box's Tag before the dialog, so
            ' asExtraTextBox receives that value unless the form changed it. The function then
            ' returns Val(Text2) as its result code.
            asExtraTextBox.Tag = asShowForm.Text1.Tag

            'Set Return Value
            asShowProductWindow = Val(asShowForm.Text2.Text) 'New Column

        End If
        ' Only this local reference is released; the form object stays with the caller.
        asShowForm = Nothing
        Exit Function
ErrHand:
        MsgBox(Err.Description & " " & Err.Number)
        Resume Next
    End Function

End Module
