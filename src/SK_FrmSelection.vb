'The one-column list the Sk_Selectionwindow family fills and shows. Typing searches column 0 (the
'text kept in Label1); Enter leaves column 0 of the current row in Text1 and 0 in Text2, Escape
'leaves Text1 as it is and 5 in Text2.
Partial Friend Class SK_FrmSelection

    Private Sub SK_FrmSelection_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Focus goes to the grid so that keys typed at once reach its handlers.
        MSHFlexGrid1.Focus()
    End Sub

    Private Sub MSHFlexGrid1_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.EnterCell
        On Error Resume Next
        ' The entered cell stays highlighted until LeaveCell restores the Window colour.
        MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)
    End Sub

    Private Sub MSHFlexGrid1_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.LeaveCell
        On Error Resume Next
        MSHFlexGrid1.CellBackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub MSHFlexGrid1_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyDownEvent) Handles MSHFlexGrid1.KeyDownEvent
        If eventArgs.keyCode = 27 Then
            Text2.Text = 5
            ' Only Text2 separates Escape (5) from Enter (0), since both set DialogResult to OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub MSHFlexGrid1_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyPressEvent) Handles MSHFlexGrid1.KeyPressEvent
        On Error Resume Next
        Select Case eventArgs.keyAscii
            Case 13
                ' The column 0 text is copied as it stands, without trimming.
                Text1.Text = MSHFlexGrid1.get_TextMatrix(MSHFlexGrid1.Row, 0)
                Text2.Text = 0
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Exit Sub
            Case 8
                ' Backspace on an empty Label1 returns before the search runs again.
                If Label1.Text = "" Then Exit Sub
                Label1.Text = Label1.Text.Substring(0, Label1.Text.Length - 1)
            Case 32 To 255
                ' Each printable key is added in upper case; typing a then b leaves Label1 as
                ' "AB".
                Label1.Text = UCase(Label1.Text & Chr(eventArgs.keyAscii))
            Case Else
                Exit Sub
        End Select
        ' The search runs again after every change to Label1, Backspace included.
        Sk_ModSelection.SK_Resetgridtext(MSHFlexGrid1, Label1.Text, 0, 0)
    End Sub
End Class
