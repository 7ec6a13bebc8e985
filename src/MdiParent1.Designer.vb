<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIParent1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssCurrentUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CommonDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpcmappingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPCmappAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkingUserIdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPWithUPCMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMyPartnersMnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMyPartnersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadPartnerToMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TStrMnuUploadUPCMapping = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.createCsvFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.schemeStockMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.reqToSupplierMENU = New System.Windows.Forms.ToolStripMenuItem()
        Me.responseFromSupplierMENU = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVConversionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetttingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileCreationLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MTDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MTDFileCreateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompanySettingForMTDFileUploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertPurchaseToCSVFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPCMappingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPCMapping1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPCMapping2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.reportMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderStatusToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MAPPINGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.INVOICEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EXPORTToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IMPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProiductMapListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartyMapListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxMapListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PARTYLISTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.tssCurrentUser})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 431)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(633, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'tssCurrentUser
        '
        Me.tssCurrentUser.Name = "tssCurrentUser"
        Me.tssCurrentUser.Size = New System.Drawing.Size(0, 17)
        '
        'CommonDialog1
        '
        Me.CommonDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(32, 19)
        Me.ToolStripMenuItem5.Text = ""
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(32, 19)
        Me.ToolStripMenuItem6.Text = "asdfafdasfd"
        Me.ToolStripMenuItem6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToolStripMenuItem, Me.UpcmappingToolStripMenuItem, Me.UPCmappAToolStripMenuItem, Me.WorkingUserIdToolStripMenuItem, Me.DPWithUPCMenu, Me.GetMyPartnersMnu, Me.TStrMnuUploadUPCMapping, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.createCsvFileMenu, Me.schemeStockMenu, Me.reqToSupplierMENU, Me.responseFromSupplierMENU, Me.OrderStatusToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(116, 20)
        Me.FileMenu.Text = "Import And Export"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToolStripMenuItem1, Me.ImportToolStripMenuItem})
        Me.ExportToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.ExportToolStripMenuItem.Text = "Order"
        '
        'ExportToolStripMenuItem1
        '
        Me.ExportToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        Me.ExportToolStripMenuItem1.Name = "ExportToolStripMenuItem1"
        Me.ExportToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.ExportToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.ExportToolStripMenuItem1.Text = "Pur. Order Export"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem9.Text = "02"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem10.Text = "052"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ImportToolStripMenuItem.Text = "Sale Order Import"
        '
        'UpcmappingToolStripMenuItem
        '
        Me.UpcmappingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem8})
        Me.UpcmappingToolStripMenuItem.Name = "UpcmappingToolStripMenuItem"
        Me.UpcmappingToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UpcmappingToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.UpcmappingToolStripMenuItem.Text = "&UPC Mapping"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(157, 22)
        Me.ToolStripMenuItem7.Text = "UPC Mapping 1"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(157, 22)
        Me.ToolStripMenuItem8.Text = "UPC Mapping 2"
        '
        'UPCmappAToolStripMenuItem
        '
        Me.UPCmappAToolStripMenuItem.Name = "UPCmappAToolStripMenuItem"
        Me.UPCmappAToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.UPCmappAToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.UPCmappAToolStripMenuItem.Text = "&Auto UPC Mapping"
        Me.UPCmappAToolStripMenuItem.Visible = False
        '
        'WorkingUserIdToolStripMenuItem
        '
        Me.WorkingUserIdToolStripMenuItem.Name = "WorkingUserIdToolStripMenuItem"
        Me.WorkingUserIdToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.WorkingUserIdToolStripMenuItem.Text = "Change Working UserId"
        Me.WorkingUserIdToolStripMenuItem.Visible = False
        '
        'DPWithUPCMenu
        '
        Me.DPWithUPCMenu.Name = "DPWithUPCMenu"
        Me.DPWithUPCMenu.Size = New System.Drawing.Size(428, 22)
        Me.DPWithUPCMenu.Text = "Download Products With UPC"
        '
        'GetMyPartnersMnu
        '
        Me.GetMyPartnersMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetMyPartnersToolStripMenuItem, Me.UploadPartnerToMapToolStripMenuItem})
        Me.GetMyPartnersMnu.Name = "GetMyPartnersMnu"
        Me.GetMyPartnersMnu.Size = New System.Drawing.Size(428, 22)
        Me.GetMyPartnersMnu.Text = "Map Partners"
        Me.GetMyPartnersMnu.ToolTipText = "Click here for get my partners"
        '
        'GetMyPartnersToolStripMenuItem
        '
        Me.GetMyPartnersToolStripMenuItem.Name = "GetMyPartnersToolStripMenuItem"
        Me.GetMyPartnersToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.GetMyPartnersToolStripMenuItem.Text = "Get My Partners"
        '
        'UploadPartnerToMapToolStripMenuItem
        '
        Me.UploadPartnerToMapToolStripMenuItem.Name = "UploadPartnerToMapToolStripMenuItem"
        Me.UploadPartnerToMapToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.UploadPartnerToMapToolStripMenuItem.Text = "Upload Customer To Map"
        '
        'TStrMnuUploadUPCMapping
        '
        Me.TStrMnuUploadUPCMapping.Name = "TStrMnuUploadUPCMapping"
        Me.TStrMnuUploadUPCMapping.Size = New System.Drawing.Size(428, 22)
        Me.TStrMnuUploadUPCMapping.Text = "Upload Products File For UPC &Mapping"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(428, 22)
        Me.ToolStripMenuItem1.Text = "Invoices Payment Details For Buyer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(428, 22)
        Me.ToolStripMenuItem2.Text = "Invoices Payment Details For Supplier"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(428, 22)
        Me.ToolStripMenuItem3.Text = "Download UPC Master"
        Me.ToolStripMenuItem3.Visible = False
        '
        'createCsvFileMenu
        '
        Me.createCsvFileMenu.Name = "createCsvFileMenu"
        Me.createCsvFileMenu.Size = New System.Drawing.Size(428, 22)
        Me.createCsvFileMenu.Text = "Create CSV File For Upload (Scheme,Stock,User Category and Price)"
        '
        'schemeStockMenu
        '
        Me.schemeStockMenu.Name = "schemeStockMenu"
        Me.schemeStockMenu.Size = New System.Drawing.Size(428, 22)
        Me.schemeStockMenu.Text = "Display (Scheme,Stock, Price  and Compare supplier)"
        '
        'reqToSupplierMENU
        '
        Me.reqToSupplierMENU.Name = "reqToSupplierMENU"
        Me.reqToSupplierMENU.Size = New System.Drawing.Size(428, 22)
        Me.reqToSupplierMENU.Text = "Request To Supplier"
        '
        'responseFromSupplierMENU
        '
        Me.responseFromSupplierMENU.Name = "responseFromSupplierMENU"
        Me.responseFromSupplierMENU.Size = New System.Drawing.Size(428, 22)
        Me.responseFromSupplierMENU.Text = "Response From Supplier"
        '
        'OrderStatusToolStripMenuItem
        '
        Me.OrderStatusToolStripMenuItem.Name = "OrderStatusToolStripMenuItem"
        Me.OrderStatusToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.OrderStatusToolStripMenuItem.Text = "Order Status"
        '
        'CSVConversionToolStripMenuItem
        '
        Me.CSVConversionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetttingToolStripMenuItem})
        Me.CSVConversionToolStripMenuItem.Name = "CSVConversionToolStripMenuItem"
        Me.CSVConversionToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.CSVConversionToolStripMenuItem.Text = "Setting"
        '
        'SetttingToolStripMenuItem
        '
        Me.SetttingToolStripMenuItem.Name = "SetttingToolStripMenuItem"
        Me.SetttingToolStripMenuItem.Size = New System.Drawing.Size(338, 22)
        Me.SetttingToolStripMenuItem.Text = "Auto Create File(Stock,Price,Scheme) Repeat Time"
        '
        'LogToolStripMenuItem
        '
        Me.LogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileCreationLogToolStripMenuItem})
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Size = New System.Drawing.Size(36, 20)
        Me.LogToolStripMenuItem.Text = "log"
        '
        'FileCreationLogToolStripMenuItem
        '
        Me.FileCreationLogToolStripMenuItem.Name = "FileCreationLogToolStripMenuItem"
        Me.FileCreationLogToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.FileCreationLogToolStripMenuItem.Text = "File Creation Log"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FileMenu, Me.MTDToolStripMenuItem, Me.CSVConversionToolStripMenuItem, Me.LogToolStripMenuItem, Me.reportMenu, Me.MAPPINGToolStripMenuItem, Me.INVOICEToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(633, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MTDToolStripMenuItem
        '
        Me.MTDToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportInvoiceToolStripMenuItem, Me.MTDFileCreateToolStripMenuItem1, Me.CompanySettingForMTDFileUploadToolStripMenuItem, Me.ConvertPurchaseToCSVFileToolStripMenuItem, Me.UPCMappingToolStripMenuItem1})
        Me.MTDToolStripMenuItem.Name = "MTDToolStripMenuItem"
        Me.MTDToolStripMenuItem.Size = New System.Drawing.Size(102, 20)
        Me.MTDToolStripMenuItem.Text = "AWACS PATCH"
        '
        'ImportInvoiceToolStripMenuItem
        '
        Me.ImportInvoiceToolStripMenuItem.Name = "ImportInvoiceToolStripMenuItem"
        Me.ImportInvoiceToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ImportInvoiceToolStripMenuItem.Text = "Import Invoice"
        '
        'MTDFileCreateToolStripMenuItem1
        '
        Me.MTDFileCreateToolStripMenuItem1.Name = "MTDFileCreateToolStripMenuItem1"
        Me.MTDFileCreateToolStripMenuItem1.Size = New System.Drawing.Size(277, 22)
        Me.MTDFileCreateToolStripMenuItem1.Text = "MTD File Create"
        '
        'CompanySettingForMTDFileUploadToolStripMenuItem
        '
        Me.CompanySettingForMTDFileUploadToolStripMenuItem.Name = "CompanySettingForMTDFileUploadToolStripMenuItem"
        Me.CompanySettingForMTDFileUploadToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.CompanySettingForMTDFileUploadToolStripMenuItem.Text = "Company Setting For MTD File Upload"
        '
        'ConvertPurchaseToCSVFileToolStripMenuItem
        '
        Me.ConvertPurchaseToCSVFileToolStripMenuItem.Name = "ConvertPurchaseToCSVFileToolStripMenuItem"
        Me.ConvertPurchaseToCSVFileToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ConvertPurchaseToCSVFileToolStripMenuItem.Text = "Convert Sale To .CSV File"
        '
        'UPCMappingToolStripMenuItem1
        '
        Me.UPCMappingToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UPCMapping1ToolStripMenuItem, Me.UPCMapping2ToolStripMenuItem})
        Me.UPCMappingToolStripMenuItem1.Name = "UPCMappingToolStripMenuItem1"
        Me.UPCMappingToolStripMenuItem1.Size = New System.Drawing.Size(277, 22)
        Me.UPCMappingToolStripMenuItem1.Text = "UPC &Mapping"
        '
        'UPCMapping1ToolStripMenuItem
        '
        Me.UPCMapping1ToolStripMenuItem.Name = "UPCMapping1ToolStripMenuItem"
        Me.UPCMapping1ToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.UPCMapping1ToolStripMenuItem.Text = "UPC Mapping 1"
        '
        'UPCMapping2ToolStripMenuItem
        '
        Me.UPCMapping2ToolStripMenuItem.Name = "UPCMapping2ToolStripMenuItem"
        Me.UPCMapping2ToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.UPCMapping2ToolStripMenuItem.Text = "UPC Mapping 2"
        '
        'reportMenu
        '
        Me.reportMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrderStatusToolStripMenuItem1})
        Me.reportMenu.Name = "reportMenu"
        Me.reportMenu.Size = New System.Drawing.Size(54, 20)
        Me.reportMenu.Text = "Report"
        '
        'OrderStatusToolStripMenuItem1
        '
        Me.OrderStatusToolStripMenuItem1.Name = "OrderStatusToolStripMenuItem1"
        Me.OrderStatusToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.OrderStatusToolStripMenuItem1.Text = "Order Status"
        '
        'MAPPINGToolStripMenuItem
        '
        Me.MAPPINGToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProductToolStripMenuItem, Me.PartyToolStripMenuItem})
        Me.MAPPINGToolStripMenuItem.Name = "MAPPINGToolStripMenuItem"
        Me.MAPPINGToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.MAPPINGToolStripMenuItem.Text = "MAPPING"
        '
        'ProductToolStripMenuItem
        '
        Me.ProductToolStripMenuItem.Name = "ProductToolStripMenuItem"
        Me.ProductToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ProductToolStripMenuItem.Text = "product"
        '
        'PartyToolStripMenuItem
        '
        Me.PartyToolStripMenuItem.Name = "PartyToolStripMenuItem"
        Me.PartyToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.PartyToolStripMenuItem.Text = "party"
        '
        'INVOICEToolStripMenuItem
        '
        Me.INVOICEToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EXPORTToolStripMenuItem2, Me.IMPOToolStripMenuItem, Me.ExplorerToolStripMenuItem, Me.ProiductMapListToolStripMenuItem, Me.PartyMapListToolStripMenuItem, Me.TaxMapListToolStripMenuItem, Me.PARTYLISTToolStripMenuItem, Me.TestingToolStripMenuItem})
        Me.INVOICEToolStripMenuItem.Name = "INVOICEToolStripMenuItem"
        Me.INVOICEToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.INVOICEToolStripMenuItem.Text = "INVOICE"
        '
        'EXPORTToolStripMenuItem2
        '
        Me.EXPORTToolStripMenuItem2.Name = "EXPORTToolStripMenuItem2"
        Me.EXPORTToolStripMenuItem2.Size = New System.Drawing.Size(164, 22)
        Me.EXPORTToolStripMenuItem2.Text = "EXPORT"
        '
        'IMPOToolStripMenuItem
        '
        Me.IMPOToolStripMenuItem.Name = "IMPOToolStripMenuItem"
        Me.IMPOToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.IMPOToolStripMenuItem.Text = "IMPORT"
        '
        'ExplorerToolStripMenuItem
        '
        Me.ExplorerToolStripMenuItem.Name = "ExplorerToolStripMenuItem"
        Me.ExplorerToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ExplorerToolStripMenuItem.Text = "explorer"
        '
        'ProiductMapListToolStripMenuItem
        '
        Me.ProiductMapListToolStripMenuItem.Name = "ProiductMapListToolStripMenuItem"
        Me.ProiductMapListToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ProiductMapListToolStripMenuItem.Text = "proiduct map list"
        '
        'PartyMapListToolStripMenuItem
        '
        Me.PartyMapListToolStripMenuItem.Name = "PartyMapListToolStripMenuItem"
        Me.PartyMapListToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PartyMapListToolStripMenuItem.Text = "party map list"
        '
        'TaxMapListToolStripMenuItem
        '
        Me.TaxMapListToolStripMenuItem.Name = "TaxMapListToolStripMenuItem"
        Me.TaxMapListToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TaxMapListToolStripMenuItem.Text = "tax map list "
        '
        'PARTYLISTToolStripMenuItem
        '
        Me.PARTYLISTToolStripMenuItem.Name = "PARTYLISTToolStripMenuItem"
        Me.PARTYLISTToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PARTYLISTToolStripMenuItem.Text = "PARTY LIST"
        '
        'TestingToolStripMenuItem
        '
        Me.TestingToolStripMenuItem.Name = "TestingToolStripMenuItem"
        Me.TestingToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TestingToolStripMenuItem.Text = "testing"
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(633, 453)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.Name = "MDIParent1"
        Me.Text = "AIOCD EMILAN :: IMPORT EXPORT :: "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip

    Friend WithEvents CommonDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tssCurrentUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpcmappingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPCmappAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingUserIdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DPWithUPCMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetMyPartnersMnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TStrMnuUploadUPCMapping As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents createCsvFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVConversionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetttingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCreationLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ExportToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents schemeStockMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reqToSupplierMENU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents responseFromSupplierMENU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderStatusToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MTDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportInvoiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MTDFileCreateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanySettingForMTDFileUploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertPurchaseToCSVFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPCMappingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPCMapping1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPCMapping2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetMyPartnersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadPartnerToMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MAPPINGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents INVOICEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EXPORTToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IMPOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProiductMapListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartyMapListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaxMapListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PARTYLISTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
