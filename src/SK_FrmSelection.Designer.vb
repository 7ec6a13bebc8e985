<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SK_FrmSelection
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
    Public WithEvents MSHFlexGrid1 As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MSHFlexGrid1 = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MSHFlexGrid1
        '
        Me.MSHFlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.MSHFlexGrid1.Size = New System.Drawing.Size(270, 250)
        Me.MSHFlexGrid1.TabIndex = 0
        Me.MSHFlexGrid1.Name = "MSHFlexGrid1"
        '
        'Label1 (typed search text), Label2 and Label3 (shown when more rows than fit)
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(0, 252)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.Name = "Label1"
        Me.Label2.Text = "..."
        Me.Label2.Location = New System.Drawing.Point(132, 252)
        Me.Label2.Size = New System.Drawing.Size(16, 20)
        Me.Label2.Visible = False
        Me.Label2.Name = "Label2"
        Me.Label3.Location = New System.Drawing.Point(150, 252)
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.Visible = False
        Me.Label3.Name = "Label3"
        Me.Text1.Name = "Text1"
        Me.Text1.TabStop = False
        Me.Text1.Visible = False
        Me.Text2.Name = "Text2"
        Me.Text2.TabStop = False
        Me.Text2.Visible = False
        '
        'SK_FrmSelection
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(270, 274)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.Add(Me.MSHFlexGrid1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Text2)
        Me.Name = "SK_FrmSelection"
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
