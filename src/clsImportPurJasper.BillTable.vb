' Defines an empty DataTable named purchase1, with text columns for the party's address, GSTIN and
' bill amounts plus a DateTime invoice date.
Partial Public Class clsImportPurJasper

    ''' <summary>
    ''' Each call returns a new table with no rows, and callers fill it themselves. Columns take the
    ''' order of the Add calls, so any access by index depends on that order.
    ''' </summary>
    Public Function dtCteateForPur() As DataTable
        Dim dt As New DataTable("purchase1")
        Dim col As DataColumn

        col = New DataColumn("Address", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("City", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("State", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("GSTIN", Type.GetType("System.String")) '26-03-2018 gstin25-05-2018
        dt.Columns.Add(col)
        ' The amount columns are typed String, so callers must convert the values before doing any
        ' arithmetic.
        col = New DataColumn("Total", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("Gross", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("ProdTax", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("ProdDisc", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("Freight", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("CashDiscount", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("Excise", Type.GetType("System.String"))
        dt.Columns.Add(col)
        col = New DataColumn("INVNO", Type.GetType("System.String"))

        dt.Columns.Add(col)
        ' This is the only DateTime column, and its name contains a space.
        col = New DataColumn("INV Date", Type.GetType("System.DateTime"))
        dt.Columns.Add(col)
        Return dt
    End Function
End Class
