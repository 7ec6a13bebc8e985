' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (Support module): the members the program calls.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Private _dpiX, _dpiY As Single

        Private Sub LoadDpi()
            If _dpiX > 0 Then Return
            _dpiX = 96 : _dpiY = 96
            Try
                Using g = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                    If g.DpiX > 0 Then _dpiX = g.DpiX : _dpiY = g.DpiY
                End Using
            Catch
            End Try
        End Sub

        Public Function TwipsPerPixelX() As Single
            LoadDpi() : Return 1440.0F / _dpiX
        End Function

        Public Function TwipsPerPixelY() As Single
            LoadDpi() : Return 1440.0F / _dpiY
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixelY()
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixelY()
        End Function

        ' VB6's Format gives "" for Null/Empty.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return ""
            ' Unlike the library's Format, which also takes first-day-of-week and
            ' first-week-of-year arguments, this stub has only Expression and Style, so dates
            ' always get the Strings.Format defaults for those.
            Return Microsoft.VisualBasic.Strings.Format(Expression, Style)
        End Function

        Public Function GetItemString(ByVal LB As System.Windows.Forms.ListControl, ByVal Index As Integer) As String
            Dim items = If(TypeOf LB Is System.Windows.Forms.ComboBox, CType(LB, System.Windows.Forms.ComboBox).Items, CType(LB, System.Windows.Forms.ListBox).Items)
            Return LB.GetItemText(items(Index))
        End Function
    End Module
End Namespace
