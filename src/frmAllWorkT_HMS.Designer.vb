<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllWorkT_HMS
    Inherits frmAllWork

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Name = "frmAllWorkT_HMS"
        Me.Text = "HMS Transaction Upload"
        Me.ResumeLayout(False)
    End Sub
End Class
