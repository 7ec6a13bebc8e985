' Stand-in for Microsoft.Office.Interop.Excel (the Excel application through COM): the members the
' program calls, reading the real workbook (xls, xlsx, csv) through ExcelDataReader. Read-only.
Imports ExcelDataReader

Namespace Global.Microsoft.Office.Interop.Excel
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks()

        ''' <summary>
        ''' An empty body in this stub, so nothing is shut down; in Excel, Quit closes the Excel
        ''' application.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook()
            Using fs = IO.File.Open(Filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using rd = If(IO.Path.GetExtension(Filename).ToLower() = ".csv", ExcelReaderFactory.CreateCsvReader(fs), ExcelReaderFactory.CreateReader(fs))
                    Do
                        Dim ws As New Worksheet(rd.Name)
                        While rd.Read()
                            Dim row(rd.FieldCount - 1) As Object
                            For c = 0 To rd.FieldCount - 1
                                row(c) = rd.GetValue(c)
                            Next
                            ws.Data.Add(row)
                        End While
                        book.Worksheets.Items.Add(ws)
                    Loop While rd.NextResult()
                End Using
            End Using
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets()

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        ' The workbook was read whole at Open; nothing stays open.
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of Worksheet)

        ' 1-based index or sheet name, as in Excel.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                ' A name that matches no sheet makes First throw InvalidOperationException here,
                ' where Excel raises a COM error instead.
                If TypeOf Index Is String Then Return Items.First(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String
        Friend ReadOnly Data As New List(Of Object())

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ' Value of the cell at 1-based row r, column c; Nothing when empty.
        Friend Function CellValue(ByVal r As Integer, ByVal c As Integer) As Object
            If r < 1 OrElse r > Data.Count OrElse c < 1 OrElse c > Data(r - 1).Length Then Return Nothing
            Dim v = Data(r - 1)(c - 1)
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Function

        ' The block from the first to the last non-empty row and column.
        Public ReadOnly Property UsedRange As Range
            Get
                Dim r1 = 0, c1 = 0, r2 = 0, c2 = 0
                For r = 1 To Data.Count
                    For c = 1 To Data(r - 1).Length
                        Dim v = CellValue(r, c)
                        ' Only cells holding a non-empty value widen the block here, while Excel's
                        ' UsedRange also takes in cells that are merely formatted.
                        If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then Continue For
                        If r1 = 0 Then r1 = r
                        r2 = r
                        If c1 = 0 OrElse c < c1 Then c1 = c
                        If c > c2 Then c2 = c
                    Next
                Next
                If r1 = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, r1, c1, r2, c2)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private ReadOnly _mode As Integer ' 0 cells, 1 rows: what Count counts

        Friend Sub New(ByVal ws As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, Optional ByVal mode As Integer = 0)
            _ws = ws : _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2 : _mode = mode
        End Sub

        ' Cells are addressed from the top-left cell of the range, 1-based.
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Get
                Dim r = _r1 + CInt(RowIndex) - 1, c = _c1 + CInt(ColumnIndex) - 1
                Return New Range(_ws, r, c, r, c)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(_ws, _r1, _c1, _r2, _c2)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_ws, _r1, _c1, _r2, _c2, 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Dim nr = _r2 - _r1 + 1, nc = _c2 - _c1 + 1
                Return If(_mode = 1, nr, nr * nc)
            End Get
        End Property

        ' One cell gives its value; a block gives a 1-based two-dimensional array, as Excel does.
        Public ReadOnly Property Value As Object
            Get
                If _r1 = _r2 AndAlso _c1 = _c2 Then Return _ws.CellValue(_r1, _c1)
                Dim a = Array.CreateInstance(GetType(Object), {_r2 - _r1 + 1, _c2 - _c1 + 1}, {1, 1})
                For r = _r1 To _r2
                    For c = _c1 To _c2
                        a.SetValue(_ws.CellValue(r, c), r - _r1 + 1, c - _c1 + 1)
                    Next
                Next
                Return a
            End Get
        End Property
    End Class
End Namespace
