<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPurchaseImport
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblnoofrecords = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSourcefile = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboSetting = New System.Windows.Forms.ComboBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.cmbCompany1 = New System.Windows.Forms.ListBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblHead = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkAccept = New System.Windows.Forms.CheckBox
        Me.CHKCSV = New System.Windows.Forms.CheckBox
        Me.chkOther = New System.Windows.Forms.CheckBox
        Me.cmbCompany = New System.Windows.Forms.ComboBox
        Me.chkExcel = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtParty = New System.Windows.Forms.TextBox
        Me.txtPcode = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlSetting = New System.Windows.Forms.Panel
        Me.btnViewAll = New System.Windows.Forms.Button
        Me.lblSettingArr = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSettingType = New System.Windows.Forms.Label
        Me.pnlFlBrws = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.dg = New System.Windows.Forms.DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSetting.SuspendLayout()
        Me.pnlFlBrws.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 613)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusStrip1.Size = New System.Drawing.Size(886, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblnoofrecords
        '
        Me.lblnoofrecords.AutoSize = True
        Me.lblnoofrecords.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblnoofrecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnoofrecords.Location = New System.Drawing.Point(138, 44)
        Me.lblnoofrecords.Name = "lblnoofrecords"
        Me.lblnoofrecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnoofrecords.Size = New System.Drawing.Size(0, 16)
        Me.lblnoofrecords.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(230, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Preview Source File : "
        '
        'lblSourcefile
        '
        Me.lblSourcefile.AutoSize = True
        Me.lblSourcefile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSourcefile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourcefile.Location = New System.Drawing.Point(355, 470)
        Me.lblSourcefile.Name = "lblSourcefile"
        Me.lblSourcefile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourcefile.Size = New System.Drawing.Size(0, 16)
        Me.lblSourcefile.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(645, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(128, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Import In Purchase"
        Me.ToolTip1.SetToolTip(Me.Button1, "Purchase Import")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Lime
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(779, 18)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(89, 28)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "&Close"
        Me.ToolTip1.SetToolTip(Me.Button3, "Press  Alt + C For Close")
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.Image = My.Resources.Resources.remove
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(11, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button6.Size = New System.Drawing.Size(126, 28)
        Me.Button6.TabIndex = 0
        Me.Button6.Text = "REMOVE PRDMAP"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button6, "Remove Product Map")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(10, 30)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(388, 22)
        Me.TextBox1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Invoice File Path")
        '
        'ComboSetting
        '
        Me.ComboSetting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboSetting.FormattingEnabled = True
        Me.ComboSetting.Location = New System.Drawing.Point(131, 2)
        Me.ComboSetting.Name = "ComboSetting"
        Me.ComboSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboSetting.Size = New System.Drawing.Size(204, 24)
        Me.ComboSetting.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboSetting, "Select Setting And Browse Appropriate Invoice File.")
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Lime
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Font = New System.Drawing.Font("Webdings", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button5.Location = New System.Drawing.Point(1021, 108)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(27, 27)
        Me.Button5.TabIndex = 5
        Me.Button5.TabStop = False
        Me.Button5.Text = "2"
        Me.ToolTip1.SetToolTip(Me.Button5, "Add New Setting")
        Me.Button5.UseVisualStyleBackColor = False
        '
        'cmbCompany1
        '
        Me.cmbCompany1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCompany1.FormattingEnabled = True
        Me.cmbCompany1.ItemHeight = 16
        Me.cmbCompany1.Location = New System.Drawing.Point(991, 19)
        Me.cmbCompany1.Name = "cmbCompany1"
        Me.cmbCompany1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCompany1.Size = New System.Drawing.Size(97, 52)
        Me.cmbCompany1.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmbCompany1, "Supplier List")
        Me.cmbCompany1.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Wingdings", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button2.Location = New System.Drawing.Point(402, 30)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 21)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "1"
        Me.ToolTip1.SetToolTip(Me.Button2, "Click Here To Browse Appropriate Invoice File." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File Type(Csv/Excel/Text(Notepad)")
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(551, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(309, 28)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "To Create New Invoice File Setting Click Here"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "You Can Create New Setting For Import File In Purchase." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You Can Also Edit Sett" & _
                "ing From Here")
        '
        'lblHead
        '
        Me.lblHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblHead.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHead.ForeColor = System.Drawing.Color.White
        Me.lblHead.Location = New System.Drawing.Point(35, -1)
        Me.lblHead.Name = "lblHead"
        Me.lblHead.Size = New System.Drawing.Size(858, 36)
        Me.lblHead.TabIndex = 25
        Me.lblHead.Text = " Purchase Import  (From CSV / Excel / Text File)"
        Me.lblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblHead, " Purchase Import  (Invoice File CSV / Excel / Text )" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You Can Import File Format (." & _
                "csv/Excel/Text(Notepad) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From Here." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(141, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 28)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "Update MRP"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.lblnoofrecords)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(8, 542)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(872, 68)
        Me.Panel1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(124, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "No Of Records       : "
        '
        'chkAccept
        '
        Me.chkAccept.AutoSize = True
        Me.chkAccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccept.Location = New System.Drawing.Point(7, 147)
        Me.chkAccept.Name = "chkAccept"
        Me.chkAccept.Size = New System.Drawing.Size(95, 20)
        Me.chkAccept.TabIndex = 13
        Me.chkAccept.Text = "CheckBox1"
        Me.chkAccept.UseVisualStyleBackColor = True
        Me.chkAccept.Visible = False
        '
        'CHKCSV
        '
        Me.CHKCSV.AutoSize = True
        Me.CHKCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHKCSV.Location = New System.Drawing.Point(163, 147)
        Me.CHKCSV.Name = "CHKCSV"
        Me.CHKCSV.Size = New System.Drawing.Size(79, 20)
        Me.CHKCSV.TabIndex = 7
        Me.CHKCSV.Text = "CSV File"
        Me.CHKCSV.UseVisualStyleBackColor = True
        '
        'chkOther
        '
        Me.chkOther.AutoSize = True
        Me.chkOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOther.Location = New System.Drawing.Point(245, 147)
        Me.chkOther.Name = "chkOther"
        Me.chkOther.Size = New System.Drawing.Size(84, 20)
        Me.chkOther.TabIndex = 8
        Me.chkOther.Text = "Other File"
        Me.chkOther.UseVisualStyleBackColor = True
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Location = New System.Drawing.Point(991, 70)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(82, 21)
        Me.cmbCompany.TabIndex = 9
        Me.cmbCompany.Visible = False
        '
        'chkExcel
        '
        Me.chkExcel.AutoSize = True
        Me.chkExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExcel.Location = New System.Drawing.Point(76, 147)
        Me.chkExcel.Name = "chkExcel"
        Me.chkExcel.Size = New System.Drawing.Size(85, 20)
        Me.chkExcel.TabIndex = 6
        Me.chkExcel.Text = "Excel File"
        Me.chkExcel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 18)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Company/Supplier"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Select Setting"
        '
        'txtParty
        '
        Me.txtParty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(143, 15)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(274, 20)
        Me.txtParty.TabIndex = 2
        '
        'txtPcode
        '
        Me.txtPcode.Location = New System.Drawing.Point(334, 0)
        Me.txtPcode.Name = "txtPcode"
        Me.txtPcode.Size = New System.Drawing.Size(19, 20)
        Me.txtPcode.TabIndex = 22
        Me.txtPcode.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlSetting)
        Me.GroupBox1.Controls.Add(Me.pnlFlBrws)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPcode)
        Me.GroupBox1.Controls.Add(Me.txtParty)
        Me.GroupBox1.Controls.Add(Me.cmbCompany1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.chkExcel)
        Me.GroupBox1.Controls.Add(Me.cmbCompany)
        Me.GroupBox1.Controls.Add(Me.chkOther)
        Me.GroupBox1.Controls.Add(Me.CHKCSV)
        Me.GroupBox1.Controls.Add(Me.chkAccept)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(871, 116)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'pnlSetting
        '
        Me.pnlSetting.Controls.Add(Me.btnViewAll)
        Me.pnlSetting.Controls.Add(Me.ComboSetting)
        Me.pnlSetting.Controls.Add(Me.Label1)
        Me.pnlSetting.Controls.Add(Me.lblSettingArr)
        Me.pnlSetting.Controls.Add(Me.Label10)
        Me.pnlSetting.Controls.Add(Me.lblSettingType)
        Me.pnlSetting.Location = New System.Drawing.Point(10, 46)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(410, 53)
        Me.pnlSetting.TabIndex = 3
        Me.pnlSetting.Visible = False
        '
        'btnViewAll
        '
        Me.btnViewAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnViewAll.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewAll.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnViewAll.Location = New System.Drawing.Point(342, 2)
        Me.btnViewAll.Name = "btnViewAll"
        Me.btnViewAll.Size = New System.Drawing.Size(65, 49)
        Me.btnViewAll.TabIndex = 1
        Me.btnViewAll.Text = "&View All"
        Me.btnViewAll.UseVisualStyleBackColor = False
        Me.btnViewAll.Visible = False
        '
        'lblSettingArr
        '
        Me.lblSettingArr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSettingArr.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblSettingArr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSettingArr.Location = New System.Drawing.Point(283, 25)
        Me.lblSettingArr.Name = "lblSettingArr"
        Me.lblSettingArr.Size = New System.Drawing.Size(26, 25)
        Me.lblSettingArr.TabIndex = 30
        Me.lblSettingArr.Text = "="
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 18)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Setting File Type :"
        '
        'lblSettingType
        '
        Me.lblSettingType.AutoSize = True
        Me.lblSettingType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingType.Location = New System.Drawing.Point(136, 31)
        Me.lblSettingType.Name = "lblSettingType"
        Me.lblSettingType.Size = New System.Drawing.Size(147, 18)
        Me.lblSettingType.TabIndex = 29
        Me.lblSettingType.Text = "Please Select Setting"
        '
        'pnlFlBrws
        '
        Me.pnlFlBrws.Controls.Add(Me.Label7)
        Me.pnlFlBrws.Controls.Add(Me.TextBox1)
        Me.pnlFlBrws.Controls.Add(Me.Button2)
        Me.pnlFlBrws.Controls.Add(Me.Label8)
        Me.pnlFlBrws.Location = New System.Drawing.Point(432, 46)
        Me.pnlFlBrws.Name = "pnlFlBrws"
        Me.pnlFlBrws.Size = New System.Drawing.Size(430, 59)
        Me.pnlFlBrws.TabIndex = 31
        Me.pnlFlBrws.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(182, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(216, 16)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "To Browse Invoice File Click Below"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Wingdings 3", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(400, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "?"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(426, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1, 106)
        Me.Panel2.TabIndex = 27
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Wingdings 2", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(503, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 23)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "C"
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Location = New System.Drawing.Point(7, 18)
        Me.dg.Name = "dg"
        Me.dg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dg.Size = New System.Drawing.Size(862, 353)
        Me.dg.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dg)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(875, 377)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Preview"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Wingdings 2", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(-2, -1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 36)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmPurchaseImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(886, 635)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblHead)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblSourcefile)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmPurchaseImport"
        Me.Text = "PMS :: Purchase Import"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlSetting.ResumeLayout(False)
        Me.pnlSetting.PerformLayout()
        Me.pnlFlBrws.ResumeLayout(False)
        Me.pnlFlBrws.PerformLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblSourcefile As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblnoofrecords As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents chkAccept As System.Windows.Forms.CheckBox
    Friend WithEvents ComboSetting As System.Windows.Forms.ComboBox
    Public WithEvents CHKCSV As System.Windows.Forms.CheckBox
    Public WithEvents chkOther As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Public WithEvents chkExcel As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbCompany1 As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblSettingArr As System.Windows.Forms.Label
    Friend WithEvents lblSettingType As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlFlBrws As System.Windows.Forms.Panel
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents btnViewAll As System.Windows.Forms.Button
    Public WithEvents txtParty As System.Windows.Forms.TextBox
    Public WithEvents txtPcode As System.Windows.Forms.TextBox
End Class
