' Stand-in for the MSHFlexGrid ActiveX control (MSHierarchicalFlexGridLib and its WinForms wrapper
' AxMSHierarchicalFlexGridLib): a drawn WinForms grid with the members the program uses. Sizes are in
' twips as VB6 gives them; the designer's OcxState is accepted and not read.
Imports System.ComponentModel

Namespace Global.MSHierarchicalFlexGridLib
    Public Enum AlignmentSettings
        flexAlignLeftCenter = 1
        flexAlignCenterCenter = 4
        flexAlignRightCenter = 7
    End Enum

    Public Enum FillStyleSettings
        flexFillSingle = 0
        flexFillRepeat = 1
    End Enum

    Public Enum SortSettings
        flexSortGenericAscending = 1
        flexSortStringNoCaseAscending = 5
    End Enum
End Namespace

Namespace Global.AxMSHierarchicalFlexGridLib
    Public Class DMSHFlexGridEvents_KeyDownEvent
        Public keyCode As Short
        Public shift As Short
        Public Sub New(ByVal keyCode As Short, ByVal shift As Short)
            Me.keyCode = keyCode : Me.shift = shift
        End Sub
    End Class

    Public Class DMSHFlexGridEvents_KeyPressEvent
        Public keyAscii As Short
        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    ' The grid and its get_/set_ members; AxMSHFlexGrid adds the same members in property form.
    Public Class AxMSHFlexGridCore
        Inherits Control
        Implements ISupportInitialize

        Protected Class Cell
            Public Text As String = ""
            Public Back As Color = Color.Empty
            Public Pic As Image
            Public PicAlign As Integer
            Public FontName As String
            Public FontSize As Single
        End Class

        Protected Class GridRow
            Public Cells As New List(Of Cell)
            Public Height As Integer = -1
        End Class

        Protected Class GridCol
            Public Width As Integer = -1
            Public Align As Integer = 9
            Public AlignFixed As Integer = 9
            Public Data As Integer
            Public Field As String = ""
        End Class

        Protected ReadOnly RowList As New List(Of GridRow)
        Protected ReadOnly ColList As New List(Of GridCol)
        ''' <summary>
        ''' FixedCols starts at 0 in this stub, whereas the real MSHFlexGrid defaults to one fixed
        ''' column as well as one fixed row.
        ''' </summary>
        Private _fixedRows As Integer = 1, _fixedCols As Integer = 0
        Private _row, _col, _rowSel, _colSel As Integer
        Private _topRow As Integer = 1, _leftCol As Integer = 0
        Private _redraw As Boolean = True
        Private _rs As Object
        Private _fontFixed As Font
        Private ReadOnly _vs As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private ReadOnly _hs As New HScrollBar With {.Dock = DockStyle.Bottom, .Visible = False}

        Public Event EnterCell As EventHandler
        Public Event LeaveCell As EventHandler
        Public Event ClickEvent As EventHandler
        Public Event DblClick As EventHandler
        Public Event KeyDownEvent(ByVal sender As Object, ByVal e As DMSHFlexGridEvents_KeyDownEvent)
        Public Event KeyPressEvent(ByVal sender As Object, ByVal e As DMSHFlexGridEvents_KeyPressEvent)

        Public Property FillStyle As Integer
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property OcxState As AxHost.State

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.Window
            SetSize(2, 2)
            Controls.Add(_vs) : Controls.Add(_hs)
            AddHandler _vs.Scroll, Sub() TopRow = _vs.Value
            AddHandler _hs.Scroll, Sub() LeftCol = _hs.Value
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' ---- size ----
        Private Sub SetSize(ByVal nRows As Integer, ByVal nCols As Integer)
            If nRows < 0 OrElse nCols < 0 Then Throw New ArgumentException("Invalid Row or Col value")
            While ColList.Count < nCols : ColList.Add(New GridCol()) : End While
            If ColList.Count > nCols Then ColList.RemoveRange(nCols, ColList.Count - nCols)
            While RowList.Count < nRows : RowList.Add(New GridRow()) : End While
            If RowList.Count > nRows Then RowList.RemoveRange(nRows, RowList.Count - nRows)
            For Each r In RowList
                While r.Cells.Count < nCols : r.Cells.Add(New Cell()) : End While
                If r.Cells.Count > nCols Then r.Cells.RemoveRange(nCols, r.Cells.Count - nCols)
            Next
            _fixedRows = Math.Min(_fixedRows, nRows) : _fixedCols = Math.Min(_fixedCols, nCols)
            _row = Clamp(_row, 0, nRows - 1) : _col = Clamp(_col, 0, nCols - 1)
            _rowSel = Clamp(_rowSel, 0, nRows - 1) : _colSel = Clamp(_colSel, 0, nCols - 1)
            _topRow = Clamp(_topRow, _fixedRows, Math.Max(_fixedRows, nRows - 1))
            _leftCol = Clamp(_leftCol, _fixedCols, Math.Max(_fixedCols, nCols - 1))
            Changed()
        End Sub

        Private Shared Function Clamp(ByVal v As Integer, ByVal lo As Integer, ByVal hi As Integer) As Integer
            Return Math.Max(lo, Math.Min(v, Math.Max(lo, hi)))
        End Function

        Public Property Rows As Integer
            Get
                Return RowList.Count
            End Get
            Set(ByVal value As Integer)
                SetSize(value, ColList.Count)
            End Set
        End Property

        ''' <summary>
        ''' BandNumber is ignored here, so every band reports the same column count; the real
        ''' control counts the columns of the band asked for.
        ''' </summary>
        Public Function get_Cols(Optional ByVal BandNumber As Integer = 0) As Integer
            Return ColList.Count
        End Function

        ' set_Cols(value) or set_Cols(band, value)
        Public Sub set_Cols(ByVal a As Integer, Optional ByVal b As Object = Nothing)
            SetSize(RowList.Count, If(b Is Nothing, a, CInt(b)))
        End Sub

        Public Property FixedRows As Integer
            Get
                Return _fixedRows
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > RowList.Count Then Throw New ArgumentException("Invalid FixedRows value")
                _fixedRows = value
                If _row < value AndAlso value < RowList.Count Then _row = value : _rowSel = value
                _topRow = Clamp(_topRow, value, RowList.Count - 1)
                Changed()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return _fixedCols
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value > ColList.Count Then Throw New ArgumentException("Invalid FixedCols value")
                _fixedCols = value
                If _col < value AndAlso value < ColList.Count Then _col = value : _colSel = value
                _leftCol = Clamp(_leftCol, value, ColList.Count - 1)
                Changed()
            End Set
        End Property

        ' ---- current cell and selection ----
        Private Sub MoveTo(ByVal r As Integer, ByVal c As Integer)
            If r < 0 OrElse r >= RowList.Count Then Throw New ArgumentException("Invalid Row value")
            If c < 0 OrElse c >= ColList.Count Then Throw New ArgumentException("Invalid Col value")
            _rowSel = r : _colSel = c
            If r <> _row OrElse c <> _col Then
                RaiseEvent LeaveCell(Me, EventArgs.Empty)
                _row = r : _col = c
                RaiseEvent EnterCell(Me, EventArgs.Empty)
            End If
            Changed()
        End Sub

        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                MoveTo(value, _col)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                MoveTo(_row, value)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= RowList.Count Then Throw New ArgumentException("Invalid Row value")
                _rowSel = value : Changed()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= ColList.Count Then Throw New ArgumentException("Invalid Col value")
                _colSel = value : Changed()
            End Set
        End Property

        ' The cells that Cell* properties and Text change: the current cell, or the selection with flexFillRepeat.
        Private Iterator Function Targets() As IEnumerable(Of Cell)
            If FillStyle = 0 Then
                Yield RowList(_row).Cells(_col)
                Return
            End If
            For r = Math.Min(_row, _rowSel) To Math.Max(_row, _rowSel)
                For c = Math.Min(_col, _colSel) To Math.Max(_col, _colSel)
                    Yield RowList(r).Cells(c)
                Next
            Next
        End Function

        Private ReadOnly Property Current As Cell
            Get
                Return RowList(_row).Cells(_col)
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                If RowList Is Nothing OrElse RowList.Count = 0 OrElse ColList.Count = 0 Then Return ""
                Return Current.Text
            End Get
            Set(ByVal value As String)
                If RowList.Count = 0 OrElse ColList.Count = 0 Then Return
                For Each x In Targets() : x.Text = If(value, "") : Next
                Changed()
            End Set
        End Property

        Public Property CellBackColor As Color
            Get
                Return If(Current.Back.IsEmpty, If(_row < _fixedRows OrElse _col < _fixedCols, BackColorFixed, BackColor), Current.Back)
            End Get
            Set(ByVal value As Color)
                For Each x In Targets() : x.Back = value : Next
                Changed()
            End Set
        End Property

        Public Property CellPicture As Image
            Get
                Return Current.Pic
            End Get
            Set(ByVal value As Image)
                For Each x In Targets() : x.Pic = value : Next
                Changed()
            End Set
        End Property

        Public Property CellPictureAlignment As Integer
            Get
                Return Current.PicAlign
            End Get
            Set(ByVal value As Integer)
                For Each x In Targets() : x.PicAlign = value : Next
                Changed()
            End Set
        End Property

        Public Property CellFontName As String
            Get
                Return If(Current.FontName, Font.Name)
            End Get
            Set(ByVal value As String)
                For Each x In Targets() : x.FontName = value : Next
                Changed()
            End Set
        End Property

        Public Property CellFontSize As Single
            Get
                Return If(Current.FontSize > 0, Current.FontSize, Font.Size)
            End Get
            Set(ByVal value As Single)
                For Each x In Targets() : x.FontSize = value : Next
                Changed()
            End Set
        End Property

        ' ---- cells by position ----
        Public Function get_TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Return RowList(Row).Cells(Col).Text
        End Function

        Public Sub set_TextMatrix(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As String)
            RowList(Row).Cells(Col).Text = If(Value, "") : Changed()
        End Sub

        ' Selected block as text: cells joined by tabs, rows by CR. Setting fills the block from its top-left.
        Public Property Clip As String
            Get
                Dim sb As New System.Text.StringBuilder()
                For r = Math.Min(_row, _rowSel) To Math.Max(_row, _rowSel)
                    If r > Math.Min(_row, _rowSel) Then sb.Append(vbCr)
                    Dim cells As New List(Of String)
                    For c = Math.Min(_col, _colSel) To Math.Max(_col, _colSel)
                        cells.Add(RowList(r).Cells(c).Text)
                    Next
                    sb.Append(String.Join(vbTab, cells))
                Next
                Return sb.ToString()
            End Get
            Set(ByVal value As String)
                Dim lines = If(value, "").Split(ChrW(13))
                Dim r0 = Math.Min(_row, _rowSel), c0 = Math.Min(_col, _colSel)
                For i = 0 To Math.Min(lines.Length, Math.Max(_row, _rowSel) - r0 + 1) - 1
                    Dim parts = lines(i).TrimStart(ChrW(10)).Split(ChrW(9))
                    For j = 0 To Math.Min(parts.Length, Math.Max(_col, _colSel) - c0 + 1) - 1
                        RowList(r0 + i).Cells(c0 + j).Text = parts(j)
                    Next
                Next
                Changed()
            End Set
        End Property

        ' Empties every cell's text and formatting; size and layout stay.
        Public Sub Clear()
            For Each r In RowList
                For i = 0 To r.Cells.Count - 1 : r.Cells(i) = New Cell() : Next
            Next
            Changed()
        End Sub

        ' ---- columns and rows ----
        Private Shared Function TwipsPerPixel() As Single
            Return Global.Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsPerPixelX()
        End Function

        Public Function get_ColWidth(ByVal Index As Integer, Optional ByVal BandNumber As Integer = 0) As Integer
            Return CInt(ColPixels(Index) * TwipsPerPixel())
        End Function

        ' set_ColWidth(col, twips) or set_ColWidth(col, band, twips); -1 restores the default width.
        Public Sub set_ColWidth(ByVal Index As Integer, Optional ByVal a As Integer = 0, Optional ByVal b As Object = Nothing)
            ColList(Index).Width = If(b Is Nothing, a, CInt(b)) : Changed()
        End Sub

        Public Function get_ColAlignment(ByVal Index As Integer) As Integer
            Return ColList(Index).Align
        End Function

        Public Sub set_ColAlignment(ByVal Index As Integer, ByVal Value As Integer)
            ColList(Index).Align = Value : Changed()
        End Sub

        Public Function get_ColAlignmentFixed(ByVal Index As Integer) As Integer
            Return ColList(Index).AlignFixed
        End Function

        Public Sub set_ColAlignmentFixed(ByVal Index As Integer, ByVal Value As Integer)
            ColList(Index).AlignFixed = Value : Changed()
        End Sub

        Public Function get_ColData(ByVal Index As Integer) As Integer
            Return ColList(Index).Data
        End Function

        Public Sub set_ColData(ByVal Index As Integer, ByVal Value As Integer)
            ColList(Index).Data = Value
        End Sub

        Public Function get_DataField(ByVal BandNumber As Integer, ByVal Index As Integer) As String
            Return ColList(Index).Field
        End Function

        ' The header caption of a column: the text of the fixed header row (the field name once bound).
        Public Function get_ColHeaderCaption(ByVal BandNumber As Integer, ByVal Index As Integer) As String
            Return If(_fixedRows > 0, get_TextMatrix(0, Index), ColList(Index).Field)
        End Function

        Public Sub set_ColHeaderCaption(ByVal BandNumber As Integer, ByVal Index As Integer, ByVal Value As String)
            If _fixedRows > 0 Then set_TextMatrix(0, Index, Value)
        End Sub

        ' In twips; 0 hides the row, -1 restores the default height.
        Public Sub set_RowHeight(ByVal Index As Integer, ByVal Value As Integer)
            RowList(Index).Height = Value : Changed()
        End Sub

        ' Moves row Index to position Value.
        Public Sub set_RowPosition(ByVal Index As Integer, ByVal Value As Integer)
            Dim r = RowList(Index)
            RowList.RemoveAt(Index) : RowList.Insert(Value, r) : Changed()
        End Sub

        Public Function get_ColIsVisible(ByVal Index As Integer) As Boolean
            If Index < _fixedCols Then Return True
            If Index < _leftCol Then Return False
            Dim x = 0
            For c = 0 To _fixedCols - 1 : x += ColPixels(c) : Next
            For c = _leftCol To Index - 1 : x += ColPixels(c) : Next
            Return x < DataWidth()
        End Function

        Public Property TopRow As Integer
            Get
                Return _topRow
            End Get
            Set(ByVal value As Integer)
                _topRow = Clamp(value, _fixedRows, MaxTopRow()) : Changed()
            End Set
        End Property

        Public Property LeftCol As Integer
            Get
                Return _leftCol
            End Get
            Set(ByVal value As Integer)
                _leftCol = Clamp(value, _fixedCols, ColList.Count - 1) : Changed()
            End Set
        End Property

        ' Sorts the rows below the fixed ones on the columns Col to ColSel.
        Public WriteOnly Property Sort As Integer
            Set(ByVal value As Integer)
                If value = 0 OrElse RowList.Count <= _fixedRows Then Return
                Dim c1 = Math.Min(_col, _colSel), c2 = Math.Max(_col, _colSel)
                Dim cmp As Comparison(Of GridRow) =
                    Function(a, b)
                        For c = c1 To c2
                            Dim n = CompareText(a.Cells(c).Text, b.Cells(c).Text, value)
                            If n <> 0 Then Return n
                        Next
                        Return 0
                    End Function
                ' Every row below the fixed ones is sorted, whatever Row and RowSel are; the real
                ' control sorts only the rows from Row to RowSel and sorts all non-fixed rows only
                ' when those two are equal.
                Dim body = RowList.Skip(_fixedRows).ToList()
                Dim sorted = body.OrderBy(Function(x) x, Comparer(Of GridRow).Create(cmp)).ToList()
                RowList.RemoveRange(_fixedRows, body.Count) : RowList.AddRange(sorted)
                Changed()
            End Set
        End Property

        ' 1/2 generic, 3/4 numeric, 5/6 text ignoring case, 7/8 text; even values descend.
        Private Shared Function CompareText(ByVal a As String, ByVal b As String, ByVal how As Integer) As Integer
            Dim n As Integer
            Dim isNum = Function(s As String) IsNumeric(s)
            Select Case how
                Case 1, 2
                    If isNum(a) AndAlso isNum(b) Then
                        n = CDbl(a).CompareTo(CDbl(b))
                    ElseIf isNum(a) <> isNum(b) Then
                        n = If(isNum(a), -1, 1)
                    Else
                        n = String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                    End If
                Case 3, 4
                    n = Val(a).CompareTo(Val(b))
                Case 5, 6
                    n = String.Compare(a, b, StringComparison.CurrentCultureIgnoreCase)
                ' A Sort value of 9 lands here as an ordinary culture text compare in ascending
                ' order, whereas in the real control 9 is the custom sort that raises the Compare
                ' event.
                Case Else
                    n = String.Compare(a, b, StringComparison.CurrentCulture)
            End Select
            Return If(how Mod 2 = 0, -n, n)
        End Function

        ' ---- binding ----
        ' A bound recordset fills the grid: field names in the header row, one row per record.
        Public Property Recordset As Object
            Get
                Return _rs
            End Get
            Set(ByVal rs As Object)
                _rs = rs
                If rs Is Nothing Then Return
                Dim n As Integer = rs.Fields.Count
                Dim data As New List(Of String())
                Try
                    rs.MoveFirst()
                Catch
                End Try
                Do While Not CBool(rs.EOF)
                    Dim vals(n - 1) As String, flds = rs.Fields
                    For i = 0 To n - 1
                        Dim v = flds(i).Value
                        vals(i) = If(v Is Nothing OrElse TypeOf v Is DBNull, "", CStr(v))
                    Next
                    data.Add(vals)
                    rs.MoveNext()
                Loop
                Try
                    rs.MoveFirst()
                Catch
                End Try
                SetSize(_fixedRows + Math.Max(1, data.Count), _fixedCols + n)
                Clear()
                For i = 0 To n - 1
                    ColList(_fixedCols + i).Field = CStr(rs.Fields(i).Name)
                    If _fixedRows > 0 Then RowList(0).Cells(_fixedCols + i).Text = ColList(_fixedCols + i).Field
                    For r = 0 To data.Count - 1
                        RowList(_fixedRows + r).Cells(_fixedCols + i).Text = data(r)(i)
                    Next
                Next
                _row = Math.Min(_fixedRows, RowList.Count - 1) : _rowSel = _row : _topRow = _row
                _col = Math.Min(_fixedCols, ColList.Count - 1) : _colSel = _col : _leftCol = _col
                Changed()
            End Set
        End Property

        ' ---- look ----
        Public Property FontFixed As Font
            Get
                Return If(_fontFixed, Font)
            End Get
            Set(ByVal value As Font)
                _fontFixed = value : Changed()
            End Set
        End Property

        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(ByVal value As Boolean)
                _redraw = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Not _redraw Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Private Function ColPixels(ByVal c As Integer) As Integer
            Dim w = ColList(c).Width
            Return If(w < 0, 64, CInt(w / TwipsPerPixel()))
        End Function

        Private Function RowPixels(ByVal r As Integer) As Integer
            Dim h = RowList(r).Height
            Return If(h < 0, Font.Height + 4, CInt(h / TwipsPerPixel()))
        End Function

        Private Function DataWidth() As Integer
            Return ClientSize.Width - If(_vs.Visible, _vs.Width, 0)
        End Function

        Private Function DataHeight() As Integer
            Dim h = ClientSize.Height - If(_hs.Visible, _hs.Height, 0)
            For r = 0 To Math.Min(_fixedRows, RowList.Count) - 1 : h -= RowPixels(r) : Next
            Return h
        End Function

        ' The highest top row that still fills the view down to the last row.
        Private Function MaxTopRow() As Integer
            Dim h = DataHeight(), r = RowList.Count - 1
            Do While r > _fixedRows AndAlso h - RowPixels(r) >= RowPixels(r - 1)
                h -= RowPixels(r) : r -= 1
            Loop
            Return Math.Max(_fixedRows, r)
        End Function

        Private Sub UpdateScrollBars()
            Dim maxTop = MaxTopRow()
            _vs.Visible = maxTop > _fixedRows
            If _vs.Visible Then
                _vs.Minimum = _fixedRows : _vs.LargeChange = 1 : _vs.Maximum = maxTop
                _vs.Value = Clamp(_topRow, _fixedRows, maxTop)
            End If
            Dim total = 0
            For c = 0 To ColList.Count - 1 : total += ColPixels(c) : Next
            _hs.Visible = total > ClientSize.Width AndAlso ColList.Count > _fixedCols
            If _hs.Visible Then
                _hs.Minimum = _fixedCols : _hs.LargeChange = 1 : _hs.Maximum = ColList.Count - 1
                _hs.Value = Clamp(_leftCol, _fixedCols, ColList.Count - 1)
            End If
        End Sub

        ' Rows in screen order (fixed, then from TopRow) with their top edge, for painting and hit tests.
        Private Iterator Function VisibleRows() As IEnumerable(Of KeyValuePair(Of Integer, Integer))
            Dim y = 0
            For r = 0 To RowList.Count - 1
                If r >= _fixedRows AndAlso r < _topRow Then Continue For
                If RowPixels(r) = 0 Then Continue For
                If y >= ClientSize.Height Then Exit For
                Yield New KeyValuePair(Of Integer, Integer)(r, y)
                y += RowPixels(r)
            Next
        End Function

        Private Iterator Function VisibleCols() As IEnumerable(Of KeyValuePair(Of Integer, Integer))
            Dim x = 0
            For c = 0 To ColList.Count - 1
                If c >= _fixedCols AndAlso c < _leftCol Then Continue For
                If ColPixels(c) = 0 Then Continue For
                If x >= ClientSize.Width Then Exit For
                Yield New KeyValuePair(Of Integer, Integer)(c, x)
                x += ColPixels(c)
            Next
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Not _redraw Then Return
            Dim g = e.Graphics
            g.Clear(BackColor)
            Dim rowsShown = VisibleRows().ToList(), colsShown = VisibleCols().ToList()
            Dim r1 = Math.Min(_row, _rowSel), r2 = Math.Max(_row, _rowSel), c1 = Math.Min(_col, _colSel), c2 = Math.Max(_col, _colSel)
            Dim block = r1 <> r2 OrElse c1 <> c2
            For Each rr In rowsShown
                For Each cc In colsShown
                    Dim r = rr.Key, c = cc.Key
                    Dim rect As New Rectangle(cc.Value, rr.Value, ColPixels(c), RowPixels(r))
                    Dim cell = RowList(r).Cells(c)
                    Dim isFixed = r < _fixedRows OrElse c < _fixedCols
                    Dim back = If(cell.Back.IsEmpty, If(isFixed, BackColorFixed, BackColor), cell.Back)
                    Dim fore = ForeColor
                    If Not isFixed AndAlso block AndAlso r >= r1 AndAlso r <= r2 AndAlso c >= c1 AndAlso c <= c2 AndAlso Not (r = _row AndAlso c = _col) Then
                        back = SystemColors.Highlight : fore = SystemColors.HighlightText
                    End If
                    Using br As New SolidBrush(back) : g.FillRectangle(br, rect) : End Using
                    Dim align = If(isFixed, ColList(c).AlignFixed, ColList(c).Align)
                    If cell.Pic IsNot Nothing Then DrawAligned(g, cell.Pic, rect, cell.PicAlign)
                    Dim f = If(isFixed, FontFixed, Font)
                    Dim own As Font = Nothing
                    If cell.FontName IsNot Nothing OrElse cell.FontSize > 0 Then
                        own = New Font(If(cell.FontName, f.Name), If(cell.FontSize > 0, cell.FontSize, f.Size), f.Style) : f = own
                    End If
                    If align = 9 Then align = If(IsNumeric(cell.Text) AndAlso Not isFixed, 7, 1)
                    Using sf As New StringFormat(StringFormatFlags.NoWrap)
                        sf.Alignment = CType(align \ 3, StringAlignment) : sf.LineAlignment = CType(align Mod 3, StringAlignment)
                        sf.Trimming = StringTrimming.None
                        Using br As New SolidBrush(fore)
                            g.DrawString(cell.Text, f, br, RectangleF.FromLTRB(rect.Left + 2, rect.Top, rect.Right - 2, rect.Bottom), sf)
                        End Using
                    End Using
                    If own IsNot Nothing Then own.Dispose()
                    g.DrawRectangle(If(isFixed, SystemPens.ControlDark, SystemPens.ControlLight), rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                    If r = _row AndAlso c = _col AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, rect)
                Next
            Next
        End Sub

        Private Shared Sub DrawAligned(ByVal g As Graphics, ByVal img As Image, ByVal rect As Rectangle, ByVal align As Integer)
            Dim w = Math.Min(img.Width, rect.Width), h = Math.Min(img.Height, rect.Height)
            Dim x = rect.X + (align \ 3) * (rect.Width - w) \ 2, y = rect.Y + (align Mod 3) * (rect.Height - h) \ 2
            g.DrawImage(img, x, y, w, h)
        End Sub

        ' ---- keyboard and mouse ----
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter, Keys.Escape
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim shift = If(e.Shift, 1, 0) Or If(e.Control, 2, 0) Or If(e.Alt, 4, 0)
            RaiseEvent KeyDownEvent(Me, New DMSHFlexGridEvents_KeyDownEvent(CShort(e.KeyCode), CShort(shift)))
            If RowList.Count <= _fixedRows OrElse ColList.Count <= _fixedCols Then Return
            Dim r = _row, c = _col, page = Math.Max(1, VisibleRows().Count() - _fixedRows - 1)
            Select Case e.KeyCode
                Case Keys.Up : r = NextShownRow(r, -1)
                Case Keys.Down : r = NextShownRow(r, 1)
                Case Keys.PageUp : For i = 1 To page : r = NextShownRow(r, -1) : Next
                Case Keys.PageDown : For i = 1 To page : r = NextShownRow(r, 1) : Next
                Case Keys.Left : c = Math.Max(_fixedCols, c - 1)
                Case Keys.Right : c = Math.Min(ColList.Count - 1, c + 1)
                Case Keys.Home : c = _fixedCols
                Case Keys.End : c = ColList.Count - 1
                Case Else : Return
            End Select
            e.Handled = True
            ' Moving with the keys always collapses the selection to the new cell, because MoveTo
            ' also sets RowSel and ColSel; in the real control, Shift with an arrow key extends
            ' the selection.
            MoveTo(r, c)
            ShowCell(r, c)
        End Sub

        Private Function NextShownRow(ByVal r As Integer, ByVal stepBy As Integer) As Integer
            Dim n = r + stepBy
            Do While n >= _fixedRows AndAlso n < RowList.Count
                If RowPixels(n) > 0 Then Return n
                n += stepBy
            Loop
            Return r
        End Function

        ' Scrolls so that the cell is in view.
        Private Sub ShowCell(ByVal r As Integer, ByVal c As Integer)
            If r >= _fixedRows Then
                If r < _topRow Then
                    TopRow = r
                Else
                    Dim h = DataHeight()
                    For i = _topRow To r : h -= RowPixels(i) : Next
                    Do While h < 0 AndAlso _topRow < r
                        h += RowPixels(_topRow) : _topRow += 1
                    Loop
                End If
            End If
            If c >= _fixedCols AndAlso (c < _leftCol OrElse Not get_ColIsVisible(c + If(c + 1 < ColList.Count, 1, 0))) Then
                If c < _leftCol OrElse Not get_ColIsVisible(c) Then _leftCol = c
            End If
            Changed()
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim args As New DMSHFlexGridEvents_KeyPressEvent(CShort(AscW(e.KeyChar)))
            RaiseEvent KeyPressEvent(Me, args)
            If args.keyAscii = 0 Then e.Handled = True
        End Sub

        Private Function HitCell(ByVal p As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            r = -1 : c = -1
            For Each rr In VisibleRows()
                If p.Y >= rr.Value AndAlso p.Y < rr.Value + RowPixels(rr.Key) Then r = rr.Key
            Next
            For Each cc In VisibleCols()
                If p.X >= cc.Value AndAlso p.X < cc.Value + ColPixels(cc.Key) Then c = cc.Key
            Next
            Return r >= 0 AndAlso c >= 0
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim r, c As Integer
            ' A click on a fixed header cell is ignored here, and no mouse drag or Shift-click
            ' extends the selection; in the real control, by default a header click selects the
            ' whole row or column, and dragging selects a block.
            If HitCell(e.Location, r, c) AndAlso r >= _fixedRows AndAlso c >= _fixedCols Then MoveTo(r, c)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            TopRow = _topRow - Math.Sign(e.Delta) * 3
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e) : Invalidate()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _vs IsNot Nothing Then UpdateScrollBars()
        End Sub
    End Class

    ' The control the designers create; the indexed members also in property form (TextMatrix(r, c) = v).
    Public Class AxMSHFlexGrid
        Inherits AxMSHFlexGridCore

        Public Shadows Property TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Return get_TextMatrix(Row, Col)
            End Get
            Set(ByVal value As String)
                set_TextMatrix(Row, Col, value)
            End Set
        End Property

        Public Shadows Property Cols(Optional ByVal BandNumber As Integer = 0) As Integer
            Get
                Return get_Cols()
            End Get
            Set(ByVal value As Integer)
                set_Cols(value)
            End Set
        End Property

        Public Shadows Property ColWidth(ByVal Index As Integer) As Integer
            Get
                Return get_ColWidth(Index)
            End Get
            Set(ByVal value As Integer)
                set_ColWidth(Index, value)
            End Set
        End Property

        Public Shadows Property ColAlignment(ByVal Index As Integer) As Integer
            Get
                Return get_ColAlignment(Index)
            End Get
            Set(ByVal value As Integer)
                set_ColAlignment(Index, value)
            End Set
        End Property

        Public Shadows Property ColAlignmentFixed(ByVal Index As Integer) As Integer
            Get
                Return get_ColAlignmentFixed(Index)
            End Get
            Set(ByVal value As Integer)
                set_ColAlignmentFixed(Index, value)
            End Set
        End Property

        Public Shadows Property ColData(ByVal Index As Integer) As Integer
            Get
                Return get_ColData(Index)
            End Get
            Set(ByVal value As Integer)
                set_ColData(Index, value)
            End Set
        End Property

        Public Shadows Property ColHeaderCaption(ByVal BandNumber As Integer, ByVal Index As Integer) As String
            Get
                Return get_ColHeaderCaption(BandNumber, Index)
            End Get
            Set(ByVal value As String)
                set_ColHeaderCaption(BandNumber, Index, value)
            End Set
        End Property

        Public Shadows WriteOnly Property RowPosition(ByVal Index As Integer) As Integer
            Set(ByVal value As Integer)
                set_RowPosition(Index, value)
            End Set
        End Property

        Public Shadows ReadOnly Property ColIsVisible(ByVal Index As Integer) As Boolean
            Get
                Return get_ColIsVisible(Index)
            End Get
        End Property
    End Class
End Namespace
