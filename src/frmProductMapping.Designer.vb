<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductMapping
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
        Me.colCreate = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colPname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMapName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMapNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DG2 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbProduct = New System.Windows.Forms.ComboBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblPartnerID = New System.Windows.Forms.Label
        Me.lblcpmp = New System.Windows.Forms.Label
        Me.lblFrmType = New System.Windows.Forms.Label
        Me.chkMrpUpdate = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colCreate
        '
        Me.colCreate.HeaderText = "Create New"
        Me.colCreate.Name = "colCreate"
        Me.colCreate.Width = 80
        '
        'colPname
        '
        Me.colPname.DataPropertyName = "pname"
        Me.colPname.HeaderText = "Product Name"
        Me.colPname.Name = "colPname"
        Me.colPname.ReadOnly = True
        Me.colPname.Width = 300
        '
        'colMapName
        '
        Me.colMapName.DataPropertyName = "mappname"
        Me.colMapName.HeaderText = "Mapped Product"
        Me.colMapName.Name = "colMapName"
        Me.colMapName.ReadOnly = True
        Me.colMapName.Width = 300
        '
        'colMapNo
        '
        Me.colMapNo.DataPropertyName = "mappno1"
        Me.colMapNo.HeaderText = "Pno1"
        Me.colMapNo.Name = "colMapNo"
        Me.colMapNo.ReadOnly = True
        Me.colMapNo.Width = 70
        '
        'DG2
        '
        Me.DG2.AllowUserToAddRows = False
        Me.DG2.AllowUserToDeleteRows = False
        Me.DG2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCreate, Me.colPname, Me.colMapName, Me.colMapNo})
        Me.DG2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DG2.Location = New System.Drawing.Point(12, 12)
        Me.DG2.Name = "DG2"
        Me.DG2.Size = New System.Drawing.Size(796, 420)
        Me.DG2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 446)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Our Product :"
        '
        'cmbProduct
        '
        Me.cmbProduct.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.cmbProduct.Location = New System.Drawing.Point(90, 443)
        Me.cmbProduct.Name = "cmbProduct"
        Me.cmbProduct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbProduct.Size = New System.Drawing.Size(400, 21)
        Me.cmbProduct.TabIndex = 2
        '
        'btnSet
        '
        Me.btnSet.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnSet.Location = New System.Drawing.Point(500, 441)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(90, 27)
        Me.btnSet.TabIndex = 3
        Me.btnSet.Text = "Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        Me.btnAccept.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnAccept.Location = New System.Drawing.Point(622, 481)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(90, 27)
        Me.btnAccept.TabIndex = 4
        Me.btnAccept.Text = "Accept"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(718, 481)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblPartnerID
        '
        Me.lblPartnerID.Location = New System.Drawing.Point(0, 0)
        Me.lblPartnerID.Name = "lblPartnerID"
        Me.lblPartnerID.Visible = False
        Me.lblPartnerID.Size = New System.Drawing.Size(10, 10)
        Me.lblPartnerID.TabIndex = 6
        Me.lblPartnerID.Text = ""
        '
        'lblcpmp
        '
        Me.lblcpmp.Location = New System.Drawing.Point(0, 0)
        Me.lblcpmp.Name = "lblcpmp"
        Me.lblcpmp.Visible = False
        Me.lblcpmp.Size = New System.Drawing.Size(10, 10)
        Me.lblcpmp.TabIndex = 7
        Me.lblcpmp.Text = ""
        '
        'lblFrmType
        '
        Me.lblFrmType.Location = New System.Drawing.Point(0, 0)
        Me.lblFrmType.Name = "lblFrmType"
        Me.lblFrmType.Visible = False
        Me.lblFrmType.Size = New System.Drawing.Size(10, 10)
        Me.lblFrmType.TabIndex = 8
        Me.lblFrmType.Text = ""
        '
        'chkMrpUpdate
        '
        Me.chkMrpUpdate.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkMrpUpdate.AutoSize = True
        Me.chkMrpUpdate.Location = New System.Drawing.Point(12, 485)
        Me.chkMrpUpdate.Name = "chkMrpUpdate"
        Me.chkMrpUpdate.Visible = False
        Me.chkMrpUpdate.TabIndex = 9
        Me.chkMrpUpdate.Text = "MRP Update"
        Me.chkMrpUpdate.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        '
        'frmProductMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 520)
        Me.Controls.Add(Me.DG2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbProduct)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblPartnerID)
        Me.Controls.Add(Me.lblcpmp)
        Me.Controls.Add(Me.lblFrmType)
        Me.Controls.Add(Me.chkMrpUpdate)
        Me.KeyPreview = True
        Me.Name = "frmProductMapping"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Mapping"
        CType(Me.DG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colCreate As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMapName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMapNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DG2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbProduct As System.Windows.Forms.ComboBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblPartnerID As System.Windows.Forms.Label
    Friend WithEvents lblcpmp As System.Windows.Forms.Label
    Friend WithEvents lblFrmType As System.Windows.Forms.Label
    Friend WithEvents chkMrpUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
