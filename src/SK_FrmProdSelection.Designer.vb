<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SK_FrmProdSelection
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
    Public WithEvents MSHFlexGrid1 As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Pack1 As System.Windows.Forms.Label
    Public WithEvents Pack2 As System.Windows.Forms.Label
    Public WithEvents PRATE As System.Windows.Forms.Label
    Public WithEvents SRATE As System.Windows.Forms.Label
    Public WithEvents MRP As System.Windows.Forms.Label
    Public WithEvents SCHEME As System.Windows.Forms.Label
    Public WithEvents EXCISE As System.Windows.Forms.Label
    Public WithEvents DISCOUNT As System.Windows.Forms.Label
    Public WithEvents PWEXCISE As System.Windows.Forms.Label
    Public WithEvents PTAX As System.Windows.Forms.Label
    Public WithEvents STAX As System.Windows.Forms.Label
    'Grid on top; below it Label1 (typed search text), Label11 and Label3 (stock), then one row of
    'the current product's figures, each label named after its figure.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MSHFlexGrid1 = New AxMSHierarchicalFlexGridLib.AxMSHFlexGrid
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Pack1 = New System.Windows.Forms.Label
        Me.Pack2 = New System.Windows.Forms.Label
        Me.PRATE = New System.Windows.Forms.Label
        Me.SRATE = New System.Windows.Forms.Label
        Me.MRP = New System.Windows.Forms.Label
        Me.SCHEME = New System.Windows.Forms.Label
        Me.EXCISE = New System.Windows.Forms.Label
        Me.DISCOUNT = New System.Windows.Forms.Label
        Me.PWEXCISE = New System.Windows.Forms.Label
        Me.PTAX = New System.Windows.Forms.Label
        Me.STAX = New System.Windows.Forms.Label
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MSHFlexGrid1.Location = New System.Drawing.Point(0, 0)
        Me.MSHFlexGrid1.Size = New System.Drawing.Size(700, 260)
        Me.MSHFlexGrid1.TabIndex = 0
        Me.MSHFlexGrid1.Name = "MSHFlexGrid1"
        Me.Text1.Visible = False
        Me.Text1.TabStop = False
        Me.Text1.Name = "Text1"
        Me.Text2.Visible = False
        Me.Text2.TabStop = False
        Me.Text2.Name = "Text2"
        Me.Label6.Visible = False
        Me.Label6.Name = "Label6"
        Me.Label9.Visible = False
        Me.Label9.Name = "Label9"
        Me.Label10.Visible = False
        Me.Label10.Name = "Label10"
        Me.Controls.Add(Me.MSHFlexGrid1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Dim X As Integer = 0
        For Each L As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.Label1, Me.Label11, Me.Label3}
            L.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            L.Location = New System.Drawing.Point(X, 262)
            L.Size = New System.Drawing.Size(232, 20)
            Me.Controls.Add(L)
            X += 234
        Next
        Me.Label1.Name = "Label1"
        Me.Label11.Name = "Label11"
        Me.Label3.Name = "Label3"
        X = 0
        For Each L As System.Windows.Forms.Label In New System.Windows.Forms.Label() {Me.Pack1, Me.Pack2, Me.PRATE, Me.SRATE, Me.MRP, Me.SCHEME, Me.EXCISE, Me.DISCOUNT, Me.PWEXCISE, Me.PTAX, Me.STAX}
            L.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            L.Location = New System.Drawing.Point(X, 284)
            L.Size = New System.Drawing.Size(62, 20)
            Me.Controls.Add(L)
            X += 64
        Next
        Me.Pack1.Name = "Pack1"
        Me.Pack2.Name = "Pack2"
        Me.PRATE.Name = "PRATE"
        Me.SRATE.Name = "SRATE"
        Me.MRP.Name = "MRP"
        Me.SCHEME.Name = "SCHEME"
        Me.EXCISE.Name = "EXCISE"
        Me.DISCOUNT.Name = "DISCOUNT"
        Me.PWEXCISE.Name = "PWEXCISE"
        Me.PTAX.Name = "PTAX"
        Me.STAX.Name = "STAX"
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(704, 306)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Name = "SK_FrmProdSelection"
        CType(Me.MSHFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
