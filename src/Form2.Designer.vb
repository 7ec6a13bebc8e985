<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SolmedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeltaraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer2 = New System.Windows.Forms.ToolStripContainer()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStripContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ToolStripContainer1.ContentPanel.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ToolStripContainer1.ContentPanel.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(150, 431)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(12, 12)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(150, 456)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanel.BackColor = System.Drawing.Color.Aquamarine
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SolmedorToolStripMenuItem, Me.WeltaraToolStripMenuItem, Me.RayToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(118, 70)
        '
        'SolmedorToolStripMenuItem
        '
        Me.SolmedorToolStripMenuItem.Name = "SolmedorToolStripMenuItem"
        Me.SolmedorToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SolmedorToolStripMenuItem.Text = "PMS"
        '
        'WeltaraToolStripMenuItem
        '
        Me.WeltaraToolStripMenuItem.Name = "WeltaraToolStripMenuItem"
        Me.WeltaraToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.WeltaraToolStripMenuItem.Text = "PMS"
        '
        'RayToolStripMenuItem
        '
        Me.RayToolStripMenuItem.Name = "RayToolStripMenuItem"
        Me.RayToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RayToolStripMenuItem.Text = "noel"
        '
        'ToolStripContainer2
        '
        Me.ToolStripContainer2.ContentPanel.Size = New System.Drawing.Size(150, 150)
        Me.ToolStripContainer2.Location = New System.Drawing.Point(9, 50)
        Me.ToolStripContainer2.Name = "ToolStripContainer2"
        Me.ToolStripContainer2.Size = New System.Drawing.Size(150, 175)
        Me.ToolStripContainer2.TabIndex = 1
        Me.ToolStripContainer2.Text = "ToolStripContainer2"
        '
        'ElementHost1
        '
        Me.ElementHost1.Location = New System.Drawing.Point(195, 37)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(457, 399)
        Me.ElementHost1.TabIndex = 2
        Me.ElementHost1.Text = "ElementHost1"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 499)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.ToolStripContainer2)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStripContainer2.ResumeLayout(False)
        Me.ToolStripContainer2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SolmedorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeltaraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer2 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
End Class
