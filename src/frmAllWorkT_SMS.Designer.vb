<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkT_SMS
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkT_SMS"
        Me.Text = "SMS Entry Upload"
        Me.ResumeLayout(False)
    End Sub
End Class
