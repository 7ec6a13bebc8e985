<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkT
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkT"
        Me.Text = "Upload All Transactions"
        Me.ResumeLayout(False)
    End Sub
End Class
