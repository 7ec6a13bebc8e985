<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsg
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.MessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveContactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.lblCurUser = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlMsg = New System.Windows.Forms.Panel()
        Me.dgMsg = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.txtSendTo = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CntMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SendMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomingMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DsHistory = New System.Data.DataSet()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MessageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistoryToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomingMessageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblInbox = New System.Windows.Forms.Label()
        Me.BgwUpload = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.pnlMsg.SuspendLayout()
        CType(Me.dgMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CntMenu.SuspendLayout()
        CType(Me.DsHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DoubleClickEnabled = True
        Me.ToolStripSplitButton1.Image = My.Resources.Resources.dialog_comment_message_text_128
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(85, 22)
        Me.ToolStripSplitButton1.Text = "Message"
        '
        'MessageToolStripMenuItem
        '
        Me.MessageToolStripMenuItem.Image = My.Resources.Resources.arrow
        Me.MessageToolStripMenuItem.Name = "MessageToolStripMenuItem"
        Me.MessageToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.MessageToolStripMenuItem.Text = "Message"
        '
        'HistoryToolStripMenuItem
        '
        Me.HistoryToolStripMenuItem.Image = My.Resources.Resources.arrow
        Me.HistoryToolStripMenuItem.Name = "HistoryToolStripMenuItem"
        Me.HistoryToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.HistoryToolStripMenuItem.Text = "History"
        '
        'AddContactToolStripMenuItem
        '
        Me.AddContactToolStripMenuItem.Image = My.Resources.Resources.arrow
        Me.AddContactToolStripMenuItem.Name = "AddContactToolStripMenuItem"
        Me.AddContactToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AddContactToolStripMenuItem.Text = "Add Contact"
        Me.AddContactToolStripMenuItem.Visible = False
        '
        'RemoveContactToolStripMenuItem
        '
        Me.RemoveContactToolStripMenuItem.Image = My.Resources.Resources.arrow
        Me.RemoveContactToolStripMenuItem.Name = "RemoveContactToolStripMenuItem"
        Me.RemoveContactToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.RemoveContactToolStripMenuItem.Text = "Remove Contact"
        Me.RemoveContactToolStripMenuItem.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.exit2
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Exit"
        '
        'lblCurUser
        '
        Me.lblCurUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurUser.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurUser.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.lblCurUser.Location = New System.Drawing.Point(0, 25)
        Me.lblCurUser.Name = "lblCurUser"
        Me.lblCurUser.Size = New System.Drawing.Size(382, 20)
        Me.lblCurUser.TabIndex = 2
        Me.lblCurUser.Text = "OPERATOR NAME"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.pnlMsg)
        Me.Panel1.Controls.Add(Me.DG)
        Me.Panel1.Location = New System.Drawing.Point(0, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(382, 516)
        Me.Panel1.TabIndex = 3
        '
        'pnlMsg
        '
        Me.pnlMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMsg.Controls.Add(Me.dgMsg)
        Me.pnlMsg.Controls.Add(Me.PictureBox1)
        Me.pnlMsg.Controls.Add(Me.LinkLabel1)
        Me.pnlMsg.Controls.Add(Me.txtSendTo)
        Me.pnlMsg.Controls.Add(Me.btnSend)
        Me.pnlMsg.Controls.Add(Me.Label3)
        Me.pnlMsg.Controls.Add(Me.Label2)
        Me.pnlMsg.Controls.Add(Me.Label1)
        Me.pnlMsg.Controls.Add(Me.txtMsg)
        Me.pnlMsg.Location = New System.Drawing.Point(12, 107)
        Me.pnlMsg.Name = "pnlMsg"
        Me.pnlMsg.Size = New System.Drawing.Size(345, 395)
        Me.pnlMsg.TabIndex = 4
        Me.pnlMsg.Visible = False
        '
        'dgMsg
        '
        Me.dgMsg.AllowUserToAddRows = False
        Me.dgMsg.AllowUserToDeleteRows = False
        Me.dgMsg.AllowUserToResizeRows = False
        Me.dgMsg.BackgroundColor = System.Drawing.Color.White
        Me.dgMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgMsg.ColumnHeadersVisible = False
        Me.dgMsg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.DataGridViewTextBoxColumn1})
        Me.dgMsg.GridColor = System.Drawing.Color.Black
        Me.dgMsg.Location = New System.Drawing.Point(5, 147)
        Me.dgMsg.Name = "dgMsg"
        Me.dgMsg.ReadOnly = True
        Me.dgMsg.RowHeadersVisible = False
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.PeachPuff
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMsg.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgMsg.ShowEditingIcon = False
        Me.dgMsg.Size = New System.Drawing.Size(317, 236)
        Me.dgMsg.TabIndex = 9
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "type"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "message"
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(10, 5, 5, 5)
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.FillWeight = 300.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.Width = 320
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.History1
        Me.PictureBox1.Location = New System.Drawing.Point(218, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 15)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(237, 8)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(51, 14)
        Me.LinkLabel1.TabIndex = 7
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "History"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Click here to see history of Outgoing Incoming message.")
        '
        'txtSendTo
        '
        Me.txtSendTo.BackColor = System.Drawing.SystemColors.Control
        Me.txtSendTo.Location = New System.Drawing.Point(3, 109)
        Me.txtSendTo.Name = "txtSendTo"
        Me.txtSendTo.ReadOnly = True
        Me.txtSendTo.Size = New System.Drawing.Size(219, 20)
        Me.txtSendTo.TabIndex = 6
        Me.txtSendTo.Visible = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.Green
        Me.btnSend.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.White
        Me.btnSend.Image = My.Resources.Resources.sendMsg
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(248, 109)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(79, 31)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "     &Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(33, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Type message here"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Webdings", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(-1, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "^"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("Webdings", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Image = My.Resources.Resources.DelRed
        Me.Label1.Location = New System.Drawing.Point(299, -1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 23)
        Me.Label1.TabIndex = 1
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.Ivory
        Me.txtMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMsg.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsg.Location = New System.Drawing.Point(2, 33)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsg.Size = New System.Drawing.Size(327, 71)
        Me.txtMsg.TabIndex = 0
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AllowUserToResizeColumns = False
        Me.DG.AllowUserToResizeRows = False
        Me.DG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG.BackgroundColor = System.Drawing.Color.White
        Me.DG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DG.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.ColumnHeadersVisible = False
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DG.GridColor = System.Drawing.Color.Black
        Me.DG.Location = New System.Drawing.Point(8, 3)
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.RowHeadersVisible = False
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        Me.DG.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DG.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DG.ShowEditingIcon = False
        Me.DG.Size = New System.Drawing.Size(365, 502)
        Me.DG.TabIndex = 5
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "pname"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "sno"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'CntMenu
        '
        Me.CntMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendMessageToolStripMenuItem, Me.HistoryToolStripMenuItem1, Me.IncomingMessageToolStripMenuItem})
        Me.CntMenu.Name = "CntMenu"
        Me.CntMenu.Size = New System.Drawing.Size(175, 70)
        '
        'SendMessageToolStripMenuItem
        '
        Me.SendMessageToolStripMenuItem.Image = My.Resources.Resources.message_icon
        Me.SendMessageToolStripMenuItem.Name = "SendMessageToolStripMenuItem"
        Me.SendMessageToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.SendMessageToolStripMenuItem.Text = "Send Message"
        '
        'HistoryToolStripMenuItem1
        '
        Me.HistoryToolStripMenuItem1.Image = My.Resources.Resources.History1
        Me.HistoryToolStripMenuItem1.Name = "HistoryToolStripMenuItem1"
        Me.HistoryToolStripMenuItem1.Size = New System.Drawing.Size(174, 22)
        Me.HistoryToolStripMenuItem1.Text = "History"
        '
        'IncomingMessageToolStripMenuItem
        '
        Me.IncomingMessageToolStripMenuItem.Image = My.Resources.Resources.inbox
        Me.IncomingMessageToolStripMenuItem.Name = "IncomingMessageToolStripMenuItem"
        Me.IncomingMessageToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.IncomingMessageToolStripMenuItem.Text = "Incoming Message"
        '
        'DsHistory
        '
        Me.DsHistory.DataSetName = "NewDataSet"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripSeparator2, Me.ToolStripButton2, Me.ToolStripSeparator4, Me.ToolStripButton4, Me.ToolStripSeparator3, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(390, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessageToolStripMenuItem1, Me.HistoryToolStripMenuItem2, Me.IncomingMessageToolStripMenuItem1, Me.ExitToolStripMenuItem1})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.MsgHead
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.ToolTipText = "Message"
        '
        'MessageToolStripMenuItem1
        '
        Me.MessageToolStripMenuItem1.Image = My.Resources.Resources.message_icon
        Me.MessageToolStripMenuItem1.Name = "MessageToolStripMenuItem1"
        Me.MessageToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.MessageToolStripMenuItem1.Text = "Message"
        Me.MessageToolStripMenuItem1.ToolTipText = "Click Here to compose message."
        '
        'HistoryToolStripMenuItem2
        '
        Me.HistoryToolStripMenuItem2.Image = My.Resources.Resources.History1
        Me.HistoryToolStripMenuItem2.Name = "HistoryToolStripMenuItem2"
        Me.HistoryToolStripMenuItem2.Size = New System.Drawing.Size(173, 22)
        Me.HistoryToolStripMenuItem2.Text = "History"
        Me.HistoryToolStripMenuItem2.ToolTipText = "Click here to see history of Outgoing Incoming message."
        '
        'IncomingMessageToolStripMenuItem1
        '
        Me.IncomingMessageToolStripMenuItem1.Image = My.Resources.Resources.inbox
        Me.IncomingMessageToolStripMenuItem1.Name = "IncomingMessageToolStripMenuItem1"
        Me.IncomingMessageToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.IncomingMessageToolStripMenuItem1.Text = "Incoming Message"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Image = My.Resources.Resources.exit2
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(173, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        Me.ExitToolStripMenuItem1.ToolTipText = "Exit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.History1
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Message history."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.inbox
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Incoming message"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.DelRed
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Exit"
        '
        'lblInbox
        '
        Me.lblInbox.BackColor = System.Drawing.SystemColors.Info
        Me.lblInbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInbox.Image = My.Resources.Resources.inbox
        Me.lblInbox.Location = New System.Drawing.Point(326, 1)
        Me.lblInbox.Name = "lblInbox"
        Me.lblInbox.Size = New System.Drawing.Size(29, 23)
        Me.lblInbox.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.lblInbox, "Incoming Message")
        Me.lblInbox.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'frmMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 576)
        Me.Controls.Add(Me.lblInbox)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCurUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message "
        Me.Panel1.ResumeLayout(False)
        Me.pnlMsg.ResumeLayout(False)
        Me.pnlMsg.PerformLayout()
        CType(Me.dgMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CntMenu.ResumeLayout(False)
        CType(Me.DsHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCurUser As System.Windows.Forms.Label
    Friend WithEvents CntMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SendMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Public WithEvents DsHistory As System.Data.DataSet
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveContactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MessageToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BgwUpload As System.ComponentModel.BackgroundWorker
    Friend WithEvents IncomingMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncomingMessageToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents txtMsg As System.Windows.Forms.TextBox
    Public WithEvents txtSendTo As System.Windows.Forms.TextBox
    Public WithEvents pnlMsg As System.Windows.Forms.Panel
    Public WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents lblInbox As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Public WithEvents dgMsg As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
