<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkM_SMS
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkM_SMS"
        Me.Text = "SMS Master Upload"
        Me.ResumeLayout(False)
    End Sub
End Class
