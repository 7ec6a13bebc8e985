' Builds a preview DataTable of purchase lines from an Excel workbook, a CSV file or a
' comma-separated text file, using a column map stored as a named import setting. The setting
' chosen on FrmPurchaseImport is read from PurImportSetting, and its FIELDVALUE3 text is split
' into a header-row count and a list of column numbers. Those numbers tell each branch which
' source column feeds which table column. The Excel branch reads item rows only, while the CSV and
' text branches also turn H lines into caption, value and separator rows and F lines into footer
' rows. Each branch writes a row count to the form's record label, and the table is returned even
' after a read error was shown in a message box.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO
Imports PMS_IE.common

Partial Public Class clsImportPurJasper
    ''' <summary>
    ''' Only the first true flag among excelFile, csvfile and txtFile, checked in that order, picks
    ''' a reader. With none set, no rows are added here and the label is not updated. Column numbers
    ''' in the setting are 1-based: Excel cells take them as they are, and the text branches
    ''' subtract one to index the split fields.
    ''' </summary>
    Public Function dmImporPurchaseFromPreview_G13042019(ByVal flLocation As String, ByVal compcode As Long, Optional ByVal csvfile As Boolean = False, Optional ByVal excelFile As Boolean = False, Optional ByVal txtFile As Boolean = False) As DataTable
        Dim incvouhid As Boolean = False
        Dim dtimport As New DataTable
        Dim fields() As String
        Dim contents As String = String.Empty
        Dim rowcount1 As Double = 0
        Dim rowcount As Double = 0
        Dim cnt As Integer = 0
        Dim dr As DataRow
        Dim plc As Double = 0
        Dim psc As Double = 0
        Dim pc As Double = 0
        Dim tipdt As DateTime
        Dim thidt As DateTime
        Dim pexpdate As String
        Dim arrHsnCode As New ArrayList
        Dim strnewbatch As String = ""
        Dim bytes As Integer
        Dim strbatchchk As String = ""
        Dim totqty As Double = 0
        Dim totamt As Double = 0
        Dim ecmd As New Data.OleDb.OleDbCommand
        Dim arrBatch As New ArrayList
        Dim strfllegthchk As String = ""

        ''Get the setting of import done--start
        Dim tmpcnm As OleDbConnection = New OleDbConnection
        Dim qrystring As String
        Dim tmptab2 As DataTable = New DataTable
        tmpcnm = dmGetPmsUrConnection(False)
        ' The setting name comes straight from the form's combo box text. Doubling single quotes
        ' keeps a name containing an apostrophe from ending the SQL literal early.
        qrystring = "select * from PurImportSetting where sname='" & FrmPurchaseImport.ComboSetting.Text.Replace("'", "''") & "'"
        ' Only the first matching row is used below.
        tmptab2 = as_TableDataListInDataTable(qrystring, tmpcnm)

        Dim tmphsp As String
        Dim tmppsn As String
        Dim rowsetstr As String
        Dim pno As String
        Dim pname As String
        Dim group As String
        Dim batch As String
        Dim qty As String
        Dim mrp As String
        Dim srate As String
        Dim purate As String
        Dim r_size As String
        Dim r_color As String
        Dim hsncode As String
        Dim rpurTax As String
        Dim rsdisc As String
        Dim discamt As String
        Dim scheme As String
        Dim pnameh As String
        Dim grouph As String
        Dim batchh As String
        Dim colorh As String
        Dim hsncodeh As String
        Dim remarkh As String
        Dim pnamef As String
        Dim groupf As String
        Dim batchf As String
        Dim qtyf As String
        Dim mrpf As String
        Dim sratef As String
        Dim purateF As String
        Dim discper As String
        Dim purtaxh As String
        Dim qtyFree As String
        Dim expdate As String
        Dim expdatefmt As Integer = 0
        Dim tifdate As String
        Dim thidate As String
        Dim invdatecol As String
        Dim invdatefmt As Integer = 0
        Dim rowsno As String
        Dim prowsno As String
        Dim erowsno As String
        Dim ckrows As String()

        ' In VB a Nothing string compares equal to "". Any mapping left unset because FIELDVALUE3
        ' has fewer parts is therefore treated as unmapped by the later <> "" checks, and that
        ' field gets its default value.
        If tmptab2.Rows.Count > 0 Then
            Dim strxlsSet As String
            ' FIELDVALUE3 holds the whole layout string for the chosen setting.
            strxlsSet = tmptab2.Rows(0).Item("FIELDVALUE3").ToString
            Dim fullsplit As String()
            ' All spaces are removed before splitting, so the layout reads
            ' prefix/headerRows/columnMap. For example, "A / 2 / 1:3:..." gives tmphsp "A", tmppsn
            ' "2" and rowsetstr "1:3:...". Parts after the third are ignored.
            fullsplit = Split(strxlsSet.Trim.Replace(" ", ""), "/")
            For fulli As Integer = 0 To fullsplit.Length - 1
                If fulli = 0 Then
                    tmphsp = fullsplit(fulli)
                ElseIf fulli = 1 Then
                    tmppsn = fullsplit(fulli)
                ElseIf fulli = 2 Then
                    rowsetstr = fullsplit(fulli)
                End If
            Next
            Dim rowsplit As String()
            ' The column map is positional, with one slot per field from slot 0 to slot 36. Slots
            ' 15 to 20, 29, 35 and 36 configure H lines, slots 21 to 27 configure F lines, and the
            ' rest configure item rows. An empty slot between colons, as in "1::4", leaves that
            ' field unmapped.
            rowsplit = Split(rowsetstr.Trim.Replace(" ", ""), ":")
            For rowi As Integer = 0 To rowsplit.Length - 1
                If rowi = 0 Then
                    pno = rowsplit(rowi)
                ElseIf rowi = 1 Then
                    pname = rowsplit(rowi)
                ElseIf rowi = 2 Then
                    group = rowsplit(rowi)
                ElseIf rowi = 3 Then
                    batch = rowsplit(rowi)
                ElseIf rowi = 4 Then
                    qty = rowsplit(rowi)
                ElseIf rowi = 5 Then
                    mrp = rowsplit(rowi)
                ElseIf rowi = 6 Then
                    srate = rowsplit(rowi)
                ElseIf rowi = 7 Then
                    purate = rowsplit(rowi)
                ElseIf rowi = 8 Then
                    r_size = rowsplit(rowi)
                ElseIf rowi = 9 Then
                    r_color = rowsplit(rowi)
                ElseIf rowi = 10 Then
                    hsncode = rowsplit(rowi)
                ElseIf rowi = 11 Then
                    rpurTax = rowsplit(rowi)
                ElseIf rowi = 12 Then
                    rsdisc = rowsplit(rowi)
                ElseIf rowi = 13 Then
                    discamt = rowsplit(rowi)
                ElseIf rowi = 14 Then
                    scheme = rowsplit(rowi)
                ElseIf rowi = 15 Then
                    pnameh = rowsplit(rowi)
                ElseIf rowi = 16 Then
                    grouph = rowsplit(rowi)
                ElseIf rowi = 17 Then
                    batchh = rowsplit(rowi)
                ElseIf rowi = 18 Then
                    colorh = rowsplit(rowi)
                ElseIf rowi = 19 Then
                    hsncodeh = rowsplit(rowi)
                ElseIf rowi = 20 Then
                    remarkh = rowsplit(rowi)
                ElseIf rowi = 21 Then
                    pnamef = rowsplit(rowi)
                ElseIf rowi = 22 Then
                    groupf = rowsplit(rowi)
                ElseIf rowi = 23 Then
                    batchf = rowsplit(rowi)
                ElseIf rowi = 24 Then
                    qtyf = rowsplit(rowi)
                ElseIf rowi = 25 Then
                    mrpf = rowsplit(rowi)
                ElseIf rowi = 26 Then
                    sratef = rowsplit(rowi)
                ElseIf rowi = 27 Then
                    purateF = rowsplit(rowi)
                ElseIf rowi = 28 Then
                    discper = rowsplit(rowi)
                ElseIf rowi = 29 Then
                    purtaxh = rowsplit(rowi)
                ElseIf rowi = 30 Then
                    qtyFree = rowsplit(rowi)
                ElseIf rowi = 31 Then
                    expdate = rowsplit(rowi)
                ElseIf rowi = 32 Then
                    ' The two format slots are Integers, so their text is converted implicitly. A
                    ' non-numeric value there throws before any file is opened, outside every Try
                    ' in this method.
                    expdatefmt = rowsplit(rowi)
                ElseIf rowi = 33 Then
                    ' tifdate and thidate hold the columns that later fill the tradeRate and
                    ' instRate values.
                    tifdate = rowsplit(rowi)
                ElseIf rowi = 34 Then
                    thidate = rowsplit(rowi)
                ElseIf rowi = 35 Then
                    invdatecol = rowsplit(rowi)
                ElseIf rowi = 36 Then
                    invdatefmt = rowsplit(rowi)
                End If
            Next
        End If

        ' The name slot can list up to three comma-separated columns whose values are joined with
        ' "-". For example, "2,5" sets rowsno "2" and prowsno "5". ckrows.Length, not the slot
        ' values, later decides how many parts are joined.
        ckrows = Split(pname.Trim.Replace(" ", ""), ",")
        For ckim As Integer = 0 To ckrows.Length - 1
            If ckim = 0 Then
                rowsno = ckrows(ckim)
            ElseIf ckim = 1 Then
                prowsno = ckrows(ckim)
            ElseIf ckim = 2 Then
                erowsno = ckrows(ckim)
            End If
        Next
        'Get the setting of import done--end

        dtimport = RjPrepareDatatableFromFile()
        tipdt = Now.Date

        ' This branch drives Excel through automation, reads the first sheet row by row and adds
        ' one table row per item line. It produces no header or footer rows.
        If excelFile = True Then
            ' Declared outside the Try so the Finally block can close whatever was opened.
            Dim excelPro As Excel.Application = Nothing
            Dim xlShip As Object = Nothing
            Try
                excelPro = New Excel.Application()
                Dim rngContents As Object
                xlShip = excelPro.Workbooks.Open(flLocation)
                rngContents = xlShip.Sheets(1)

                ' Cells are addressed through UsedRange, so row and column numbers count from the
                ' used area's top-left cell. They match sheet numbering only when the data starts
                ' at A1.
                Dim rngpo As Object = rngContents.UsedRange
                Dim i As Long
                ' The header rows named in the setting are skipped. For example, tmppsn "2" starts
                ' reading at row 3, and an empty value starts at row 1 because Val("") is 0.
                Dim startrow As Integer = Val(tmppsn) + 1
                Dim strgroup As String
                Dim crv As String

                ' The loop runs to the last used row, so rows that Excel counts as used but that
                ' hold no data are visited and must be caught by the name check below.
                For i = startrow To rngpo.rows.count
                    ' A fresh row is made per sheet row; a row skipped by Continue For is simply
                    ' never added.
                    dr = dtimport.NewRow

                    If pno <> "" Then
                        ' Item codes are upper-cased, trimmed and cut to 40 characters.
                        dr("pno") = Left(UCase(CType(rngpo.cells(i, Val(pno)), Excel.Range).Value).ToString.Trim, 40)
                    Else
                        dr("pno") = ""
                    End If

                    If pname <> "" Then

                        If ckrows.Length = 1 Then
                            ' With one name column the cell is trimmed, but inner spaces are kept.
                            crv = Trim(CType(rngpo.cells(i, Val(rowsno)), Excel.Range).Value).ToString.Trim
                        ElseIf ckrows.Length = 2 Then
                            ' Two or three name columns are joined with "-" and all spaces are
                            ' removed. For example, "Blue Shirt" and "XL" give "BlueShirt-XL".
                            crv = Trim(CType(rngpo.cells(i, Val(rowsno)), Excel.Range).Value & "-" & CType(rngpo.cells(i, Val(prowsno)), Excel.Range).Value).Replace(" ", "").ToString.Trim
                        Else
                            crv = Trim(CType(rngpo.cells(i, Val(rowsno)), Excel.Range).Value & "-" & CType(rngpo.cells(i, Val(prowsno)), Excel.Range).Value & "-" & CType(rngpo.cells(i, Val(erowsno)), Excel.Range).Value).Replace(" ", "").ToString.Trim
                        End If

                        ' Apostrophes are stripped from the name before it is cut to 60
                        ' characters.
                        crv = crv.Replace("'", "")
                        dr("pname") = Left(crv, 60)
                        ' Rows whose joined name is empty or only separators are skipped: two
                        ' empty cells join to "-" and three join to "--". This is the only check
                        ' that drops an Excel row without ending the read.
                        If (dr("pname") = "" Or dr("pname") = "-" Or dr("pname") = "--") Then
                            Continue For
                        End If

                    Else
                        dr("pname") = ""
                    End If

                    If group <> "" Then
                        ' Group text is upper-cased and cut to 20 characters.
                        strgroup = UCase(CType(rngpo.cells(i, Val(group)), Excel.Range).Value).ToString.Trim
                        dr("group") = Left(strgroup, 20)
                    Else
                        dr("group") = ""
                    End If

                    If batch <> "" Then
                        dr("batchno") = Left(UCase(CType(rngpo.cells(i, Val(batch)), Excel.Range).Value).ToString.Trim, 20)
                    Else
                        dr("batchno") = ""
                    End If

                    If qty <> "" Then
                        ' The quantity is formatted to two decimals and any minus sign is removed.
                        ' A cell holding -3 therefore becomes "3.00".
                        If InStr(CType(rngpo.cells(i, Val(qty)), Excel.Range).Value, "-") > 0 Then
                            dr("qty") = Replace(Format(CType(rngpo.cells(i, Val(qty)), Excel.Range).Value, "0.00"), "-", "")
                        Else
                            dr("qty") = Format(CType(rngpo.cells(i, Val(qty)), Excel.Range).Value, "0.00")
                        End If
                    Else
                        dr("qty") = Format(0, "0.00")
                    End If

                    ' Free quantity follows the same rule as qty.
                    If qtyFree <> "" Then
                        If InStr(CType(rngpo.cells(i, Val(qtyFree)), Excel.Range).Value, "-") > 0 Then
                            dr("qtyFree") = Replace(Format(CType(rngpo.cells(i, Val(qtyFree)), Excel.Range).Value, "0.00"), "-", "")
                        Else
                            dr("qtyFree") = Format(CType(rngpo.cells(i, Val(qtyFree)), Excel.Range).Value, "0.00")
                        End If
                    Else
                        dr("qtyFree") = Format(0, "0.00")
                    End If

                    If mrp <> "" Then
                        ' Rates are formatted with two decimals and stripped of "-", which stores
                        ' the absolute value as text; for example, -12.5 becomes "12.50". The same
                        ' applies to the sale, purchase, trade, inst, tax and S.Disc values below.
                        dr("MRP") = Format(CType(rngpo.cells(i, Val(mrp)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("MRP") = Format(0, "0.00")
                    End If

                    If srate <> "" Then
                        dr("SaleRate") = Format(CType(rngpo.cells(i, Val(srate)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("SaleRate") = Format(0, "0.00")
                    End If

                    If purate <> "" Then
                        dr("purRate") = Format(CType(rngpo.cells(i, Val(purate)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("purRate") = Format(0, "0.00")
                    End If

                    If tifdate <> "" Then
                        ' The column mapped by tifdate feeds tradeRate, and the column mapped by
                        ' thidate feeds instRate below.
                        dr("tradeRate") = Format(CType(rngpo.cells(i, Val(tifdate)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("tradeRate") = Format(0, "0.00")
                    End If

                    If thidate <> "" Then
                        dr("instRate") = Format(CType(rngpo.cells(i, Val(thidate)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("instRate") = Format(0, "0.00")
                    End If

                    If r_size <> "" Then
                        ' Size and colour are converted with Convert.ToString, trimmed, cut to 100
                        ' and 50 characters, and have every "-" removed, not just a leading sign.
                        dr("Size") = Left(Convert.ToString(CType(rngpo.cells(i, Val(r_size)), Excel.Range).Value).Trim.Replace("-", ""), 100)
                    Else
                        dr("Size") = ""
                    End If

                    If r_color <> "" Then
                        dr("Color") = Left(Convert.ToString(CType(rngpo.cells(i, Val(r_color)), Excel.Range).Value).Trim.Replace("-", ""), 50)
                    Else
                        dr("Color") = ""
                    End If

                    If hsncode <> "" Then
                        ' In this branch HSN codes lose their hyphens and are cut to 40
                        ' characters, while the CSV branch cuts them to 20.
                        dr("HSN_Code") = Left(Convert.ToString(CType(rngpo.cells(i, Val(hsncode)), Excel.Range).Value).Replace("-", ""), 40)
                    Else
                        dr("HSN_Code") = ""
                    End If

                    If rpurTax <> "" Then
                        dr("PurTax") = Format(CType(rngpo.cells(i, Val(rpurTax)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("PurTax") = Format(0, "0.00")
                    End If

                    If rsdisc <> "" Then
                        dr("S.Disc") = Format(CType(rngpo.cells(i, Val(rsdisc)), Excel.Range).Value, "0.00").Replace("-", "")
                    Else
                        dr("S.Disc") = Format(0, "0.00")
                    End If

                    ' Discount amount and discount percent follow the qty rule: two-decimal text
                    ' with the sign removed.
                    If discamt <> "" Then
                        If InStr(CType(rngpo.cells(i, Val(discamt)), Excel.Range).Value, "-") > 0 Then
                            dr("Discount") = Replace(Format(CType(rngpo.cells(i, Val(discamt)), Excel.Range).Value, "0.00"), "-", "")
                        Else
                            dr("Discount") = Format(CType(rngpo.cells(i, Val(discamt)), Excel.Range).Value, "0.00")
                        End If
                    Else
                        dr("Discount") = Format(0, "0.00")
                    End If
                    If discper <> "" Then
                        If InStr(CType(rngpo.cells(i, Val(discper)), Excel.Range).Value, "-") > 0 Then
                            dr("DiscPer") = Replace(Format(CType(rngpo.cells(i, Val(discper)), Excel.Range).Value, "0.00"), "-", "")
                        Else
                            dr("DiscPer") = Format(CType(rngpo.cells(i, Val(discper)), Excel.Range).Value, "0.00")
                        End If
                    Else
                        dr("DiscPer") = Format(0, "0.00")
                    End If

                    If scheme <> "" Then
                        ' Scheme text has its hyphens removed and is then cut to 15 characters.
                        dr("Scheme") = Left(Convert.ToString(CType(rngpo.cells(i, Val(scheme)), Excel.Range).Value).Replace("-", ""), 15).ToString()
                    Else
                        dr("Scheme") = ""
                    End If

                    If expdate <> "" Then
                        ' dmBuildPurchaseExpiryDateString turns the raw cell text into a date
                        ' string using the format code from slot 32. The assignment to a Date then
                        ' parses that string with the current culture, and the result is stored as
                        ' dd/MM/yyyy text. A parse failure, or an empty cell whose Value is
                        ' Nothing, ends the whole Excel read through the outer Catch.
                        pexpdate = dmBuildPurchaseExpiryDateString(CType(rngpo.cells(i, Val(expdate)), Excel.Range).Value.ToString, expdatefmt)
                        Dim expd As Date = pexpdate
                        dr("ExpDate") = Format(expd, "dd/MM/yyyy")
                    Else
                        ' Without an expiry column the field is set to DBNull rather than left at
                        ' its default.
                        dr("ExpDate") = System.DBNull.Value
                    End If
                    ' TotalAmt uses Val on the stored text. For example, qty "12.00" and purRate
                    ' "45.50" give 546.
                    dr("TotalAmt") = Val(dr("qty")) * Val(dr("purRate"))

                    dtimport.Rows.Add(dr)
                Next

            Catch ex As Exception
                ' Errors are only shown to the user, and rows added before the failure stay in the
                ' returned table.
                MessageBox.Show(ex.Message)
            Finally
                ' This runs even after an error, so the workbook is closed without saving and the
                ' Excel instance created above is quit.
                If xlShip IsNot Nothing Then xlShip.Close(False)
                If excelPro IsNot Nothing Then excelPro.Quit()
            End Try
            ' The label counts every added row, since this branch adds no header or footer rows.
            FrmPurchaseImport.lblnoofrecords.Text = dtimport.Rows.Count
        ElseIf csvfile = True Then
            ' CSV lines are sorted by their first field. H or # lines become a three-row header
            ' block, F lines become a footer row, and every other non-blank line becomes an item
            ' row. Setting columns are 1-based, hence the - 1 on each field index.
            Try
                Dim plocation As String = ""
                Dim pexdate As Date
                Dim pcurdate As Date = Now.Date
                Dim ckr As String

                ' File.ReadLines streams the file one line at a time, so the file stays open until
                ' the loop ends or an exception leaves it.
                For Each line As String In File.ReadLines(flLocation)
                    ' Counts every line read, including blank ones.
                    rowcount += 1

                    ' Embedded null characters are removed before the blank check, so a line made
                    ' only of them is skipped.
                    line = line.Replace(vbNullChar, "")

                    If line.Trim = "" Then Continue For

                    ' Fields are cut at every comma, and quotes get no special treatment. A quoted
                    ' value containing a comma therefore takes two field positions and moves every
                    ' later column.
                    fields = Split(line, ",")
                    ' A first field of H or # marks a header line. Each such line adds three rows,
                    ' so several header lines repeat the caption and separator rows.
                    If fields(0) = "H" Or fields(0) = "#" Then
                        For hradd As Integer = 1 To 3
                            If hradd = 1 Then
                                ' This caption row reuses the item columns as display slots for
                                ' header data; for example, group shows Address and Scheme shows
                                ' INV Date.
                                dr = dtimport.NewRow
                                dr("pno") = "Heading"
                                dr("pname") = "Supplier"
                                dr("group") = "Address"
                                dr("batchno") = "City"
                                dr("Color") = "State"
                                dr("HSN_Code") = "GSTIN"
                                dr("PurTax") = "INV No"
                                dr("Scheme") = "INV Date"
                                dtimport.Rows.Add(dr)
                            End If
                            If hradd = 2 Then
                                dr = dtimport.NewRow
                                ' The first field, H or #, is copied upper-cased into pno.
                                If (UCase(fields(Val(0))) <> "") Then
                                    dr("pno") = UCase(fields(Val(0)))
                                Else
                                    dr("pno") = "H"
                                End If

                                If pnameh <> "" Then
                                    ' For headers, the name slot writes the configured number
                                    ' itself through Val instead of reading the line. For example,
                                    ' pnameh "2" stores "2".
                                    dr("pname") = Val(pnameh).ToString.Trim
                                Else
                                    dr("pname") = ""
                                End If

                                If grouph <> "" Then
                                    ' grouph is a string, so grouph - 1 converts it to a number
                                    ' before indexing; for example, "3" reads fields(2). A column
                                    ' past the end of the line raises IndexOutOfRangeException,
                                    ' which the outer Catch reports and which stops the read.
                                    dr("group") = Left(UCase(fields(Val(grouph - 1))), 60)
                                Else
                                    dr("group") = ""
                                End If

                                If batchh <> "" Then
                                    dr("batchno") = Left(UCase(fields(Val(batchh - 1))), 20)
                                Else
                                    dr("batchno") = ""
                                End If

                                If colorh <> "" Then
                                    ' Like the name, the colour slot stores Val of the configured
                                    ' number rather than a field value.
                                    dr("Color") = Val(colorh)
                                Else
                                    dr("Color") = ""
                                End If

                                If hsncodeh <> "" Then
                                    dr("HSN_Code") = Left(UCase(fields(Val(hsncodeh - 1))), 40)
                                Else
                                    dr("HSN_Code") = ""
                                End If

                                If purtaxh <> "" Then
                                    dr("PurTax") = Left(UCase(fields(Val(purtaxh - 1))), 35)
                                Else
                                    dr("PurTax") = ""
                                End If
                                If invdatecol <> "" Then
                                    ' Dashes and slashes are removed first, so "15-03-2019" and
                                    ' "15/03/2019" both become "15032019" before the date is
                                    ' rebuilt.
                                    Dim plocpd As String = fields(Val(invdatecol - 1)).Replace("-", "").Replace("/", "")

                                    ' Format 0 splits "15032019" as "15/03/2019", format 1 splits
                                    ' "20190315" as "2019/03/15", and format 2 moves the last four
                                    ' digits first, so "03152019" becomes "2019/03/15". Any other
                                    ' code leaves the digits unseparated.
                                    If invdatefmt = 0 Then
                                        plocpd = Mid(plocpd, 1, 2) & "/" & Mid(plocpd, 3, 2) & "/" & Mid(plocpd, 5, 4)
                                    ElseIf invdatefmt = 1 Then
                                        plocpd = Mid(plocpd, 1, 4) & "/" & Mid(plocpd, 5, 2) & "/" & Mid(plocpd, 7, 2)
                                    ElseIf invdatefmt = 2 Then
                                        plocpd = Mid(plocpd, 5, 4) & "/" & Mid(plocpd, 1, 2) & "/" & Mid(plocpd, 3, 2)
                                    End If
                                    ' The rebuilt text is parsed with the current culture, so the
                                    ' meaning of the first two parts in format 0 depends on the
                                    ' machine's settings. Text that cannot be parsed throws into
                                    ' the outer Catch.
                                    Dim expd As Date = plocpd

                                    ' The invoice date is kept as dd/MM/yyyy text in the Scheme
                                    ' column, under the INV Date caption.
                                    dr("Scheme") = Format(expd, "dd/MM/yyyy")
                                Else
                                    dr("Scheme") = ""
                                End If

                                dtimport.Rows.Add(dr)
                            End If
                            If hradd = 3 Then
                                ' This separator row closes the header block. The -4 in the record
                                ' count below assumes these three rows plus one footer row.
                                dr = dtimport.NewRow
                                dr("pno") = "----"
                                dr("pname") = "----"
                                dr("group") = "----"
                                dr("batchno") = "----"
                                dr("Color") = "----"
                                dr("HSN_Code") = "----"
                                dr("PurTax") = "----"
                                dr("Scheme") = "----"
                                dtimport.Rows.Add(dr)
                            End If

                        Next

                    Else
                        ' Only F lines fail this test here, since H and # lines were already taken
                        ' by the header branch.
                        If fields(0) <> "H" And fields(0) <> "F" Then

                            dr = dtimport.NewRow

                            If pno <> "" Then
                                ' Unlike in the Excel branch, the item code is not upper-cased or
                                ' trimmed; it is only cut to 40 characters.
                                dr("pno") = Left(fields(Val(pno - 1)), 40)
                            Else
                                ' An unmapped item code is stored as 0 instead of an empty string.
                                dr("pno") = 0
                            End If

                            If pname <> "" Then
                                ' Name parts are upper-cased and joined with "-". Unlike in the
                                ' Excel branch, spaces are kept and empty names are not skipped.
                                If ckrows.Length = 1 Then
                                    ckr = UCase(fields(Val(rowsno - 1)))
                                ElseIf ckrows.Length = 2 Then
                                    ckr = UCase(fields(Val(rowsno - 1)) & "-" & fields(Val(prowsno - 1)))
                                ElseIf ckrows.Length >= 3 Then
                                    ckr = UCase(fields(Val(rowsno - 1)) & "-" & fields(Val(prowsno - 1)) & "-" & fields(Val(erowsno - 1)))
                                End If
                            Else
                                ' With no name mapping a single space is stored, which keeps ckr
                                ' from being Nothing for the Replace below.
                                ckr = " "
                            End If
                            ckr = ckr.Replace("'", "")
                            dr("pname") = Left(ckr, 60)

                            If group <> "" Then
                                dr("group") = Left(UCase(fields(Val(group - 1))), 20)
                            Else
                                dr("group") = ""
                            End If

                            If batch <> "" Then
                                dr("batchno") = Left(fields(Val(batch - 1)), 20)
                            Else
                                dr("batchno") = ""
                            End If

                            If qty <> "" Then
                                ' A quantity containing "-" has the hyphen removed before Val
                                ' converts it to a number. Val reads only the leading number, so
                                ' "5 pcs" gives 5.
                                If InStr(fields(Val(qty - 1)), "-") > 0 Then
                                    dr("qty") = Val(Replace(Format(fields(Val(qty - 1)), "0.00"), "-", "", vbTextCompare))
                                Else
                                    dr("qty") = Val(fields(Val(qty - 1)))
                                End If

                            Else
                                dr("qty") = Format(0, "0.00")
                            End If
                            If qtyFree <> "" Then
                                If InStr(fields(Val(qtyFree - 1)), "-") > 0 Then
                                    ' Free quantity keeps the raw text, only without hyphens, so
                                    ' it is not normalised to two decimals.
                                    dr("qtyFree") = Replace(fields(Val(qtyFree - 1)), "-", "", vbTextCompare)
                                Else
                                    dr("qtyFree") = fields(Val(qtyFree - 1))
                                End If

                            Else
                                dr("qtyFree") = Format(0, "0.00")
                            End If

                            If mrp <> "" Then
                                ' MRP and the rates below are converted with Val after hyphens are
                                ' removed. For example, "-120.50" becomes 120.5.
                                dr("MRP") = Val(fields(Val(mrp - 1)).Replace("-", ""))
                            Else
                                dr("MRP") = Val(Format(0, "0.00"))
                            End If

                            If srate <> "" Then
                                dr("SaleRate") = Val(fields(Val(srate - 1)).Replace("-", ""))
                            Else
                                dr("SaleRate") = Format(0, "0.00")
                            End If

                            If purate <> "" Then
                                dr("purRate") = Val(fields(Val(purate - 1)).Replace("-", ""))
                            Else
                                dr("purRate") = Format(0, "0.00")
                            End If

                            If tifdate <> "" Then
                                dr("tradeRate") = Val(fields(Val(tifdate - 1)).Replace("-", ""))
                            Else
                                dr("tradeRate") = Format(0, "0.00")
                            End If

                            If thidate <> "" Then
                                dr("instRate") = Val(fields(Val(thidate - 1)).Replace("-", ""))
                            Else
                                dr("instRate") = Format(0, "0.00")
                            End If

                            If r_size <> "" Then
                                ' Size is cut to 100 characters before its hyphens are removed, so
                                ' the stored text can end up shorter than the limit.
                                dr("Size") = Left(fields(Val(r_size - 1)), 100).Replace("-", "")
                            Else
                                dr("Size") = ""
                            End If

                            If r_color <> "" Then
                                dr("Color") = Left(fields(Val(r_color - 1)), 50).Replace("-", "")
                            Else
                                dr("Color") = ""
                            End If

                            If hsncode <> "" Then
                                ' HSN codes are cut to 20 characters here and then lose their
                                ' hyphens.
                                dr("HSN_Code") = Left(fields(Val(hsncode - 1)), 20).Replace("-", "")
                            Else
                                dr("HSN_Code") = ""
                            End If

                            If rpurTax <> "" Then
                                ' Purchase tax keeps the raw text minus hyphens, and an unmapped
                                ' tax is an empty string rather than "0.00".
                                dr("PurTax") = fields(Val(rpurTax - 1)).Replace("-", "")
                            Else
                                dr("PurTax") = ""
                            End If

                            If rsdisc <> "" Then
                                dr("S.Disc") = fields(Val(rsdisc - 1)).Replace("-", "")
                            Else
                                dr("S.Disc") = Format(0, "0.00")
                            End If

                            If discamt <> "" Then
                                If InStr(fields(Val(discamt - 1)), "-") > 0 Then
                                    ' The discount amount goes through Val after the sign is
                                    ' removed, while the percent below keeps its raw text.
                                    dr("Discount") = Val(Replace(fields(Val(discamt - 1)), "-", "", vbTextCompare))
                                Else
                                    dr("Discount") = Val(fields(Val(discamt - 1)))
                                End If
                            Else
                                dr("Discount") = Format(0, "0.00")
                            End If

                            If discper <> "" Then
                                If InStr(fields(Val(discper - 1)), "-") > 0 Then
                                    dr("DiscPer") = Replace(fields(Val(discper - 1)), "-", "", vbTextCompare)
                                Else
                                    dr("DiscPer") = fields(Val(discper - 1))
                                End If
                            Else
                                dr("DiscPer") = Format(0, "0.00")
                            End If

                            If scheme <> "" Then
                                ' Scheme is cut to 15 characters before its hyphens are removed.
                                dr("Scheme") = Left(fields(Val(scheme - 1)), 15).ToString().Replace("-", "")
                            Else
                                dr("Scheme") = ""
                            End If

                            ' Expiry parsing is wrapped for each line, so a failure in the helper
                            ' or in the Date conversion is caught here rather than by the outer
                            ' Catch. The catch assigns an empty string to ExpDate.
                            Try
                                If expdate <> "" Then
                                    pexpdate = dmBuildPurchaseExpiryDateString(fields(Val(expdate - 1)), expdatefmt)
                                    Dim expd As Date = pexpdate
                                    ' Here the Date value itself is stored, not dd/MM/yyyy text as
                                    ' in the Excel branch.
                                    dr("ExpDate") = (expd)
                                End If
                            Catch ex As Exception
                                dr("ExpDate") = ""
                            End Try
                            ' Val is applied to the stored values. With qty 10 and purRate 12.5,
                            ' TotalAmt is 125.
                            dr("TotalAmt") = Val(dr("qty")) * Val(dr("purRate"))

                            dtimport.Rows.Add(dr)

                        End If

                        ' An F line adds exactly one footer row, since the loop runs once.
                        If fields(0) = "F" Then
                            For fradd As Integer = 1 To 1
                                If fradd = 1 Then
                                    dr = dtimport.NewRow
                                    If (UCase(fields(Val(0))) <> "") Then
                                        dr("pno") = UCase(fields(Val(0)))
                                    Else
                                        dr("pno") = "F"
                                    End If

                                    If pnamef <> "" Then
                                        ' Footer values come from the F slots and have hyphens
                                        ' removed, but they are not truncated.
                                        dr("pname") = fields(Val(pnamef - 1)).Replace("-", "")
                                    Else
                                        dr("pname") = ""
                                    End If

                                    If groupf <> "" Then
                                        ' The footer group is upper-cased before its hyphens are
                                        ' removed.
                                        dr("group") = UCase(fields(Val(groupf - 1))).Replace("-", "")
                                    Else
                                        dr("group") = ""
                                    End If

                                    If batchf <> "" Then
                                        dr("batchno") = fields(Val(batchf - 1)).Replace("-", "")
                                    Else
                                        dr("batchno") = ""
                                    End If

                                    If qtyf <> "" Then
                                        ' An empty footer quantity becomes "0.00". Otherwise any
                                        ' hyphens are removed and the text is kept as it is.
                                        If fields(Val(qtyf - 1)) <> "" Then

                                            If InStr(fields(Val(qtyf - 1)), "-") > 0 Then
                                                dr("qty") = Replace(fields(Val(qtyf - 1)), "-", "", vbTextCompare)
                                            Else
                                                dr("qty") = fields(Val(qtyf - 1))
                                            End If

                                        Else
                                            dr("qty") = Format(0, "0.00")
                                        End If

                                    Else
                                        dr("qty") = Format(0, "0.00")
                                    End If

                                    If mrpf <> "" Then
                                        If fields(Val(mrpf - 1)) <> "" Then
                                            dr("MRP") = fields(Val(mrpf - 1)).Replace("-", "")
                                        Else
                                            dr("MRP") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("MRP") = Format(0, "0.00")
                                    End If

                                    If sratef <> "" Then
                                        If fields(Val(sratef - 1)) <> "" Then
                                            dr("SaleRate") = fields(Val(sratef - 1)).Replace("-", "")
                                        Else
                                            dr("SaleRate") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("SaleRate") = Format(0, "0.00")
                                    End If

                                    If purateF <> "" Then
                                        If fields(Val(purateF - 1)) <> "" Then
                                            dr("purRate") = fields(Val(purateF - 1)).Replace("-", "")
                                        Else
                                            dr("purRate") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("purRate") = Format(0, "0.00")
                                    End If

                                    dtimport.Rows.Add(dr)
                                End If
                            Next

                        End If

                    End If

                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' Subtracts the rows of one header block and one footer. For example, one H line, one
            ' F line and 10 items give 14 rows and a label of 10. Any other number of header or
            ' footer lines makes the label differ from the item count.
            FrmPurchaseImport.lblnoofrecords.Text = dtimport.Rows.Count - 4

        ElseIf txtFile = True Then

            ' Text files follow the CSV layout with four differences. Lines are not cleaned of
            ' null characters, blank lines are not skipped, only H starts a header, and most item
            ' values are stored as raw text without Val or hyphen removal.
            Try
                Dim plocation As String = ""
                Dim pexdate As Date
                Dim pcurdate As Date = Now.Date
                Dim ckr As String

                For Each line As String In File.ReadLines(flLocation)
                    rowcount += 1

                    ' A blank line splits into a single empty field, so it is handled as an item
                    ' line.
                    fields = Split(line, ",")

                    ' Only H starts a header here, so a line beginning with # is read as an item.
                    If fields(0) = "H" Then
                        For hradd As Integer = 1 To 3
                            If hradd = 1 Then
                                dr = dtimport.NewRow
                                dr("pno") = "Heading"
                                dr("pname") = "Supplier"
                                dr("group") = "Address"
                                dr("batchno") = "City"
                                dr("Color") = "State"
                                dr("HSN_Code") = "GSTIN"
                                dr("PurTax") = "INV No"
                                dr("Scheme") = "INV Date"
                                dtimport.Rows.Add(dr)
                            End If
                            If hradd = 2 Then
                                dr = dtimport.NewRow
                                If (UCase(fields(Val(0))) <> "") Then
                                    dr("pno") = UCase(fields(Val(0)))
                                Else
                                    dr("pno") = "H"
                                End If

                                If pnameh <> "" Then
                                    dr("pname") = Val(pnameh).ToString.Trim
                                Else
                                    dr("pname") = ""
                                End If

                                If grouph <> "" Then
                                    dr("group") = Left(UCase(fields(Val(grouph - 1))), 60)
                                Else
                                    dr("group") = ""
                                End If

                                If batchh <> "" Then
                                    dr("batchno") = Left(UCase(fields(Val(batchh - 1))), 20)
                                Else
                                    dr("batchno") = ""
                                End If

                                If colorh <> "" Then
                                    dr("Color") = Val(colorh)
                                Else
                                    dr("Color") = ""
                                End If

                                If hsncodeh <> "" Then
                                    dr("HSN_Code") = Left(UCase(fields(Val(hsncodeh - 1))), 40)
                                Else
                                    dr("HSN_Code") = ""
                                End If

                                If purtaxh <> "" Then
                                    dr("PurTax") = Left(UCase(fields(Val(purtaxh - 1))), 35)
                                Else
                                    dr("PurTax") = ""
                                End If
                                If invdatecol <> "" Then
                                    Dim plocpd As String = fields(Val(invdatecol - 1)).Replace("-", "").Replace("/", "")

                                    If invdatefmt = 0 Then
                                        plocpd = Mid(plocpd, 1, 2) & "/" & Mid(plocpd, 3, 2) & "/" & Mid(plocpd, 5, 4)
                                    ElseIf invdatefmt = 1 Then
                                        plocpd = Mid(plocpd, 1, 4) & "/" & Mid(plocpd, 5, 2) & "/" & Mid(plocpd, 7, 2)
                                    ElseIf invdatefmt = 2 Then
                                        plocpd = Mid(plocpd, 5, 4) & "/" & Mid(plocpd, 1, 2) & "/" & Mid(plocpd, 3, 2)
                                    End If
                                    Dim expd As Date = plocpd

                                    dr("Scheme") = Format(expd, "dd/MM/yyyy")
                                Else
                                    dr("Scheme") = ""
                                End If

                                dtimport.Rows.Add(dr)
                            End If
                            If hradd = 3 Then
                                dr = dtimport.NewRow
                                dr("pno") = "----"
                                dr("pname") = "----"
                                dr("group") = "----"
                                dr("batchno") = "----"
                                dr("Color") = "----"
                                dr("HSN_Code") = "----"
                                dr("PurTax") = "----"
                                dr("Scheme") = "----"
                                dtimport.Rows.Add(dr)
                            End If

                        Next

                    Else
                        If fields(0) <> "H" And fields(0) <> "F" Then

                            dr = dtimport.NewRow

                            If pno <> "" Then
                                dr("pno") = Left(fields(Val(pno - 1)), 40)
                            Else
                                dr("pno") = 0
                            End If

                            If pname <> "" Then
                                If ckrows.Length = 1 Then
                                    ckr = UCase(fields(Val(rowsno - 1)))
                                ElseIf ckrows.Length = 2 Then
                                    ckr = UCase(fields(Val(rowsno - 1)) & "-" & fields(Val(prowsno - 1)))
                                ElseIf ckrows.Length >= 3 Then
                                    ckr = UCase(fields(Val(rowsno - 1)) & "-" & fields(Val(prowsno - 1)) & "-" & fields(Val(erowsno - 1)))
                                End If
                            Else
                                ckr = " "
                            End If
                            ckr = ckr.Replace("'", "")
                            dr("pname") = Left(ckr, 60)

                            If group <> "" Then
                                dr("group") = Left(UCase(fields(Val(group - 1))), 20)
                            Else
                                ' An unmapped group is a single space here, where the CSV branch
                                ' uses an empty string.
                                dr("group") = " "
                            End If

                            If batch <> "" Then
                                dr("batchno") = Left(fields(Val(batch - 1)), 20)
                            Else
                                dr("batchno") = ""
                            End If

                            If qty <> "" Then
                                If InStr(fields(Val(qty - 1)), "-") > 0 Then
                                    ' The sign is removed only when a hyphen is present. Otherwise
                                    ' the field text is stored unchanged, without Val.
                                    dr("qty") = Replace(Format(fields(Val(qty - 1)), "0.00"), "-", "", vbTextCompare)
                                Else
                                    dr("qty") = fields(Val(qty - 1))
                                End If

                            Else
                                dr("qty") = Format(0, "0.00")
                            End If
                            If qtyFree <> "" Then
                                If InStr(fields(Val(qtyFree - 1)), "-") > 0 Then
                                    dr("qtyFree") = Replace(fields(Val(qtyFree - 1)), "-", "", vbTextCompare)
                                Else
                                    dr("qtyFree") = fields(Val(qtyFree - 1))
                                End If

                            Else
                                dr("qtyFree") = Format(0, "0.00")
                            End If

                            If mrp <> "" Then
                                ' MRP and the rates below are copied as raw text, keeping any
                                ' minus sign.
                                dr("MRP") = fields(Val(mrp - 1))
                            Else
                                dr("MRP") = Format(0, "0.00")
                            End If

                            If srate <> "" Then
                                dr("SaleRate") = fields(Val(srate - 1))
                            Else
                                dr("SaleRate") = Format(0, "0.00")
                            End If

                            If purate <> "" Then
                                dr("purRate") = fields(Val(purate - 1))
                            Else
                                dr("purRate") = Format(0, "0.00")
                            End If

                            If tifdate <> "" Then
                                dr("tradeRate") = fields(Val(tifdate - 1))
                            Else
                                dr("tradeRate") = Format(0, "0.00")
                            End If

                            If thidate <> "" Then
                                dr("instRate") = fields(Val(thidate - 1))
                            Else
                                dr("instRate") = Format(0, "0.00")
                            End If

                            If r_size <> "" Then
                                ' Size, colour and HSN keep their hyphens in this branch and are
                                ' only truncated.
                                dr("Size") = Left(fields(Val(r_size - 1)), 100)
                            Else
                                dr("Size") = ""
                            End If

                            If r_color <> "" Then
                                dr("Color") = Left(fields(Val(r_color - 1)), 50)
                            Else
                                dr("Color") = ""
                            End If

                            If hsncode <> "" Then
                                dr("HSN_Code") = Left(fields(Val(hsncode - 1)), 20)
                            Else
                                dr("HSN_Code") = ""
                            End If

                            If rpurTax <> "" Then
                                dr("PurTax") = fields(Val(rpurTax - 1))
                            Else
                                dr("PurTax") = ""
                            End If

                            If rsdisc <> "" Then
                                dr("S.Disc") = fields(Val(rsdisc - 1))
                            Else
                                dr("S.Disc") = Format(0, "0.00")
                            End If

                            If discamt <> "" Then
                                If InStr(fields(Val(discamt - 1)), "-") > 0 Then
                                    dr("Discount") = Replace(fields(Val(discamt - 1)), "-", "", vbTextCompare)
                                Else
                                    dr("Discount") = fields(Val(discamt - 1))
                                End If
                            Else
                                dr("Discount") = Format(0, "0.00")
                            End If

                            If discper <> "" Then
                                If InStr(fields(Val(discper - 1)), "-") > 0 Then
                                    dr("DiscPer") = Replace(fields(Val(discper - 1)), "-", "", vbTextCompare)
                                Else
                                    dr("DiscPer") = fields(Val(discper - 1))
                                End If
                            Else
                                dr("DiscPer") = Format(0, "0.00")
                            End If

                            If scheme <> "" Then
                                dr("Scheme") = Left(fields(Val(scheme - 1)), 15).ToString()
                            Else
                                dr("Scheme") = ""
                            End If

                            Try
                                If expdate <> "" Then
                                    ' The expiry text comes from the same helper. A failure is
                                    ' caught for this line, and ExpDate is set to an empty string.
                                    Dim plocpd As String = dmBuildPurchaseExpiryDateString(fields(Val(expdate - 1)), expdatefmt)
                                    Dim expd As Date = plocpd

                                    dr("ExpDate") = expd
                                End If
                            Catch ex As Exception
                                dr("ExpDate") = ""
                            End Try

                            ' Val is applied to the stored text, so a raw value such as "12.5"
                            ' still multiplies. A purchase rate with a leading minus gives a
                            ' negative total, because only qty had its sign removed.
                            dr("TotalAmt") = Val(dr("qty")) * Val(dr("purRate"))
                            dtimport.Rows.Add(dr)

                        End If

                        If fields(0) = "F" Then
                            For fradd As Integer = 1 To 1
                                If fradd = 1 Then
                                    dr = dtimport.NewRow
                                    If (UCase(fields(Val(0))) <> "") Then
                                        dr("pno") = UCase(fields(Val(0)))
                                    Else
                                        dr("pno") = "F"
                                    End If

                                    If pnamef <> "" Then
                                        ' Footer values keep their hyphens here, unlike in the CSV
                                        ' footer.
                                        dr("pname") = fields(Val(pnamef - 1))
                                    Else
                                        dr("pname") = ""
                                    End If

                                    If groupf <> "" Then
                                        dr("group") = UCase(fields(Val(groupf - 1)))
                                    Else
                                        dr("group") = ""
                                    End If

                                    If batchf <> "" Then
                                        dr("batchno") = fields(Val(batchf - 1))
                                    Else
                                        dr("batchno") = ""
                                    End If

                                    If qtyf <> "" Then
                                        If fields(Val(qtyf - 1)) <> "" Then

                                            If InStr(fields(Val(qtyf - 1)), "-") > 0 Then
                                                dr("qty") = Replace(fields(Val(qtyf - 1)), "-", "", vbTextCompare)
                                            Else
                                                dr("qty") = fields(Val(qtyf - 1))
                                            End If

                                        Else
                                            dr("qty") = Format(0, "0.00")
                                        End If

                                    Else
                                        dr("qty") = Format(0, "0.00")
                                    End If

                                    If mrpf <> "" Then
                                        If fields(Val(mrpf - 1)) <> "" Then
                                            dr("MRP") = fields(Val(mrpf - 1))
                                        Else
                                            dr("MRP") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("MRP") = Format(0, "0.00")
                                    End If

                                    If sratef <> "" Then
                                        If fields(Val(sratef - 1)) <> "" Then
                                            dr("SaleRate") = fields(Val(sratef - 1))
                                        Else
                                            dr("SaleRate") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("SaleRate") = Format(0, "0.00")
                                    End If

                                    If purateF <> "" Then
                                        If fields(Val(purateF - 1)) <> "" Then
                                            dr("purRate") = fields(Val(purateF - 1))
                                        Else
                                            dr("purRate") = Format(0, "0.00")
                                        End If
                                    Else
                                        dr("purRate") = Format(0, "0.00")
                                    End If

                                    dtimport.Rows.Add(dr)
                                End If
                            Next

                        End If

                    End If

                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' Same four-row adjustment as the CSV branch, assuming one header line and one footer
            ' line.
            FrmPurchaseImport.lblnoofrecords.Text = dtimport.Rows.Count - 4
        End If

        ' Both outcomes return the table as built, including a partly filled one after a reported
        ' error.
        If incvouhid = True Then

            Return dtimport
        Else
            Return dtimport
        End If

    End Function

End Class
