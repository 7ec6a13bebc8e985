<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportMrp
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.chkAccept = New System.Windows.Forms.CheckBox
        Me.DSMRP = New System.Data.DataSet
        Me.pb1 = New System.Windows.Forms.ProgressBar
        Me.BGW1 = New System.ComponentModel.BackgroundWorker
        Me.lblStatus = New System.Windows.Forms.Label
        Me.chkbatch = New System.Windows.Forms.CheckBox
        Me.chkwtbatch = New System.Windows.Forms.CheckBox
        CType(Me.DSMRP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(196, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Update MRP"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(326, 15)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Browse File"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(3, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(317, 20)
        Me.TextBox1.TabIndex = 11
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(326, 48)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 28)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "&Reject"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'chkAccept
        '
        Me.chkAccept.AutoSize = True
        Me.chkAccept.Location = New System.Drawing.Point(79, 55)
        Me.chkAccept.Name = "chkAccept"
        Me.chkAccept.Size = New System.Drawing.Size(81, 17)
        Me.chkAccept.TabIndex = 13
        Me.chkAccept.Text = "CheckBox1"
        Me.chkAccept.UseVisualStyleBackColor = True
        Me.chkAccept.Visible = False
        '
        'DSMRP
        '
        Me.DSMRP.DataSetName = "DSMRP"
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(3, 98)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(407, 23)
        Me.pb1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pb1.TabIndex = 15
        Me.pb1.Visible = False
        '
        'BGW1
        '
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(1, 78)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 16)
        Me.lblStatus.TabIndex = 16
        '
        'chkbatch, chkwtbatch
        Me.chkbatch.AutoSize = True
        Me.chkbatch.Location = New System.Drawing.Point(3, 41)
        Me.chkbatch.Name = "chkbatch"
        Me.chkbatch.Text = "Batch Wise"
        Me.chkwtbatch.AutoSize = True
        Me.chkwtbatch.Location = New System.Drawing.Point(3, 59)
        Me.chkwtbatch.Name = "chkwtbatch"
        Me.chkwtbatch.Text = "Without Batch"
        '
        'FrmImportMrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 123)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkbatch)
        Me.Controls.Add(Me.chkwtbatch)
        Me.Controls.Add(Me.pb1)
        Me.Controls.Add(Me.chkAccept)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmImportMrp"
        Me.Text = ":: Update MRP ::"
        CType(Me.DSMRP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Public WithEvents chkAccept As System.Windows.Forms.CheckBox
    Friend WithEvents DSMRP As System.Data.DataSet
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BGW1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents chkbatch As System.Windows.Forms.CheckBox
    Public WithEvents chkwtbatch As System.Windows.Forms.CheckBox
End Class
