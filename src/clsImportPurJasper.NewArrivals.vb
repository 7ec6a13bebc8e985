' Builds purchase-import tables of new-arrival products from either the already-loaded purchase
' import grid or directly from an Excel workbook, a semicolon-delimited text file or a
' comma-separated file. Each row is passed to a product validator first, and rows it answers "NO"
' for are dropped. dmPrepareDatatableFromFile supplies the fixed column layout that the direct
' file reader fills. dmReturnProductInfo and dmReturnProductMapInfo look up one product's tax,
' pack text, pno1 and ProdPack, the second also matching partner product names through the mapping
' table.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Ionic.Zip
Imports Validation
Imports AxMSHierarchicalFlexGridLib
Imports System.IO

Partial Public Class clsImportPurJasper

#Region "New Arrival Import"
    ''---> New Arrival Format Added 31-Jan-2017 <--''
    Public Function dmNewArrivalProductsFromGrid(ByVal flLocation As String, Optional ByVal csvType As Boolean = False, Optional ByVal excelFile As Boolean = False, Optional ByRef txtFile As Boolean = False) As DataTable
        ' The grid reader fills the table from RjPrepareDatatableFromFile, so the columns it
        ' writes (Size, Color, HSN_Code, PurTax, S.Disc, Discount, Scheme) must exist there.
        Dim dtImportedTable As New DataTable
        Dim strPname As String = String.Empty
        dtImportedTable = RjPrepareDatatableFromFile()
        If excelFile Then
            With FrmPurchaseImport
                ' The Excel path reads every grid row from index 0 and does not skip repeated
                ' product names, unlike the CSV/text path below.
                For i As Integer = 0 To .dg.Rows.Count - 1
                    Dim dr As DataRow = dtImportedTable.NewRow
                    strPname = CStr(.dg.Rows(i).Cells("pname").Value)
                    ' Apostrophes are removed only from the name sent to the validator; the stored
                    ' pname keeps the original text.
                    strPname = strPname.Replace("'", "")
                    If dmValidateNewProductINMAPTABLE(strPname, 2, Nothing) = "NO" Then Continue For
                    dr("pno") = .dg.Rows(i).Cells("pno").Value.ToString
                    dr("pname") = .dg.Rows(i).Cells("pname").Value.ToString
                    dr("group") = .dg.Rows(i).Cells("group").Value.ToString
                    dr("batchno") = .dg.Rows(i).Cells("batchno").Value.ToString
                    ' Format turns the numeric cell into text with two decimals, e.g. 3 becomes
                    ' "3.00".
                    dr("qty") = Format(.dg.Rows(i).Cells("qty").Value, "########0.00")
                    dr("MRP") = Format(.dg.Rows(i).Cells("MRP").Value, "########0.00")
                    dr("SaleRate") = Format(.dg.Rows(i).Cells("SaleRate").Value, "########0.00")
                    dr("purRate") = Format(.dg.Rows(i).Cells("purRate").Value, "########0.00")
                    dr("Size") = .dg.Rows(i).Cells("Size").Value.ToString
                    dr("Color") = .dg.Rows(i).Cells("Color").Value.ToString
                    dr("HSN_Code") = .dg.Rows(i).Cells("HSN_Code").Value.ToString
                    dr("PurTax") = .dg.Rows(i).Cells("PurTax").Value
                    dr("S.Disc") = Format(.dg.Rows(i).Cells("S.Disc").Value, "########0.00")
                    dr("Discount") = Format(.dg.Rows(i).Cells("Discount").Value, "########0.00")
                    dr("Scheme") = .dg.Rows(i).Cells("Scheme").Value
                    ' Val reads the formatted text back as a number, so qty "3.00" and purRate
                    ' "12.50" give a TotalAmt of 37.5.
                    dr("TotalAmt") = (Val(dr("qty")) * (Val(dr("purRate"))))
                    dtImportedTable.Rows.Add(dr)
                Next
                Return dtImportedTable
            End With
        ElseIf csvType Or txtFile Then
            With FrmPurchaseImport
                ' Rows 0 to 2 and the last row are skipped; with 10 grid rows only indices 3
                ' through 8 are read.
                For i As Integer = 3 To .dg.Rows.Count - 2
                    Dim drExists() As DataRow
                    ' The first occurrence of a product name wins; later rows with the same pname
                    ' are ignored. Quotes are doubled so a name like O'Neil stays a valid Select
                    ' filter.
                    If dtImportedTable.Rows.Count > 0 Then
                        drExists = dtImportedTable.Select("pname='" & Replace(.dg.Rows(i).Cells("pname").Value & "", "'", "''") & "'")
                        If drExists.Length > 0 Then
                            Continue For
                        End If
                    End If
                    Dim dr As DataRow = dtImportedTable.NewRow
                    strPname = CStr(.dg.Rows(i).Cells("pname").Value)
                    strPname = strPname.Replace("'", "")
                    ' Unlike the Excel path, the table built so far is passed to the validator
                    ' here.
                    If dmValidateNewProductINMAPTABLE(strPname, 2, dtImportedTable) = "NO" Then Continue For
                    dr("pno") = .dg.Rows(i).Cells("pno").Value.ToString
                    dr("pname") = .dg.Rows(i).Cells("pname").Value.ToString
                    dr("group") = .dg.Rows(i).Cells("group").Value.ToString
                    dr("batchno") = .dg.Rows(i).Cells("batchno").Value.ToString
                    dr("qty") = Format(.dg.Rows(i).Cells("qty").Value, "########0.00")
                    dr("MRP") = Format(.dg.Rows(i).Cells("MRP").Value, "########0.00")
                    dr("SaleRate") = Format(.dg.Rows(i).Cells("SaleRate").Value, "########0.00")
                    dr("purRate") = Format(.dg.Rows(i).Cells("purRate").Value, "########0.00")
                    dr("Size") = .dg.Rows(i).Cells("Size").Value.ToString
                    dr("Color") = .dg.Rows(i).Cells("Color").Value.ToString
                    dr("HSN_Code") = .dg.Rows(i).Cells("HSN_Code").Value.ToString
                    dr("PurTax") = .dg.Rows(i).Cells("PurTax").Value
                    dr("S.Disc") = Format(.dg.Rows(i).Cells("S.Disc").Value, "########0.00")
                    dr("Discount") = Format(.dg.Rows(i).Cells("Discount").Value, "########0.00")
                    dr("Scheme") = .dg.Rows(i).Cells("Scheme").Value
                    dr("TotalAmt") = (Val(dr("qty")) * (Val(dr("purRate"))))
                    dtImportedTable.Rows.Add(dr)
                Next
                Return dtImportedTable
            End With
        Else

        End If
    End Function
    Public Function dmNewArrivalProducts_G16032017(ByVal flLocation As String, Optional ByVal csvType As Boolean = False, Optional ByVal excelFile As Boolean = False) As DataTable
        Dim dtImportedTable As New DataTable
        Dim SplitCsvLine() As String
        Dim PrdName As String = String.Empty
        Dim intMrp As Double = 0
        Dim dblMRP As Double = 0
        Dim lnNo As Integer = 0
        ' Uses the 13-column layout below plus an Integer pno1 column, every row of which gets the
        ' same value 145.
        dtImportedTable = dmPrepareDatatableFromFile()
        dtImportedTable.Columns.Add("pno1", GetType(Integer))
        If excelFile Then
            Dim xlapp As New Excel.Application
            ' The workbook is opened through Excel automation and only the first sheet's used
            ' range is read.
            Dim wb As Object = xlapp.Workbooks.Open(flLocation) 'wb is workbook
            Dim xlsheet As Object = wb.Sheets(1) 'xlsheet is sheet
            Dim xlrange As Object = xlsheet.UsedRange 'xlrange is range
            Try
            ' Row 1 is not skipped, so a header row in the sheet also reaches the validator.
            For ctr As Int64 = 1 To xlrange.rows.count
                Dim dr As DataRow = dtImportedTable.NewRow
                ' The product number from column 4 is what gets validated; rows answered "NO" are
                ' skipped before anything is written.
                If dmValidateNewProduct(xlrange.cells(ctr, 4).Value, 1, Nothing) = "NO" Then Continue For
                dr("pno") = xlrange.cells(ctr, 4).Value
                dr("pno1") = 145
                dr("pname") = xlrange.cells(ctr, 8).Value & "-" & xlrange.cells(ctr, 21).Value
                dr("batchno") = xlrange.cells(ctr, 13).Value
                ' Quantity, rates and MRP land in Decimal columns, so a non-numeric cell makes the
                ' assignment throw, which ends the loop and goes to Finally.
                dr("qty") = xlrange.cells(ctr, 9).Value
                dr("purRate") = xlrange.cells(ctr, 10).Value
                dr("MRP") = xlrange.cells(ctr, 11).Value
                ' SaleRate is taken from the same column as MRP in every format this method reads.
                dr("SaleRate") = xlrange.cells(ctr, 11).Value
                dr("group") = xlrange.cells(ctr, 6).Value & "-" & xlrange.cells(ctr, 17).Value
                dr("TotalAmt") = (Val(dr("qty")) * Val(dr("purRate")))
                dtImportedTable.Rows.Add(dr)
            Next
            ' Returning inside Try still runs Finally, so Excel is always closed and quit before
            ' the table reaches the caller.
            Return dtImportedTable
            Finally
                ' Closing with False discards any changes so Excel shows no save prompt.
                wb.Close(False)
                xlapp.Quit()
            End Try
        Else
            If csvType = False Then
                ' The non-CSV text format is semicolon-delimited, and its first line is skipped as
                ' a header.
                For Each sderhline As String In System.IO.File.ReadLines(flLocation)
                    lnNo = lnNo + 1
                    If lnNo = 1 Then Continue For
                    SplitCsvLine = Split(sderhline, ";")
                    Dim dr As DataRow = dtImportedTable.NewRow
                    ' A line with fewer than 62 fields throws when indexes up to 61 are read.
                    If dmValidateNewProduct(SplitCsvLine(3), 1, Nothing) = "NO" Then Continue For
                    dr("pno") = SplitCsvLine(3)
                    dr("pno1") = 145
                    dr("pname") = SplitCsvLine(26) & "-" & SplitCsvLine(52)
                    dr("batchno") = SplitCsvLine(13)
                    dr("qty") = SplitCsvLine(14)
                    dr("purRate") = SplitCsvLine(15)
                    dr("MRP") = SplitCsvLine(17)
                    dr("SaleRate") = SplitCsvLine(17)
                    dr("group") = SplitCsvLine(61)
                    dr("TotalAmt") = (Val(SplitCsvLine(14)) * Val(SplitCsvLine(15)))
                    dtImportedTable.Rows.Add(dr)
                Next
                Return dtImportedTable
            Else
                ' The CSV format has no header skip; lnNo is counted but never used in this
                ' branch.
                For Each sderhline As String In System.IO.File.ReadLines(flLocation)
                    lnNo = lnNo + 1
                    SplitCsvLine = Split(sderhline, ",")
                    Dim dr As DataRow = dtImportedTable.NewRow
                    If dmValidateNewProduct(SplitCsvLine(0), 1, Nothing) = "NO" Then Continue For
                    dr("pno") = SplitCsvLine(0)
                    dr("pno1") = 145
                    ' The name joins three fields, e.g. "Shirt", "M" and "Blue" give
                    ' "Shirt-M-Blue".
                    dr("pname") = SplitCsvLine(6) & "-" & SplitCsvLine(19) & "-" & SplitCsvLine(23)
                    dr("batchno") = SplitCsvLine(18)
                    dr("qty") = SplitCsvLine(14)
                    dr("purRate") = SplitCsvLine(4)
                    dr("MRP") = SplitCsvLine(5)
                    dr("SaleRate") = SplitCsvLine(5)
                    dr("group") = SplitCsvLine(3) & "-" & SplitCsvLine(17)
                    dr("TotalAmt") = (Val(SplitCsvLine(14)) * Val(SplitCsvLine(4)))
                    dtImportedTable.Rows.Add(dr)
                Next
                Return dtImportedTable
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns an empty list when nothing matches; otherwise exactly four items in the order
    ''' purchasetax, pack, pno1, ProdPack, so callers index by position.
    ''' </summary>
    Private Function dmReturnProductInfo(ByVal barCode As String, Optional ByVal fltrType As Integer = 0) As ArrayList
        Dim ArrInfo As New ArrayList
        Dim dtPrdInfo As New DataTable
        Dim sqlstring As String
        ' Single quotes are doubled because the code is embedded in a quoted SQL literal.
        Dim safeCode As String = Replace(barCode, "'", "''")
        If fltrType = 0 Then
            ' fltrType 0 matches on pno; any other value matches on pname.
            sqlstring = "select PURCHASETAX,str(pack1) + 'X' + str(pack2) as pack,pno1,ProdPack from product where pno ='" & safeCode & "'"
        Else
            sqlstring = "select PURCHASETAX,str(pack1) + 'X' + str(pack2) as pack,pno1,ProdPack from product where pname ='" & safeCode & "'"
        End If
        dtPrdInfo = as_TableDataListInDataTable(sqlstring, common.con)
        ' Only the first returned row is used when several products match.
        If dtPrdInfo.Rows.Count > 0 Then
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("purchasetax"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("pack"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("pno1"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("ProdPack"))
        End If
        Return ArrInfo
    End Function
    ''' <summary>
    ''' Same as dmReturnProductInfo but adds pname as a fifth item, letting a caller recover the
    ''' product's own name after matching a partner name.
    ''' </summary>
    Private Function dmReturnProductMapInfo(ByVal barCode As String, Optional ByVal fltrType As Integer = 0) As ArrayList
        Dim ArrInfo As New ArrayList
        Dim dtPrdInfo As New DataTable
        Dim sqlstring As String
        Dim safeCode As String = Replace(barCode, "'", "''")
        If fltrType = 0 Then
            sqlstring = "select PURCHASETAX,str(pack1) + 'X' + str(pack2) as pack,pno1,ProdPack,pname from product where pno ='" & safeCode & "'"
        Else
            ' The left join lets a product match either through a mapping row whose PartnerPrdName
            ' equals the code or by its own pname; several rows can come back, and no ORDER BY
            ' decides which one is first.
            sqlstring = "select a.PURCHASETAX,str(a.pack1) + 'X' + str(a.pack2) as pack,a.pno1,a.ProdPack,a.pname from product as a left join PMSIE_PRDMAP as b on a.pno1=b.pno1 where  b.PartnerPrdName='" & safeCode & "' or a.pname='" & safeCode & "'"
        End If
        dtPrdInfo = as_TableDataListInDataTable(sqlstring, common.con)
        If dtPrdInfo.Rows.Count > 0 Then
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("purchasetax"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("pack"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("pno1"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("ProdPack"))
            ArrInfo.Add(dtPrdInfo.Rows(0).Item("pname"))
        End If
        Return ArrInfo
    End Function
    ''' <summary>
    ''' Builds the empty "purchase" table with 13 columns; qty, MRP, SaleRate, purRate and TotalAmt
    ''' are Decimal and the rest are String, so only numeric text can be stored in those five.
    ''' </summary>
    Private Function dmPrepareDatatableFromFile() As DataTable
        Dim dtTableStruc As New DataTable("purchase")
        With dtTableStruc
            Dim dcNewColumn As New DataColumn("pno", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("pname", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("group", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("batchno", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("qty", Type.GetType("System.Decimal"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("MRP", Type.GetType("System.Decimal"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("SaleRate", Type.GetType("System.Decimal"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("purRate", Type.GetType("System.Decimal"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("Size", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("Color", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("Tax", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("HSNCODE", Type.GetType("System.String"))
            .Columns.Add(dcNewColumn)
            dcNewColumn = New DataColumn("TotalAmt", Type.GetType("System.Decimal"))
            .Columns.Add(dcNewColumn)
        End With
        Return dtTableStruc
    End Function

#End Region
End Class
