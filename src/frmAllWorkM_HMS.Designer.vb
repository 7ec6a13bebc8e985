<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkM_HMS
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkM_HMS"
        Me.Text = "HMS Master Upload"
        Me.ResumeLayout(False)
    End Sub
End Class
