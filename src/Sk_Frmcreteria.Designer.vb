<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Sk_Frmcreteria
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        Me.Label1.Text = "Starts with (A:B for either)"
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Size = New System.Drawing.Size(292, 18)
        Me.Label1.Name = "Label1"
        Me.Text1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Text1.Location = New System.Drawing.Point(4, 24)
        Me.Text1.Size = New System.Drawing.Size(292, 22)
        Me.Text1.TabIndex = 0
        Me.Text1.Name = "Text1"
        Me.ClientSize = New System.Drawing.Size(300, 52)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text1)
        Me.Name = "Sk_Frmcreteria"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
