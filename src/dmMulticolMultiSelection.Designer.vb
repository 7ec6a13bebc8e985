<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dmMulticolMultiSelection
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGroup As System.Windows.Forms.ComboBox
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents colSel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chkEsc As System.Windows.Forms.CheckBox
    'DG's first column is the tick box; the query's columns bind after it, so column 1 is the
    'query's first column.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblHead = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbCompany = New System.Windows.Forms.ComboBox
        Me.cmbGroup = New System.Windows.Forms.ComboBox
        Me.DG = New System.Windows.Forms.DataGridView
        Me.colSel = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.chkEsc = New System.Windows.Forms.CheckBox
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        Me.lblHead.BackColor = System.Drawing.Color.Navy
        Me.lblHead.ForeColor = System.Drawing.Color.White
        Me.lblHead.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHead.Size = New System.Drawing.Size(520, 24)
        Me.lblHead.Name = "lblHead"
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.Location = New System.Drawing.Point(4, 4)
        Me.cmbCompany.Size = New System.Drawing.Size(250, 22)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroup.Location = New System.Drawing.Point(262, 4)
        Me.cmbGroup.Size = New System.Drawing.Size(250, 22)
        Me.cmbGroup.Name = "cmbGroup"
        Me.Panel1.Controls.Add(Me.cmbCompany)
        Me.Panel1.Controls.Add(Me.cmbGroup)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(520, 30)
        Me.Panel1.Name = "Panel1"
        Me.colSel.HeaderText = ""
        Me.colSel.Width = 30
        Me.colSel.Name = "colSel"
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.RowHeadersVisible = False
        Me.DG.Columns.Add(Me.colSel)
        Me.DG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DG.Name = "DG"
        Me.chkEsc.Visible = False
        Me.chkEsc.Name = "chkEsc"
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblHead)
        Me.Controls.Add(Me.chkEsc)
        Me.KeyPreview = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "dmMulticolMultiSelection"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
