''' <summary>
''' The e-commerce order window its callers open as a dialog; it holds no job of its own.
''' </summary>
Public Class frmOrderEcom

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
