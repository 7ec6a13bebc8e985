<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderApp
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
        Me.DG = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.DGdetail = New System.Windows.Forms.DataGridView
        Me.chkSale = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkFlag = New System.Windows.Forms.CheckBox
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGdetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.fl})
        Me.DG.Location = New System.Drawing.Point(2, 30)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(744, 356)
        Me.DG.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.FillWeight = 35.0!
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 35
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "apporderno"
        Me.Column2.HeaderText = "Ord No"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "date"
        Me.Column3.HeaderText = "Date"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "pname"
        Me.Column4.HeaderText = "Party"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "noofitem"
        Me.Column5.HeaderText = "NosItem"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "total"
        Me.Column6.HeaderText = "Total Amt."
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "sname"
        Me.Column7.HeaderText = "S. Person"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "pcode"
        Me.Column8.HeaderText = "pcode"
        Me.Column8.Name = "Column8"
        Me.Column8.Visible = False
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "salespersonno"
        Me.Column9.HeaderText = "Scode"
        Me.Column9.Name = "Column9"
        Me.Column9.Visible = False
        '
        'fl
        '
        Me.fl.DataPropertyName = "flName"
        Me.fl.HeaderText = "fl"
        Me.fl.Name = "fl"
        Me.fl.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(758, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Sale Order Import"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblError.Location = New System.Drawing.Point(446, 1)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(21, 18)
        Me.lblError.TabIndex = 3
        Me.lblError.Text = "vf"
        Me.lblError.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(592, 392)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "&Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(673, 392)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "&Reject"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DGdetail
        '
        Me.DGdetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGdetail.Location = New System.Drawing.Point(2, 392)
        Me.DGdetail.Name = "DGdetail"
        Me.DGdetail.Size = New System.Drawing.Size(465, 58)
        Me.DGdetail.TabIndex = 6
        Me.DGdetail.Visible = False
        '
        'chkSale
        '
        Me.chkSale.AutoSize = True
        Me.chkSale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSale.Location = New System.Drawing.Point(469, 395)
        Me.chkSale.Name = "chkSale"
        Me.chkSale.Size = New System.Drawing.Size(117, 20)
        Me.chkSale.TabIndex = 7
        Me.chkSale.Text = "Convert In Sale"
        Me.ToolTip1.SetToolTip(Me.chkSale, "Check to convert sale order into Sale Bill.")
        Me.chkSale.UseVisualStyleBackColor = True
        '
        'chkFlag
        '
        Me.chkFlag.AutoSize = True
        Me.chkFlag.Location = New System.Drawing.Point(514, 2)
        Me.chkFlag.Name = "chkFlag"
        Me.chkFlag.Size = New System.Drawing.Size(15, 14)
        Me.chkFlag.TabIndex = 8
        Me.chkFlag.UseVisualStyleBackColor = True
        Me.chkFlag.Visible = False
        '
        'frmOrderApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(758, 452)
        Me.Controls.Add(Me.chkFlag)
        Me.Controls.Add(Me.chkSale)
        Me.Controls.Add(Me.DGdetail)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DG)
        Me.KeyPreview = True
        Me.Name = "frmOrderApp"
        Me.Text = ":: SALE ORDER IMPORT ::"
        Me.TopMost = True
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGdetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DGdetail As System.Windows.Forms.DataGridView
    Friend WithEvents chkSale As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkFlag As System.Windows.Forms.CheckBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fl As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
