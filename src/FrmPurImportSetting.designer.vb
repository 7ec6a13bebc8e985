Partial Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPurImportSetting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.btnaccept = New System.Windows.Forms.Button()
        Me.txtExcise = New System.Windows.Forms.TextBox()
        Me.txtCashdisc = New System.Windows.Forms.TextBox()
        Me.txtFreight = New System.Windows.Forms.TextBox()
        Me.txtProdTax = New System.Windows.Forms.TextBox()
        Me.txtProdDisc = New System.Windows.Forms.TextBox()
        Me.txtGross = New System.Windows.Forms.TextBox()
        Me.txttotal = New System.Windows.Forms.TextBox()
        Me.txttax = New System.Windows.Forms.TextBox()
        Me.txthsncode = New System.Windows.Forms.TextBox()
        Me.txtcolor = New System.Windows.Forms.TextBox()
        Me.txtsize = New System.Windows.Forms.TextBox()
        Me.txtprate = New System.Windows.Forms.TextBox()
        Me.txtsalerate = New System.Windows.Forms.TextBox()
        Me.txtmrp = New System.Windows.Forms.TextBox()
        Me.txtqty = New System.Windows.Forms.TextBox()
        Me.txtbatchno = New System.Windows.Forms.TextBox()
        Me.txtgroup = New System.Windows.Forms.TextBox()
        Me.txtpname = New System.Windows.Forms.TextBox()
        Me.txtpno = New System.Windows.Forms.TextBox()
        Me.combofiletype = New System.Windows.Forms.ComboBox()
        Me.txtsettingnme = New System.Windows.Forms.TextBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.txtgstin = New System.Windows.Forms.TextBox()
        Me.txtcity = New System.Windows.Forms.TextBox()
        Me.txtaddress = New System.Windows.Forms.TextBox()
        Me.txtstate = New System.Windows.Forms.TextBox()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.c1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.c2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboExp = New System.Windows.Forms.ComboBox()
        Me.dgfile = New System.Windows.Forms.DataGridView()
        Me.CMS1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InvNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarCodePnoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuantityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QtyFreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MRPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaleRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TradeRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HSNCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SDisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisPerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrossToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdTaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProdDiscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FreightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FooterRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmbSel = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lblPrev = New System.Windows.Forms.Label()
        Me.lblNext = New System.Windows.Forms.Label()
        Me.cmbSelDtFormat = New System.Windows.Forms.ComboBox()
        Me.txtsno = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblAlert = New System.Windows.Forms.Label()
        Me.lblDiscription = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblPcode = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblFlName = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtPcode = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtParty = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboInvdateformat = New System.Windows.Forms.ComboBox()
        Me.txtinvdate = New System.Windows.Forms.TextBox()
        Me.txtinvno = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtHeading = New System.Windows.Forms.TextBox()
        Me.txtSupplier = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblExpDateHelp = New System.Windows.Forms.Label()
        Me.lblExpFormatTitle = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txttraderate = New System.Windows.Forms.TextBox()
        Me.txtinstrate = New System.Windows.Forms.TextBox()
        Me.txtExpdate = New System.Windows.Forms.TextBox()
        Me.txtqtyfree = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtScheme = New System.Windows.Forms.TextBox()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.txtdiscount = New System.Windows.Forms.TextBox()
        Me.txtSdisc = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblQtp3 = New System.Windows.Forms.Label()
        Me.lblQtp2 = New System.Windows.Forms.Label()
        Me.lblQtp1 = New System.Windows.Forms.Label()
        Me.lblQtpG = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblsourcefile = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboState = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkEditMode = New System.Windows.Forms.CheckBox()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.delete
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(154, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 29)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "&Delete"
        Me.ToolTip1.SetToolTip(Me.Button1, "Delete Settings")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnclose
        '
        Me.btnclose.BackColor = System.Drawing.Color.Lime
        Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnclose.Image = My.Resources.Resources.remove_icon_small
        Me.btnclose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnclose.Location = New System.Drawing.Point(286, 11)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(111, 28)
        Me.btnclose.TabIndex = 2
        Me.btnclose.Text = "&Close"
        Me.ToolTip1.SetToolTip(Me.btnclose, "Close")
        Me.btnclose.UseVisualStyleBackColor = False
        '
        'btnaccept
        '
        Me.btnaccept.BackColor = System.Drawing.Color.Lime
        Me.btnaccept.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnaccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnaccept.Image = My.Resources.Resources.save
        Me.btnaccept.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnaccept.Location = New System.Drawing.Point(21, 10)
        Me.btnaccept.Name = "btnaccept"
        Me.btnaccept.Size = New System.Drawing.Size(111, 29)
        Me.btnaccept.TabIndex = 0
        Me.btnaccept.Text = "&Accept"
        Me.ToolTip1.SetToolTip(Me.btnaccept, "Accept")
        Me.btnaccept.UseVisualStyleBackColor = False
        '
        'txtExcise
        '
        Me.txtExcise.Location = New System.Drawing.Point(104, 20)
        Me.txtExcise.Name = "txtExcise"
        Me.txtExcise.Size = New System.Drawing.Size(28, 22)
        Me.txtExcise.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtExcise, "Enter Tax's Position located  in your Excel file ")
        '
        'txtCashdisc
        '
        Me.txtCashdisc.Location = New System.Drawing.Point(378, 21)
        Me.txtCashdisc.Name = "txtCashdisc"
        Me.txtCashdisc.Size = New System.Drawing.Size(28, 22)
        Me.txtCashdisc.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCashdisc, "Enter Tax's Position located  in your Excel file ")
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(249, 20)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(31, 22)
        Me.txtFreight.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFreight, "Enter Tax's Position located  in your Excel file ")
        '
        'txtProdTax
        '
        Me.txtProdTax.Location = New System.Drawing.Point(352, 112)
        Me.txtProdTax.Name = "txtProdTax"
        Me.txtProdTax.Size = New System.Drawing.Size(28, 22)
        Me.txtProdTax.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtProdTax, "Enter Tax's Position located  in your Excel file ")
        Me.txtProdTax.Visible = False
        '
        'txtProdDisc
        '
        Me.txtProdDisc.Location = New System.Drawing.Point(196, 91)
        Me.txtProdDisc.Name = "txtProdDisc"
        Me.txtProdDisc.Size = New System.Drawing.Size(29, 22)
        Me.txtProdDisc.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtProdDisc, "Enter Tax's Position located  in your Excel file ")
        Me.txtProdDisc.Visible = False
        '
        'txtGross
        '
        Me.txtGross.Location = New System.Drawing.Point(221, 113)
        Me.txtGross.Name = "txtGross"
        Me.txtGross.Size = New System.Drawing.Size(32, 22)
        Me.txtGross.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtGross, "Enter Tax's Position located  in your Excel file ")
        Me.txtGross.Visible = False
        '
        'txttotal
        '
        Me.txttotal.Location = New System.Drawing.Point(78, 113)
        Me.txttotal.Name = "txttotal"
        Me.txttotal.Size = New System.Drawing.Size(29, 22)
        Me.txttotal.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txttotal, "Enter Tax's Position located  in your Excel file ")
        Me.txttotal.Visible = False
        '
        'txttax
        '
        Me.txttax.Location = New System.Drawing.Point(374, 129)
        Me.txttax.Name = "txttax"
        Me.txttax.Size = New System.Drawing.Size(31, 22)
        Me.txttax.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txttax, "Enter Tax's Position located  in your Excel file ")
        '
        'txthsncode
        '
        Me.txthsncode.Location = New System.Drawing.Point(248, 125)
        Me.txthsncode.Name = "txthsncode"
        Me.txthsncode.Size = New System.Drawing.Size(30, 22)
        Me.txthsncode.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txthsncode, "Enter HSN Code's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column(A5) then Enter 5")
        '
        'txtcolor
        '
        Me.txtcolor.Location = New System.Drawing.Point(104, 126)
        Me.txtcolor.Name = "txtcolor"
        Me.txtcolor.Size = New System.Drawing.Size(29, 22)
        Me.txtcolor.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtcolor, "Enter Color's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column(A5) then Enter 5")
        '
        'txtsize
        '
        Me.txtsize.Location = New System.Drawing.Point(374, 102)
        Me.txtsize.Name = "txtsize"
        Me.txtsize.Size = New System.Drawing.Size(31, 22)
        Me.txtsize.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtsize, "Enter Size's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column(A6) then Enter 6")
        '
        'txtprate
        '
        Me.txtprate.Location = New System.Drawing.Point(373, 76)
        Me.txtprate.Name = "txtprate"
        Me.txtprate.Size = New System.Drawing.Size(31, 22)
        Me.txtprate.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtprate, "Enter Purchase Rate's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column" &
        "(A4) then Enter 4")
        '
        'txtsalerate
        '
        Me.txtsalerate.Location = New System.Drawing.Point(248, 73)
        Me.txtsalerate.Name = "txtsalerate"
        Me.txtsalerate.Size = New System.Drawing.Size(30, 22)
        Me.txtsalerate.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtsalerate, "Enter Selerate's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column" &
        "(A11) then Enter 11")
        '
        'txtmrp
        '
        Me.txtmrp.Location = New System.Drawing.Point(104, 73)
        Me.txtmrp.Name = "txtmrp"
        Me.txtmrp.Size = New System.Drawing.Size(29, 22)
        Me.txtmrp.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtmrp, "Enter MRP's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i. If Column(A10) then Ent" &
        "er 10")
        '
        'txtqty
        '
        Me.txtqty.Location = New System.Drawing.Point(248, 47)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(30, 22)
        Me.txtqty.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtqty, "Enter Quantity's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column(A9) t" &
        "hen Enter 9")
        '
        'txtbatchno
        '
        Me.txtbatchno.Location = New System.Drawing.Point(104, 47)
        Me.txtbatchno.Name = "txtbatchno"
        Me.txtbatchno.Size = New System.Drawing.Size(29, 22)
        Me.txtbatchno.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtbatchno, "Enter Batchno's Position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If Column(A8) t" &
        "hen Enter 8")
        '
        'txtgroup
        '
        Me.txtgroup.Location = New System.Drawing.Point(373, 23)
        Me.txtgroup.Name = "txtgroup"
        Me.txtgroup.Size = New System.Drawing.Size(31, 22)
        Me.txtgroup.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtgroup, "Enter the Product Group's Column position located  in your Excel file " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.  If C" &
        "olumn (A3) then Enter  3")
        '
        'txtpname
        '
        Me.txtpname.Location = New System.Drawing.Point(248, 21)
        Me.txtpname.Name = "txtpname"
        Me.txtpname.Size = New System.Drawing.Size(30, 22)
        Me.txtpname.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtpname, resources.GetString("txtpname.ToolTip"))
        '
        'txtpno
        '
        Me.txtpno.Location = New System.Drawing.Point(104, 21)
        Me.txtpno.Name = "txtpno"
        Me.txtpno.Size = New System.Drawing.Size(29, 22)
        Me.txtpno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtpno, "Enter Product No's Column position located  in your Excel file   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.i.   If Col" &
        "umn(A1) then Enter 1 or Column(A2) then Enter 2")
        '
        'combofiletype
        '
        Me.combofiletype.Enabled = False
        Me.combofiletype.FormattingEnabled = True
        Me.combofiletype.Items.AddRange(New Object() {"EXCEL FILE", "CSV FILE", "OTHER FILE"})
        Me.combofiletype.Location = New System.Drawing.Point(105, 66)
        Me.combofiletype.Name = "combofiletype"
        Me.combofiletype.Size = New System.Drawing.Size(105, 21)
        Me.combofiletype.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.combofiletype, "Select File Type")
        '
        'txtsettingnme
        '
        Me.txtsettingnme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsettingnme.Location = New System.Drawing.Point(105, 41)
        Me.txtsettingnme.Name = "txtsettingnme"
        Me.txtsettingnme.Size = New System.Drawing.Size(269, 22)
        Me.txtsettingnme.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtsettingnme, "1. Enter Setting Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Press F2 then Show List of Settings")
        '
        'txtFileName
        '
        Me.txtFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(106, 91)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(247, 22)
        Me.txtFileName.TabIndex = 4
        Me.txtFileName.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtFileName, "1. Enter Setting Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Press F2 then Show List of Settings")
        '
        'txtgstin
        '
        Me.txtgstin.Location = New System.Drawing.Point(648, 22)
        Me.txtgstin.Name = "txtgstin"
        Me.txtgstin.Size = New System.Drawing.Size(25, 22)
        Me.txtgstin.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtgstin, "Enter Tax's Position located  in your Excel file ")
        Me.txtgstin.Visible = False
        '
        'txtcity
        '
        Me.txtcity.Location = New System.Drawing.Point(461, 21)
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(26, 22)
        Me.txtcity.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtcity, "Enter Tax's Position located  in your Excel file ")
        Me.txtcity.Visible = False
        '
        'txtaddress
        '
        Me.txtaddress.Location = New System.Drawing.Point(551, 21)
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(26, 22)
        Me.txtaddress.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtaddress, "Enter Tax's Position located  in your Excel file ")
        Me.txtaddress.Visible = False
        '
        'txtstate
        '
        Me.txtstate.Location = New System.Drawing.Point(12, 169)
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(26, 20)
        Me.txtstate.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtstate, "Enter Tax's Position located  in your Excel file ")
        Me.txtstate.Visible = False
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.c1, Me.c2})
        Me.dg.Location = New System.Drawing.Point(6, 19)
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.RowHeadersVisible = False
        Me.dg.Size = New System.Drawing.Size(236, 263)
        Me.dg.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dg, "List of Settings")
        '
        'c1
        '
        Me.c1.HeaderText = "Setting Name"
        Me.c1.Name = "c1"
        Me.c1.ReadOnly = True
        Me.c1.Width = 200
        '
        'c2
        '
        Me.c2.HeaderText = "Supplier Name"
        Me.c2.Name = "c2"
        Me.c2.ReadOnly = True
        Me.c2.Width = 200
        '
        'ComboExp
        '
        Me.ComboExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExp.DropDownWidth = 315
        Me.ComboExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboExp.FormattingEnabled = True
        Me.ComboExp.Items.AddRange(New Object() {"DDMMYYYY - 10102028 = 10/10/2028", "YYYYMMDD - 20281010 = 10/10/2028", "MMDDYYYY - 10102028 = 10/10/2028", "DMMYYYY - 1012028 = 1/01/2028", "DDMYYYY - 1012028 = 10/1/2028"})
        Me.ComboExp.Location = New System.Drawing.Point(315, 180)
        Me.ComboExp.Name = "ComboExp"
        Me.ComboExp.Size = New System.Drawing.Size(135, 24)
        Me.ComboExp.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.ComboExp, "Select how the expiry date is written in the selected CSV column")
        '
        'dgfile
        '
        Me.dgfile.AllowUserToAddRows = False
        Me.dgfile.AllowUserToDeleteRows = False
        Me.dgfile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgfile.ContextMenuStrip = Me.CMS1
        Me.dgfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgfile.EnableHeadersVisualStyles = False
        Me.dgfile.Location = New System.Drawing.Point(0, 89)
        Me.dgfile.Name = "dgfile"
        Me.dgfile.ReadOnly = True
        Me.dgfile.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToFirstHeader
        Me.dgfile.Size = New System.Drawing.Size(771, 517)
        Me.dgfile.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dgfile, "Your File Data.")
        '
        'CMS1
        '
        Me.CMS1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.CMS1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CMS1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvNoToolStripMenuItem, Me.InvDateToolStripMenuItem, Me.BarCodePnoToolStripMenuItem, Me.ProductNameToolStripMenuItem, Me.GroupToolStripMenuItem, Me.BatchNoToolStripMenuItem, Me.QuantityToolStripMenuItem, Me.QtyFreeToolStripMenuItem, Me.MRPToolStripMenuItem, Me.SaleRateToolStripMenuItem, Me.PurRateToolStripMenuItem, Me.TradeRateToolStripMenuItem, Me.InstRateToolStripMenuItem, Me.SizeToolStripMenuItem, Me.ColorToolStripMenuItem, Me.HSNCodeToolStripMenuItem, Me.TaxToolStripMenuItem, Me.SDisToolStripMenuItem, Me.DiscountToolStripMenuItem, Me.DisPerToolStripMenuItem, Me.SchemeToolStripMenuItem, Me.ExpDateToolStripMenuItem, Me.TotalToolStripMenuItem, Me.GrossToolStripMenuItem, Me.ProdTaxToolStripMenuItem, Me.ProdDiscToolStripMenuItem, Me.FreightToolStripMenuItem, Me.FooterRowToolStripMenuItem})
        Me.CMS1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.CMS1.Name = "CMS1"
        Me.CMS1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CMS1.ShowCheckMargin = True
        Me.CMS1.Size = New System.Drawing.Size(174, 620)
        '
        'InvNoToolStripMenuItem
        '
        Me.InvNoToolStripMenuItem.CheckOnClick = True
        Me.InvNoToolStripMenuItem.Name = "InvNoToolStripMenuItem"
        Me.InvNoToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.InvNoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.InvNoToolStripMenuItem.Text = "Inv No"
        '
        'InvDateToolStripMenuItem
        '
        Me.InvDateToolStripMenuItem.CheckOnClick = True
        Me.InvDateToolStripMenuItem.Name = "InvDateToolStripMenuItem"
        Me.InvDateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.InvDateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.InvDateToolStripMenuItem.Text = "Inv Date"
        '
        'BarCodePnoToolStripMenuItem
        '
        Me.BarCodePnoToolStripMenuItem.CheckOnClick = True
        Me.BarCodePnoToolStripMenuItem.Name = "BarCodePnoToolStripMenuItem"
        Me.BarCodePnoToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.BarCodePnoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.BarCodePnoToolStripMenuItem.Text = "Bar Code(Pno)"
        '
        'ProductNameToolStripMenuItem
        '
        Me.ProductNameToolStripMenuItem.CheckOnClick = True
        Me.ProductNameToolStripMenuItem.Name = "ProductNameToolStripMenuItem"
        Me.ProductNameToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ProductNameToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ProductNameToolStripMenuItem.Text = "Product Name"
        '
        'GroupToolStripMenuItem
        '
        Me.GroupToolStripMenuItem.CheckOnClick = True
        Me.GroupToolStripMenuItem.Name = "GroupToolStripMenuItem"
        Me.GroupToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.GroupToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.GroupToolStripMenuItem.Text = "Group"
        '
        'BatchNoToolStripMenuItem
        '
        Me.BatchNoToolStripMenuItem.CheckOnClick = True
        Me.BatchNoToolStripMenuItem.Name = "BatchNoToolStripMenuItem"
        Me.BatchNoToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.BatchNoToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.BatchNoToolStripMenuItem.Text = "Batch No"
        '
        'QuantityToolStripMenuItem
        '
        Me.QuantityToolStripMenuItem.CheckOnClick = True
        Me.QuantityToolStripMenuItem.Name = "QuantityToolStripMenuItem"
        Me.QuantityToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.QuantityToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.QuantityToolStripMenuItem.Text = "Quantity"
        '
        'QtyFreeToolStripMenuItem
        '
        Me.QtyFreeToolStripMenuItem.CheckOnClick = True
        Me.QtyFreeToolStripMenuItem.Name = "QtyFreeToolStripMenuItem"
        Me.QtyFreeToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.QtyFreeToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.QtyFreeToolStripMenuItem.Text = "Qty Free"
        '
        'MRPToolStripMenuItem
        '
        Me.MRPToolStripMenuItem.CheckOnClick = True
        Me.MRPToolStripMenuItem.Name = "MRPToolStripMenuItem"
        Me.MRPToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.MRPToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.MRPToolStripMenuItem.Text = "MRP"
        '
        'SaleRateToolStripMenuItem
        '
        Me.SaleRateToolStripMenuItem.CheckOnClick = True
        Me.SaleRateToolStripMenuItem.Name = "SaleRateToolStripMenuItem"
        Me.SaleRateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.SaleRateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.SaleRateToolStripMenuItem.Text = "Sale Rate"
        '
        'PurRateToolStripMenuItem
        '
        Me.PurRateToolStripMenuItem.CheckOnClick = True
        Me.PurRateToolStripMenuItem.Name = "PurRateToolStripMenuItem"
        Me.PurRateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.PurRateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.PurRateToolStripMenuItem.Text = "Pur Rate"
        '
        'TradeRateToolStripMenuItem
        '
        Me.TradeRateToolStripMenuItem.CheckOnClick = True
        Me.TradeRateToolStripMenuItem.Name = "TradeRateToolStripMenuItem"
        Me.TradeRateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.TradeRateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.TradeRateToolStripMenuItem.Text = "Trade Rate"
        '
        'InstRateToolStripMenuItem
        '
        Me.InstRateToolStripMenuItem.CheckOnClick = True
        Me.InstRateToolStripMenuItem.Name = "InstRateToolStripMenuItem"
        Me.InstRateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.InstRateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.InstRateToolStripMenuItem.Text = "Inst Rate"
        '
        'SizeToolStripMenuItem
        '
        Me.SizeToolStripMenuItem.CheckOnClick = True
        Me.SizeToolStripMenuItem.Name = "SizeToolStripMenuItem"
        Me.SizeToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.SizeToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.SizeToolStripMenuItem.Text = "Size"
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.CheckOnClick = True
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ColorToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ColorToolStripMenuItem.Text = "Color"
        '
        'HSNCodeToolStripMenuItem
        '
        Me.HSNCodeToolStripMenuItem.CheckOnClick = True
        Me.HSNCodeToolStripMenuItem.Name = "HSNCodeToolStripMenuItem"
        Me.HSNCodeToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.HSNCodeToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.HSNCodeToolStripMenuItem.Text = "HSN Code"
        '
        'TaxToolStripMenuItem
        '
        Me.TaxToolStripMenuItem.CheckOnClick = True
        Me.TaxToolStripMenuItem.Name = "TaxToolStripMenuItem"
        Me.TaxToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.TaxToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.TaxToolStripMenuItem.Text = "Tax"
        '
        'SDisToolStripMenuItem
        '
        Me.SDisToolStripMenuItem.CheckOnClick = True
        Me.SDisToolStripMenuItem.Name = "SDisToolStripMenuItem"
        Me.SDisToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.SDisToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.SDisToolStripMenuItem.Text = "S.Dis"
        '
        'DiscountToolStripMenuItem
        '
        Me.DiscountToolStripMenuItem.CheckOnClick = True
        Me.DiscountToolStripMenuItem.Name = "DiscountToolStripMenuItem"
        Me.DiscountToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.DiscountToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DiscountToolStripMenuItem.Text = "Discount"
        '
        'DisPerToolStripMenuItem
        '
        Me.DisPerToolStripMenuItem.CheckOnClick = True
        Me.DisPerToolStripMenuItem.Name = "DisPerToolStripMenuItem"
        Me.DisPerToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.DisPerToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.DisPerToolStripMenuItem.Text = "Dis Per"
        '
        'SchemeToolStripMenuItem
        '
        Me.SchemeToolStripMenuItem.CheckOnClick = True
        Me.SchemeToolStripMenuItem.Name = "SchemeToolStripMenuItem"
        Me.SchemeToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.SchemeToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.SchemeToolStripMenuItem.Text = "Scheme"
        '
        'ExpDateToolStripMenuItem
        '
        Me.ExpDateToolStripMenuItem.CheckOnClick = True
        Me.ExpDateToolStripMenuItem.Name = "ExpDateToolStripMenuItem"
        Me.ExpDateToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ExpDateToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ExpDateToolStripMenuItem.Text = "Exp Date"
        '
        'TotalToolStripMenuItem
        '
        Me.TotalToolStripMenuItem.CheckOnClick = True
        Me.TotalToolStripMenuItem.Name = "TotalToolStripMenuItem"
        Me.TotalToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.TotalToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.TotalToolStripMenuItem.Text = "Total"
        '
        'GrossToolStripMenuItem
        '
        Me.GrossToolStripMenuItem.CheckOnClick = True
        Me.GrossToolStripMenuItem.Name = "GrossToolStripMenuItem"
        Me.GrossToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.GrossToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.GrossToolStripMenuItem.Text = "Gross"
        '
        'ProdTaxToolStripMenuItem
        '
        Me.ProdTaxToolStripMenuItem.CheckOnClick = True
        Me.ProdTaxToolStripMenuItem.Name = "ProdTaxToolStripMenuItem"
        Me.ProdTaxToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ProdTaxToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ProdTaxToolStripMenuItem.Text = "Prod Tax"
        '
        'ProdDiscToolStripMenuItem
        '
        Me.ProdDiscToolStripMenuItem.CheckOnClick = True
        Me.ProdDiscToolStripMenuItem.Name = "ProdDiscToolStripMenuItem"
        Me.ProdDiscToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ProdDiscToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ProdDiscToolStripMenuItem.Text = "Prod Disc"
        '
        'FreightToolStripMenuItem
        '
        Me.FreightToolStripMenuItem.CheckOnClick = True
        Me.FreightToolStripMenuItem.Name = "FreightToolStripMenuItem"
        Me.FreightToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.FreightToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.FreightToolStripMenuItem.Text = "Freight"
        '
        'FooterRowToolStripMenuItem
        '
        Me.FooterRowToolStripMenuItem.CheckOnClick = True
        Me.FooterRowToolStripMenuItem.MergeIndex = 1
        Me.FooterRowToolStripMenuItem.Name = "FooterRowToolStripMenuItem"
        Me.FooterRowToolStripMenuItem.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.FooterRowToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.FooterRowToolStripMenuItem.Text = "Footer Row"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Wingdings 2", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label45.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label45.Location = New System.Drawing.Point(372, 41)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(30, 22)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "."
        Me.ToolTip1.SetToolTip(Me.Label45, "Copy Setting To Other Supplier")
        '
        'cmbSel
        '
        Me.cmbSel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbSel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSel.FormattingEnabled = True
        Me.cmbSel.Location = New System.Drawing.Point(34, 131)
        Me.cmbSel.Name = "cmbSel"
        Me.cmbSel.Size = New System.Drawing.Size(152, 21)
        Me.cmbSel.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmbSel, "Select File Type")
        Me.cmbSel.Visible = False
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.DarkRed
        Me.Label63.Location = New System.Drawing.Point(737, -2)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(28, 20)
        Me.Label63.TabIndex = 6
        Me.Label63.Text = "Õ"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label63, "Hide")
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Webdings", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label64.Location = New System.Drawing.Point(745, 5)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(28, 24)
        Me.Label64.TabIndex = 11
        Me.Label64.Text = "i"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label64, "Quick Tips")
        '
        'lblPrev
        '
        Me.lblPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPrev.Font = New System.Drawing.Font("Webdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblPrev.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrev.Location = New System.Drawing.Point(726, 19)
        Me.lblPrev.Name = "lblPrev"
        Me.lblPrev.Size = New System.Drawing.Size(14, 22)
        Me.lblPrev.TabIndex = 12
        Me.lblPrev.Tag = "0"
        Me.lblPrev.Text = "3"
        Me.lblPrev.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblPrev, "Back")
        '
        'lblNext
        '
        Me.lblNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNext.Font = New System.Drawing.Font("Webdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblNext.ForeColor = System.Drawing.Color.Black
        Me.lblNext.Location = New System.Drawing.Point(749, 19)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(14, 22)
        Me.lblNext.TabIndex = 13
        Me.lblNext.Tag = "0"
        Me.lblNext.Text = "4"
        Me.lblNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNext, "Next")
        '
        'cmbSelDtFormat
        '
        Me.cmbSelDtFormat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbSelDtFormat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSelDtFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSelDtFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelDtFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSelDtFormat.FormattingEnabled = True
        Me.cmbSelDtFormat.Items.AddRange(New Object() {"", "DDMMYYYY - 10102028 = 10/10/2028", "YYYYMMDD - 20281010 = 10/10/2028", "MMDDYYYY - 10102028 = 10/10/2028", "DMMYYYY - 1012028 = 1/01/2028", "DDMYYYY - 1012028 = 10/1/2028"})
        Me.cmbSelDtFormat.Location = New System.Drawing.Point(92, 191)
        Me.cmbSelDtFormat.Name = "cmbSelDtFormat"
        Me.cmbSelDtFormat.Size = New System.Drawing.Size(245, 21)
        Me.cmbSelDtFormat.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.cmbSelDtFormat, "Select File Type")
        Me.cmbSelDtFormat.Visible = False
        '
        'txtsno
        '
        Me.txtsno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsno.Location = New System.Drawing.Point(401, 43)
        Me.txtsno.Name = "txtsno"
        Me.txtsno.Size = New System.Drawing.Size(10, 22)
        Me.txtsno.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txtsno, "1. Enter Setting Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Press F2 then Show List of Settings")
        Me.txtsno.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 621)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1258, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label62)
        Me.Panel1.Controls.Add(Me.lblAlert)
        Me.Panel1.Controls.Add(Me.lblDiscription)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 594)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1258, 27)
        Me.Panel1.TabIndex = 1
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Red
        Me.Label62.Location = New System.Drawing.Point(473, 6)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(118, 18)
        Me.Label62.TabIndex = 23
        Me.Label62.Text = "Alert Message :"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label62.Visible = False
        '
        'lblAlert
        '
        Me.lblAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.ForeColor = System.Drawing.Color.Red
        Me.lblAlert.Location = New System.Drawing.Point(591, 6)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(656, 18)
        Me.lblAlert.TabIndex = 22
        Me.lblAlert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlert.Visible = False
        '
        'lblDiscription
        '
        Me.lblDiscription.AutoSize = True
        Me.lblDiscription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscription.Location = New System.Drawing.Point(11, 6)
        Me.lblDiscription.Name = "lblDiscription"
        Me.lblDiscription.Size = New System.Drawing.Size(53, 16)
        Me.lblDiscription.TabIndex = 0
        Me.lblDiscription.Text = "NOTE:-"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1258, 594)
        Me.Panel2.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label46)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblPcode)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label36)
        Me.SplitContainer1.Panel1MinSize = 400
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer1.Size = New System.Drawing.Size(1258, 594)
        Me.SplitContainer1.SplitterDistance = 471
        Me.SplitContainer1.TabIndex = 0
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(255, 7)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(163, 16)
        Me.Label46.TabIndex = 8
        Me.Label46.Text = "* Marked is mandatory"
        '
        'lblPcode
        '
        Me.lblPcode.AutoSize = True
        Me.lblPcode.Location = New System.Drawing.Point(336, 10)
        Me.lblPcode.Name = "lblPcode"
        Me.lblPcode.Size = New System.Drawing.Size(13, 13)
        Me.lblPcode.TabIndex = 7
        Me.lblPcode.Text = "0"
        Me.lblPcode.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.dg)
        Me.GroupBox4.Controls.Add(Me.txtstate)
        Me.GroupBox4.Location = New System.Drawing.Point(424, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 294)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.remove_icon_small
        Me.PictureBox2.Location = New System.Drawing.Point(231, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(11, 13)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.qa_icon
        Me.PictureBox1.Location = New System.Drawing.Point(6, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(25, 2)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(88, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "List Of Setting"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtFooter)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.txtExcise)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.txtCashdisc)
        Me.GroupBox6.Controls.Add(Me.txtFreight)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.txtProdTax)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.txtProdDisc)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.txtGross)
        Me.GroupBox6.Controls.Add(Me.txttotal)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(9, 465)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(416, 79)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Gross Value Position"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(104, 51)
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(28, 22)
        Me.txtFooter.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(19, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(83, 16)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "Footer Row :"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(49, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 16)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "Excise :"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(193, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 16)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "Freight :"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(283, 113)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(69, 16)
        Me.Label28.TabIndex = 22
        Me.Label28.Text = "Prod Tax :"
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(122, 93)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 16)
        Me.Label27.TabIndex = 20
        Me.Label27.Text = "Prod Disc :"
        Me.Label27.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(173, 116)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 16)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Gross :"
        Me.Label21.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(32, 115)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 16)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Total :"
        Me.Label22.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(303, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 16)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Cash Disc :"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources._config
        Me.PictureBox3.Location = New System.Drawing.Point(8, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(38, 23)
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.btnclose)
        Me.GroupBox3.Controls.Add(Me.btnaccept)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 547)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 44)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblFlName)
        Me.GroupBox1.Controls.Add(Me.txtsno)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Controls.Add(Me.txtPcode)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.txtParty)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.combofiletype)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.txtsettingnme)
        Me.GroupBox1.Controls.Add(Me.txtFileName)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblFlName
        '
        Me.lblFlName.AutoSize = True
        Me.lblFlName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlName.Location = New System.Drawing.Point(267, 67)
        Me.lblFlName.Name = "lblFlName"
        Me.lblFlName.Size = New System.Drawing.Size(70, 16)
        Me.lblFlName.TabIndex = 28
        Me.lblFlName.Text = "lblFlName"
        Me.lblFlName.Visible = False
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Red
        Me.Label60.Location = New System.Drawing.Point(61, 10)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(12, 11)
        Me.Label60.TabIndex = 25
        Me.Label60.Text = "*"
        '
        'txtPcode
        '
        Me.txtPcode.Location = New System.Drawing.Point(15, 16)
        Me.txtPcode.Name = "txtPcode"
        Me.txtPcode.Size = New System.Drawing.Size(19, 20)
        Me.txtPcode.TabIndex = 24
        Me.txtPcode.Visible = False
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(63, 63)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(11, 12)
        Me.Label50.TabIndex = 12
        Me.Label50.Text = "*"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtParty
        '
        Me.txtParty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtParty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParty.Location = New System.Drawing.Point(105, 16)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(300, 20)
        Me.txtParty.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Red
        Me.Label48.Location = New System.Drawing.Point(83, 34)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(12, 11)
        Me.Label48.TabIndex = 10
        Me.Label48.Text = "*"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(73, 86)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(11, 12)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "*"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.Location = New System.Drawing.Point(374, 89)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 24)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "1"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(10, 94)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(84, 16)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Browse File :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "File Type :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Setting Name :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Supplier :"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.Label51)
        Me.GroupBox5.Controls.Add(Me.Label49)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.ComboInvdateformat)
        Me.GroupBox5.Controls.Add(Me.txtinvdate)
        Me.GroupBox5.Controls.Add(Me.txtinvno)
        Me.GroupBox5.Controls.Add(Me.txtgstin)
        Me.GroupBox5.Controls.Add(Me.txtcity)
        Me.GroupBox5.Controls.Add(Me.txtaddress)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtHeading)
        Me.GroupBox5.Controls.Add(Me.txtSupplier)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 170)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(416, 73)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Invoice Header Detail Position"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.Red
        Me.Label53.Location = New System.Drawing.Point(96, 41)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(11, 12)
        Me.Label53.TabIndex = 15
        Me.Label53.Text = "*"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Red
        Me.Label52.Location = New System.Drawing.Point(313, 9)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(11, 12)
        Me.Label52.TabIndex = 14
        Me.Label52.Text = "*"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.Red
        Me.Label51.Location = New System.Drawing.Point(189, 16)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(11, 10)
        Me.Label51.TabIndex = 13
        Me.Label51.Text = "*"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Red
        Me.Label49.Location = New System.Drawing.Point(82, 13)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(11, 12)
        Me.Label49.TabIndex = 11
        Me.Label49.Text = "*"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(7, 47)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(108, 16)
        Me.Label44.TabIndex = 8
        Me.Label44.Text = "Inv Date Format :"
        '
        'ComboInvdateformat
        '
        Me.ComboInvdateformat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboInvdateformat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboInvdateformat.FormattingEnabled = True
        Me.ComboInvdateformat.Items.AddRange(New Object() {"DDMMYYYY", "YYYYMMDD", "MMDDYYYY"})
        Me.ComboInvdateformat.Location = New System.Drawing.Point(115, 43)
        Me.ComboInvdateformat.Name = "ComboInvdateformat"
        Me.ComboInvdateformat.Size = New System.Drawing.Size(113, 23)
        Me.ComboInvdateformat.TabIndex = 4
        '
        'txtinvdate
        '
        Me.txtinvdate.Location = New System.Drawing.Point(340, 13)
        Me.txtinvdate.Name = "txtinvdate"
        Me.txtinvdate.Size = New System.Drawing.Size(26, 22)
        Me.txtinvdate.TabIndex = 3
        '
        'txtinvno
        '
        Me.txtinvno.Location = New System.Drawing.Point(211, 19)
        Me.txtinvno.Name = "txtinvno"
        Me.txtinvno.Size = New System.Drawing.Size(25, 22)
        Me.txtinvno.TabIndex = 2
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(152, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(52, 16)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Inv No :"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(272, 16)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(63, 16)
        Me.Label43.TabIndex = 7
        Me.Label43.Text = "Inv Date :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(426, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "City :"
        Me.Label20.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(590, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "GSTIN :"
        Me.Label19.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Heading Pos:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(488, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Address :"
        Me.Label17.Visible = False
        '
        'txtHeading
        '
        Me.txtHeading.Location = New System.Drawing.Point(115, 19)
        Me.txtHeading.MaxLength = 5
        Me.txtHeading.Name = "txtHeading"
        Me.txtHeading.Size = New System.Drawing.Size(28, 22)
        Me.txtHeading.TabIndex = 1
        '
        'txtSupplier
        '
        Me.txtSupplier.FormattingEnabled = True
        Me.txtSupplier.Location = New System.Drawing.Point(346, 73)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(27, 24)
        Me.txtSupplier.TabIndex = 6
        Me.txtSupplier.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblExpDateHelp)
        Me.GroupBox2.Controls.Add(Me.lblExpFormatTitle)
        Me.GroupBox2.Controls.Add(Me.Label58)
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.Label56)
        Me.GroupBox2.Controls.Add(Me.Label55)
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.txttraderate)
        Me.GroupBox2.Controls.Add(Me.txtinstrate)
        Me.GroupBox2.Controls.Add(Me.ComboExp)
        Me.GroupBox2.Controls.Add(Me.txtExpdate)
        Me.GroupBox2.Controls.Add(Me.txtqtyfree)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txttax)
        Me.GroupBox2.Controls.Add(Me.txthsncode)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtScheme)
        Me.GroupBox2.Controls.Add(Me.txtDisPer)
        Me.GroupBox2.Controls.Add(Me.txtdiscount)
        Me.GroupBox2.Controls.Add(Me.txtSdisc)
        Me.GroupBox2.Controls.Add(Me.txtcolor)
        Me.GroupBox2.Controls.Add(Me.txtsize)
        Me.GroupBox2.Controls.Add(Me.txtprate)
        Me.GroupBox2.Controls.Add(Me.txtsalerate)
        Me.GroupBox2.Controls.Add(Me.txtmrp)
        Me.GroupBox2.Controls.Add(Me.txtqty)
        Me.GroupBox2.Controls.Add(Me.txtbatchno)
        Me.GroupBox2.Controls.Add(Me.txtgroup)
        Me.GroupBox2.Controls.Add(Me.txtpname)
        Me.GroupBox2.Controls.Add(Me.txtpno)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 254)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(456, 206)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Product Detail Column Position"
        '
        'lblExpDateHelp
        '
        Me.lblExpDateHelp.AutoSize = False
        Me.lblExpDateHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpDateHelp.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblExpDateHelp.Location = New System.Drawing.Point(155, 158)
        Me.lblExpDateHelp.Name = "lblExpDateHelp"
        Me.lblExpDateHelp.Size = New System.Drawing.Size(293, 18)
        Me.lblExpDateHelp.TabIndex = 99
        Me.lblExpDateHelp.Text = "Step: select expiry column and choose format"
        Me.lblExpDateHelp.Visible = False
        '
        'lblExpFormatTitle
        '
        Me.lblExpFormatTitle.AutoSize = True
        Me.lblExpFormatTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpFormatTitle.Location = New System.Drawing.Point(258, 183)
        Me.lblExpFormatTitle.Name = "lblExpFormatTitle"
        Me.lblExpFormatTitle.Size = New System.Drawing.Size(54, 16)
        Me.lblExpFormatTitle.TabIndex = 100
        Me.lblExpFormatTitle.Text = "Format:"
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(356, 66)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(11, 12)
        Me.Label58.TabIndex = 25
        Me.Label58.Text = "*"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(87, 66)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(11, 12)
        Me.Label57.TabIndex = 24
        Me.Label57.Text = "*"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(232, 40)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(10, 12)
        Me.Label56.TabIndex = 23
        Me.Label56.Text = "*"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Red
        Me.Label55.Location = New System.Drawing.Point(85, 40)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(11, 12)
        Me.Label55.TabIndex = 22
        Me.Label55.Text = "*"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.Red
        Me.Label54.Location = New System.Drawing.Point(231, 14)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(11, 12)
        Me.Label54.TabIndex = 21
        Me.Label54.Text = "*"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txttraderate
        '
        Me.txttraderate.Location = New System.Drawing.Point(104, 99)
        Me.txttraderate.Name = "txttraderate"
        Me.txttraderate.Size = New System.Drawing.Size(29, 22)
        Me.txttraderate.TabIndex = 9
        '
        'txtinstrate
        '
        Me.txtinstrate.Location = New System.Drawing.Point(248, 99)
        Me.txtinstrate.Name = "txtinstrate"
        Me.txtinstrate.Size = New System.Drawing.Size(30, 22)
        Me.txtinstrate.TabIndex = 10
        '
        'txtExpdate
        '
        Me.txtExpdate.Location = New System.Drawing.Point(224, 179)
        Me.txtExpdate.Name = "txtExpdate"
        Me.txtExpdate.Size = New System.Drawing.Size(29, 22)
        Me.txtExpdate.TabIndex = 19
        '
        'txtqtyfree
        '
        Me.txtqtyfree.Location = New System.Drawing.Point(373, 49)
        Me.txtqtyfree.Name = "txtqtyfree"
        Me.txtqtyfree.Size = New System.Drawing.Size(31, 22)
        Me.txtqtyfree.TabIndex = 5
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(155, 183)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(69, 16)
        Me.Label40.TabIndex = 17
        Me.Label40.Text = "Exp Date :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(37, 182)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 17
        Me.Label26.Text = "Scheme :"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(317, 158)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(58, 16)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "Dis Per :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(181, 155)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(66, 16)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Discount :"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(52, 155)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 16)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "S.Dis. :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(336, 131)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Tax :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(170, 129)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 16)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "HSN Code :"
        '
        'txtScheme
        '
        Me.txtScheme.Location = New System.Drawing.Point(104, 179)
        Me.txtScheme.Name = "txtScheme"
        Me.txtScheme.Size = New System.Drawing.Size(29, 22)
        Me.txtScheme.TabIndex = 18
        '
        'txtDisPer
        '
        Me.txtDisPer.Location = New System.Drawing.Point(374, 155)
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(31, 22)
        Me.txtDisPer.TabIndex = 17
        '
        'txtdiscount
        '
        Me.txtdiscount.Location = New System.Drawing.Point(248, 152)
        Me.txtdiscount.Name = "txtdiscount"
        Me.txtdiscount.Size = New System.Drawing.Size(30, 22)
        Me.txtdiscount.TabIndex = 16
        '
        'txtSdisc
        '
        Me.txtSdisc.Location = New System.Drawing.Point(104, 152)
        Me.txtSdisc.Name = "txtSdisc"
        Me.txtSdisc.Size = New System.Drawing.Size(29, 22)
        Me.txtSdisc.TabIndex = 15
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(55, 128)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Color :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(334, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Size :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(36, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 16)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Batch No :"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(310, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(65, 16)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Qty Free :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(324, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Group :"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(20, 102)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(83, 16)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "Trade Rate :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(60, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "MRP :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(300, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "PUR Rate :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(189, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Quantity :"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(171, 102)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(77, 16)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "INST Rate :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(175, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Sale Rate :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(103, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Bar Code(Pno) :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(151, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Product Name :"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(45, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(209, 24)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Purchase Import Setting"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmbSelDtFormat)
        Me.Panel4.Controls.Add(Me.cmbSel)
        Me.Panel4.Controls.Add(Me.dgfile)
        Me.Panel4.Controls.Add(Me.Panel3)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.ComboState)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(781, 606)
        Me.Panel4.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(771, 89)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(10, 517)
        Me.Panel3.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkEditMode)
        Me.Panel5.Controls.Add(Me.Label64)
        Me.Panel5.Controls.Add(Me.Label59)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.PictureBox4)
        Me.Panel5.Controls.Add(Me.lblsourcefile)
        Me.Panel5.Controls.Add(Me.Label34)
        Me.Panel5.Controls.Add(Me.Label33)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(781, 89)
        Me.Panel5.TabIndex = 3
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(9, 30)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(82, 16)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "Quick Tips"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblNext)
        Me.Panel6.Controls.Add(Me.lblPrev)
        Me.Panel6.Controls.Add(Me.Label63)
        Me.Panel6.Controls.Add(Me.lblQtp3)
        Me.Panel6.Controls.Add(Me.lblQtp2)
        Me.Panel6.Controls.Add(Me.lblQtp1)
        Me.Panel6.Controls.Add(Me.lblQtpG)
        Me.Panel6.Location = New System.Drawing.Point(4, 40)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(766, 44)
        Me.Panel6.TabIndex = 10
        '
        'lblQtp3
        '
        Me.lblQtp3.AutoSize = True
        Me.lblQtp3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtp3.Location = New System.Drawing.Point(19, 27)
        Me.lblQtp3.Name = "lblQtp3"
        Me.lblQtp3.Size = New System.Drawing.Size(335, 15)
        Me.lblQtp3.TabIndex = 2
        Me.lblQtp3.Text = "3 - Please press ENTER key on selection list to set position."
        '
        'lblQtp2
        '
        Me.lblQtp2.AutoSize = True
        Me.lblQtp2.BackColor = System.Drawing.Color.Transparent
        Me.lblQtp2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtp2.Location = New System.Drawing.Point(386, 9)
        Me.lblQtp2.Name = "lblQtp2"
        Me.lblQtp2.Size = New System.Drawing.Size(312, 15)
        Me.lblQtp2.TabIndex = 1
        Me.lblQtp2.Text = "2 - Please press DELETE key on list to remove position."
        '
        'lblQtp1
        '
        Me.lblQtp1.AutoSize = True
        Me.lblQtp1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtp1.Location = New System.Drawing.Point(18, 8)
        Me.lblQtp1.Name = "lblQtp1"
        Me.lblQtp1.Size = New System.Drawing.Size(362, 15)
        Me.lblQtp1.TabIndex = 0
        Me.lblQtp1.Text = "1 - Please press ENTER key on list to open postion selection list."
        '
        'lblQtpG
        '
        Me.lblQtpG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtpG.Location = New System.Drawing.Point(4, 2)
        Me.lblQtpG.Name = "lblQtpG"
        Me.lblQtpG.Size = New System.Drawing.Size(694, 38)
        Me.lblQtpG.TabIndex = 14
        Me.lblQtpG.Tag = "0"
        Me.lblQtpG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.img2
        Me.PictureBox4.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'lblsourcefile
        '
        Me.lblsourcefile.AutoSize = True
        Me.lblsourcefile.Location = New System.Drawing.Point(303, 7)
        Me.lblsourcefile.Name = "lblsourcefile"
        Me.lblsourcefile.Size = New System.Drawing.Size(0, 13)
        Me.lblsourcefile.TabIndex = 2
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(215, 6)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(92, 15)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Source File : "
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(25, 6)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(184, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "EXCEL/CSV File Contents"
        '
        'ComboState
        '
        Me.ComboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboState.FormattingEnabled = True
        Me.ComboState.Location = New System.Drawing.Point(-38, 191)
        Me.ComboState.Name = "ComboState"
        Me.ComboState.Size = New System.Drawing.Size(127, 21)
        Me.ComboState.TabIndex = 7
        Me.ComboState.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(-18, 215)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "State :"
        Me.Label18.Visible = False
        '
        'chkEditMode
        '
        Me.chkEditMode.AutoSize = True
        Me.chkEditMode.Location = New System.Drawing.Point(688, 9)
        Me.chkEditMode.Name = "chkEditMode"
        Me.chkEditMode.Size = New System.Drawing.Size(15, 14)
        Me.chkEditMode.TabIndex = 12
        Me.chkEditMode.UseVisualStyleBackColor = True
        Me.chkEditMode.Visible = False
        '
        'FrmPurImportSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1258, 643)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "FrmPurImportSetting"
        Me.Text = "Purchase Import Setting"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
