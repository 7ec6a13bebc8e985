<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Me.lblHigh = New System.Windows.Forms.Label()
        Me.cmbFlList = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHigh
        '
        Me.lblHigh.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHigh.Location = New System.Drawing.Point(12, 70)
        Me.lblHigh.Name = "lblHigh"
        Me.lblHigh.Size = New System.Drawing.Size(275, 33)
        Me.lblHigh.TabIndex = 0
        Me.lblHigh.Text = "Label1"
        '
        'cmbFlList
        '
        Me.cmbFlList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFlList.FormattingEnabled = True
        Me.cmbFlList.Items.AddRange(New Object() {"Challan", "Gatepass", "Bill", "Delivery", "Manifest", "Pod"})
        Me.cmbFlList.Location = New System.Drawing.Point(12, 106)
        Me.cmbFlList.Name = "cmbFlList"
        Me.cmbFlList.Size = New System.Drawing.Size(272, 21)
        Me.cmbFlList.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(212, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Import"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(299, 355)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmbFlList)
        Me.Controls.Add(Me.lblHigh)
        Me.Name = "frmImport"
        Me.Text = "frmImport"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHigh As System.Windows.Forms.Label
    Friend WithEvents cmbFlList As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
