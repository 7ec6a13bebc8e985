' Builds a preview table of purchase lines from an Excel sheet, a comma-separated CSV file or a
' comma-separated text file, using the column positions saved in the PurImportSetting row named by
' FrmPurchaseImport.ComboSetting. Positions are 1-based column numbers held as text, and a
' position that Val reads as 0 leaves that column out. CSV and text files carry tagged lines: an H
' line becomes three heading rows, item lines become item rows, and an F line becomes one footer
' row. A record count goes to FrmPurchaseImport.lblnoofrecords, and each runtime error is shown in
' a message box before execution resumes at the next statement.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports PMS_IE.PMSIE_BL
Partial Public Class clsImportPurJasper

#Region "PREVIEW IMPORT PURCHASE"
    ''' <summary>
    ''' Reads the file at flLocation with one of three readers, chosen by the flags in this order:
    ''' excelFile, then csvfile, then txtFile. Only the first flag that is True is used, and with no
    ''' flag set the returned table holds no rows. The returned table is always the one from
    ''' RjPrepareDatatableFromFile, filled in place. Item, heading and footer rows share its
    ''' columns, so callers tell them apart by the pno value: "Heading", "H", "----", "F" or an item
    ''' code.
    ''' </summary>
    Public Function dmImporPurchaseFromPreview(ByVal flLocation As String, ByVal compcode As Long, Optional ByVal csvfile As Boolean = False, Optional ByVal excelFile As Boolean = False, Optional ByVal txtFile As Boolean = False) As DataTable
        Dim r As DataRow
        ' Every position variable holds the text of a column number from the setting row, and each
        ' use goes through Val. So an empty or unset position gives 0, and its branch falls back
        ' to a blank or "0.00" value instead of reading a column.
        Dim barcodePos, prdNamePos, groupPos As String
        Dim batchPos, qtyPos, mrpPos As String
        Dim saleRatePos, purRatePos As String
        Dim sizePos, colorPos As String
        Dim hsnPos, taxPos As String
        Dim sdisPos, disPos, schemePos As String
        Dim pname, footerPos As String
        ' invno and invdate are filled with the invnoPos and invDatePos positions from the setting
        ' row. They are column numbers, not an invoice number or date.
        Dim supname, supaddress, supcity, supstate, supgstin, invno, invdate As String
        Dim billtaxPos, billdisPos, billfreightPos As String
        Dim billcashDisPos, exciseDutyPos, billdisPerPos As String
        Dim billInvnoPos, freeQtyPos, expectPos, tradepos, instPos As String
        ' Both are integer codes for the digit order of a date. invDateFormat is handled inline
        ' below for the values 0, 1 and 2. expDateFormat is only passed through to
        ' dmBuildPurchaseExpiryDateString.
        Dim expDateFormat, invDateFormat As Integer
        Dim invdatePos As String


        ' The handler at err shows the error text and then uses Resume Next. So a failing
        ' statement, such as a position beyond the end of a line or a date that CDate rejects, is
        ' reported and skipped. The rest of that row is still filled and added, and the row leaves
        ' the failed column unset or at its default.
        On Error GoTo err
        Dim iCtr As Integer
        Dim allRecordsOk As Boolean = False
        Dim PreviewTable As New DataTable
        Dim Fields() As String
        Dim tmp As String = String.Empty
        Dim importCount As Double = 0
        Dim importAmount As Double = 0
        Dim lines As Integer = 0
        Dim chqNo As String
        Dim NewAmount As Double
        Dim chqdate, Currdate As Date
        Dim payee As String
        Dim listAccNames As New ArrayList
        Dim prevcode As String = ""
        Dim narr As String = ""
        Dim AccountCode As Double = 0
        Dim billamt As Double = 0
        Dim totalbillAmt As Double = 0
        Dim balamt As Double = 0
        Dim chequeamount As Double = 0
        Dim cmd As New OleDbCommand
        Dim paraArr As New ArrayList
        Dim paraVal As String = ""
        Dim Tbldetail As DataTable
        Dim billfld() As String
        Dim currlongdate As Date
        Dim chqlongdate As Date
        Dim settdate As Date
        Dim chequedate As Date
        'Defime For Excel Method
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        ' These objects drive a separate Excel instance through Office Interop. StartRow and
        ' RowCnt walk the sheet rows in the Excel branch.
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim StartRow As Integer
        Dim RowCnt As Long
        'Excel Method End Here

        Dim CnPUR As New OleDbConnection

        Dim querystring As String = ""
        Dim BillPreviewTable As New DataTable
        ' This connection is used only to read the import setting row. The preview itself is built
        ' from the file.
        CnPUR = dmGetPmsUrConnection(False)
        ' The setting is looked up by the name shown in the combo box. Doubling each single quote
        ' keeps a name that contains an apostrophe inside the SQL string literal.
        querystring = "select * from PurImportSetting where sname='" & FrmPurchaseImport.ComboSetting.Text.Replace("'", "''") & "'"
        BillPreviewTable = as_TableDataListInDataTable(querystring, CnPUR)
        Dim expiryDateString As String
        Dim expDateSplit As Integer = 0
        Dim invDateSplit As Integer = 0
        ' Only the first matching setting row is read. When no row matches, every position string
        ' stays unset.
        If BillPreviewTable.Rows.Count > 0 Then
            barcodePos = BillPreviewTable.Rows(0)("barcodePos")
            prdNamePos = BillPreviewTable.Rows(0)("prdNamePos")
            groupPos = BillPreviewTable.Rows(0)("groupPos")
            batchPos = BillPreviewTable.Rows(0)("batchPos")
            qtyPos = BillPreviewTable.Rows(0)("qtyPos")
            mrpPos = BillPreviewTable.Rows(0)("mrpPos")
            saleRatePos = BillPreviewTable.Rows(0)("saleRatePos")
            purRatePos = BillPreviewTable.Rows(0)("purRatePos")
            sizePos = BillPreviewTable.Rows(0)("sizePos")
            colorPos = BillPreviewTable.Rows(0)("colorPos")
            hsnPos = BillPreviewTable.Rows(0)("hsnPos")
            taxPos = BillPreviewTable.Rows(0)("taxPos")
            sdisPos = BillPreviewTable.Rows(0)("sdisPos")
            disPos = BillPreviewTable.Rows(0)("disPos")
            schemePos = BillPreviewTable.Rows(0)("schemePos")
            pname = BillPreviewTable.Rows(0)("pname")
            footerPos = BillPreviewTable.Rows(0)("footerPos")
            ' billtaxPos and billdisPos are read from the same taxPos and disPos columns as the
            ' item tax and discount. So a footer line takes its tax and discount from the same
            ' field numbers that item lines use.
            billtaxPos = BillPreviewTable.Rows(0)("taxPos")
            billdisPos = BillPreviewTable.Rows(0)("disPos")
            billfreightPos = BillPreviewTable.Rows(0)("freightPos")
            billcashDisPos = BillPreviewTable.Rows(0)("cashDisPos")
            exciseDutyPos = BillPreviewTable.Rows(0)("excisePos")
            billdisPerPos = BillPreviewTable.Rows(0)("disPerPos")
            ' These two hold the column positions of the invoice number and invoice date on the H
            ' line. The header code below reads them with Val and subtracts 1 to index the split
            ' fields.
            invno = BillPreviewTable.Rows(0)("invnoPos")
            freeQtyPos = BillPreviewTable.Rows(0)("freeQtyPos")
            expectPos = BillPreviewTable.Rows(0)("expDatePos")
            ' expectPos and expDateFormat together decide where each item's expiry date is read
            ' from and how dmBuildPurchaseExpiryDateString orders its digits.
            expDateFormat = BillPreviewTable.Rows(0)("expDateFormat")
            tradepos = BillPreviewTable.Rows(0)("tradeRatePos")
            instPos = BillPreviewTable.Rows(0)("instRatePos")
            invdate = BillPreviewTable.Rows(0)("invDatePos")
            invDateFormat = BillPreviewTable.Rows(0)("invDateFormat")
        End If
        ' The product-name setting may list up to three comma-separated column numbers, and the
        ' name is built by joining those columns with "-". All spaces are removed first, so a
        ' setting of "2, 4" becomes "2,4", which gives fld1 = "2" and fld2 = "4".
        Dim expiryFields() As String = Split(prdNamePos.Trim().Replace(" ", ""), ",")
        Dim fld1 As String = ""
        Dim fld2 As String = ""
        Dim fld3 As String = ""
        ' Only the first three listed positions are copied into fld1, fld2 and fld3. Any further
        ' positions raise the array length but are never read.
        For iCtr = 0 To expiryFields.Length - 1
            If iCtr = 0 Then
                fld1 = expiryFields(iCtr)
            ElseIf iCtr = 1 Then
                fld2 = expiryFields(iCtr)
            ElseIf iCtr = 2 Then
                fld3 = expiryFields(iCtr)

            End If
        Next

        ' The fresh table replaces the one declared above. Every assignment below writes into
        ' columns of this table by name, such as pno, pname, group, qty, MRP and TotalAmt.
        PreviewTable = RjPrepareDatatableFromFile()
        Currdate = Now.Date

        ' The Excel reader addresses cells by column number directly, while the CSV and text
        ' readers subtract 1 from each position to index the zero-based Fields array.
        If excelFile = True Then
            ' Opens the workbook in a new Excel instance and reads only the first worksheet by
            ' index. Other sheets in the file are ignored.
            xlApp = New Microsoft.Office.Interop.Excel.Application
            xlWorkBook = xlApp.Workbooks.Open(flLocation)
            xlWorkSheet = xlWorkBook.Sheets(1)

            ' Data rows start one row below the heading row (headPos). With no heading row (0),
            ' reading starts at row 1.
            StartRow = Fix(Val(BillPreviewTable.Rows(0)("headPos")) + 1)
            ' Cells inside UsedRange are numbered from the top-left cell of the used range. So row
            ' and column numbers match the sheet's own numbering only when the used range starts
            ' at A1.
            With xlWorkSheet.UsedRange

                ' rows.count is the number of rows in the used range. With a heading position of 1
                ' and 11 used rows, rows 2 through 11 are read, which gives ten candidate items.
                For RowCnt = StartRow To .rows.count
                    r = PreviewTable.NewRow

                    ' The item code is upper-cased, trimmed and cut to 40 characters. With no
                    ' barcode column, pno is an empty string, not 0 as in the CSV reader.
                    If Val(barcodePos) <> 0 Then
                        r("pno") = Microsoft.VisualBasic.Left(UCase(.cells(RowCnt, Val(barcodePos)).value).ToString.Trim, 40)
                    Else
                        r("pno") = ""
                    End If

                    If Val(prdNamePos) <> 0 Then

                        ' A single name column keeps its inner spaces, because Trim only removes
                        ' the outer ones. Two or three columns are joined with "-", and every
                        ' space is then removed. For example, "PARA 500" and "10 TAB" become
                        ' "PARA500-10TAB".
                        If expiryFields.Length = 1 Then
                            pname = Trim(.cells(RowCnt, Val(fld1)).value).ToString.Trim()
                        ElseIf expiryFields.Length = 2 Then
                            pname = .cells(RowCnt, Val(fld1)).value & "-" & .cells(RowCnt, Val(fld2)).value
                            pname = Trim(pname).Replace(" ", "").ToString.Trim()
                        Else
                            pname = .cells(RowCnt, Val(fld1)).value & "-" & .cells(RowCnt, Val(fld2)).value & "-" & .cells(RowCnt, Val(fld3)).value
                            pname = Trim(pname).Replace(" ", "").ToString.Trim()
                        End If
                        ' Apostrophes are removed before the 60-character cut, so a name that
                        ' contained them keeps more of its text within the limit.
                        pname = pname.Replace("'", "")
                        r("pname") = Microsoft.VisualBasic.Left(pname, 60)
                        ' Rows whose name columns were all empty are skipped without being added.
                        ' Empty cells join to "", "-" or "--" for one, two or three name columns,
                        ' which is why exactly those three values are tested.
                        If r("pname") = "" Or r("pname") = "-" Or r("pname") = "--" Then
                            Continue For
                        End If

                    Else
                        r("pname") = ""
                    End If

                    ' The group is upper-cased and cut to 20 characters. The batch below is also
                    ' upper-cased and cut to 20.
                    If Val(groupPos) <> 0 Then
                        Dim group As String
                        group = UCase(.cells(RowCnt, Val(groupPos)).value).ToString.Trim
                        r("group") = Microsoft.VisualBasic.Left(group, 20)
                    Else
                        r("group") = ""
                    End If

                    If Val(batchPos) <> 0 Then
                        r("batchno") = Microsoft.VisualBasic.Left(UCase(.cells(RowCnt, Val(batchPos)).value).ToString.Trim, 20)
                    Else
                        r("batchno") = ""
                    End If

                    ' InStr finds a "-" anywhere in the cell. A quantity with a minus is therefore
                    ' stored without its sign, so -5 is shown as 5. Other values are formatted
                    ' with two decimals, so 12 becomes "12.00".
                    If Val(qtyPos) <> 0 Then
                        If InStr(.cells(RowCnt, Val(qtyPos)).value, "-") > 0 Then
                            r("qty") = Format(Replace(.cells(RowCnt, Val(qtyPos)).value, "-", ""), "")
                        Else
                            r("qty") = Format(.cells(RowCnt, Val(qtyPos)).value, "0.00")
                        End If

                    Else
                        r("qty") = Format(0, "0.00")
                    End If

                    ' Free quantity follows the same rule as quantity: the sign is dropped and the
                    ' value is otherwise formatted with two decimals.
                    If Val(freeQtyPos) <> 0 Then
                        If InStr(.cells(RowCnt, Val(freeQtyPos)).value, "-") > 0 Then
                            r("qtyFree") = Format(Replace(.cells(RowCnt, Val(freeQtyPos)).value, "-", ""), "")
                        Else
                            r("qtyFree") = Format(.cells(RowCnt, Val(freeQtyPos)).value, "0.00")
                        End If

                    Else
                        r("qtyFree") = Format(0, "0.00")
                    End If

                    If Val(mrpPos) <> 0 Then
                        ' The value is formatted first and then every "-" is stripped, so -120.5
                        ' gives "-120.50" and then "120.50". If that text is not numeric, the
                        ' column gets 0. Sale, purchase, trade and institution rates follow the
                        ' same pattern.
                        If IsNumeric(Format(.cells(RowCnt, Val(mrpPos)).value, "0.00").Replace("-", "")) Then
                            r("MRP") = Format(.cells(RowCnt, Val(mrpPos)).value, "0.00").Replace("-", "")
                        Else
                            r("MRP") = 0
                        End If
                    Else
                        r("MRP") = Format(0, "0.00")
                    End If

                    If Val(saleRatePos) <> 0 Then
                        If IsNumeric(Format(.cells(RowCnt, Val(saleRatePos)).value, "0.00").Replace("-", "")) Then
                            r("SaleRate") = Format(.cells(RowCnt, Val(saleRatePos)).value, "0.00").Replace("-", "")
                        Else
                            r("SaleRate") = 0
                        End If
                    Else
                        r("SaleRate") = Format(0, "0.00")
                    End If

                    If Val(purRatePos) <> 0 Then
                        If IsNumeric(Format(.cells(RowCnt, Val(purRatePos)).value, "0.00").Replace("-", "")) Then
                            r("purRate") = Format(.cells(RowCnt, Val(purRatePos)).value, "0.00").Replace("-", "")
                        Else
                            r("purRate") = 0
                        End If
                    Else
                        r("purRate") = Format(0, "0.00")
                    End If

                    If Val(tradepos) <> 0 Then
                        If IsNumeric(Format(.cells(RowCnt, Val(tradepos)).value, "0.00").Replace("-", "")) Then
                            r("tradeRate") = Format(.cells(RowCnt, Val(tradepos)).value, "0.00").Replace("-", "")
                        Else
                            r("tradeRate") = 0
                        End If
                    Else
                        r("tradeRate") = Format(0, "0.00")
                    End If
                    If Val(instPos) <> 0 Then
                        If IsNumeric(Format(.cells(RowCnt, Val(instPos)).value, "0.00").Replace("-", "")) Then
                            r("instRate") = Format(.cells(RowCnt, Val(instPos)).value, "0.00").Replace("-", "")
                        Else
                            r("instRate") = 0
                        End If
                    Else
                        r("instRate") = Format(0, "0.00")
                    End If
                    ' Every "-" is removed before the length cut, so "XL-2" is stored as "XL2".
                    ' Size is capped at 100 characters and colour at 50.
                    If Val(sizePos) <> 0 Then
                        r("Size") = Microsoft.VisualBasic.Left(Convert.ToString(.cells(RowCnt, Val(sizePos)).value).Trim.Replace("-", ""), 100)
                    Else
                        r("Size") = ""
                    End If

                    If Val(colorPos) <> 0 Then
                        r("Color") = Microsoft.VisualBasic.Left(Convert.ToString(.cells(RowCnt, Val(colorPos)).value).Trim.Replace("-", ""), 50)
                    Else
                        r("Color") = ""
                    End If

                    ' The HSN code is capped at 40 characters here, while the CSV and text readers
                    ' cap it at 20.
                    If Val(hsnPos) <> 0 Then
                        r("HSN_Code") = Microsoft.VisualBasic.Left(Convert.ToString(.cells(RowCnt, Val(hsnPos)).value).Replace("-", ""), 40)
                    Else
                        r("HSN_Code") = ""
                    End If

                    ' Unlike the rate columns, tax is formatted and stripped of "-" without an
                    ' IsNumeric test.
                    If Val(taxPos) <> 0 Then
                        r("PurTax") = Format(.cells(RowCnt, Val(taxPos)).value, "0.00").Replace("-", "")
                    Else
                        r("PurTax") = Format(0, "0.00")
                    End If

                    ' The S.Disc value passes the same format-strip-test path as the rates and
                    ' falls back to 0 when the result is not numeric.
                    If Val(sdisPos) <> 0 Then
                        If IsNumeric(Format(.cells(RowCnt, Val(sdisPos)).value, "0.00").Replace("-", "")) Then
                            r("S.Disc") = Format(.cells(RowCnt, Val(sdisPos)).value, "0.00").Replace("-", "")
                        Else
                            r("S.Disc") = 0
                        End If
                    Else
                        r("S.Disc") = Format(0, "0.00")
                    End If

                    ' Discount follows the quantity rule: a minus anywhere removes the sign,
                    ' otherwise the value is formatted with two decimals.
                    If Val(disPos) <> 0 Then
                        If InStr(.cells(RowCnt, Val(disPos)).value, "-") > 0 Then
                            r("Discount") = Format(Replace(.cells(RowCnt, Val(disPos)).value, "-", ""), "")
                        Else
                            r("Discount") = Format(.cells(RowCnt, Val(disPos)).value, "0.00")
                        End If
                    Else
                        r("Discount") = Format(0, "0.00")
                    End If

                    If Val(billdisPerPos) <> 0 Then
                        ' The cell is first tested with its minus removed, so "-7.5" passes as
                        ' numeric. The branch below then stores it as 7.5, while non-numeric text
                        ' stores 0.
                        If IsNumeric(Format(Replace(.cells(RowCnt, Val(billdisPerPos)).value, "-", ""), "")) Then
                            If InStr(.cells(RowCnt, Val(billdisPerPos)).value, "-") > 0 Then
                                r("DiscPer") = Format(Replace(.cells(RowCnt, Val(billdisPerPos)).value, "-", ""), "")
                            Else
                                r("DiscPer") = Format(.cells(RowCnt, Val(billdisPerPos)).value, "0.00")
                            End If
                        Else
                            r("DiscPer") = 0
                        End If
                    Else
                        r("DiscPer") = Format(0, "0.00")
                    End If

                    ' Every "-" is removed from the scheme text before it is cut to 15 characters.
                    If Val(schemePos) <> 0 Then
                        r("Scheme") = Microsoft.VisualBasic.Left(Convert.ToString(.cells(RowCnt, Val(schemePos)).value).Replace("-", "").ToString, 15).ToString
                    Else
                        r("Scheme") = ""
                    End If


                    If Val(expectPos) <> 0 Then

                        ' The helper receives the cell text and the expiry format code. Its result
                        ' is parsed by CDate and then stored as dd/MM/yyyy text. The CSV and text
                        ' readers store a Date value instead.
                        expiryDateString = dmBuildPurchaseExpiryDateString(.cells(RowCnt, Val(expectPos)).value.ToString, expDateFormat)
                        Dim ExpDate As Date = CDate(expiryDateString)
                        r("ExpDate") = Format(ExpDate, "dd/MM/yyyy")
                    Else
                        ' With no expiry column, the cell is set to DBNull explicitly. The CSV and
                        ' text readers leave ExpDate unassigned instead.
                        r("ExpDate") = DBNull.Value
                    End If

                    ' Val reads the stored text, so qty "10.00" and purRate "25.50" give a
                    ' TotalAmt of 255.
                    r("TotalAmt") = Val(r("qty")) * Val(r("purRate"))

                    PreviewTable.Rows.Add(r)
                Next
                ' The label shows the full row count, because the Excel reader adds no heading,
                ' separator or footer rows.
                FrmPurchaseImport.lblnoofrecords.Text = PreviewTable.Rows.Count
            End With
            ' Closing the workbook with False discards any changes instead of prompting to save.
            ' Quit then ends the Excel instance that was opened above.
            xlWorkBook.Close(False)
            xlApp.Quit()

        Else
            ' A CSV line is tagged by its first field: "H" or "#" is a header, "T" is an item, and
            ' "F" is a footer. Any other tag adds three empty rows.
            If csvfile = True Then
                tmp = ""
                Dim invdatevar As Date
                Dim invnovar As String
                invdatevar = Now.Date
                ' ReadLines streams the file one line at a time. lines counts every line read,
                ' including the blank lines that are skipped.
                For Each tmp In System.IO.File.ReadLines(flLocation)
                    lines = lines + 1
                    ' NUL characters are removed, so a line made only of them counts as blank and
                    ' is skipped by the next test.
                    tmp = tmp.Replace(vbNullChar, "")
                    If tmp.Trim = "" Then Continue For
                    ' Split does not honour quotes. A comma inside a quoted value therefore starts
                    ' a new field and shifts every later position by one.
                    Fields = Split(tmp, ",")


                    If Fields(0) = "H" Or Fields(0) = "#" Then
                        ' The loop runs once for each of its three steps, in order: a caption row,
                        ' the value row and a "----" separator row. That fixed block of three rows
                        ' is part of what the final record count subtracts.
                        For iCtr = 1 To 3
                            If iCtr = 1 Then
                                r = PreviewTable.NewRow
                                ' The caption row labels the reused item columns for the header
                                ' values. For example, the supplier name sits in group, the
                                ' invoice number in PurTax and the invoice date in Scheme.
                                r("pno") = "Heading"
                                r("pname") = "Supplier"
                                r("group") = "Address"
                                r("batchno") = "City"
                                r("Color") = "State"
                                r("HSN_Code") = "GSTIN"
                                r("PurTax") = "INV No"
                                r("Scheme") = "INV Date"
                                PreviewTable.Rows.Add(r)
                            End If
                            If iCtr = 2 Then
                                r = PreviewTable.NewRow
                                ' The first field is the tag itself, so pno holds "H" or "#" here.
                                If UCase(Fields(Val(0))) <> "" Then
                                    r("pno") = UCase(Fields(Val(0)))
                                Else
                                    r("pno") = "H"
                                End If
                                ' pname still holds the setting's pname text unless an item line
                                ' earlier in the file has already overwritten it with an item
                                ' name.
                                If pname <> "" Then
                                    r("pname") = pname.ToString.Trim
                                Else
                                    r("pname") = ""
                                End If

                                If Val(supname) <> 0 Then
                                    r("group") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supname - 1))), 60)
                                Else
                                    r("group") = ""
                                End If
                                If Val(supaddress) <> 0 Then
                                    r("batchno") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supaddress - 1))), 20)
                                Else
                                    r("batchno") = ""
                                End If
                                If Val(supcity) <> 0 Then
                                    r("Color") = Val(supcity)
                                Else
                                    r("Color") = ""
                                End If
                                If Val(supstate) <> 0 Then
                                    r("HSN_Code") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supstate - 1))), 40)
                                Else
                                    r("HSN_Code") = ""
                                End If
                                ' The invoice number is upper-cased and cut to 35 characters, and
                                ' it is stored in PurTax, as the caption row shows.
                                If Val(invno) <> 0 Then
                                    r("PurTax") = Microsoft.VisualBasic.Left(UCase(Fields(Val(invno - 1))), 35)
                                Else
                                    r("PurTax") = ""
                                End If
                                If Val(invdate) <> 0 Then
                                    Dim d As Date
                                    Dim trimStr As String
                                    ' All "-" and "/" separators are removed before the digits are
                                    ' regrouped, so an input of AA-BB-CCCC or AA/BB/CCCC becomes
                                    ' AABBCCCC.
                                    trimStr = Fields(Val(invdate - 1)).ToString.Replace("-", "").Replace("/", "")
                                    ' Code 0 splits the digits as AA/BB/CCCC and code 1 splits
                                    ' them as AAAA/BB/CC. Code 2 moves the last four digits to the
                                    ' front, so AABBCCCC becomes CCCC/AA/BB. Any other code passes
                                    ' the bare digits to CDate unchanged.
                                    If invDateFormat = 0 Then
                                        trimStr = Microsoft.VisualBasic.Mid(trimStr, 1, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 3, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 5, 4)
                                    ElseIf invDateFormat = 1 Then
                                        trimStr = Microsoft.VisualBasic.Mid(trimStr, 1, 4) + "/" & Microsoft.VisualBasic.Mid(trimStr, 5, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 7, 2)
                                    Else
                                        If invDateFormat = 2 Then
                                            trimStr = Microsoft.VisualBasic.Mid(trimStr, 5, 4) + "/" & Microsoft.VisualBasic.Mid(trimStr, 1, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 3, 2)
                                        End If

                                    End If
                                    ' CDate reads the rebuilt text according to the current
                                    ' culture's date order. So the pair order produced by codes 0
                                    ' and 2 must match that culture for the day and month to land
                                    ' correctly.
                                    d = CDate(trimStr)

                                    ' The invoice date is stored as dd/MM/yyyy text in the Scheme
                                    ' column, not as a Date value.
                                    r("Scheme") = Format(d, "dd/MM/yyyy")
                                Else
                                    r("Scheme") = ""
                                End If


                                PreviewTable.Rows.Add(r)
                            End If
                            If iCtr = 3 Then
                                r = PreviewTable.NewRow
                                r("pno") = "----"
                                r("pname") = "----"
                                r("group") = "----"
                                r("batchno") = "----"
                                r("Color") = "----"
                                r("HSN_Code") = "----"
                                r("PurTax") = "----"
                                r("Scheme") = "----"

                                PreviewTable.Rows.Add(r)
                            End If
                        Next
                        ' Skipping the rest of the body keeps the header line from also being read
                        ' as an item or a footer.
                        Continue For
                    End If


                    If Fields(0) <> "H" And Fields(0) <> "F" Then
                        ' Only "T" lines become items in a CSV file. Any other tag, such as "X",
                        ' adds three empty rows and goes on to the next line.
                        If Fields(0) = "T" Then
                            r = PreviewTable.NewRow


                            If Val(barcodePos) <> 0 Then
                                ' Positions are 1-based, so a barcodePos of "3" reads Fields(2).
                                ' Option Strict Off lets the text position take part in the
                                ' subtraction. With no barcode column, pno is 0.
                                r("pno") = Microsoft.VisualBasic.Left(Fields(Fix(Val(barcodePos - 1))), 40)
                            Else
                                r("pno") = 0
                            End If
                            Dim name As String
                            If Val(prdNamePos) <> 0 Then
                                ' Name columns are joined with "-" and upper-cased, but spaces are
                                ' kept and an empty name is not skipped, unlike in the Excel
                                ' reader. With no name column the name is a single space.
                                If expiryFields.Length = 1 Then
                                    name = UCase(Fields(Val(fld1 - 1)))

                                ElseIf expiryFields.Length = 2 Then
                                    name = UCase(Fields(Val(fld1 - 1)) & "-" & (Fields(Val(fld2 - 1))))
                                Else
                                    If expiryFields.Length >= 3 Then
                                        name = UCase(Fields(Val(fld1 - 1)) & "-" & (Fields(Val(fld2 - 1))) & "-" & (Fields(Val(fld3 - 1))))
                                    End If

                                End If
                            Else
                                name = " "
                            End If
                            ' The last item's name is left in pname, which a later H line then
                            ' shows as the supplier row's pname.
                            pname = name.Replace("'", "")
                            r("pname") = Microsoft.VisualBasic.Left(pname, 60)
                            If Val(groupPos) <> 0 Then
                                r("group") = Microsoft.VisualBasic.Left(UCase(Fields(Val(groupPos - 1))), 20)
                            Else
                                r("group") = ""
                            End If
                            If Val(batchPos) <> 0 Then
                                r("batchno") = Microsoft.VisualBasic.Left(Fields(Fix(Val(batchPos - 1))), 20)
                            Else
                                r("batchno") = ""
                            End If


                            ' A non-numeric quantity becomes 0. A numeric one is passed through
                            ' Val, and for a value with a minus the sign is removed first, so "-5"
                            ' is stored as the number 5.
                            If Val(qtyPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(qtyPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(qtyPos - 1))), "-") > 0 Then
                                        r("qty") = Val(Replace(Format(Fields(Fix(Val(qtyPos - 1))), "0.00"), "-", "", 1, -1))
                                    Else
                                        r("qty") = Val(Fields(Fix(Val(qtyPos - 1))))
                                    End If
                                Else
                                    r("qty") = 0
                                End If
                            Else
                                r("qty") = Format(0, "0.00")
                            End If
                            ' Free quantity keeps the field text with every "-" removed, instead
                            ' of converting it through Val.
                            If Val(freeQtyPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(freeQtyPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(freeQtyPos - 1))), "-") > 0 Then
                                        r("qtyFree") = Replace(Fields(Fix(Val(freeQtyPos - 1))), "-", "", 1, -1)
                                    Else
                                        r("qtyFree") = Fields(Fix(Val(freeQtyPos - 1)))
                                    End If
                                Else
                                    r("qtyFree") = 0
                                End If
                            Else
                                r("qtyFree") = Format(0, "0.00")
                            End If


                            If Val(mrpPos) <> 0 Then
                                ' Val always returns a number, so this IsNumeric test always
                                ' passes. Text such as "12.5X" is stored as 12.5, and "ABC" is
                                ' stored as 0.
                                If IsNumeric(Val(Fields(Fix(Val(mrpPos - 1))).Replace("-", ""))) Then
                                    r("MRP") = Val(Fields(Fix(Val(mrpPos - 1))).Replace("-", ""))
                                Else
                                    r("MRP") = 0
                                End If
                            Else

                                r("MRP") = Val(Format(0, "0.00"))
                            End If
                            If Val(saleRatePos) <> 0 Then
                                If IsNumeric(Val(Fields(Fix(Val(saleRatePos - 1))).Replace("-", ""))) Then
                                    r("SaleRate") = Val(Fields(Fix(Val(saleRatePos - 1))).Replace("-", ""))
                                Else
                                    r("SaleRate") = 0
                                End If
                            Else
                                r("SaleRate") = Format(0, "0.00")
                            End If
                            If Val(purRatePos) <> 0 Then
                                If IsNumeric(Val(Fields(Fix(Val(purRatePos - 1))).Replace("-", ""))) Then
                                    r("purRate") = Val(Fields(Fix(Val(purRatePos - 1))).Replace("-", ""))
                                Else
                                    r("purRate") = 0
                                End If
                            Else
                                r("purRate") = Format(0, "0.00")
                            End If

                            ' Trade and institution rates go through Val with "-" removed and no
                            ' numeric test, so non-numeric text becomes 0.
                            If Val(tradepos) <> 0 Then
                                r("tradeRate") = Val(Fields(Fix(Val(tradepos - 1))).Replace("-", ""))
                            Else
                                r("tradeRate") = Format(0, "0.00")
                            End If
                            If Val(instPos) <> 0 Then
                                r("instRate") = Val(Fields(Fix(Val(instPos - 1))).Replace("-", ""))
                            Else
                                r("instRate") = Format(0, "0.00")
                            End If
                            ' The text is cut to its length limit before "-" is removed, so a
                            ' value with hyphens can end up shorter than the cap.
                            If Val(sizePos) <> 0 Then
                                r("Size") = Microsoft.VisualBasic.Left(Fields(Fix(Val(sizePos - 1))), 100).Replace("-", "")
                            Else
                                r("Size") = ""
                            End If
                            If Val(colorPos) <> 0 Then
                                r("Color") = Microsoft.VisualBasic.Left(Fields(Fix(Val(colorPos - 1))), 50).Replace("-", "")
                            Else
                                r("Color") = ""
                            End If
                            If Val(hsnPos) <> 0 Then
                                ' The HSN code is capped at 20 characters in this reader, against
                                ' 40 in the Excel reader.
                                r("HSN_Code") = Microsoft.VisualBasic.Left(Fields(Fix(Val(hsnPos - 1))), 20).Replace("-", "")
                            Else
                                r("HSN_Code") = ""
                            End If
                            ' With no tax column, PurTax is blank here, while the Excel reader
                            ' stores "0.00".
                            If Val(taxPos) <> 0 Then
                                r("PurTax") = Fields(Fix(Val(taxPos - 1))).Replace("-", "")
                            Else
                                r("PurTax") = ""
                            End If

                            ' S.Disc keeps the field text without any "-" when that text is
                            ' numeric, and becomes 0 otherwise.
                            If Val(sdisPos) <> 0 Then

                                If IsNumeric(Fields(Fix(Val(sdisPos - 1))).Replace("-", "")) Then
                                    r("S.Disc") = Fields(Fix(Val(sdisPos - 1))).Replace("-", "")
                                Else
                                    r("S.Disc") = 0
                                End If
                            Else
                                r("S.Disc") = Format(0, "0.00")
                            End If

                            ' Discount and DiscPer follow the quantity rule: non-numeric text
                            ' gives 0, and a minus sign is removed before Val.
                            If Val(disPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(disPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(disPos - 1))), "-") > 0 Then
                                        r("Discount") = Val(Replace(Fields(Fix(Val(disPos - 1))), "-", "", 1, -1))
                                    Else
                                        r("Discount") = Val(Fields(Fix(Val(disPos - 1))))
                                    End If
                                Else
                                    r("Discount") = 0
                                End If
                            Else
                                r("Discount") = Format(0, "0.00")
                            End If
                            If Val(billdisPerPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(billdisPerPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(billdisPerPos - 1))), "-") > 0 Then
                                        r("DiscPer") = Val(Replace(Fields(Fix(Val(billdisPerPos - 1))), "-", "", 1, -1))
                                    Else
                                        r("DiscPer") = Val(Fields(Fix(Val(billdisPerPos - 1))))
                                    End If
                                Else
                                    r("DiscPer") = 0
                                End If
                            Else
                                r("DiscPer") = Format(0, "0.00")
                            End If

                            If Val(schemePos) <> 0 Then
                                r("Scheme") = Microsoft.VisualBasic.Left(Fields(Fix(Val(schemePos - 1))), 15).ToString.Replace("-", "")
                            Else
                                r("Scheme") = ""
                            End If
                            ' The expiry date is stored as a Date value. Without an expiry column
                            ' the cell is left at whatever the new row holds.
                            If Val(expectPos) <> 0 Then

                                expiryDateString = dmBuildPurchaseExpiryDateString(Fields(Fix(Val(expectPos - 1))), expDateFormat)
                                Dim expiryDate As Date = CDate(expiryDateString)
                                r("ExpDate") = expiryDate
                            End If
                            ' TotalAmt is quantity times purchase rate. For example, 4 times 12.5
                            ' gives 50.
                            r("TotalAmt") = Val(r("qty")) * Val(r("purRate"))

                            PreviewTable.Rows.Add(r)
                        Else
                            ' Three empty rows are added for any line whose tag is not H, #, T or
                            ' F.
                            r = PreviewTable.NewRow
                            PreviewTable.Rows.Add(r)
                            r = PreviewTable.NewRow
                            PreviewTable.Rows.Add(r)
                            r = PreviewTable.NewRow
                            PreviewTable.Rows.Add(r)
                            Continue For
                        End If
                    End If
                    ' A footer line fills one row, and it reuses item columns. The footer text
                    ' goes in pname, group stays blank, bill tax in batchno, bill
                    ' discount in qty, freight in MRP, cash discount in SaleRate, and excise in
                    ' purRate. Code that reads the preview must use this mapping for the row whose
                    ' pno is "F".
                    If Fields(0) = "F" Then
                        ' The loop runs its body exactly once. The row takes the footer mapping
                        ' described above, and pno holds the tag "F".
                        For iCtr = 1 To 1
                            If iCtr = 1 Then
                                r = PreviewTable.NewRow

                                If UCase(Fields(Val(0))) <> "" Then
                                    r("pno") = UCase(Fields(Val(0)))
                                Else
                                    r("pno") = "F"
                                End If
                                ' The footer text has every "-" removed before it is stored in
                                ' pname.
                                If Val(footerPos) <> 0 Then
                                    r("pname") = Fields(Fix(Val(footerPos - 1))).Replace("-", "")
                                Else
                                    r("pname") = ""
                                End If

                                ' group is blank in both branches of this test.
                                If Val(billInvnoPos) <> 0 Then
                                    r("group") = ""
                                Else
                                    r("group") = ""
                                End If

                                If Val(billtaxPos) <> 0 Then
                                    r("batchno") = Fields(Fix(Val(billtaxPos - 1))).Replace("-", "")
                                Else
                                    r("batchno") = ""
                                End If
                                If Val(billdisPos) <> 0 Then
                                    ' A bill discount that Val reads as 0 or as non-numeric
                                    ' becomes "0.00". Otherwise any minus is stripped, so "-150"
                                    ' is stored as "150".
                                    If Val(Fields(Fix(Val(billdisPos - 1)))) <> 0 Then
                                        If InStr(Fields(Fix(Val(billdisPos - 1))), "-") > 0 Then
                                            r("qty") = Replace(Fields(Fix(Val(billdisPos - 1))), "-", "", 1, -1)
                                        Else
                                            r("qty") = Fields(Fix(Val(billdisPos - 1)))
                                        End If

                                    Else
                                        r("qty") = Format(0, "0.00")
                                    End If
                                Else
                                    r("qty") = Format(0, "0.00")
                                End If
                                ' An empty freight field becomes "0.00". A non-empty one is stored
                                ' as text with every "-" removed. Cash discount and excise follow
                                ' the same rule.
                                If Val(billfreightPos) <> 0 Then
                                    If Fields(Fix(Val(billfreightPos - 1))) <> "" Then
                                        r("MRP") = Fields(Fix(Val(billfreightPos - 1))).Replace("-", "")
                                    Else

                                        r("MRP") = Format(0, "0.00")
                                    End If
                                Else

                                    r("MRP") = Format(0, "0.00")
                                End If
                                If Val(billcashDisPos) <> 0 Then
                                    If Fields(Fix(Val(billcashDisPos - 1))) <> "" Then
                                        r("SaleRate") = Fields(Fix(Val(billcashDisPos - 1))).Replace("-", "")
                                    Else
                                        r("SaleRate") = Format(0, "0.00")
                                    End If
                                Else
                                    r("SaleRate") = Format(0, "0.00")
                                End If
                                If Val(exciseDutyPos) <> 0 Then
                                    If Fields(Fix(Val(exciseDutyPos - 1))) <> "" Then
                                        r("purRate") = Fields(Fix(Val(exciseDutyPos - 1))).Replace("-", "")
                                    Else
                                        r("purRate") = Format(0, "0.00")
                                    End If

                                Else
                                    r("purRate") = Format(0, "0.00")
                                End If


                                PreviewTable.Rows.Add(r)
                            End If
                        Next
                    End If
                Next

                ' r is the last row added. When the file does not end with an F line, a blank row
                ' takes the footer's place, so the last item is not read as the footer. The count
                ' below also relies on that single trailing row.
                If r("pno") <> "F" Then
                    r = PreviewTable.NewRow
                    PreviewTable.Rows.Add(r)
                End If

                ' The 4 removed rows are the three rows from the H line plus the footer or blank
                ' trailing row. One H line, ten T lines and one F line give 14 rows, so the count
                ' shows 10. This holds only for a file with exactly one header block.
                FrmPurchaseImport.lblnoofrecords.Text = PreviewTable.Rows.Count - 4
            Else
                ' The text reader follows the CSV layout, but only "H" marks a header. Every line
                ' that is not H or F is read as an item, without a "T" test. Most values are kept
                ' as the raw field text, minus signs included.
                If txtFile = True Then
                    tmp = ""
                    Dim invdatevar As Date
                    Dim invnovar As String
                    invdatevar = Now.Date
                    For Each tmp In System.IO.File.ReadLines(flLocation)
                        lines = lines + 1
                        tmp = tmp.Replace(vbNullChar, "")
                        If tmp.Trim = "" Then Continue For
                        Fields = Split(tmp, ",")
                        If Fields(0) = "H" Then
                            For iCtr = 1 To 3
                                If iCtr = 1 Then
                                    r = PreviewTable.NewRow
                                    r("pno") = "Heading"
                                    r("pname") = "Supplier"
                                    r("group") = "Address"
                                    r("batchno") = "City"
                                    r("Color") = "State"
                                    r("HSN_Code") = "GSTIN"
                                    r("PurTax") = "INV No"
                                    r("Scheme") = "INV Date"
                                    PreviewTable.Rows.Add(r)
                                End If
                                If iCtr = 2 Then
                                    r = PreviewTable.NewRow
                                    If UCase(Fields(Val(0))) <> "" Then
                                        r("pno") = UCase(Fields(Val(0)))
                                    Else
                                        r("pno") = "H"
                                    End If
                                    ' Here pname is stored untrimmed, while the CSV reader trims
                                    ' it.
                                    If pname <> "" Then
                                        r("pname") = pname
                                    Else
                                        r("pname") = ""
                                    End If

                                    If Val(supname) <> 0 Then
                                        r("group") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supname - 1))), 60)
                                    Else
                                        r("group") = ""
                                    End If
                                    If Val(supaddress) <> 0 Then
                                        r("batchno") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supaddress - 1))), 20)
                                    Else
                                        r("batchno") = ""
                                    End If
                                    If Val(supcity) <> 0 Then
                                        r("Color") = Val(supcity)
                                    Else
                                        r("Color") = ""
                                    End If
                                    If Val(supstate) <> 0 Then
                                        r("HSN_Code") = Microsoft.VisualBasic.Left(UCase(Fields(Val(supstate - 1))), 40)
                                    Else
                                        r("HSN_Code") = ""
                                    End If
                                    If Val(invno) <> 0 Then
                                        r("PurTax") = Microsoft.VisualBasic.Left(UCase(Fields(Val(invno - 1))), 35)
                                    Else
                                        r("PurTax") = ""
                                    End If
                                    If Val(invdate) <> 0 Then
                                        Dim d As Date
                                        Dim trimStr As String
                                        trimStr = Fields(Val(invdate - 1)).ToString.Replace("-", "").Replace("/", "")
                                        If invDateFormat = 0 Then
                                            trimStr = Microsoft.VisualBasic.Mid(trimStr, 1, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 3, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 5, 4)
                                        ElseIf invDateFormat = 1 Then
                                            trimStr = Microsoft.VisualBasic.Mid(trimStr, 1, 4) + "/" & Microsoft.VisualBasic.Mid(trimStr, 5, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 7, 2)
                                        Else
                                            If invDateFormat = 2 Then
                                                trimStr = Microsoft.VisualBasic.Mid(trimStr, 5, 4) + "/" & Microsoft.VisualBasic.Mid(trimStr, 1, 2) + "/" & Microsoft.VisualBasic.Mid(trimStr, 3, 2)
                                            End If

                                        End If
                                        d = CDate(trimStr)
                                        r("Scheme") = Format(d, "dd/MM/yyyy")
                                    Else
                                        r("Scheme") = ""
                                    End If
                                    PreviewTable.Rows.Add(r)
                                End If
                                If iCtr = 3 Then
                                    r = PreviewTable.NewRow
                                    r("pno") = "----"
                                    r("pname") = "----"
                                    r("group") = "----"
                                    r("batchno") = "----"
                                    r("Color") = "----"
                                    r("HSN_Code") = "----"
                                    r("PurTax") = "----"
                                    r("Scheme") = "----"
                                    PreviewTable.Rows.Add(r)
                                End If
                            Next
                            Continue For
                        End If

                        ' Any tag other than H or F, or an untagged line, is read as an item row.
                        ' No empty rows are added for unknown tags.
                        If Fields(0) <> "H" And Fields(0) <> "F" Then
                            r = PreviewTable.NewRow
                            If Val(barcodePos) <> 0 Then
                                r("pno") = Microsoft.VisualBasic.Left(Fields(Fix(Val(barcodePos - 1))), 40)
                            Else
                                r("pno") = 0
                            End If
                            ' Names are built as in the CSV reader: upper-cased, joined with "-",
                            ' with spaces kept, and with a single space when there is no name
                            ' column.
                            Dim name1 As String
                            If Val(prdNamePos) <> 0 Then
                                If expiryFields.Length = 1 Then
                                    name1 = UCase(
                                             Fields(Val(fld1 - 1)))

                                Else
                                    If expiryFields.Length = 2 Then
                                        name1 = UCase(Fields(Val(fld1 - 1)) & "-" & (Fields(Val(fld2 - 1))))

                                    Else
                                        If expiryFields.Length >= 3 Then
                                            name1 = UCase(Fields(Val(fld1 - 1)) & "-" & (Fields(Val(fld2 - 1))) & "-" & (Fields(Val(fld3 - 1))))
                                        End If
                                    End If
                                End If
                            Else
                                name1 = " "
                            End If
                            pname = name1.Replace("'", "")
                            r("pname") = Microsoft.VisualBasic.Left(pname, 60)
                            If Val(groupPos) <> 0 Then
                                r("group") = Microsoft.VisualBasic.Left(UCase(Fields(Fix(Val(groupPos - 1)))), 20)
                            Else
                                ' With no group column, this reader stores a single space where
                                ' the others store an empty string.
                                r("group") = " "
                            End If

                            If Val(batchPos) <> 0 Then
                                r("batchno") = Microsoft.VisualBasic.Left(Fields(Fix(Val(batchPos - 1))), 20)
                            Else
                                r("batchno") = ""
                            End If
                            'quantity 
                            If Val(qtyPos) <> 0 Then
                                ' Quantity is stored as text. With a minus, it is formatted and
                                ' then stripped of the sign. Otherwise the field text is stored as
                                ' it is, and non-numeric text becomes 0.
                                If IsNumeric(Fields(Fix(Val(qtyPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(qtyPos - 1))), "-") > 0 Then
                                        r("qty") = Replace(Format(Fields(Fix(Val(qtyPos - 1))), "0.00"), "-", "", 1, -1)
                                    Else
                                        r("qty") = Fields(Fix(Val(qtyPos - 1)))
                                    End If

                                Else

                                    r("qty") = 0
                                End If
                            Else

                                r("qty") = Format(0, "0.00")
                            End If

                            If Val(freeQtyPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(freeQtyPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(freeQtyPos - 1))), "-") > 0 Then
                                        r("qtyFree") = Replace(Fields(Fix(Val(freeQtyPos - 1))), "-", "", 1, -1)
                                    Else
                                        r("qtyFree") = Fields(Fix(Val(freeQtyPos - 1)))
                                    End If

                                Else

                                    r("qtyFree") = 0
                                End If
                            Else

                                r("qtyFree") = Format(0, "0.00")
                            End If

                            ' Rates and the S.Disc value are stored as the raw field text when
                            ' numeric, so a negative such as "-120" keeps its sign in this reader.
                            If Val(mrpPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(mrpPos - 1)))) Then
                                    r("MRP") = Fields(Fix(Val(mrpPos - 1)))
                                Else

                                    r("MRP") = 0
                                End If
                            Else
                                r("MRP") = Format(0, "0.00")
                            End If

                            If Val(saleRatePos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(saleRatePos - 1)))) Then
                                    r("SaleRate") = Fields(Fix(Val(saleRatePos - 1)))
                                Else
                                    r("SaleRate") = 0
                                End If
                            Else
                                r("SaleRate") = Format(0, "0.00")
                            End If

                            If Val(purRatePos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(purRatePos - 1)))) Then
                                    r("purRate") = Fields(Fix(Val(purRatePos - 1)))
                                Else
                                    r("purRate") = 0
                                End If
                            Else
                                r("purRate") = Format(0, "0.00")
                            End If

                            If Val(tradepos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(tradepos - 1)))) Then
                                    r("tradeRate") = Fields(Fix(Val(tradepos - 1)))
                                Else
                                    r("tradeRate") = 0
                                End If
                            Else
                                r("tradeRate") = Format(0, "0.00")
                            End If

                            If Val(instPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(instPos - 1)))) Then
                                    r("instRate") = Fields(Fix(Val(instPos - 1)))
                                Else
                                    r("instRate") = 0
                                End If
                            Else
                                r("instRate") = Format(0, "0.00")
                            End If

                            ' Size, colour, HSN, tax and scheme keep any hyphens in this reader.
                            ' Only the length caps are applied.
                            If Val(sizePos) <> 0 Then
                                r("Size") = Microsoft.VisualBasic.Left(Fields(Fix(Val(sizePos - 1))), 100)
                            Else
                                r("Size") = ""
                            End If
                            If Val(colorPos) <> 0 Then
                                r("Color") = Microsoft.VisualBasic.Left(Fields(Fix(Val(colorPos - 1))), 50)
                            Else
                                r("Color") = ""
                            End If
                            If Val(hsnPos) <> 0 Then
                                r("HSN_Code") = Microsoft.VisualBasic.Left(Fields(Fix(Val(hsnPos - 1))), 20)
                            Else
                                r("HSN_Code") = ""
                            End If
                            If Val(taxPos) <> 0 Then
                                r("PurTax") = Fields(Fix(Val(taxPos - 1)))
                            Else
                                r("PurTax") = ""
                            End If
                            If Val(sdisPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(sdisPos - 1)))) Then
                                    r("S.Disc") = Fields(Fix(Val(sdisPos - 1)))
                                Else
                                    r("S.Disc") = 0
                                End If
                            Else
                                r("S.Disc") = Format(0, "0.00")
                            End If

                            If Val(disPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(disPos - 1)))) Then
                                    ' A discount with a minus loses its sign but stays as text.
                                    ' Non-numeric text becomes 0.
                                    If InStr(Fields(Fix(Val(disPos - 1))), "-") > 0 Then
                                        r("Discount") = Replace(Fields(Fix(Val(disPos - 1))), "-", "", 1, -1)
                                    Else
                                        r("Discount") = Fields(Fix(Val(disPos - 1)))
                                    End If
                                Else

                                    r("Discount") = 0
                                End If
                            Else
                                r("Discount") = Format(0, "0.00")
                            End If

                            If Val(billdisPerPos) <> 0 Then
                                If IsNumeric(Fields(Fix(Val(billdisPerPos - 1)))) Then
                                    If InStr(Fields(Fix(Val(billdisPerPos - 1))), "-") > 0 Then
                                        r("DiscPer") = Replace(Fields(Fix(Val(billdisPerPos - 1))), "-", "", 1, -1)
                                    Else
                                        r("DiscPer") = Fields(Fix(Val(billdisPerPos - 1)))
                                    End If
                                Else
                                    r("DiscPer") = 0
                                End If
                            Else
                                r("DiscPer") = Format(0, "0.00")
                            End If


                            If Val(schemePos) <> 0 Then
                                r("Scheme") = Microsoft.VisualBasic.Left(Fields(Fix(Val(schemePos - 1))), 15).ToString
                            Else
                                r("Scheme") = ""
                            End If

                            ' As in the CSV reader, the expiry date is stored as a Date and left
                            ' unset when there is no expiry column.
                            If Val(expectPos) <> 0 Then

                                expiryDateString = dmBuildPurchaseExpiryDateString(Fields(Fix(Val(expectPos - 1))), expDateFormat)
                                Dim expiryDate As Date = CDate(expiryDateString)
                                r("ExpDate") = expiryDate
                            End If
                            ' Val reads the stored text, so qty "10" and purRate "25.5" give 255.
                            ' A negative rate kept with its sign gives a negative total.
                            r("TotalAmt") = Val(r("qty")) * Val(r("purRate"))
                            PreviewTable.Rows.Add(r)
                        End If
                        ' The footer uses the same column mapping as in the CSV reader, except
                        ' that group is read from billInvnoPos when that position is not 0.
                        If Fields(0) = "F" Then
                            For iCtr = 1 To 1
                                If iCtr = 1 Then
                                    r = PreviewTable.NewRow

                                    If UCase(Fields(Val(0))) <> "" Then
                                        r("pno") = UCase(Fields(Val(0)))
                                    Else
                                        r("pno") = "F"
                                    End If
                                    If Val(footerPos) <> 0 Then
                                        r("pname") = Fields(Fix(Val(footerPos - 1)))
                                    Else
                                        r("pname") = ""
                                    End If
                                    If Val(billInvnoPos) <> 0 Then
                                        r("group") = UCase(Fields(Fix(Val(billInvnoPos - 1))))
                                    Else
                                        r("group") = ""
                                    End If
                                    If Val(billtaxPos) <> 0 Then
                                        r("batchno") = Fields(Fix(Val(billtaxPos - 1)))
                                    Else
                                        r("batchno") = ""
                                    End If
                                    If Val(billdisPos) <> 0 Then
                                        ' The bill discount here only checks for an empty field,
                                        ' so "0" is stored as "0" instead of "0.00". A minus is
                                        ' still stripped.
                                        If Fields(Fix(Val(billdisPos - 1))) <> "" Then
                                            If InStr(Fields(Fix(Val(billdisPos - 1))), "-") > 0 Then
                                                r("qty") = Replace(Fields(Fix(Val(billdisPos - 1))), "-", "", 1, -1)
                                            Else
                                                r("qty") = Fields(Fix(Val(billdisPos - 1)))
                                            End If

                                        Else
                                            r("qty") = Format(0, "0.00")
                                        End If
                                    Else
                                        r("qty") = Format(0, "0.00")
                                    End If
                                    ' Freight, cash discount and excise keep the raw field text,
                                    ' signs included, and fall back to "0.00" only when the field
                                    ' is empty.
                                    If Val(billfreightPos) <> 0 Then
                                        If Fields(Fix(Val(billfreightPos - 1))) <> "" Then
                                            r("MRP") = Fields(Fix(Val(billfreightPos - 1)))
                                        Else

                                            r("MRP") = Format(0, "0.00")
                                        End If
                                    Else

                                        r("MRP") = Format(0, "0.00")
                                    End If

                                    If Val(billcashDisPos) <> 0 Then
                                        If Fields(Fix(Val(billcashDisPos - 1))) <> "" Then
                                            r("SaleRate") = Fields(Fix(Val(billcashDisPos - 1)))
                                        Else
                                            r("SaleRate") = Format(0, "0.00")
                                        End If
                                    Else
                                        r("SaleRate") = Format(0, "0.00")
                                    End If
                                    If Val(exciseDutyPos) <> 0 Then
                                        If Fields(Fix(Val(exciseDutyPos - 1))) <> "" Then
                                            r("purRate") = Fields(Fix(Val(exciseDutyPos - 1)))
                                        Else
                                            r("purRate") = Format(0, "0.00")
                                        End If

                                    Else
                                        r("purRate") = Format(0, "0.00")
                                    End If
                                    PreviewTable.Rows.Add(r)
                                End If
                            Next
                        End If
                    Next
                    ' As in the CSV reader, a blank row stands in for a missing F line, so the
                    ' importer does not take the last item for the footer.
                    If r("pno") <> "F" Then
                        r = PreviewTable.NewRow
                        PreviewTable.Rows.Add(r)
                    End If
                    ' As in the CSV reader, 4 rows are subtracted: three from the single H block
                    ' and one trailing footer or blank row.
                    FrmPurchaseImport.lblnoofrecords.Text = PreviewTable.Rows.Count - 4
                End If

            End If


        End If

        ' Both branches return the same table. Exit Function stops control before it can fall into
        ' the error handler below.
        If allRecordsOk = True Then
            dmImporPurchaseFromPreview = PreviewTable
            Exit Function
        Else
            dmImporPurchaseFromPreview = PreviewTable
            Exit Function
        End If
' The handler is reached only through On Error. It never ends the function itself, so a run with
' errors still returns the partly filled table.
err:
        MessageBox.Show(Err.Description)
        ' Resume Next continues with the statement after the one that failed. Inside a loop, the
        ' current row is still completed and added, and later lines are still read.
        Resume Next
    End Function

#End Region

End Class
