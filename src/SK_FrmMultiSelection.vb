''' <summary>
''' Form that lets the user pick several rows in a flex grid. Entering and leaving a cell swaps the
''' current cell's back color, keys are passed on to Sk_ModSelection helpers, and Enter writes
''' Sk_MultiSelStr's result into Text1 and hides the form. Every handler uses On Error Resume Next,
''' so a failing step is skipped silently.
''' </summary>
Friend Class SK_FrmMultiSelection
    Inherits System.Windows.Forms.Form
    Private Sub SK_FrmMultiSelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Label1.Text = ""

    End Sub

    Private Sub MSHFlexGrid1_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.EnterCell

        On Error Resume Next
        ' Paired with LeaveCell, which restores another color, so only the current cell keeps this
        ' color.
        MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)

    End Sub

    Private Sub MSHFlexGrid1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.Enter

        On Error Resume Next
        MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(65280)
        If Text1.TabStop Then
            Text1.TabStop = False
        End If

    End Sub

    Private Sub MSHFlexGrid1_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyDownEvent) Handles MSHFlexGrid1.KeyDownEvent

        On Error Resume Next
        ' Escape (27) hides the form and puts 5 in Text2, but the key still reaches
        ' SK_MultiSelection below.
        If eventArgs.keyCode = 27 Then
            Me.Hide()
            Text2.Text = 5
        End If
        Call Sk_ModSelection.SK_MultiSelection(Me, eventArgs.keyCode, MSHFlexGrid1)
        ' F2 (113) also calls Sk_ResetSelectionWnd, after SK_MultiSelection has already handled
        ' the key.
        If eventArgs.keyCode = 113 Then
                Call Sk_ModSelection.Sk_ResetSelectionWnd(eventArgs.shift, eventArgs.keyCode, MSHFlexGrid1, Nothing, 0, "")
        End If

    End Sub

    Private Sub MSHFlexGrid1_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSHierarchicalFlexGridLib.DMSHFlexGridEvents_KeyPressEvent) Handles MSHFlexGrid1.KeyPressEvent

        On Error Resume Next
        Call Sk_ModSelection.Sk_Setsearchtext(Me, Text1, Label1, eventArgs.keyAscii, Frame1, 0)
        ' Every key, Enter included, first goes to Sk_Setsearchtext, and Text1 is filled before
        ' the form hides.
        If eventArgs.keyAscii = 13 Then Text1.Text = Sk_ModSelection.Sk_MultiSelStr(MSHFlexGrid1)
        If eventArgs.keyAscii = 13 Then Me.Hide()

    End Sub

    Private Sub MSHFlexGrid1_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSHFlexGrid1.LeaveCell

        On Error Resume Next
        MSHFlexGrid1.CellBackColor = System.Drawing.ColorTranslator.FromOle(-2147483643)

    End Sub
End Class
