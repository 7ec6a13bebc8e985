'The multi-column picker that Sk_MultiColSelectionWindow fills and shows. On closing it leaves the
'chosen value (column Label9 of the current row) in Text1 and the action in Text2: 0 Enter, 20 one of
'the keys listed in Label6.Tag (the key, in SendKeys form, goes into Label12), 5 Escape.
Partial Friend Class SK_FrmMulticolSelection

    Private Sub SK_FrmMulticolSelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Label7.Text = ""
        Label7.Tag = ""
        Label12.Text = ""
    End Sub

    Private Sub SK_FrmMulticolSelection_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        MSHFlexGrid1.Focus()
        ShowCRValue()
    End Sub

    Private Sub Accept(ByVal Action As Integer, ByVal KeyStr As String)
        Text1.Text = Trim(MSHFlexGrid1.get_TextMatrix(MSHFlexGrid1.Row, Val(Label9.Text)))
        Text2.Text = Action
        Label12.Text = KeyStr
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    'With Check1 ticked, Label16 holds a query whose SP_CRVALUE is the current row's column Label16.Tag.
    Private Sub ShowCRValue()
        On Error Resume Next
        If Check1.Checked Then Label6.Text = Sk_ModSelection.Sk_MultiColCRSQLValue(Label16.Text, MSHFlexGrid1.get_TextMatrix(MSHFlexGrid1.Row, Val(Label16.Tag)))
    End Sub

    Private Sub MSHFlexGrid1_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.EnterCell
        On Error Resume Next
        MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)
        ShowCRValue()
    End Sub

    Private Sub MSHFlexGrid1_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.LeaveCell
        On Error Resume Next
        MSHFlexGrid1.CellBackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub MSHFlexGrid1_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyDownEvent) Handles MSHFlexGrid1.KeyDownEvent
        On Error Resume Next
        Dim K As String = ""
        Select Case eventArgs.keyCode
            Case 27
                Text1.Text = ""
                Text2.Text = 5
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Exit Sub
            Case 113
                'F2 filters on the current cell (Alt+F2 reloads); Label11 keeps sql[::]filter for the box's Tag.
                Sk_ModSelection.Sk_ResetSelectionWnd(eventArgs.shift, eventArgs.keyCode, MSHFlexGrid1, Label11, 1, Label11.Tag & "")
                Label8.Text = MSHFlexGrid1.Rows - 1
            Case 112 To 123
                K = "{f" & (eventArgs.keyCode - 111) & "}"
            Case 65 To 90
                K = LCase(Chr(eventArgs.keyCode))
        End Select
        If K = "" Then Exit Sub
        If eventArgs.shift And 1 Then K = "+" & K
        If eventArgs.shift And 4 Then K = "%" & K
        If eventArgs.shift And 2 Then K = "^" & K
        If Array.IndexOf(Split(LCase(Label6.Tag & ""), ","), K) >= 0 Then Accept(20, K)
    End Sub

    'Typing searches the current column for rows starting with the typed text, shown in Label7.
    Private Sub MSHFlexGrid1_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyPressEvent) Handles MSHFlexGrid1.KeyPressEvent
        On Error Resume Next
        Dim C As Object = MSHFlexGrid1.Col
        Select Case eventArgs.keyAscii
            Case 13
                Accept(0, "")
                Exit Sub
            Case 8
                If Label7.Text = "" Then Exit Sub
                Label7.Text = Label7.Text.Substring(0, Label7.Text.Length - 1)
            Case 32 To 255
                Label7.Text = UCase(Label7.Text & Chr(eventArgs.keyAscii))
            Case Else
                Exit Sub
        End Select
        Sk_ModSelection.SK_ResetgridtextMultiColWnd(MSHFlexGrid1, Label7, C, Label13)
        ShowCRValue()
    End Sub
End Class
