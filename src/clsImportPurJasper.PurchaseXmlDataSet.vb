' Builds an empty purchase-bill DataSet with a PURCHASE header table and a PURCHASEDETAIL
' line-item table, then returns it with no rows for the caller to fill. The two tables share no
' relation or key column, so any link between a header and its lines must be kept by whoever adds
' the rows.
Imports System.Security.Cryptography


Partial Public Class clsImportPurJasper


    Function dmPreparePurchaseBillDataSetForXML() As DataSet
        ' When a DataSet is written as XML, its name "PUR" and the table names become element
        ' names, so renaming them changes that XML layout.
        Dim ds As New DataSet("PUR")
        Dim dt As New DataTable("PURCHASE")
        Dim dt1 As New DataTable("PURCHASEDETAIL")

        ' Columns.Add with only a name creates String columns, so amounts and dates such as total
        ' or invdate are held as text.
        dt.Columns.Add("invno")
        dt.Columns.Add("invdate")
        dt.Columns.Add("noitem")
        dt.Columns.Add("total")
        dt.Columns.Add("gross")
        dt.Columns.Add("pcode")
        dt.Columns.Add("sdate")
        dt.Columns.Add("prodtax")
        dt.Columns.Add("type")
        dt.Columns.Add("roundedoff")
        dt.Columns.Add("statecode")
        dt.Columns.Add("bstno")
        dt.Columns.Add("cashdiscountamount")
        dt.Columns.Add("cashdiscount")
        dt.Columns.Add("proddis")
        dt.Columns.Add("frieght")
        dt.Columns.Add("ExciseAmt")

        dt1.Columns.Add("pname")
        dt1.Columns.Add("pno1")
        dt1.Columns.Add("qtybilled")
        dt1.Columns.Add("total")
        dt1.Columns.Add("netrate")
        dt1.Columns.Add("purchaserate")
        dt1.Columns.Add("salerate")
        dt1.Columns.Add("mrp")
        dt1.Columns.Add("batchno")
        dt1.Columns.Add("TAX")
        dt1.Columns.Add("taxper")
        dt1.Columns.Add("packing")
        dt1.Columns.Add("type")
        dt1.Columns.Add("netamount")
        dt1.Columns.Add("HSNCODE")
        dt1.Columns.Add("discountamount")
        dt1.Columns.Add("scheme")
        dt1.Columns.Add("ProductPos")
        dt1.Columns.Add("discountper")
        dt1.Columns.Add("qtyfree")
        dt1.Columns.Add("expdate")
        dt1.Columns.Add("traderate")


        dt1.Columns.Add("instrate")


        ' Adding in this order makes PURCHASE Tables(0) and PURCHASEDETAIL Tables(1) for access by
        ' index.
        ds.Tables.Add(dt)
        ds.Tables.Add(dt1)


        Return ds

    End Function


End Class
