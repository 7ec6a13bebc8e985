<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkM
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkM"
        Me.Text = "Upload All Masters"
        Me.ResumeLayout(False)
    End Sub
End Class
