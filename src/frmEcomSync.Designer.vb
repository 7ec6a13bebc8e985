<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEcomSync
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picLine = New System.Windows.Forms.PictureBox()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlUpload = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFlag = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.chkCustom = New System.Windows.Forms.CheckBox()
        Me.chkCusField = New System.Windows.Forms.CheckBox()
        Me.picBtmLine = New System.Windows.Forms.PictureBox()
        Me.bgwGrp = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bgwOrd = New System.ComponentModel.BackgroundWorker()
        Me.bgwParty = New System.ComponentModel.BackgroundWorker()
        Me.bgwPrd = New System.ComponentModel.BackgroundWorker()
        Me.bgwStk = New System.ComponentModel.BackgroundWorker()
        Me.bgwUAll = New System.ComponentModel.BackgroundWorker()
        Me.bgwPlace = New System.ComponentModel.BackgroundWorker()
        Me.lblPrg = New System.Windows.Forms.Label()
        Me.bgwCloBalance = New System.ComponentModel.BackgroundWorker()
        Me.chkPending = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBody.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlUpload.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBtmLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.header_bg
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(616, 42)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(236, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "E-COMMERCE"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.upload_update_button
        Me.PictureBox1.Location = New System.Drawing.Point(20, 57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(149, 30)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.setting_button1
        Me.PictureBox2.Location = New System.Drawing.Point(490, 52)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(82, 30)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'picLine
        '
        Me.picLine.BackgroundImage = My.Resources.Resources.line_bg
        Me.picLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLine.Location = New System.Drawing.Point(0, 102)
        Me.picLine.Name = "picLine"
        Me.picLine.Size = New System.Drawing.Size(572, 2)
        Me.picLine.TabIndex = 4
        Me.picLine.TabStop = False
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.Panel2)
        Me.pnlBody.Controls.Add(Me.pnlUpload)
        Me.pnlBody.Location = New System.Drawing.Point(0, 120)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(572, 218)
        Me.pnlBody.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackgroundImage = My.Resources.Resources.box_bg
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(308, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(264, 218)
        Me.Panel2.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label10.Image = My.Resources.Resources.button_bg
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(114, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 27)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "     Party Closing Balance"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label9.Image = My.Resources.Resources.button_bg
        Me.Label9.Location = New System.Drawing.Point(17, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(233, 27)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "     Place"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label8.Image = My.Resources.Resources.button_bg
        Me.Label8.Location = New System.Drawing.Point(17, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(233, 27)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "     Stock"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label7.Image = My.Resources.Resources.button_bg
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(17, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 27)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "     Party"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label6.Image = My.Resources.Resources.button_bg
        Me.Label6.Location = New System.Drawing.Point(17, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(233, 27)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "     Product"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(22, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "UPLOAD"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label5.Image = My.Resources.Resources.button_bg
        Me.Label5.Location = New System.Drawing.Point(17, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(233, 27)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "     Group/Product Category"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUpload
        '
        Me.pnlUpload.BackgroundImage = My.Resources.Resources.box_bg
        Me.pnlUpload.Controls.Add(Me.Label3)
        Me.pnlUpload.Controls.Add(Me.Label1)
        Me.pnlUpload.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUpload.Location = New System.Drawing.Point(0, 0)
        Me.pnlUpload.Name = "pnlUpload"
        Me.pnlUpload.Size = New System.Drawing.Size(264, 218)
        Me.pnlUpload.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(22, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "DOWNLOAD"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Image = My.Resources.Resources.button_bg
        Me.Label1.Location = New System.Drawing.Point(17, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 27)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "     Sale Order"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFlag
        '
        Me.lblFlag.AutoSize = True
        Me.lblFlag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblFlag.Location = New System.Drawing.Point(308, 57)
        Me.lblFlag.Name = "lblFlag"
        Me.lblFlag.Size = New System.Drawing.Size(39, 13)
        Me.lblFlag.TabIndex = 8
        Me.lblFlag.Text = "Label9"
        Me.lblFlag.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.reject_button1
        Me.PictureBox3.Location = New System.Drawing.Point(512, 355)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'chkCustom
        '
        Me.chkCustom.AutoSize = True
        Me.chkCustom.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.chkCustom.Location = New System.Drawing.Point(19, 370)
        Me.chkCustom.Name = "chkCustom"
        Me.chkCustom.Size = New System.Drawing.Size(121, 19)
        Me.chkCustom.TabIndex = 10
        Me.chkCustom.Text = "Custom Selection"
        Me.ToolTip1.SetToolTip(Me.chkCustom, "Custom Selection")
        Me.chkCustom.UseVisualStyleBackColor = True
        '
        'chkCusField
        '
        Me.chkCusField.AutoSize = True
        Me.chkCusField.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCusField.ForeColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.chkCusField.Location = New System.Drawing.Point(145, 370)
        Me.chkCusField.Name = "chkCusField"
        Me.chkCusField.Size = New System.Drawing.Size(97, 19)
        Me.chkCusField.TabIndex = 11
        Me.chkCusField.Text = "Custom Field"
        Me.ToolTip1.SetToolTip(Me.chkCusField, "Custom Selection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "----------------------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This option will upload specific value" & _
        " according to setting.")
        Me.chkCusField.UseVisualStyleBackColor = True
        '
        'picBtmLine
        '
        Me.picBtmLine.BackgroundImage = My.Resources.Resources.line_bg
        Me.picBtmLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picBtmLine.Location = New System.Drawing.Point(22, 403)
        Me.picBtmLine.Name = "picBtmLine"
        Me.picBtmLine.Size = New System.Drawing.Size(572, 2)
        Me.picBtmLine.TabIndex = 12
        Me.picBtmLine.TabStop = False
        '
        'bgwGrp
        '
        Me.bgwGrp.WorkerReportsProgress = True
        Me.bgwGrp.WorkerSupportsCancellation = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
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
        'bgwUAll
        '
        Me.bgwUAll.WorkerReportsProgress = True
        Me.bgwUAll.WorkerSupportsCancellation = True
        '
        'bgwPlace
        '
        Me.bgwPlace.WorkerReportsProgress = True
        Me.bgwPlace.WorkerSupportsCancellation = True
        '
        'lblPrg
        '
        Me.lblPrg.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.lblPrg.Location = New System.Drawing.Point(175, 57)
        Me.lblPrg.Name = "lblPrg"
        Me.lblPrg.Size = New System.Drawing.Size(113, 21)
        Me.lblPrg.TabIndex = 13
        Me.lblPrg.Text = "Please wait ..."
        Me.lblPrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPrg.Visible = False
        '
        'bgwCloBalance
        '
        Me.bgwCloBalance.WorkerReportsProgress = True
        Me.bgwCloBalance.WorkerSupportsCancellation = True
        '
        'chkPending
        '
        Me.chkPending.AutoSize = True
        Me.chkPending.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPending.ForeColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.chkPending.Location = New System.Drawing.Point(250, 370)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(98, 19)
        Me.chkPending.TabIndex = 14
        Me.chkPending.Text = "Only Pending"
        Me.ToolTip1.SetToolTip(Me.chkPending, "Custom Selection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "----------------------------" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This option will upload pendin" & _
        "g record.")
        Me.chkPending.UseVisualStyleBackColor = True
        '
        'frmEcomSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PeachPuff
        Me.ClientSize = New System.Drawing.Size(614, 419)
        Me.Controls.Add(Me.chkPending)
        Me.Controls.Add(Me.lblPrg)
        Me.Controls.Add(Me.picBtmLine)
        Me.Controls.Add(Me.chkCusField)
        Me.Controls.Add(Me.chkCustom)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblFlag)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.picLine)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmEcomSync"
        Me.Text = "E-Commerce WebSync"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBody.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlUpload.ResumeLayout(False)
        Me.pnlUpload.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBtmLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents picLine As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlUpload As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFlag As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkCustom As System.Windows.Forms.CheckBox
    Friend WithEvents chkCusField As System.Windows.Forms.CheckBox
    Friend WithEvents picBtmLine As System.Windows.Forms.PictureBox
    Friend WithEvents bgwGrp As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents bgwOrd As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwParty As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwPrd As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwStk As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUAll As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwPlace As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPrg As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents bgwCloBalance As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkPending As System.Windows.Forms.CheckBox
End Class
