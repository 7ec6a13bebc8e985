<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SK_FrmMultiSelection
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Image2 As System.Windows.Forms.PictureBox
	Public WithEvents Frame12 As System.Windows.Forms.GroupBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents MSHFlexGrid1 As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SK_FrmMultiSelection))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame12 = New System.Windows.Forms.GroupBox
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.MSHFlexGrid1 = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame12.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlBox = False
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ClientSize = New System.Drawing.Size(257, 278)
        Me.Location = New System.Drawing.Point(3, 3)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "SK_FrmMultiSelection"
        '
        'Frame12
        '
        Me.Frame12.Text = "Frame3"
        Me.Frame12.Size = New System.Drawing.Size(77, 37)
        Me.Frame12.Location = New System.Drawing.Point(72, 328)
        Me.Frame12.TabIndex = 9
        Me.Frame12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame12.BackColor = System.Drawing.SystemColors.Control
        Me.Frame12.Enabled = True
        Me.Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame12.Visible = True
        Me.Frame12.Name = "Frame12"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        Me.Timer1.Enabled = True
        '
        'Image1
        '
        Me.Image1.Size = New System.Drawing.Size(12, 10)
        Me.Image1.Location = New System.Drawing.Point(4, 16)
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Enabled = True
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.Image1.Visible = True
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Image1.Name = "Image1"
        '
        'Image2
        '
        Me.Image2.Size = New System.Drawing.Size(12, 10)
        Me.Image2.Location = New System.Drawing.Point(36, 20)
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        Me.Image2.Enabled = True
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.Image2.Visible = True
        Me.Image2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Image2.Name = "Image2"
        '
        'Text2
        '
        Me.Text2.AutoSize = False
        Me.Text2.Size = New System.Drawing.Size(113, 24)
        Me.Text2.Location = New System.Drawing.Point(4, 388)
        Me.Text2.TabIndex = 5
        Me.Text2.TabStop = False
        Me.Text2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text2.AcceptsReturn = True
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.Text2.BackColor = System.Drawing.SystemColors.Window
        Me.Text2.CausesValidation = True
        Me.Text2.Enabled = True
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.HideSelection = True
        Me.Text2.ReadOnly = False
        Me.Text2.MaxLength = 0
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.MultiLine = False
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Text2.Visible = True
        Me.Text2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Text2.Name = "Text2"
        '
        'Text1
        '
        Me.Text1.AutoSize = False
        Me.Text1.Size = New System.Drawing.Size(113, 24)
        Me.Text1.Location = New System.Drawing.Point(4, 364)
        Me.Text1.TabIndex = 0
        Me.Text1.TabStop = False
        Me.Text1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.AcceptsReturn = True
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.CausesValidation = True
        Me.Text1.Enabled = True
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.HideSelection = True
        Me.Text1.ReadOnly = False
        Me.Text1.MaxLength = 0
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.MultiLine = False
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Text1.Visible = True
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Text1.Name = "Text1"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Size = New System.Drawing.Size(258, 261)
        Me.Frame1.Location = New System.Drawing.Point(0, -4)
        Me.Frame1.TabIndex = 2
        Me.Frame1.Enabled = True
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Name = "Frame1"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Size = New System.Drawing.Size(249, 249)
        Me.Picture1.Location = New System.Drawing.Point(4, 8)
        Me.Picture1.TabIndex = 1
        Me.Picture1.TabStop = False
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.None
        Me.Picture1.CausesValidation = True
        Me.Picture1.Enabled = True
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Visible = True
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Picture1.Name = "Picture1"
        '
        'MSHFlexGrid1
        '
        Me.MSHFlexGrid1.OcxState = CType(resources.GetObject("MSHFlexGrid1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSHFlexGrid1.Size = New System.Drawing.Size(269, 249)
        Me.MSHFlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.MSHFlexGrid1.TabIndex = 3
        Me.MSHFlexGrid1.Name = "MSHFlexGrid1"
        '
        'Label4
        '
        Me.Label4.Text = "Label1"
        Me.Label4.Size = New System.Drawing.Size(109, 25)
        Me.Label4.Location = New System.Drawing.Point(132, 364)
        Me.Label4.TabIndex = 8
        Me.Label4.Visible = False
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Enabled = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.UseMnemonic = True
        Me.Label4.AutoSize = False
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.Text = "10 MORE RECORDS"
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Size = New System.Drawing.Size(117, 21)
        Me.Label3.Location = New System.Drawing.Point(140, 256)
        Me.Label3.TabIndex = 7
        Me.Label3.Visible = False
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Enabled = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.Text = "6"
        Me.Label2.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Size = New System.Drawing.Size(29, 25)
        Me.Label2.Location = New System.Drawing.Point(112, 248)
        Me.Label2.TabIndex = 6
        Me.Label2.Visible = False
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Enabled = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.Text = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 17)
        Me.Label1.Location = New System.Drawing.Point(0, 256)
        Me.Label1.TabIndex = 4
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'SK_FrmMultiSelection
        '
        Me.Controls.Add(Frame12)
        Me.Controls.Add(Text2)
        Me.Controls.Add(Text1)
        Me.Controls.Add(Frame1)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Frame12.Controls.Add(Image1)
        Me.Frame12.Controls.Add(Image2)
        Me.Frame1.Controls.Add(Picture1)
        Me.Picture1.Controls.Add(MSHFlexGrid1)
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame12.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Picture1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
