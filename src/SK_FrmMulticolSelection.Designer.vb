<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SK_FrmMulticolSelection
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
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents Check3 As System.Windows.Forms.CheckBox
    Public WithEvents lblCheckParty As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    'Shown: Label10 (header), the grid, Label7 (typed search text), Label8 (record count),
    'Label6 (values of Label16's query for the current row). The others only carry values.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MSHFlexGrid1 = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.Check3 = New System.Windows.Forms.CheckBox
        Me.lblCheckParty = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Navy
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Size = New System.Drawing.Size(640, 22)
        Me.Label10.Name = "Label10"
        '
        'MSHFlexGrid1
        '
        Me.MSHFlexGrid1.Location = New System.Drawing.Point(0, 22)
        Me.MSHFlexGrid1.Size = New System.Drawing.Size(640, 300)
        Me.MSHFlexGrid1.TabIndex = 0
        Me.MSHFlexGrid1.Name = "MSHFlexGrid1"
        '
        'Label7, Label8, Label6
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(0, 324)
        Me.Label7.Size = New System.Drawing.Size(200, 20)
        Me.Label7.Name = "Label7"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(540, 324)
        Me.Label8.Size = New System.Drawing.Size(100, 20)
        Me.Label8.Name = "Label8"
        Me.Label6.Location = New System.Drawing.Point(0, 346)
        Me.Label6.Size = New System.Drawing.Size(640, 20)
        Me.Label6.Name = "Label6"
        '
        'Value holders
        '
        Me.Text1.Name = "Text1"
        Me.Text1.TabStop = False
        Me.Text1.Visible = False
        Me.Text2.Name = "Text2"
        Me.Text2.TabStop = False
        Me.Text2.Visible = False
        Me.Check1.Name = "Check1"
        Me.Check1.Visible = False
        Me.Check3.Name = "Check3"
        Me.Check3.Visible = False
        Me.lblCheckParty.Name = "lblCheckParty"
        Me.lblCheckParty.Visible = False
        Me.Label1.Name = "Label1"
        Me.Label1.Visible = False
        Me.Label9.Name = "Label9"
        Me.Label9.Visible = False
        Me.Label11.Name = "Label11"
        Me.Label11.Visible = False
        Me.Label12.Name = "Label12"
        Me.Label12.Visible = False
        Me.Label13.Name = "Label13"
        Me.Label13.Visible = False
        Me.Label14.Name = "Label14"
        Me.Label14.Visible = False
        Me.Label15.Name = "Label15"
        Me.Label15.Visible = False
        Me.Label16.Name = "Label16"
        Me.Label16.Visible = False
        '
        'SK_FrmMulticolSelection
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(640, 368)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.Add(Me.MSHFlexGrid1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Check1)
        Me.Controls.Add(Me.Check3)
        Me.Controls.Add(Me.lblCheckParty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Name = "SK_FrmMulticolSelection"
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
