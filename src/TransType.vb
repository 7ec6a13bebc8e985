''' <summary>
''' Transaction kinds under which multi-unit rows are stored (pmsClsMultiUnit_UC.dmAcceptMultiUnit).
''' </summary>
Public Class TransType
    Public Enum enmTransType
        SaleEntry = 1101
        PurchaseInvoiceEntry = 1201
    End Enum
End Class
