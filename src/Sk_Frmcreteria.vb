'Asks for the filter text the selection windows use on F2: Enter keeps Text1, Escape empties it.
Partial Friend Class Sk_Frmcreteria

    Private Sub Sk_Frmcreteria_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        Text1.Focus()
        Text1.SelectAll()
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim K As Short = Asc(Char.ToUpper(eventArgs.KeyChar))
        If K = 27 Then Text1.Text = ""
        If K = 13 Or K = 27 Then
            eventArgs.Handled = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ElseIf Sk_ModSelection.KeyValidateCreteria1(K) = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
