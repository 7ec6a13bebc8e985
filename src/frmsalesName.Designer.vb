<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsalesName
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkHdQtr = New System.Windows.Forms.CheckBox()
        Me.chkflag = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkStock = New System.Windows.Forms.CheckBox()
        Me.chkProduct = New System.Windows.Forms.CheckBox()
        Me.chkGroup = New System.Windows.Forms.CheckBox()
        Me.chkParty = New System.Windows.Forms.CheckBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.PB1 = New System.Windows.Forms.ProgressBar()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sales Personnel"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(133, 13)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(314, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(452, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkHdQtr)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.chkStock)
        Me.GroupBox1.Controls.Add(Me.chkProduct)
        Me.GroupBox1.Controls.Add(Me.chkGroup)
        Me.GroupBox1.Controls.Add(Me.chkParty)
        Me.GroupBox1.Controls.Add(Me.chkAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(606, 54)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'chkHdQtr
        '
        Me.chkHdQtr.AutoSize = True
        Me.chkHdQtr.Location = New System.Drawing.Point(376, 19)
        Me.chkHdQtr.Name = "chkHdQtr"
        Me.chkHdQtr.Size = New System.Drawing.Size(116, 22)
        Me.chkHdQtr.TabIndex = 7
        Me.chkHdQtr.Text = "Head Quarter"
        Me.chkHdQtr.UseVisualStyleBackColor = True
        '
        'chkflag
        '
        Me.chkflag.AutoSize = True
        Me.chkflag.Location = New System.Drawing.Point(624, 119)
        Me.chkflag.Name = "chkflag"
        Me.chkflag.Size = New System.Drawing.Size(15, 14)
        Me.chkflag.TabIndex = 6
        Me.chkflag.UseVisualStyleBackColor = True
        Me.chkflag.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(498, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(99, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "&Transfer"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'chkStock
        '
        Me.chkStock.AutoSize = True
        Me.chkStock.Location = New System.Drawing.Point(297, 19)
        Me.chkStock.Name = "chkStock"
        Me.chkStock.Size = New System.Drawing.Size(66, 22)
        Me.chkStock.TabIndex = 4
        Me.chkStock.Text = "Stock"
        Me.chkStock.UseVisualStyleBackColor = True
        '
        'chkProduct
        '
        Me.chkProduct.AutoSize = True
        Me.chkProduct.Location = New System.Drawing.Point(210, 19)
        Me.chkProduct.Name = "chkProduct"
        Me.chkProduct.Size = New System.Drawing.Size(79, 22)
        Me.chkProduct.TabIndex = 3
        Me.chkProduct.Text = "Product"
        Me.chkProduct.UseVisualStyleBackColor = True
        '
        'chkGroup
        '
        Me.chkGroup.AutoSize = True
        Me.chkGroup.Location = New System.Drawing.Point(134, 19)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(69, 22)
        Me.chkGroup.TabIndex = 2
        Me.chkGroup.Text = "Group"
        Me.chkGroup.UseVisualStyleBackColor = True
        '
        'chkParty
        '
        Me.chkParty.AutoSize = True
        Me.chkParty.Location = New System.Drawing.Point(62, 19)
        Me.chkParty.Name = "chkParty"
        Me.chkParty.Size = New System.Drawing.Size(61, 22)
        Me.chkParty.TabIndex = 1
        Me.chkParty.Text = "Party"
        Me.chkParty.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(10, 19)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(42, 22)
        Me.chkAll.TabIndex = 0
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(12, 119)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(606, 23)
        Me.PB1.TabIndex = 4
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Blue
        Me.lblProgress.Location = New System.Drawing.Point(12, 100)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(0, 16)
        Me.lblProgress.TabIndex = 5
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(534, 15)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "&Reject"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmsalesName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(667, 154)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.chkflag)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmsalesName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkProduct As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkParty As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkflag As System.Windows.Forms.CheckBox
    Friend WithEvents chkHdQtr As System.Windows.Forms.CheckBox
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
