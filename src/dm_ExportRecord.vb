Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Module dm_ExportRecord
    ''' <summary>
    ''' Returns 1 when the order had at least one joined line, ExportType was NOTEPAD, CSV or XML,
    ''' and the file write succeeded. Any other outcome returns 0, including an unknown type, an
    ''' order with no lines, or an exception.
    ''' </summary>
    Public Function DM_OrdersFromUserWindowsToCSV(ByVal sno As Long, ByVal ExportType As String) As Integer
        Dim dt_CSV As New DataTable
        Dim rst As New ADODB.Recordset
        ' Only the default folder is created here. A folder taken from ORDPATH is used as given,
        ' so it must already exist or the later write throws and is caught below.
        If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload") Then
            Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload")
        End If
        ' Holds the output folder with a trailing backslash; the file name is appended only when
        ' the file is written.
        Dim strFileName As String = ""
        Dim strData As String = ""
        'CHANGES MADE FOR NEW REQUIREMENT FOR FOLDER CREATION PATH LOCATION
        strFileName = System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload" & "\"
        Dim OrderPath As String
        Dim objMapping As New clsMapping
        ' A non-blank setting, after trimming, replaces the default folder entirely; a backslash
        ' is always appended to it.
        OrderPath = objMapping.dmGetFileSetting("ORDPATH", common.con)
        If OrderPath.Trim <> "" Then
            strFileName = OrderPath.Trim & "\"
        End If
        'CODE MODIFICATION ENDED FOR NEW REQUIREMENT FOR FOLDER CREATION PATH LOCATION
        'prepare order datatable
        Dim dt_objSalesOrder As New DataTable
        Dim objOrderIE As New clsOrderIE
        Dim dr1 As DataRow
        ' The rows added below fill columns by position 0 to 12, so the column order of this
        ' schema must match those assignments.
        dt_objSalesOrder = objOrderIE.dmPrepareOrderDatatableSchema(dt_objSalesOrder)
        strData = ""
        Dim dt_Comp As New System.Data.DataTable
        Dim intTotalorderExported As Integer = 0
        Try
            Dim strSql As String = "SELECT [name] AS CMP FROM company"
            Dim strCompanyName As String = ""
            ' Only the first company row is used. With no rows the name stays empty, so the file
            ' name ends in "_" just before the extension and the last field of each text line is
            ' blank.
            dt_Comp = common.as_TableDataListInDataTable(strSql, common.con)
            If dt_Comp.Rows.Count > 0 Then
                strCompanyName = dt_Comp.Rows(0).Item(0).ToString
            End If


            ' The inner joins drop any detail line whose party or product row is missing.
            ' SupplierProductCode and BuyerProductCode both read companyorderdetail.pno1, so those
            ' two output fields always carry the same value. The Long parameter is concatenated
            ' into the SQL as digits.
            strSql = "SELECT companyorder.sno AS OrderNumber, companyorder.date AS OrderDate, party.pcode AS SupplierID, companyorder.narration AS Remarks, product.pno AS UPC, product.pname AS BuyerProductName, product.pack1 AS BuyerProductPack1, product.pack2 AS BuyerProductPack2, companyorderdetail.pno1 AS SupplierProductCode, companyorderdetail.pno1 AS BuyerProductCode, companyorderdetail.quantity AS Quantity, companyorderdetail.free AS FreeQuantity FROM ((companyorderdetail INNER JOIN companyorder ON companyorderdetail.sno =  companyorder.sno) INNER JOIN party ON companyorder.Pcode = party.Pcode) INNER JOIN product ON companyorderdetail.pno1 = product.pno1 WHERE companyorder.sno = " & sno & ""
            dt_CSV = common.as_TableDataListInDataTable(strSql, common.con)
            ' Without rows, or with an ExportType other than these three exact strings, nothing is
            ' written and the result stays 0.
            If dt_CSV.Rows.Count > 0 Then
                If ExportType = "NOTEPAD" Or ExportType = "CSV" Or ExportType = "XML" Then
                    Dim OrderNumber As Object
                    Dim OrderDate As Date
                    Dim OrderRefID As Object
                    Dim SupplierID As Object
                    Dim SupplierCode As Object
                    Dim UPC As Object
                    Dim BuyerProductName As Object
                    Dim BuyerProductCode As Object
                    Dim BuyerProductPack As Object
                    Dim Quantity As Object
                    Dim FreeQuantity As Object
                    Dim Remarks As Object
                    Dim rowCount As Integer = 0
                    ' Walks every returned row by index; each pass turns one order line into one
                    ' text line and, for XML, one table row.
                    While rowCount <= dt_CSV.Rows.Count - 1
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("OrderNumber")) Then
                            OrderNumber = CStr(dt_CSV.Rows(rowCount).Item("OrderNumber"))
                        Else
                            OrderNumber = 0
                        End If
                        ' The formatted string is converted back into a Date, so any time of day
                        ' is dropped. A non-date value leaves OrderDate at the default value set
                        ' by the reset at the end of the previous pass.
                        If IsDate(dt_CSV.Rows(rowCount).Item("OrderDate")) Then
                            OrderDate = Format(dt_CSV.Rows(rowCount).Item("OrderDate"), "yyyy-MM-dd")
                        End If
                        ' SupplierID is later printed through Val, so a code such as "12A" prints
                        ' as 12 and "A12" as 0. The XML row receives the raw value instead.
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("SupplierID")) Then
                            SupplierID = dt_CSV.Rows(rowCount).Item("SupplierID")
                        Else
                            SupplierID = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("Remarks")) Then
                            Remarks = dt_CSV.Rows(rowCount).Item("Remarks")
                        Else
                            Remarks = ""
                        End If
                        ' Kept as text, so a code like "007" keeps its leading zeros in the
                        ' output, whereas Val would print 7.
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("SupplierProductCode")) Then
                            SupplierCode = CStr(dt_CSV.Rows(rowCount).Item("SupplierProductCode"))
                        Else
                            SupplierCode = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("UPC")) Then
                            UPC = dt_CSV.Rows(rowCount).Item("UPC")
                        Else
                            UPC = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductName")) Then
                            BuyerProductName = dt_CSV.Rows(rowCount).Item("BuyerProductName")
                        Else
                            BuyerProductName = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductCode")) Then
                            BuyerProductCode = CStr(dt_CSV.Rows(rowCount).Item("BuyerProductCode"))
                        Else
                            BuyerProductCode = 0
                        End If
                        ' The pack is written as pack1 "x" pack2 only when both are present, e.g.
                        ' 10 and 6 give "10x6"; if either is null the field is empty.
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductPack1")) And Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductPack2")) Then
                            BuyerProductPack = dt_CSV.Rows(rowCount).Item("BuyerProductPack1") & "x" & dt_CSV.Rows(rowCount).Item("BuyerProductPack2")
                        Else
                            BuyerProductPack = ""
                        End If
                        ' Val takes the leading numeric part, so 12.5 stays 12.5 and a text value
                        ' with no leading digits becomes 0.
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("Quantity")) Then
                            Quantity = Val(dt_CSV.Rows(rowCount).Item("Quantity"))
                        Else
                            Quantity = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("FreeQuantity")) Then
                            FreeQuantity = Val(dt_CSV.Rows(rowCount).Item("FreeQuantity"))
                        Else
                            FreeQuantity = 0
                        End If
                        ' The first line starts without vbNewLine, so the text has no leading
                        ' blank line. Each line has 13 pipe-separated fields: order, date,
                        ' supplier, supplier code, UPC, buyer code, name, pack, quantity, free,
                        ' remarks, a fixed 0 and the company. For example:
                        ' 105|yyyy-MM-dd|12|007|890|007|Soap|10x6|5|1||0|ABC. Values are not
                        ' quoted, so a pipe inside a name or remark adds a field for any reader.
                        If strData <> "" Then
                            strData = strData & vbNewLine & OrderNumber & "|" & Format(OrderDate, "yyyy-MM-dd") & "|" & Val(SupplierID) & "|" & SupplierCode & "|" & UPC & "|" & BuyerProductCode & "|" & BuyerProductName & "|" & BuyerProductPack & "|" & Quantity & "|" & Val(FreeQuantity) & "|" & Remarks & "|" & "0|" & strCompanyName
                        Else
                            strData = OrderNumber & "|" & Format(OrderDate, "yyyy-MM-dd") & "|" & Val(SupplierID) & "|" & SupplierCode & "|" & UPC & "|" & BuyerProductCode & "|" & BuyerProductName & "|" & BuyerProductPack & "|" & Quantity & "|" & Val(FreeQuantity) & "|" & Remarks & "|" & "0|" & strCompanyName
                        End If
                        ' The XML row receives the same values by position. OrderDate goes in as a
                        ' Date rather than formatted text, and column 11 holds the same fixed 0 as
                        ' the text line.
                        If ExportType = "XML" Then
                            dr1 = dt_objSalesOrder.NewRow
                            dr1(0) = OrderNumber
                            dr1(1) = OrderDate
                            dr1(2) = SupplierID
                            dr1(3) = SupplierCode
                            dr1(4) = UPC
                            dr1(5) = BuyerProductCode
                            dr1(6) = BuyerProductName
                            dr1(7) = BuyerProductPack
                            dr1(8) = Quantity
                            dr1(9) = FreeQuantity
                            dr1(10) = Remarks
                            dr1(11) = 0
                            dr1(12) = strCompanyName
                            dt_objSalesOrder.Rows.Add(dr1)
                        End If
                        ' Of these values, only OrderDate can be skipped on the next pass.
                        ' Resetting it here stops a row with a bad date from inheriting the
                        ' previous row's date.
                        OrderNumber = Nothing
                        SupplierID = Nothing
                        BuyerProductName = Nothing
                        BuyerProductPack = Nothing
                        BuyerProductCode = Nothing
                        OrderDate = Nothing
                        UPC = Nothing
                        SupplierCode = Nothing
                        Quantity = Nothing
                        FreeQuantity = Nothing
                        Remarks = Nothing
                        rowCount = rowCount + 1
                    End While
                    ' The file is named Ord_<sno>_<today as ddMMyy>_<company name with "/", "\"
                    ' and spaces removed>. For example, sno 105 and company "A B/C" give
                    ' Ord_105_<ddMMyy>_ABC.txt. Append is False, so a second export of the same
                    ' order on the same day overwrites the file.
                    If ExportType = "NOTEPAD" Then
                        My.Computer.FileSystem.WriteAllText(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".txt", strData, False)

                    ElseIf ExportType = "CSV" Then
                        ' The CSV file receives exactly the same pipe-delimited text; only the
                        ' extension differs.
                        My.Computer.FileSystem.WriteAllText(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".csv", strData, False)
                    ElseIf ExportType = "XML" Then
                        ' WriteXml needs a table name, and it also becomes the element name of
                        ' each row, so every order line appears as an Order element.
                        dt_objSalesOrder.TableName = "Order"
                        dt_objSalesOrder.WriteXml(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".xml")
                    End If
                    ' The result counts exported orders rather than lines: any number of lines
                    ' gives 1. A failed write throws before this point and leaves the result at 0.
                    If rowCount > 0 Then intTotalorderExported = 1

                End If
            End If
            Return intTotalorderExported
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so callers learn of the failure
            ' only through the 0 result.
            MsgBox(ex.Message)
            Return intTotalorderExported
        End Try
    End Function

    ''' <summary>
    ''' Performs the same export as the function above with a For loop instead of While. It returns
    ''' nothing, so a caller cannot tell whether a file was written.
    ''' </summary>
    Public Sub DM_OrdersFromUserWindowsToCSV_G191020(ByVal sno As Long, ByVal ExportType As String)
        Dim dt_CSV As New DataTable
        Dim rst As New ADODB.Recordset
        ' As in the function, only the default Upload folder is created; an ORDPATH folder must
        ' already exist.
        If Not Directory.Exists(System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload") Then
            Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload")
        End If
        Dim strFileName As String = ""
        Dim strData As String = ""
        strFileName = System.Windows.Forms.Application.StartupPath & "\" & "PMS-IE" & "\" & "Upload" & "\"
        Dim OrderPath As String
        Dim objMapping As New clsMapping
        OrderPath = objMapping.dmGetFileSetting("ORDPATH", common.con)
        ' The trimmed ORDPATH setting, when not blank, replaces the default output folder.
        If OrderPath.Trim <> "" Then
            strFileName = OrderPath.Trim & "\"
        End If
        'prepare order datatable
        Dim dt_objSalesOrder As New DataTable
        Dim objOrderIE As New clsOrderIE
        Dim dr1 As DataRow
        ' Column positions in this schema must match the positional assignments to dr1 further
        ' down.
        dt_objSalesOrder = objOrderIE.dmPrepareOrderDatatableSchema(dt_objSalesOrder)
        strData = ""
        Dim dt_Comp As New System.Data.DataTable
        Try
            Dim strSql As String = "SELECT [name] AS CMP FROM company"
            Dim strCompanyName As String = ""
            dt_Comp = common.as_TableDataListInDataTable(strSql, common.con)
            If dt_Comp.Rows.Count > 0 Then
                ' Only the first company name is used; it feeds both the last field of every line
                ' and the file name.
                strCompanyName = dt_Comp.Rows(0).Item(0).ToString
            End If


            ' Same query as the function: the inner joins drop unmatched lines, and both product
            ' code fields come from companyorderdetail.pno1.
            strSql = "SELECT companyorder.sno AS OrderNumber, companyorder.date AS OrderDate, party.pcode AS SupplierID, companyorder.narration AS Remarks, product.pno AS UPC, product.pname AS BuyerProductName, product.pack1 AS BuyerProductPack1, product.pack2 AS BuyerProductPack2, companyorderdetail.pno1 AS SupplierProductCode, companyorderdetail.pno1 AS BuyerProductCode, companyorderdetail.quantity AS Quantity, companyorderdetail.free AS FreeQuantity FROM ((companyorderdetail INNER JOIN companyorder ON companyorderdetail.sno =  companyorder.sno) INNER JOIN party ON companyorder.Pcode = party.Pcode) INNER JOIN product ON companyorderdetail.pno1 = product.pno1 WHERE companyorder.sno = " & sno & ""
            dt_CSV = common.as_TableDataListInDataTable(strSql, common.con)
            If dt_CSV.Rows.Count > 0 Then
                ' Any other ExportType, or an order with no lines, returns without writing a file
                ' or reporting anything.
                If ExportType = "NOTEPAD" Or ExportType = "CSV" Or ExportType = "XML" Then
                    Dim OrderNumber As Object
                    Dim OrderDate As Date
                    Dim OrderRefID As Object
                    Dim SupplierID As Object
                    Dim SupplierCode As Object
                    Dim UPC As Object
                    Dim BuyerProductName As Object
                    Dim BuyerProductCode As Object
                    Dim BuyerProductPack As Object
                    Dim Quantity As Object
                    Dim FreeQuantity As Object
                    Dim Remarks As Object
                    Dim rowCount As Integer = 0
                    ' The For loop sets rowCount itself, so unlike the While version nothing
                    ' increments it in the body.
                    For rowCount = 0 To dt_CSV.Rows.Count - 1
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("OrderNumber")) Then
                            OrderNumber = CStr(dt_CSV.Rows(rowCount).Item("OrderNumber"))
                        Else
                            OrderNumber = 0
                        End If
                        ' A value that is not a date keeps the reset default from the previous
                        ' pass, so that line's date field shows the default Date.
                        If IsDate(dt_CSV.Rows(rowCount).Item("OrderDate")) Then
                            OrderDate = Format(dt_CSV.Rows(rowCount).Item("OrderDate"), "yyyy-MM-dd")
                        End If
                        ' SupplierID is printed through Val, so non-numeric codes lose their text
                        ' part or become 0 in the text output.
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("SupplierID")) Then
                            SupplierID = dt_CSV.Rows(rowCount).Item("SupplierID")
                        Else
                            SupplierID = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("Remarks")) Then
                            Remarks = dt_CSV.Rows(rowCount).Item("Remarks")
                        Else
                            Remarks = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("SupplierProductCode")) Then
                            SupplierCode = CStr(dt_CSV.Rows(rowCount).Item("SupplierProductCode"))
                        Else
                            SupplierCode = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("UPC")) Then
                            UPC = dt_CSV.Rows(rowCount).Item("UPC")
                        Else
                            UPC = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductName")) Then
                            BuyerProductName = dt_CSV.Rows(rowCount).Item("BuyerProductName")
                        Else
                            BuyerProductName = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductCode")) Then
                            BuyerProductCode = CStr(dt_CSV.Rows(rowCount).Item("BuyerProductCode"))
                        Else
                            BuyerProductCode = 0
                        End If
                        ' The pack appears only when both pack columns are non-null, e.g. 10 and 6
                        ' give "10x6".
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductPack1")) And Not IsDBNull(dt_CSV.Rows(rowCount).Item("BuyerProductPack2")) Then
                            BuyerProductPack = dt_CSV.Rows(rowCount).Item("BuyerProductPack1") & "x" & dt_CSV.Rows(rowCount).Item("BuyerProductPack2")
                        Else
                            BuyerProductPack = ""
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("Quantity")) Then
                            Quantity = Val(dt_CSV.Rows(rowCount).Item("Quantity"))
                        Else
                            Quantity = 0
                        End If
                        If Not IsDBNull(dt_CSV.Rows(rowCount).Item("FreeQuantity")) Then
                            FreeQuantity = Val(dt_CSV.Rows(rowCount).Item("FreeQuantity"))
                        Else
                            FreeQuantity = 0
                        End If
                        ' Builds the same 13-field pipe line as the function, with no newline
                        ' before the first line.
                        If strData <> "" Then
                            strData = strData & vbNewLine & OrderNumber & "|" & Format(OrderDate, "yyyy-MM-dd") & "|" & Val(SupplierID) & "|" & SupplierCode & "|" & UPC & "|" & BuyerProductCode & "|" & BuyerProductName & "|" & BuyerProductPack & "|" & Quantity & "|" & Val(FreeQuantity) & "|" & Remarks & "|0|" & strCompanyName
                        Else
                            strData = OrderNumber & "|" & Format(OrderDate, "yyyy-MM-dd") & "|" & Val(SupplierID) & "|" & SupplierCode & "|" & UPC & "|" & BuyerProductCode & "|" & BuyerProductName & "|" & BuyerProductPack & "|" & Quantity & "|" & Val(FreeQuantity) & "|" & Remarks & "|0|" & strCompanyName
                        End If
                        ' XML rows are filled by position, with a Date value for the order date
                        ' and a fixed 0 in column 11.
                        If ExportType = "XML" Then
                            dr1 = dt_objSalesOrder.NewRow
                            dr1(0) = OrderNumber
                            dr1(1) = OrderDate
                            dr1(2) = SupplierID
                            dr1(3) = SupplierCode
                            dr1(4) = UPC
                            dr1(5) = BuyerProductCode
                            dr1(6) = BuyerProductName
                            dr1(7) = BuyerProductPack
                            dr1(8) = Quantity
                            dr1(9) = FreeQuantity
                            dr1(10) = Remarks
                            dr1(11) = 0
                            dr1(12) = strCompanyName
                            dt_objSalesOrder.Rows.Add(dr1)
                        End If
                        ' The reset matters only for OrderDate, the one value a later row can
                        ' leave unassigned.
                        OrderNumber = Nothing
                        SupplierID = Nothing
                        BuyerProductName = Nothing
                        BuyerProductPack = Nothing
                        BuyerProductCode = Nothing
                        OrderDate = Nothing
                        UPC = Nothing
                        SupplierCode = Nothing
                        Quantity = Nothing
                        FreeQuantity = Nothing
                        Remarks = Nothing
                    Next
                    If ExportType = "NOTEPAD" Then
                        ' Overwrites any file with the same order, date and company-derived name.
                        My.Computer.FileSystem.WriteAllText(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".txt", strData, False)

                    ElseIf ExportType = "CSV" Then
                        My.Computer.FileSystem.WriteAllText(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".csv", strData, False)
                    ElseIf ExportType = "XML" Then
                        dt_objSalesOrder.TableName = "Order"
                        ' The table name is set first because WriteXml needs it; it also names
                        ' each row element Order.
                        dt_objSalesOrder.WriteXml(strFileName & "Ord_" & sno & "_" & Format(Now.Date, "ddMMyy") & "_" & Replace(Replace(Replace(strCompanyName, "/", ""), "\", ""), " ", "") & ".xml")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors, including a missing ORDPATH folder, end in a message box, and the caller
            ' gets no signal.
            MsgBox(ex.Message)

        End Try
    End Sub
End Module
