<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPMSToPMSMain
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
        Me.pnlMenu = New System.Windows.Forms.Panel()
        Me.lblDatabaseInfo = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblExp = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlb = New System.Windows.Forms.Panel()
        Me.pnlContainer = New System.Windows.Forms.Panel()
        Me.pnlMenu.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMenu
        '
        Me.pnlMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlMenu.Controls.Add(Me.lblDatabaseInfo)
        Me.pnlMenu.Controls.Add(Me.Label7)
        Me.pnlMenu.Controls.Add(Me.Label6)
        Me.pnlMenu.Controls.Add(Me.Label4)
        Me.pnlMenu.Controls.Add(Me.PictureBox2)
        Me.pnlMenu.Controls.Add(Me.lbl5)
        Me.pnlMenu.Controls.Add(Me.lbl3)
        Me.pnlMenu.Controls.Add(Me.lbl1)
        Me.pnlMenu.Controls.Add(Me.lbl7)
        Me.pnlMenu.Controls.Add(Me.lbl6)
        Me.pnlMenu.Controls.Add(Me.lbl4)
        Me.pnlMenu.Controls.Add(Me.lbl2)
        Me.pnlMenu.Controls.Add(Me.Label3)
        Me.pnlMenu.Controls.Add(Me.Label2)
        Me.pnlMenu.Controls.Add(Me.lblExp)
        Me.pnlMenu.Controls.Add(Me.Label1)
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(252, 474)
        Me.pnlMenu.TabIndex = 0
        '
        'lblDatabaseInfo
        '
        Me.lblDatabaseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseInfo.ForeColor = System.Drawing.Color.White
        Me.lblDatabaseInfo.Location = New System.Drawing.Point(3, 439)
        Me.lblDatabaseInfo.Name = "lblDatabaseInfo"
        Me.lblDatabaseInfo.Size = New System.Drawing.Size(243, 32)
        Me.lblDatabaseInfo.TabIndex = 6
        Me.lblDatabaseInfo.Text = "Database:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Yellow
        Me.Label7.Location = New System.Drawing.Point(3, 426)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Database Information:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(24, 421)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(201, 1)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Label4"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(24, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(201, 1)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Label4"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.PMS_IE.My.Resources.Resources.p2p
        Me.PictureBox2.Location = New System.Drawing.Point(55, 7)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'lbl5
        '
        Me.lbl5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl5.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(0, 297)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl5.Size = New System.Drawing.Size(252, 25)
        Me.lbl5.TabIndex = 3
        Me.lbl5.Tag = "Products Mapping"
        Me.lbl5.Text = "Products"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl3.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(0, 219)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl3.Size = New System.Drawing.Size(252, 25)
        Me.lbl3.TabIndex = 3
        Me.lbl3.Tag = "Sale Order (Import)"
        Me.lbl3.Text = "Sale Order"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1
        '
        Me.lbl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl1.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(0, 143)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl1.Size = New System.Drawing.Size(252, 25)
        Me.lbl1.TabIndex = 3
        Me.lbl1.Tag = "Purchase Order (Export)"
        Me.lbl1.Text = "Purchase Order"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl7
        '
        Me.lbl7.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lbl7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl7.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl7.Image = Global.PMS_IE.My.Resources.Resources.settings_icon
        Me.lbl7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl7.Location = New System.Drawing.Point(0, 368)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lbl7.Size = New System.Drawing.Size(252, 25)
        Me.lbl7.TabIndex = 3
        Me.lbl7.Tag = "Settings"
        Me.lbl7.Text = "     Settings"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl6
        '
        Me.lbl6.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lbl6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl6.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(0, 321)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl6.Size = New System.Drawing.Size(252, 25)
        Me.lbl6.TabIndex = 3
        Me.lbl6.Tag = "Partner Mapping"
        Me.lbl6.Text = "Partner"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lbl4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl4.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(0, 243)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl4.Size = New System.Drawing.Size(252, 25)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Tag = "Purchase Invoice (Import)"
        Me.lbl4.Text = "Purchase Invoice"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lbl2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl2.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(0, 167)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.lbl2.Size = New System.Drawing.Size(252, 25)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Tag = "Sale Invoice (Export)"
        Me.lbl2.Text = "Sale Invoice"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Image = Global.PMS_IE.My.Resources.Resources.mapping
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(0, 271)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(252, 25)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "    Mapping"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Image = Global.PMS_IE.My.Resources.Resources.Arrow___Down
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(0, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(252, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "    Import"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExp
        '
        Me.lblExp.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.lblExp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExp.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExp.ForeColor = System.Drawing.Color.Black
        Me.lblExp.Image = Global.PMS_IE.My.Resources.Resources.Arrow___Up
        Me.lblExp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExp.Location = New System.Drawing.Point(0, 117)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblExp.Size = New System.Drawing.Size(252, 25)
        Me.lblExp.TabIndex = 3
        Me.lblExp.Text = "    Export"
        Me.lblExp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 31)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "PMS To PMS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.lblClose)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(252, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(842, 35)
        Me.Panel2.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.PMS_IE.My.Resources.Resources.Synchronize
        Me.PictureBox1.Location = New System.Drawing.Point(15, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 26)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblClose.Location = New System.Drawing.Point(813, 3)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(22, 24)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "X"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(62, -2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(343, 33)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "PMS To PMS Data Integration"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DodgerBlue
        Me.Panel3.Controls.Add(Me.lblHeader)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(252, 35)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(842, 37)
        Me.Panel3.TabIndex = 2
        '
        'lblHeader
        '
        Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHeader.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(11, 6)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.lblHeader.Size = New System.Drawing.Size(544, 25)
        Me.lblHeader.TabIndex = 3
        Me.lblHeader.Tag = ""
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlb
        '
        Me.pnlb.BackColor = System.Drawing.Color.Red
        Me.pnlb.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlb.Location = New System.Drawing.Point(252, 471)
        Me.pnlb.Name = "pnlb"
        Me.pnlb.Size = New System.Drawing.Size(842, 3)
        Me.pnlb.TabIndex = 3
        '
        'pnlContainer
        '
        Me.pnlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlContainer.Location = New System.Drawing.Point(252, 72)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(842, 399)
        Me.pnlContainer.TabIndex = 4
        '
        'frmPMSToPMSMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1094, 474)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.pnlb)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlMenu)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPMSToPMSMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTheme"
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlMenu.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblExp As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlb As System.Windows.Forms.Panel
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseInfo As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
