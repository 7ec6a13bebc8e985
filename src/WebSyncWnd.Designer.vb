<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebSyncWnd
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
        Me.components = New System.ComponentModel.Container()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.bgwGrp = New System.ComponentModel.BackgroundWorker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.lblSetting = New System.Windows.Forms.Label()
        Me.chkCusField = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.bgwOrd = New System.ComponentModel.BackgroundWorker()
        Me.bgwParty = New System.ComponentModel.BackgroundWorker()
        Me.bgwPrd = New System.ComponentModel.BackgroundWorker()
        Me.bgwStk = New System.ComponentModel.BackgroundWorker()
        Me.lblwait = New System.Windows.Forms.Label()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.chkMoreOpt = New System.Windows.Forms.CheckBox()
        Me.bgwUAll = New System.ComponentModel.BackgroundWorker()
        Me.bgwUUAll = New System.ComponentModel.BackgroundWorker()
        Me.chkCustom = New System.Windows.Forms.CheckBox()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.pnlAutoSync = New System.Windows.Forms.Panel()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.cmbAuto = New System.Windows.Forms.ComboBox()
        Me.txtGap = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.bgwPlace = New System.ComponentModel.BackgroundWorker()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlAutoSync.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 79)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Product"
        Me.ToolTip1.SetToolTip(Me.Button1, "Upload products data to the website.")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(0, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(151, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Group/Product category"
        Me.ToolTip1.SetToolTip(Me.Button2, "Upload Group data to the website.")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button25)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Location = New System.Drawing.Point(12, 129)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(154, 158)
        Me.Panel1.TabIndex = 2
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(0, 29)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(151, 23)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "Sale Order"
        Me.ToolTip1.SetToolTip(Me.Button7, "Upload sale orders to the website.")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Enabled = False
        Me.Button6.Location = New System.Drawing.Point(0, 104)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(151, 23)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "Stock"
        Me.ToolTip1.SetToolTip(Me.Button6, "Upload stock data to the website.")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(0, 53)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(151, 23)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Party"
        Me.ToolTip1.SetToolTip(Me.Button5, "Upload party data to the website.")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Create File"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(201, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Download"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Controls.Add(Me.Button9)
        Me.Panel2.Controls.Add(Me.Button10)
        Me.Panel2.Controls.Add(Me.Button11)
        Me.Panel2.Controls.Add(Me.Button12)
        Me.Panel2.Location = New System.Drawing.Point(185, 127)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(156, 160)
        Me.Panel2.TabIndex = 4
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(2, 34)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(151, 23)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "Sale Order"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Enabled = False
        Me.Button9.Location = New System.Drawing.Point(2, 109)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(151, 23)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "Stock"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(2, 59)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(151, 23)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "Party"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Enabled = False
        Me.Button11.Location = New System.Drawing.Point(2, 84)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(150, 23)
        Me.Button11.TabIndex = 5
        Me.Button11.Text = "Product"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(2, 8)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(151, 23)
        Me.Button12.TabIndex = 6
        Me.Button12.Text = "Group/Product category"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(305, 71)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 23)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "&Reject"
        Me.ToolTip1.SetToolTip(Me.Button3, "Reject")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(12, 351)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(502, 23)
        Me.ProgressBar2.TabIndex = 11
        Me.ProgressBar2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 335)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Status:"
        Me.Label3.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(58, 335)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 13
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.Visible = False
        '
        'bgwGrp
        '
        Me.bgwGrp.WorkerReportsProgress = True
        Me.bgwGrp.WorkerSupportsCancellation = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.DarkRed
        Me.Label4.Font = New System.Drawing.Font("Webdings", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(520, 349)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 25)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "r"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Click here to Cancel the process.")
        Me.Label4.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(0, 30)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(151, 23)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Sale Order"
        Me.ToolTip1.SetToolTip(Me.Button4, "Upload sale orders to the website.")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(0, 105)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(151, 23)
        Me.Button13.TabIndex = 3
        Me.Button13.Text = "Stock"
        Me.ToolTip1.SetToolTip(Me.Button13, "Upload stock data to the website.")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(0, 54)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(151, 23)
        Me.Button14.TabIndex = 2
        Me.Button14.Text = "Party"
        Me.ToolTip1.SetToolTip(Me.Button14, "Upload party data to the website.")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(0, 79)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(150, 23)
        Me.Button15.TabIndex = 0
        Me.Button15.Text = "Product"
        Me.ToolTip1.SetToolTip(Me.Button15, "Upload products data to the website.")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(0, 6)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(151, 23)
        Me.Button16.TabIndex = 1
        Me.Button16.Text = "Group/Product category"
        Me.ToolTip1.SetToolTip(Me.Button16, "Upload Group data to the website.")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(0, 31)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(151, 23)
        Me.Button17.TabIndex = 4
        Me.Button17.Text = "Sale Order"
        Me.ToolTip1.SetToolTip(Me.Button17, "Upload sale orders to the website.")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Enabled = False
        Me.Button18.Location = New System.Drawing.Point(0, 107)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(151, 23)
        Me.Button18.TabIndex = 3
        Me.Button18.Text = "Stock"
        Me.ToolTip1.SetToolTip(Me.Button18, "Upload stock data to the website.")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(0, 56)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(151, 23)
        Me.Button19.TabIndex = 2
        Me.Button19.Text = "Party"
        Me.ToolTip1.SetToolTip(Me.Button19, "Upload party data to the website.")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(0, 82)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(150, 23)
        Me.Button20.TabIndex = 0
        Me.Button20.Text = "Product"
        Me.ToolTip1.SetToolTip(Me.Button20, "Upload products data to the website.")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(0, 6)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(151, 23)
        Me.Button21.TabIndex = 1
        Me.Button21.Text = "Group/Product category"
        Me.ToolTip1.SetToolTip(Me.Button21, "Upload Group data to the website.")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'lblSetting
        '
        Me.lblSetting.Font = New System.Drawing.Font("Webdings", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblSetting.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.lblSetting.Location = New System.Drawing.Point(661, 12)
        Me.lblSetting.Name = "lblSetting"
        Me.lblSetting.Size = New System.Drawing.Size(34, 34)
        Me.lblSetting.TabIndex = 26
        Me.lblSetting.Text = "@"
        Me.ToolTip1.SetToolTip(Me.lblSetting, "Settings")
        '
        'chkCusField
        '
        Me.chkCusField.AutoSize = True
        Me.chkCusField.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCusField.Location = New System.Drawing.Point(12, 85)
        Me.chkCusField.Name = "chkCusField"
        Me.chkCusField.Size = New System.Drawing.Size(124, 20)
        Me.chkCusField.TabIndex = 27
        Me.chkCusField.Text = "Specified Fields"
        Me.ToolTip1.SetToolTip(Me.chkCusField, "Specified Field" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  This selection uploads only t" & _
        "hose fields that has declared" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  in setting.")
        Me.chkCusField.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Button27)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button13)
        Me.Panel3.Controls.Add(Me.Button14)
        Me.Panel3.Controls.Add(Me.Button15)
        Me.Panel3.Controls.Add(Me.Button16)
        Me.Panel3.Location = New System.Drawing.Point(363, 126)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(154, 155)
        Me.Panel3.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(371, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Upload On Web"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(556, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Update On Web"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Button26)
        Me.Panel4.Controls.Add(Me.Button17)
        Me.Panel4.Controls.Add(Me.Button18)
        Me.Panel4.Controls.Add(Me.Button19)
        Me.Panel4.Controls.Add(Me.Button20)
        Me.Panel4.Controls.Add(Me.Button21)
        Me.Panel4.Location = New System.Drawing.Point(541, 126)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(154, 157)
        Me.Panel4.TabIndex = 17
        '
        'bgwOrd
        '
        Me.bgwOrd.WorkerReportsProgress = True
        Me.bgwOrd.WorkerSupportsCancellation = True
        '
        'bgwParty
        '
        Me.bgwParty.WorkerReportsProgress = True
        Me.bgwParty.WorkerSupportsCancellation = True
        '
        'bgwPrd
        '
        Me.bgwPrd.WorkerReportsProgress = True
        Me.bgwPrd.WorkerSupportsCancellation = True
        '
        'bgwStk
        '
        Me.bgwStk.WorkerReportsProgress = True
        Me.bgwStk.WorkerSupportsCancellation = True
        '
        'lblwait
        '
        Me.lblwait.AutoSize = True
        Me.lblwait.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblwait.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwait.ForeColor = System.Drawing.Color.DarkRed
        Me.lblwait.Location = New System.Drawing.Point(12, 9)
        Me.lblwait.Name = "lblwait"
        Me.lblwait.Size = New System.Drawing.Size(120, 16)
        Me.lblwait.TabIndex = 19
        Me.lblwait.Text = "PLEASE WAIT..."
        Me.lblwait.Visible = False
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Button22.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Location = New System.Drawing.Point(12, 44)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(100, 23)
        Me.Button22.TabIndex = 20
        Me.Button22.Text = "Upload All"
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Button23.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(118, 44)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(176, 23)
        Me.Button23.TabIndex = 21
        Me.Button23.Text = "Upload And Update All"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'chkMoreOpt
        '
        Me.chkMoreOpt.AutoSize = True
        Me.chkMoreOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMoreOpt.Location = New System.Drawing.Point(305, 46)
        Me.chkMoreOpt.Name = "chkMoreOpt"
        Me.chkMoreOpt.Size = New System.Drawing.Size(100, 19)
        Me.chkMoreOpt.TabIndex = 22
        Me.chkMoreOpt.Text = "More Options"
        Me.chkMoreOpt.UseVisualStyleBackColor = True
        '
        'bgwUAll
        '
        Me.bgwUAll.WorkerReportsProgress = True
        Me.bgwUAll.WorkerSupportsCancellation = True
        '
        'bgwUUAll
        '
        Me.bgwUUAll.WorkerReportsProgress = True
        Me.bgwUUAll.WorkerSupportsCancellation = True
        '
        'chkCustom
        '
        Me.chkCustom.AutoSize = True
        Me.chkCustom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustom.Location = New System.Drawing.Point(573, 291)
        Me.chkCustom.Name = "chkCustom"
        Me.chkCustom.Size = New System.Drawing.Size(131, 20)
        Me.chkCustom.TabIndex = 23
        Me.chkCustom.Text = "Custom Selection"
        Me.chkCustom.UseVisualStyleBackColor = True
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuto.Location = New System.Drawing.Point(132, 11)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(79, 19)
        Me.chkAuto.TabIndex = 24
        Me.chkAuto.Text = "Auto Sync"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'pnlAutoSync
        '
        Me.pnlAutoSync.Controls.Add(Me.Button24)
        Me.pnlAutoSync.Controls.Add(Me.cmbAuto)
        Me.pnlAutoSync.Controls.Add(Me.txtGap)
        Me.pnlAutoSync.Controls.Add(Me.Label7)
        Me.pnlAutoSync.Location = New System.Drawing.Point(208, 8)
        Me.pnlAutoSync.Name = "pnlAutoSync"
        Me.pnlAutoSync.Size = New System.Drawing.Size(202, 27)
        Me.pnlAutoSync.TabIndex = 25
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Location = New System.Drawing.Point(138, 1)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(51, 23)
        Me.Button24.TabIndex = 3
        Me.Button24.Text = "Save"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'cmbAuto
        '
        Me.cmbAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuto.FormattingEnabled = True
        Me.cmbAuto.Items.AddRange(New Object() {"Minute", "Hour"})
        Me.cmbAuto.Location = New System.Drawing.Point(76, 3)
        Me.cmbAuto.Name = "cmbAuto"
        Me.cmbAuto.Size = New System.Drawing.Size(60, 21)
        Me.cmbAuto.TabIndex = 2
        '
        'txtGap
        '
        Me.txtGap.Location = New System.Drawing.Point(33, 3)
        Me.txtGap.MaxLength = 3
        Me.txtGap.Name = "txtGap"
        Me.txtGap.Size = New System.Drawing.Size(41, 20)
        Me.txtGap.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(2, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Gap"
        '
        'bgwPlace
        '
        Me.bgwPlace.WorkerReportsProgress = True
        Me.bgwPlace.WorkerSupportsCancellation = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(0, 128)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(151, 23)
        Me.Button25.TabIndex = 5
        Me.Button25.Text = "Place"
        Me.ToolTip1.SetToolTip(Me.Button25, "Upload stock data to the website.")
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(0, 128)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(151, 23)
        Me.Button27.TabIndex = 5
        Me.Button27.Text = "Place"
        Me.ToolTip1.SetToolTip(Me.Button27, "Upload stock data to the website.")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(0, 131)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(151, 23)
        Me.Button26.TabIndex = 5
        Me.Button26.Text = "Place"
        Me.ToolTip1.SetToolTip(Me.Button26, "Upload stock data to the website.")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'WebSyncWnd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(716, 320)
        Me.Controls.Add(Me.chkCusField)
        Me.Controls.Add(Me.lblSetting)
        Me.Controls.Add(Me.pnlAutoSync)
        Me.Controls.Add(Me.chkAuto)
        Me.Controls.Add(Me.chkCustom)
        Me.Controls.Add(Me.chkMoreOpt)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.lblwait)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "WebSyncWnd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PMS WebSync"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlAutoSync.ResumeLayout(False)
        Me.pnlAutoSync.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents bgwGrp As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents bgwOrd As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwParty As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwPrd As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwStk As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblwait As System.Windows.Forms.Label
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents chkMoreOpt As System.Windows.Forms.CheckBox
    Friend WithEvents bgwUAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUUAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkCustom As System.Windows.Forms.CheckBox
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAutoSync As System.Windows.Forms.Panel
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Public WithEvents cmbAuto As System.Windows.Forms.ComboBox
    Friend WithEvents txtGap As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSetting As System.Windows.Forms.Label
    Friend WithEvents chkCusField As System.Windows.Forms.CheckBox
    Friend WithEvents bgwPlace As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button26 As Button
End Class
