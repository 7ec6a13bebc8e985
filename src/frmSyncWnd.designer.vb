<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyncWnd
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCreateFl = New System.Windows.Forms.Button
        Me.cmbAuto = New System.Windows.Forms.ComboBox
        Me.btnSaveInterval = New System.Windows.Forms.Button
        Me.btnUpPod = New System.Windows.Forms.Button
        Me.txtUpPod = New System.Windows.Forms.TextBox
        Me.chkUpPod = New System.Windows.Forms.CheckBox
        Me.btnUpManifest = New System.Windows.Forms.Button
        Me.txtUpmanifest = New System.Windows.Forms.TextBox
        Me.chkUpManifest = New System.Windows.Forms.CheckBox
        Me.btnUpGatepass = New System.Windows.Forms.Button
        Me.txtUpGatepass = New System.Windows.Forms.TextBox
        Me.chkUpGatepass = New System.Windows.Forms.CheckBox
        Me.btnUpDelivery = New System.Windows.Forms.Button
        Me.txtUpDelivery = New System.Windows.Forms.TextBox
        Me.chkUpDelivery = New System.Windows.Forms.CheckBox
        Me.btnUpChalan = New System.Windows.Forms.Button
        Me.txtUpChalan = New System.Windows.Forms.TextBox
        Me.chkUpChalan = New System.Windows.Forms.CheckBox
        Me.btnUpBill = New System.Windows.Forms.Button
        Me.txtUpBill = New System.Windows.Forms.TextBox
        Me.chkUpBill = New System.Windows.Forms.CheckBox
        Me.btnDwPod = New System.Windows.Forms.Button
        Me.txtDwPod = New System.Windows.Forms.TextBox
        Me.chkDwPod = New System.Windows.Forms.CheckBox
        Me.btnDwManifest = New System.Windows.Forms.Button
        Me.txtDwManifest = New System.Windows.Forms.TextBox
        Me.chkDwManifest = New System.Windows.Forms.CheckBox
        Me.btnDwGatepass = New System.Windows.Forms.Button
        Me.txtDwGatepass = New System.Windows.Forms.TextBox
        Me.chkDwGatepass = New System.Windows.Forms.CheckBox
        Me.btnDwDelivery = New System.Windows.Forms.Button
        Me.txtDwDelivery = New System.Windows.Forms.TextBox
        Me.chkDwDelivery = New System.Windows.Forms.CheckBox
        Me.btnDwChalan = New System.Windows.Forms.Button
        Me.txtDwchalan = New System.Windows.Forms.TextBox
        Me.chkDwchalan = New System.Windows.Forms.CheckBox
        Me.btnDwBill = New System.Windows.Forms.Button
        Me.txtDwBill = New System.Windows.Forms.TextBox
        Me.chkDwBill = New System.Windows.Forms.CheckBox
        Me.btnDownload = New System.Windows.Forms.Button
        Me.btnUpload = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwCFile = New System.ComponentModel.BackgroundWorker
        Me.bgwUFile = New System.ComponentModel.BackgroundWorker
        Me.bgwDFile = New System.ComponentModel.BackgroundWorker
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnCreateFl)
        Me.GroupBox1.Controls.Add(Me.cmbAuto)
        Me.GroupBox1.Controls.Add(Me.btnSaveInterval)
        Me.GroupBox1.Controls.Add(Me.btnUpPod)
        Me.GroupBox1.Controls.Add(Me.txtUpPod)
        Me.GroupBox1.Controls.Add(Me.chkUpPod)
        Me.GroupBox1.Controls.Add(Me.btnUpManifest)
        Me.GroupBox1.Controls.Add(Me.txtUpmanifest)
        Me.GroupBox1.Controls.Add(Me.chkUpManifest)
        Me.GroupBox1.Controls.Add(Me.btnUpGatepass)
        Me.GroupBox1.Controls.Add(Me.txtUpGatepass)
        Me.GroupBox1.Controls.Add(Me.chkUpGatepass)
        Me.GroupBox1.Controls.Add(Me.btnUpDelivery)
        Me.GroupBox1.Controls.Add(Me.txtUpDelivery)
        Me.GroupBox1.Controls.Add(Me.chkUpDelivery)
        Me.GroupBox1.Controls.Add(Me.btnUpChalan)
        Me.GroupBox1.Controls.Add(Me.txtUpChalan)
        Me.GroupBox1.Controls.Add(Me.chkUpChalan)
        Me.GroupBox1.Controls.Add(Me.btnUpBill)
        Me.GroupBox1.Controls.Add(Me.txtUpBill)
        Me.GroupBox1.Controls.Add(Me.chkUpBill)
        Me.GroupBox1.Controls.Add(Me.btnDwPod)
        Me.GroupBox1.Controls.Add(Me.txtDwPod)
        Me.GroupBox1.Controls.Add(Me.chkDwPod)
        Me.GroupBox1.Controls.Add(Me.btnDwManifest)
        Me.GroupBox1.Controls.Add(Me.txtDwManifest)
        Me.GroupBox1.Controls.Add(Me.chkDwManifest)
        Me.GroupBox1.Controls.Add(Me.btnDwGatepass)
        Me.GroupBox1.Controls.Add(Me.txtDwGatepass)
        Me.GroupBox1.Controls.Add(Me.chkDwGatepass)
        Me.GroupBox1.Controls.Add(Me.btnDwDelivery)
        Me.GroupBox1.Controls.Add(Me.txtDwDelivery)
        Me.GroupBox1.Controls.Add(Me.chkDwDelivery)
        Me.GroupBox1.Controls.Add(Me.btnDwChalan)
        Me.GroupBox1.Controls.Add(Me.txtDwchalan)
        Me.GroupBox1.Controls.Add(Me.chkDwchalan)
        Me.GroupBox1.Controls.Add(Me.btnDwBill)
        Me.GroupBox1.Controls.Add(Me.txtDwBill)
        Me.GroupBox1.Controls.Add(Me.chkDwBill)
        Me.GroupBox1.Controls.Add(Me.btnDownload)
        Me.GroupBox1.Controls.Add(Me.btnUpload)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(505, 413)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Configuration"
        '
        'btnCreateFl
        '
        Me.btnCreateFl.Location = New System.Drawing.Point(183, 23)
        Me.btnCreateFl.Name = "btnCreateFl"
        Me.btnCreateFl.Size = New System.Drawing.Size(75, 23)
        Me.btnCreateFl.TabIndex = 41
        Me.btnCreateFl.Text = "Create File"
        Me.ToolTip1.SetToolTip(Me.btnCreateFl, "CREATE FILE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To create file please check upload sect" & _
                "ion." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ex:- Upload Bill,Upload Challan etc." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnCreateFl.UseVisualStyleBackColor = True
        '
        'cmbAuto
        '
        Me.cmbAuto.FormattingEnabled = True
        Me.cmbAuto.Items.AddRange(New Object() {"60", "40", "30", "20", "10"})
        Me.cmbAuto.Location = New System.Drawing.Point(76, 24)
        Me.cmbAuto.Name = "cmbAuto"
        Me.cmbAuto.Size = New System.Drawing.Size(76, 23)
        Me.cmbAuto.TabIndex = 1
        '
        'btnSaveInterval
        '
        Me.btnSaveInterval.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnSaveInterval.FlatAppearance.BorderSize = 0
        Me.btnSaveInterval.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnSaveInterval.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnSaveInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveInterval.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnSaveInterval.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveInterval.Location = New System.Drawing.Point(152, 20)
        Me.btnSaveInterval.Name = "btnSaveInterval"
        Me.btnSaveInterval.Size = New System.Drawing.Size(36, 31)
        Me.btnSaveInterval.TabIndex = 43
        Me.btnSaveInterval.TabStop = False
        Me.btnSaveInterval.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnSaveInterval, "Save Settings")
        Me.btnSaveInterval.UseVisualStyleBackColor = True
        '
        'btnUpPod
        '
        Me.btnUpPod.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpPod.Location = New System.Drawing.Point(429, 382)
        Me.btnUpPod.Name = "btnUpPod"
        Me.btnUpPod.Size = New System.Drawing.Size(31, 23)
        Me.btnUpPod.TabIndex = 39
        Me.btnUpPod.Text = "..."
        Me.btnUpPod.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpPod.UseVisualStyleBackColor = True
        '
        'txtUpPod
        '
        Me.txtUpPod.Location = New System.Drawing.Point(152, 383)
        Me.txtUpPod.Name = "txtUpPod"
        Me.txtUpPod.ReadOnly = True
        Me.txtUpPod.Size = New System.Drawing.Size(271, 21)
        Me.txtUpPod.TabIndex = 38
        '
        'chkUpPod
        '
        Me.chkUpPod.AutoSize = True
        Me.chkUpPod.Location = New System.Drawing.Point(9, 383)
        Me.chkUpPod.Name = "chkUpPod"
        Me.chkUpPod.Size = New System.Drawing.Size(91, 19)
        Me.chkUpPod.TabIndex = 37
        Me.chkUpPod.Text = "Upload Pod"
        Me.chkUpPod.UseVisualStyleBackColor = True
        '
        'btnUpManifest
        '
        Me.btnUpManifest.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpManifest.Location = New System.Drawing.Point(429, 355)
        Me.btnUpManifest.Name = "btnUpManifest"
        Me.btnUpManifest.Size = New System.Drawing.Size(31, 23)
        Me.btnUpManifest.TabIndex = 36
        Me.btnUpManifest.Text = "..."
        Me.btnUpManifest.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpManifest.UseVisualStyleBackColor = True
        '
        'txtUpmanifest
        '
        Me.txtUpmanifest.Location = New System.Drawing.Point(152, 356)
        Me.txtUpmanifest.Name = "txtUpmanifest"
        Me.txtUpmanifest.ReadOnly = True
        Me.txtUpmanifest.Size = New System.Drawing.Size(271, 21)
        Me.txtUpmanifest.TabIndex = 35
        '
        'chkUpManifest
        '
        Me.chkUpManifest.AutoSize = True
        Me.chkUpManifest.Location = New System.Drawing.Point(9, 356)
        Me.chkUpManifest.Name = "chkUpManifest"
        Me.chkUpManifest.Size = New System.Drawing.Size(115, 19)
        Me.chkUpManifest.TabIndex = 34
        Me.chkUpManifest.Text = "Upload Manifest"
        Me.chkUpManifest.UseVisualStyleBackColor = True
        '
        'btnUpGatepass
        '
        Me.btnUpGatepass.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpGatepass.Location = New System.Drawing.Point(429, 328)
        Me.btnUpGatepass.Name = "btnUpGatepass"
        Me.btnUpGatepass.Size = New System.Drawing.Size(31, 23)
        Me.btnUpGatepass.TabIndex = 33
        Me.btnUpGatepass.Text = "..."
        Me.btnUpGatepass.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpGatepass.UseVisualStyleBackColor = True
        '
        'txtUpGatepass
        '
        Me.txtUpGatepass.Location = New System.Drawing.Point(152, 329)
        Me.txtUpGatepass.Name = "txtUpGatepass"
        Me.txtUpGatepass.ReadOnly = True
        Me.txtUpGatepass.Size = New System.Drawing.Size(271, 21)
        Me.txtUpGatepass.TabIndex = 32
        '
        'chkUpGatepass
        '
        Me.chkUpGatepass.AutoSize = True
        Me.chkUpGatepass.Location = New System.Drawing.Point(9, 329)
        Me.chkUpGatepass.Name = "chkUpGatepass"
        Me.chkUpGatepass.Size = New System.Drawing.Size(123, 19)
        Me.chkUpGatepass.TabIndex = 31
        Me.chkUpGatepass.Text = "Upload Gatepass"
        Me.chkUpGatepass.UseVisualStyleBackColor = True
        '
        'btnUpDelivery
        '
        Me.btnUpDelivery.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpDelivery.Location = New System.Drawing.Point(429, 301)
        Me.btnUpDelivery.Name = "btnUpDelivery"
        Me.btnUpDelivery.Size = New System.Drawing.Size(31, 23)
        Me.btnUpDelivery.TabIndex = 30
        Me.btnUpDelivery.Text = "..."
        Me.btnUpDelivery.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpDelivery.UseVisualStyleBackColor = True
        '
        'txtUpDelivery
        '
        Me.txtUpDelivery.Location = New System.Drawing.Point(152, 302)
        Me.txtUpDelivery.Name = "txtUpDelivery"
        Me.txtUpDelivery.ReadOnly = True
        Me.txtUpDelivery.Size = New System.Drawing.Size(271, 21)
        Me.txtUpDelivery.TabIndex = 29
        '
        'chkUpDelivery
        '
        Me.chkUpDelivery.AutoSize = True
        Me.chkUpDelivery.Location = New System.Drawing.Point(9, 302)
        Me.chkUpDelivery.Name = "chkUpDelivery"
        Me.chkUpDelivery.Size = New System.Drawing.Size(112, 19)
        Me.chkUpDelivery.TabIndex = 28
        Me.chkUpDelivery.Text = "Upload Delivery"
        Me.chkUpDelivery.UseVisualStyleBackColor = True
        '
        'btnUpChalan
        '
        Me.btnUpChalan.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpChalan.Location = New System.Drawing.Point(429, 274)
        Me.btnUpChalan.Name = "btnUpChalan"
        Me.btnUpChalan.Size = New System.Drawing.Size(31, 23)
        Me.btnUpChalan.TabIndex = 27
        Me.btnUpChalan.Text = "..."
        Me.btnUpChalan.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpChalan.UseVisualStyleBackColor = True
        '
        'txtUpChalan
        '
        Me.txtUpChalan.Location = New System.Drawing.Point(152, 275)
        Me.txtUpChalan.Name = "txtUpChalan"
        Me.txtUpChalan.ReadOnly = True
        Me.txtUpChalan.Size = New System.Drawing.Size(271, 21)
        Me.txtUpChalan.TabIndex = 26
        '
        'chkUpChalan
        '
        Me.chkUpChalan.AutoSize = True
        Me.chkUpChalan.Location = New System.Drawing.Point(9, 275)
        Me.chkUpChalan.Name = "chkUpChalan"
        Me.chkUpChalan.Size = New System.Drawing.Size(112, 19)
        Me.chkUpChalan.TabIndex = 25
        Me.chkUpChalan.Text = "Upload Challan"
        Me.chkUpChalan.UseVisualStyleBackColor = True
        '
        'btnUpBill
        '
        Me.btnUpBill.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpBill.Location = New System.Drawing.Point(429, 246)
        Me.btnUpBill.Name = "btnUpBill"
        Me.btnUpBill.Size = New System.Drawing.Size(31, 23)
        Me.btnUpBill.TabIndex = 24
        Me.btnUpBill.Text = "..."
        Me.btnUpBill.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnUpBill.UseVisualStyleBackColor = True
        '
        'txtUpBill
        '
        Me.txtUpBill.Location = New System.Drawing.Point(152, 248)
        Me.txtUpBill.Name = "txtUpBill"
        Me.txtUpBill.ReadOnly = True
        Me.txtUpBill.Size = New System.Drawing.Size(271, 21)
        Me.txtUpBill.TabIndex = 23
        '
        'chkUpBill
        '
        Me.chkUpBill.AutoSize = True
        Me.chkUpBill.Location = New System.Drawing.Point(9, 248)
        Me.chkUpBill.Name = "chkUpBill"
        Me.chkUpBill.Size = New System.Drawing.Size(86, 19)
        Me.chkUpBill.TabIndex = 22
        Me.chkUpBill.Text = "Upload Bill"
        Me.chkUpBill.UseVisualStyleBackColor = True
        '
        'btnDwPod
        '
        Me.btnDwPod.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwPod.Location = New System.Drawing.Point(429, 203)
        Me.btnDwPod.Name = "btnDwPod"
        Me.btnDwPod.Size = New System.Drawing.Size(31, 22)
        Me.btnDwPod.TabIndex = 21
        Me.btnDwPod.Text = "..."
        Me.btnDwPod.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwPod.UseVisualStyleBackColor = True
        '
        'txtDwPod
        '
        Me.txtDwPod.Location = New System.Drawing.Point(152, 202)
        Me.txtDwPod.Name = "txtDwPod"
        Me.txtDwPod.ReadOnly = True
        Me.txtDwPod.Size = New System.Drawing.Size(271, 21)
        Me.txtDwPod.TabIndex = 20
        '
        'chkDwPod
        '
        Me.chkDwPod.AutoSize = True
        Me.chkDwPod.Location = New System.Drawing.Point(9, 202)
        Me.chkDwPod.Name = "chkDwPod"
        Me.chkDwPod.Size = New System.Drawing.Size(107, 19)
        Me.chkDwPod.TabIndex = 19
        Me.chkDwPod.Text = "Download Pod"
        Me.chkDwPod.UseVisualStyleBackColor = True
        '
        'btnDwManifest
        '
        Me.btnDwManifest.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwManifest.Location = New System.Drawing.Point(429, 175)
        Me.btnDwManifest.Name = "btnDwManifest"
        Me.btnDwManifest.Size = New System.Drawing.Size(31, 22)
        Me.btnDwManifest.TabIndex = 18
        Me.btnDwManifest.Text = "..."
        Me.btnDwManifest.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwManifest.UseVisualStyleBackColor = True
        '
        'txtDwManifest
        '
        Me.txtDwManifest.Location = New System.Drawing.Point(152, 175)
        Me.txtDwManifest.Name = "txtDwManifest"
        Me.txtDwManifest.ReadOnly = True
        Me.txtDwManifest.Size = New System.Drawing.Size(271, 21)
        Me.txtDwManifest.TabIndex = 17
        '
        'chkDwManifest
        '
        Me.chkDwManifest.AutoSize = True
        Me.chkDwManifest.Location = New System.Drawing.Point(9, 175)
        Me.chkDwManifest.Name = "chkDwManifest"
        Me.chkDwManifest.Size = New System.Drawing.Size(131, 19)
        Me.chkDwManifest.TabIndex = 16
        Me.chkDwManifest.Text = "Download Manifest"
        Me.chkDwManifest.UseVisualStyleBackColor = True
        '
        'btnDwGatepass
        '
        Me.btnDwGatepass.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwGatepass.Location = New System.Drawing.Point(429, 148)
        Me.btnDwGatepass.Name = "btnDwGatepass"
        Me.btnDwGatepass.Size = New System.Drawing.Size(31, 22)
        Me.btnDwGatepass.TabIndex = 15
        Me.btnDwGatepass.Text = "..."
        Me.btnDwGatepass.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwGatepass.UseVisualStyleBackColor = True
        '
        'txtDwGatepass
        '
        Me.txtDwGatepass.Location = New System.Drawing.Point(152, 148)
        Me.txtDwGatepass.Name = "txtDwGatepass"
        Me.txtDwGatepass.ReadOnly = True
        Me.txtDwGatepass.Size = New System.Drawing.Size(271, 21)
        Me.txtDwGatepass.TabIndex = 14
        '
        'chkDwGatepass
        '
        Me.chkDwGatepass.AutoSize = True
        Me.chkDwGatepass.Location = New System.Drawing.Point(9, 148)
        Me.chkDwGatepass.Name = "chkDwGatepass"
        Me.chkDwGatepass.Size = New System.Drawing.Size(139, 19)
        Me.chkDwGatepass.TabIndex = 13
        Me.chkDwGatepass.Text = "Download Gatepass"
        Me.chkDwGatepass.UseVisualStyleBackColor = True
        '
        'btnDwDelivery
        '
        Me.btnDwDelivery.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwDelivery.Location = New System.Drawing.Point(429, 121)
        Me.btnDwDelivery.Name = "btnDwDelivery"
        Me.btnDwDelivery.Size = New System.Drawing.Size(31, 22)
        Me.btnDwDelivery.TabIndex = 12
        Me.btnDwDelivery.Text = "..."
        Me.btnDwDelivery.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwDelivery.UseVisualStyleBackColor = True
        '
        'txtDwDelivery
        '
        Me.txtDwDelivery.Location = New System.Drawing.Point(152, 121)
        Me.txtDwDelivery.Name = "txtDwDelivery"
        Me.txtDwDelivery.ReadOnly = True
        Me.txtDwDelivery.Size = New System.Drawing.Size(271, 21)
        Me.txtDwDelivery.TabIndex = 11
        '
        'chkDwDelivery
        '
        Me.chkDwDelivery.AutoSize = True
        Me.chkDwDelivery.Location = New System.Drawing.Point(9, 121)
        Me.chkDwDelivery.Name = "chkDwDelivery"
        Me.chkDwDelivery.Size = New System.Drawing.Size(128, 19)
        Me.chkDwDelivery.TabIndex = 10
        Me.chkDwDelivery.Text = "Download Delivery"
        Me.chkDwDelivery.UseVisualStyleBackColor = True
        '
        'btnDwChalan
        '
        Me.btnDwChalan.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwChalan.Location = New System.Drawing.Point(429, 94)
        Me.btnDwChalan.Name = "btnDwChalan"
        Me.btnDwChalan.Size = New System.Drawing.Size(31, 22)
        Me.btnDwChalan.TabIndex = 9
        Me.btnDwChalan.Text = "..."
        Me.btnDwChalan.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwChalan.UseVisualStyleBackColor = True
        '
        'txtDwchalan
        '
        Me.txtDwchalan.Location = New System.Drawing.Point(152, 94)
        Me.txtDwchalan.Name = "txtDwchalan"
        Me.txtDwchalan.ReadOnly = True
        Me.txtDwchalan.Size = New System.Drawing.Size(271, 21)
        Me.txtDwchalan.TabIndex = 8
        '
        'chkDwchalan
        '
        Me.chkDwchalan.AutoSize = True
        Me.chkDwchalan.Location = New System.Drawing.Point(9, 94)
        Me.chkDwchalan.Name = "chkDwchalan"
        Me.chkDwchalan.Size = New System.Drawing.Size(128, 19)
        Me.chkDwchalan.TabIndex = 7
        Me.chkDwchalan.Text = "Download Challan"
        Me.chkDwchalan.UseVisualStyleBackColor = True
        '
        'btnDwBill
        '
        Me.btnDwBill.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDwBill.Location = New System.Drawing.Point(429, 67)
        Me.btnDwBill.Name = "btnDwBill"
        Me.btnDwBill.Size = New System.Drawing.Size(31, 22)
        Me.btnDwBill.TabIndex = 6
        Me.btnDwBill.Text = "..."
        Me.btnDwBill.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnDwBill.UseVisualStyleBackColor = True
        '
        'txtDwBill
        '
        Me.txtDwBill.Location = New System.Drawing.Point(152, 67)
        Me.txtDwBill.Name = "txtDwBill"
        Me.txtDwBill.ReadOnly = True
        Me.txtDwBill.Size = New System.Drawing.Size(271, 21)
        Me.txtDwBill.TabIndex = 5
        '
        'chkDwBill
        '
        Me.chkDwBill.AutoSize = True
        Me.chkDwBill.Location = New System.Drawing.Point(9, 67)
        Me.chkDwBill.Name = "chkDwBill"
        Me.chkDwBill.Size = New System.Drawing.Size(102, 19)
        Me.chkDwBill.TabIndex = 4
        Me.chkDwBill.Text = "Download Bill"
        Me.chkDwBill.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(264, 23)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(75, 23)
        Me.btnDownload.TabIndex = 3
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(345, 23)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(75, 23)
        Me.btnUpload.TabIndex = 2
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Auto sync"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtLog)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 425)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(505, 108)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Logs"
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.SystemColors.Control
        Me.txtLog.Location = New System.Drawing.Point(6, 15)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(458, 82)
        Me.txtLog.TabIndex = 0
        '
        'frmSyncWnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 537)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmSyncWnd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TMS Sync Window"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpPod As System.Windows.Forms.Button
    Friend WithEvents txtUpPod As System.Windows.Forms.TextBox
    Friend WithEvents chkUpPod As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpManifest As System.Windows.Forms.Button
    Friend WithEvents txtUpmanifest As System.Windows.Forms.TextBox
    Friend WithEvents chkUpManifest As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpGatepass As System.Windows.Forms.Button
    Friend WithEvents txtUpGatepass As System.Windows.Forms.TextBox
    Friend WithEvents chkUpGatepass As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpDelivery As System.Windows.Forms.Button
    Friend WithEvents txtUpDelivery As System.Windows.Forms.TextBox
    Friend WithEvents chkUpDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpChalan As System.Windows.Forms.Button
    Friend WithEvents txtUpChalan As System.Windows.Forms.TextBox
    Friend WithEvents chkUpChalan As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpBill As System.Windows.Forms.Button
    Friend WithEvents txtUpBill As System.Windows.Forms.TextBox
    Friend WithEvents chkUpBill As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwPod As System.Windows.Forms.Button
    Friend WithEvents txtDwPod As System.Windows.Forms.TextBox
    Friend WithEvents chkDwPod As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwManifest As System.Windows.Forms.Button
    Friend WithEvents txtDwManifest As System.Windows.Forms.TextBox
    Friend WithEvents chkDwManifest As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwGatepass As System.Windows.Forms.Button
    Friend WithEvents txtDwGatepass As System.Windows.Forms.TextBox
    Friend WithEvents chkDwGatepass As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwDelivery As System.Windows.Forms.Button
    Friend WithEvents txtDwDelivery As System.Windows.Forms.TextBox
    Friend WithEvents chkDwDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwChalan As System.Windows.Forms.Button
    Friend WithEvents txtDwchalan As System.Windows.Forms.TextBox
    Friend WithEvents chkDwchalan As System.Windows.Forms.CheckBox
    Friend WithEvents btnDwBill As System.Windows.Forms.Button
    Friend WithEvents txtDwBill As System.Windows.Forms.TextBox
    Friend WithEvents chkDwBill As System.Windows.Forms.CheckBox
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents cmbAuto As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateFl As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents bgwCFile As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUFile As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwDFile As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSaveInterval As System.Windows.Forms.Button
End Class
