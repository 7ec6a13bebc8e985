<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.BGW_DOWNLOAD = New System.ComponentModel.BackgroundWorker()
        Me.BGW_UPLOAD = New System.ComponentModel.BackgroundWorker()
        Me.BGW_STOCK = New System.ComponentModel.BackgroundWorker()
        Me.bgValidateSerices = New System.ComponentModel.BackgroundWorker()
        Me.bgInterNet = New System.ComponentModel.BackgroundWorker()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tmrAuto = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrOrdApp = New System.Windows.Forms.Timer(Me.components)
        Me.notifyOrdApp = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.BGW_DOWNLOADOrdApp = New System.ComponentModel.BackgroundWorker()
        Me.tmrValidateService = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInternet = New System.Windows.Forms.Timer(Me.components)
        Me.notifyNet = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.FirstWpf2 = CType(System.Windows.Application.LoadComponent(New System.Uri("/PMS-IE;component/forms/firstWpf2.xaml", System.UriKind.Relative)), System.Windows.Controls.UserControl)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.bgwUpdateInfo = New System.ComponentModel.BackgroundWorker()
        Me.dsWebOrdMain = New System.Data.DataSet()
        Me.chkWebOrder = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsWebOrdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BGW_DOWNLOAD
        '
        Me.BGW_DOWNLOAD.WorkerReportsProgress = True
        Me.BGW_DOWNLOAD.WorkerSupportsCancellation = True
        '
        'BGW_UPLOAD
        '
        Me.BGW_UPLOAD.WorkerReportsProgress = True
        Me.BGW_UPLOAD.WorkerSupportsCancellation = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'tmrAuto
        '
        Me.tmrAuto.Interval = 60000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipTitle = "PMS :: SYNC."
        Me.NotifyIcon1.Visible = True
        '
        'tmrOrdApp
        '
        Me.tmrOrdApp.Interval = 60000
        '
        'notifyOrdApp
        '
        Me.notifyOrdApp.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.notifyOrdApp.BalloonTipTitle = "PMS :: SYNC."
        Me.notifyOrdApp.Visible = True
        '
        'BGW_DOWNLOADOrdApp
        '
        Me.BGW_DOWNLOADOrdApp.WorkerReportsProgress = True
        Me.BGW_DOWNLOADOrdApp.WorkerSupportsCancellation = True
        '
        'tmrValidateService
        '
        Me.tmrValidateService.Interval = 60000
        '
        'tmrInternet
        '
        Me.tmrInternet.Interval = 60000
        '
        'notifyNet
        '
        Me.notifyNet.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.notifyNet.BalloonTipTitle = "PMS"
        Me.notifyNet.Visible = True
        '
        'ElementHost2
        '
        Me.ElementHost2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost2.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(837, 524)
        Me.ElementHost2.TabIndex = 2
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.FirstWpf2
        '
        'Timer1
        '
        Me.Timer1.Interval = 120000
        '
        'dsWebOrdMain
        '
        Me.dsWebOrdMain.DataSetName = "NewDataSet"
        '
        'chkWebOrder
        '
        Me.chkWebOrder.AutoSize = True
        Me.chkWebOrder.Location = New System.Drawing.Point(601, 384)
        Me.chkWebOrder.Name = "chkWebOrder"
        Me.chkWebOrder.Size = New System.Drawing.Size(81, 17)
        Me.chkWebOrder.TabIndex = 4
        Me.chkWebOrder.Text = "CheckBox1"
        Me.chkWebOrder.UseVisualStyleBackColor = True
        Me.chkWebOrder.Visible = False
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(837, 524)
        Me.Controls.Add(Me.chkWebOrder)
        Me.Controls.Add(Me.ElementHost2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Form1"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsWebOrdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend FirstWpf1 As System.Windows.Controls.UserControl
    Friend WithEvents BGW_DOWNLOAD As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGW_UPLOAD As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGW_STOCK As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgValidateSerices As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgInterNet As System.ComponentModel.BackgroundWorker
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tmrAuto As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrOrdApp As System.Windows.Forms.Timer
    Friend WithEvents notifyOrdApp As System.Windows.Forms.NotifyIcon
    Friend WithEvents BGW_DOWNLOADOrdApp As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmrValidateService As System.Windows.Forms.Timer
    Friend WithEvents tmrInternet As System.Windows.Forms.Timer
    Friend WithEvents notifyNet As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents bgwUpdateInfo As System.ComponentModel.BackgroundWorker
    Public WithEvents dsWebOrdMain As System.Data.DataSet
    Public WithEvents chkWebOrder As System.Windows.Forms.CheckBox
    Public WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Public FirstWpf2 As System.Windows.Controls.UserControl

End Class
