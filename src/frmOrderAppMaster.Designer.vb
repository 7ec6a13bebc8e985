<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderAppMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlMaster = New System.Windows.Forms.Panel
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.lblconstr = New System.Windows.Forms.Label
        Me.lblLicNo = New System.Windows.Forms.Label
        Me.pnlSide = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LblUpload = New System.Windows.Forms.Label
        Me.chkQuickUpd = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblSearchGv = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblFltr = New System.Windows.Forms.Label
        Me.cmbFltr = New System.Windows.Forms.ComboBox
        Me.btnok = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GD = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblEntType = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.pnlMaster.SuspendLayout()
        Me.pnlSide.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMaster
        '
        Me.pnlMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlMaster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMaster.Controls.Add(Me.Button11)
        Me.pnlMaster.Controls.Add(Me.Button7)
        Me.pnlMaster.Controls.Add(Me.Button6)
        Me.pnlMaster.Controls.Add(Me.Button5)
        Me.pnlMaster.Controls.Add(Me.Button4)
        Me.pnlMaster.Location = New System.Drawing.Point(12, 457)
        Me.pnlMaster.Name = "pnlMaster"
        Me.pnlMaster.Size = New System.Drawing.Size(111, 28)
        Me.pnlMaster.TabIndex = 18
        Me.pnlMaster.Visible = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FloralWhite
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(3, 144)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(179, 31)
        Me.Button11.TabIndex = 17
        Me.Button11.Text = "Operator"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FloralWhite
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(3, 108)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(179, 31)
        Me.Button7.TabIndex = 12
        Me.Button7.Text = "Stock"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FloralWhite
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(3, 73)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(179, 31)
        Me.Button6.TabIndex = 11
        Me.Button6.Text = "Party"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FloralWhite
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(3, 38)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(179, 31)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = "Product"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FloralWhite
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(-1, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(183, 29)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "Group"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'lblconstr
        '
        Me.lblconstr.AutoSize = True
        Me.lblconstr.Location = New System.Drawing.Point(270, 32)
        Me.lblconstr.Name = "lblconstr"
        Me.lblconstr.Size = New System.Drawing.Size(0, 13)
        Me.lblconstr.TabIndex = 19
        Me.lblconstr.Visible = False
        '
        'lblLicNo
        '
        Me.lblLicNo.AutoSize = True
        Me.lblLicNo.Location = New System.Drawing.Point(741, 32)
        Me.lblLicNo.Name = "lblLicNo"
        Me.lblLicNo.Size = New System.Drawing.Size(0, 13)
        Me.lblLicNo.TabIndex = 20
        Me.lblLicNo.Visible = False
        '
        'pnlSide
        '
        Me.pnlSide.Controls.Add(Me.Label2)
        Me.pnlSide.Controls.Add(Me.pnlMaster)
        Me.pnlSide.Controls.Add(Me.GroupBox2)
        Me.pnlSide.Controls.Add(Me.Label1)
        Me.pnlSide.Controls.Add(Me.GroupBox1)
        Me.pnlSide.Location = New System.Drawing.Point(12, 3)
        Me.pnlSide.Name = "pnlSide"
        Me.pnlSide.Size = New System.Drawing.Size(159, 494)
        Me.pnlSide.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(9, 203)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 15)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Download"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LinkLabel6)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 203)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 58)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel6.Location = New System.Drawing.Point(16, 25)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(43, 20)
        Me.LinkLabel6.TabIndex = 22
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "Order"
        Me.ToolTip1.SetToolTip(Me.LinkLabel6, "Click here to import downloaded order.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(9, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Upload"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.LinkLabel5)
        Me.GroupBox1.Controls.Add(Me.LinkLabel2)
        Me.GroupBox1.Controls.Add(Me.LinkLabel4)
        Me.GroupBox1.Controls.Add(Me.LinkLabel3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 180)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 25)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(46, 20)
        Me.LinkLabel1.TabIndex = 22
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Group"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Click here to upload group master.")
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel5.Location = New System.Drawing.Point(16, 146)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(61, 20)
        Me.LinkLabel5.TabIndex = 26
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "Operator"
        Me.ToolTip1.SetToolTip(Me.LinkLabel5, "Click here to upload Operator." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Only one operator will upload at a time.")
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel2.Location = New System.Drawing.Point(16, 55)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(55, 20)
        Me.LinkLabel2.TabIndex = 23
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Product"
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, "Click here to upload product master.")
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel4.Location = New System.Drawing.Point(16, 115)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(43, 20)
        Me.LinkLabel4.TabIndex = 25
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Stock"
        Me.ToolTip1.SetToolTip(Me.LinkLabel4, "Click here to upload Stock.")
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel3.Location = New System.Drawing.Point(16, 86)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(39, 20)
        Me.LinkLabel3.TabIndex = 24
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Party"
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, "Click here to upload party master.")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Webdings", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(497, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 30)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "@"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel7.Location = New System.Drawing.Point(527, 4)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(57, 20)
        Me.LinkLabel7.TabIndex = 26
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "Settings"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LblUpload)
        Me.Panel1.Controls.Add(Me.chkQuickUpd)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.lblSearchGv)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.LinkLabel7)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.GD)
        Me.Panel1.Location = New System.Drawing.Point(175, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 493)
        Me.Panel1.TabIndex = 27
        '
        'LblUpload
        '
        Me.LblUpload.AutoSize = True
        Me.LblUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUpload.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.LblUpload.Location = New System.Drawing.Point(143, 465)
        Me.LblUpload.Name = "LblUpload"
        Me.LblUpload.Size = New System.Drawing.Size(176, 16)
        Me.LblUpload.TabIndex = 30
        Me.LblUpload.Text = "Uploading Please wait..."
        Me.LblUpload.Visible = False
        '
        'chkQuickUpd
        '
        Me.chkQuickUpd.AutoSize = True
        Me.chkQuickUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuickUpd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkQuickUpd.Location = New System.Drawing.Point(331, 463)
        Me.chkQuickUpd.Name = "chkQuickUpd"
        Me.chkQuickUpd.Size = New System.Drawing.Size(100, 19)
        Me.chkQuickUpd.TabIndex = 29
        Me.chkQuickUpd.Text = "Quick Upload"
        Me.chkQuickUpd.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(513, 459)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(68, 25)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "&Reject"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblSearchGv
        '
        Me.lblSearchGv.AutoSize = True
        Me.lblSearchGv.Location = New System.Drawing.Point(9, 458)
        Me.lblSearchGv.Name = "lblSearchGv"
        Me.lblSearchGv.Size = New System.Drawing.Size(0, 13)
        Me.lblSearchGv.TabIndex = 27
        Me.lblSearchGv.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(3, 64)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(76, 19)
        Me.CheckBox1.TabIndex = 9
        Me.CheckBox1.Text = "Select All"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblFltr)
        Me.GroupBox3.Controls.Add(Me.cmbFltr)
        Me.GroupBox3.Controls.Add(Me.btnok)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(494, 43)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        '
        'lblFltr
        '
        Me.lblFltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFltr.Location = New System.Drawing.Point(6, 13)
        Me.lblFltr.Name = "lblFltr"
        Me.lblFltr.Size = New System.Drawing.Size(80, 21)
        Me.lblFltr.TabIndex = 7
        '
        'cmbFltr
        '
        Me.cmbFltr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFltr.FormattingEnabled = True
        Me.cmbFltr.Location = New System.Drawing.Point(95, 11)
        Me.cmbFltr.Name = "cmbFltr"
        Me.cmbFltr.Size = New System.Drawing.Size(312, 21)
        Me.cmbFltr.TabIndex = 5
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(413, 8)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(68, 25)
        Me.btnok.TabIndex = 6
        Me.btnok.Text = "&Ok"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(436, 460)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 25)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "&Upload"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GD
        '
        Me.GD.AllowUserToAddRows = False
        Me.GD.AllowUserToDeleteRows = False
        Me.GD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.GD.Location = New System.Drawing.Point(3, 88)
        Me.GD.Name = "GD"
        Me.GD.Size = New System.Drawing.Size(578, 366)
        Me.GD.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.FillWeight = 30.0!
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 30
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "NM"
        Me.Column2.FillWeight = 400.0!
        Me.Column2.HeaderText = "Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 400
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "code"
        Me.Column3.FillWeight = 105.0!
        Me.Column3.HeaderText = "Code"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 105
        '
        'lblEntType
        '
        Me.lblEntType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEntType.Location = New System.Drawing.Point(334, 13)
        Me.lblEntType.Name = "lblEntType"
        Me.lblEntType.Size = New System.Drawing.Size(10, 23)
        Me.lblEntType.TabIndex = 28
        Me.lblEntType.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "PMS:Order App"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'frmOrderAppMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(777, 518)
        Me.Controls.Add(Me.lblEntType)
        Me.Controls.Add(Me.lblLicNo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlSide)
        Me.Controls.Add(Me.lblconstr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmOrderAppMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Master"
        Me.TopMost = True
        Me.pnlMaster.ResumeLayout(False)
        Me.pnlSide.ResumeLayout(False)
        Me.pnlSide.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMaster As System.Windows.Forms.Panel
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents lblconstr As System.Windows.Forms.Label
    Public WithEvents lblLicNo As System.Windows.Forms.Label
    Friend WithEvents pnlSide As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GD As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents cmbFltr As System.Windows.Forms.ComboBox
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblFltr As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents lblEntType As System.Windows.Forms.Label
    Friend WithEvents lblSearchGv As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkQuickUpd As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LblUpload As System.Windows.Forms.Label
End Class
