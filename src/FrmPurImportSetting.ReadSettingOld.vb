' Loads a saved setting, chosen by the name typed in txtsettingnme, into the form's controls. The
' name is looked up in parameter2 by FieldName1. Its FIELDVALUE3 is a slash-separated string: a
' file type, a heading, and then a colon-separated list of up to 37 positional values. Each
' position is copied into one fixed text box, combo box or date-format code. Both methods set the
' accept button caption to Modify for an existing name or Accept for a new one, then read the file
' location from PMSIE_FILESETTING and call Button2_Click with "R". The G12042019 variant also
' honours copyFlag, toggles Button1 and marks the matching menu items, while the G26072018 variant
' only fills the fields.
Imports System.Data.OleDb
Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the setting named in txtsettingnme through Con. A matching name is loaded for editing,
    ''' or refused when copyFlag is set; no match prepares the form for a new setting. The function
    ''' never assigns a return value, so it returns Nothing.
    ''' </summary>
    Public Function FrmReadParametersetting_G12042019(ByVal Con As OleDbConnection)
        ' Any runtime error, such as a non-numeric date-format code failing to convert to Integer,
        ' skips the failing statement and execution continues, so no exception leaves this method.
        On Error Resume Next
        Dim strsql As String
        Dim e As Object
        Dim d As DialogResult

        ' Starts as an empty table, so a blank setting name gives zero rows and falls into the
        ' no-match branch below.
        Dim dt As New DataTable
        If txtsettingnme.Text <> "" Then
            ' Single quotes are doubled so the name stays one SQL literal; for example Shop's List
            ' becomes 'Shop''s List'. This query uses the name untrimmed, while the
            ' PMSIE_FILESETTING query below trims it.
            strsql = "select * from parameter2 where FieldName1='" & txtsettingnme.Text.Replace("'", "''") & "'"
            dt = common.as_TableDataListInDataTable(strsql, Con)

        End If
        ' A matching row means the name already exists. It is either refused as a copy target or
        ' loaded for editing.
        If dt.Rows.Count > 0 Then

            ' When copying, an existing name is refused and nothing on the form is cleared or
            ' changed.
            If copyFlag = True Then
                MessageBox.Show("This Setting Already Exist, Please Enter Other Name.")

            Else
                ' Clearing comes first because the loops below set only the positions present in
                ' the stored string. Any missing position keeps its cleared value.
                ClearSettingFrmRead()
                btnaccept.Text = "&Modify"
                Button1.Enabled = True
                ' Only the first matching row is used.
                Dim str As String = dt.Rows(0).Item("FIELDVALUE3").ToString
                ' Spaces are removed from the whole value before splitting, so a heading or column
                ' value stored with spaces comes back without them. For example, "CSV / 0 / A:B"
                ' splits into CSV, 0 and A:B.
                Dim strArr() As String = Split(str.Trim.Replace(" ", ""), "/")
                Dim stockstr As String = Nothing
                ' Only the first three slash parts are read; any further parts are ignored.
                For count As Integer = 0 To strArr.Length - 1
                    If count = 0 Then
                        Dim reced As String = strArr(count)
                        combofiletype.Text = strArr(count)
                    ElseIf count = 1 Then
                        Dim type As String = strArr(count)
                        ' The string is compared with 0 numerically, so a stored "0" means no
                        ' heading.
                        If type = 0 Then
                            txtHeading.Text = ""
                        Else
                            txtHeading.Text = type
                        End If

                    ElseIf count = 2 Then
                        ' The third part holds the colon-separated column list. If the string has
                        ' fewer than three parts, stockstr stays Nothing.
                        stockstr = strArr(count)
                    End If
                Next

                ' Both codes default to 0, so a string without position 32 or 36 gets the first
                ' format choice.
                Dim dateformat, invexpdate As Integer
                dateformat = 0 : invexpdate = 0

                ' Positions are fixed, so index n always feeds the same control and whatever
                ' writes this string must keep that order. For example, "1:2::5" puts 1 in txtpno,
                ' 2 in txtpname, an empty value in txtgroup and 5 in txtbatchno. Positions past
                ' the end of the list keep their cleared values.
                Dim strArrstock() As String = Split(stockstr.Trim.Replace(" ", ""), ":")
                For count As Integer = 0 To strArrstock.Length - 1
                    If count = 0 Then
                        ' For each mapped column with a non-blank value, the matching menu item is
                        ' checked. The value is also stored in AccessibleDescription and appended
                        ' to AccessibleName for the caption; a value of 3 gives the text
                        ' AccessibleName & " > 3". A blank value leaves the menu item as
                        ' ClearSettingFrmRead left it.
                        txtpno.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            BarCodePnoToolStripMenuItem.Checked = True
                            BarCodePnoToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            BarCodePnoToolStripMenuItem.Text = BarCodePnoToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 1 Then
                        txtpname.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            ProductNameToolStripMenuItem.Checked = True
                            ProductNameToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            ProductNameToolStripMenuItem.Text = ProductNameToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 2 Then
                        txtgroup.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            GroupToolStripMenuItem.Checked = True
                            GroupToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            GroupToolStripMenuItem.Text = GroupToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 3 Then
                        txtbatchno.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            BatchNoToolStripMenuItem.Checked = True
                            BatchNoToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            BatchNoToolStripMenuItem.Text = BatchNoToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 4 Then
                        txtqty.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            QuantityToolStripMenuItem.Checked = True
                            QuantityToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            QuantityToolStripMenuItem.Text = QuantityToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 5 Then
                        txtmrp.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            MRPToolStripMenuItem.Checked = True
                            MRPToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            MRPToolStripMenuItem.Text = MRPToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 6 Then
                        txtsalerate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            SaleRateToolStripMenuItem.Checked = True
                            SaleRateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            SaleRateToolStripMenuItem.Text = SaleRateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 7 Then
                        txtprate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            PurRateToolStripMenuItem.Checked = True
                            PurRateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            PurRateToolStripMenuItem.Text = PurRateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 8 Then
                        txtsize.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            SizeToolStripMenuItem.Checked = True
                            SizeToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            SizeToolStripMenuItem.Text = SizeToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 9 Then
                        txtcolor.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            ColorToolStripMenuItem.Checked = True
                            ColorToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            ColorToolStripMenuItem.Text = ColorToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 10 Then
                        txthsncode.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            HSNCodeToolStripMenuItem.Checked = True
                            HSNCodeToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            HSNCodeToolStripMenuItem.Text = HSNCodeToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 11 Then
                        txttax.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            TaxToolStripMenuItem.Checked = True
                            TaxToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            TaxToolStripMenuItem.Text = TaxToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 12 Then
                        txtSdisc.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            SDisToolStripMenuItem.Checked = True
                            SDisToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            SDisToolStripMenuItem.Text = SDisToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 13 Then
                        txtdiscount.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            DiscountToolStripMenuItem.Checked = True
                            DiscountToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            DiscountToolStripMenuItem.Text = DiscountToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 14 Then
                        txtScheme.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            SchemeToolStripMenuItem.Checked = True
                            SchemeToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            SchemeToolStripMenuItem.Text = SchemeToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 15 Then
                        ' Positions 15 to 20 fill only supplier, address, city, state, GSTIN and
                        ' footer controls, with no menu item. Supplier and state are chosen
                        ' through SelectedValue rather than Text.
                        txtSupplier.SelectedValue = strArrstock(count)
                    ElseIf count = 16 Then
                        txtaddress.Text = strArrstock(count)
                    ElseIf count = 17 Then
                        txtcity.Text = strArrstock(count)
                    ElseIf count = 18 Then
                        ComboState.SelectedValue = strArrstock(count)
                    ElseIf count = 19 Then
                        txtgstin.Text = strArrstock(count)
                    ElseIf count = 20 Then
                        txtFooter.Text = strArrstock(count)
                    ElseIf count = 21 Then
                        txttotal.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            TotalToolStripMenuItem.Checked = True
                            TotalToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            TotalToolStripMenuItem.Text = TotalToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 22 Then
                        txtGross.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            GrossToolStripMenuItem.Checked = True
                            GrossToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            GrossToolStripMenuItem.Text = GrossToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 23 Then
                        txtProdTax.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            ProdTaxToolStripMenuItem.Checked = True
                            ProdTaxToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            ProdTaxToolStripMenuItem.Text = ProdTaxToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 24 Then
                        txtProdDisc.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            ProdDiscToolStripMenuItem.Checked = True
                            ProdDiscToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            ProdDiscToolStripMenuItem.Text = ProdDiscToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 25 Then
                        txtFreight.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            FreightToolStripMenuItem.Checked = True
                            FreightToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            FreightToolStripMenuItem.Text = FreightToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 26 Then
                        ' Positions 26 to 28 fill only their text boxes and update no menu item.
                        txtCashdisc.Text = strArrstock(count)
                    ElseIf count = 27 Then
                        txtExcise.Text = strArrstock(count)
                    ElseIf count = 28 Then
                        txtDisPer.Text = strArrstock(count)
                    ElseIf count = 29 Then
                        txtinvno.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            InvNoToolStripMenuItem.Checked = True
                            InvNoToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            InvNoToolStripMenuItem.Text = InvNoToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 30 Then
                        txtqtyfree.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            QtyFreeToolStripMenuItem.Checked = True
                            QtyFreeToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            QtyFreeToolStripMenuItem.Text = QtyFreeToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 31 Then
                        txtExpdate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            ExpDateToolStripMenuItem.Checked = True
                            ExpDateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            ExpDateToolStripMenuItem.Text = ExpDateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 32 Then
                        ' Position 32 is a numeric code, converted to Integer here and passed to
                        ' dmSetExpDateFormatText after the loop.
                        dateformat = strArrstock(count)
                    ElseIf count = 33 Then
                        txttraderate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            TradeRateToolStripMenuItem.Checked = True
                            TradeRateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            TradeRateToolStripMenuItem.Text = TradeRateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 34 Then
                        txtinstrate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            InstRateToolStripMenuItem.Checked = True
                            InstRateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            InstRateToolStripMenuItem.Text = InstRateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 35 Then
                        txtinvdate.Text = strArrstock(count)
                        If strArrstock(count).Trim <> "" Then
                            InvDateToolStripMenuItem.Checked = True
                            InvDateToolStripMenuItem.AccessibleDescription = strArrstock(count)
                            InvDateToolStripMenuItem.Text = InvDateToolStripMenuItem.AccessibleName & " > " & strArrstock(count)
                        End If
                    ElseIf count = 36 Then
                        ' Position 36 is the code for ComboInvdateformat, converted to Integer and
                        ' mapped to a format text below.
                        invexpdate = strArrstock(count)
                    End If
                Next
                ' Codes 0 to 5 each pick one format text; any other code leaves the combo as it
                ' was after clearing. For example, a stored 3 shows DD/MM/YYYY.
                If invexpdate = 0 Then
                    ComboInvdateformat.Text = "DDMMYYYY"

                ElseIf invexpdate = 1 Then
                    ComboInvdateformat.Text = "YYYYMMDD"

                ElseIf invexpdate = 2 Then
                    ComboInvdateformat.Text = "MMDDYYYY"

                ElseIf invexpdate = 3 Then
                    ComboInvdateformat.Text = "DD/MM/YYYY"

                ElseIf invexpdate = 4 Then
                    ComboInvdateformat.Text = "YYYY/MM/DD"

                ElseIf invexpdate = 5 Then
                    ComboInvdateformat.Text = "MM/DD/YYYY"

                End If
                ' This is applied after the loop, so the default 0 is used when position 32 is
                ' absent.
                dmSetExpDateFormatText(dateformat)

                Dim dt1 As New DataTable
                ' The file location is kept in a separate table, keyed by the trimmed setting
                ' name.
                strsql = "select SettingName, Location from PMSIE_FILESETTING where SettingName='" & Trim(txtsettingnme.Text).Replace("'", "''") & "'"
                dt1 = common.as_TableDataListInDataTable(strsql, Con)
                If dt1.Rows.Count > 0 Then

                    txtFileName.Text = dt1.Rows(0).Item("Location").ToString
                    ' This runs only after txtFileName holds the stored location. Because e is
                    ' never assigned, Nothing is passed as the event argument, together with "R".
                    Call Button2_Click(Button2, e, "R")
                Else
                    ' With no stored location the file name is cleared, so an earlier setting's
                    ' path does not stay on screen.
                    txtFileName.Text = ""

                End If
            End If
        Else
            ' With no match, Button1 is disabled; it is enabled only when an existing setting has
            ' been loaded.
            Button1.Enabled = False
            ' When copying, the form is not cleared, so the loaded values stay in place under the
            ' new name.
            If copyFlag = True Then
            Else
                ClearSettingFrmRead()
                btnaccept.Text = "&Accept"
            End If
        End If

    End Function

    ''' <summary>
    ''' Loads a setting from the same FIELDVALUE3 format but only fills the fields. It ignores
    ''' copyFlag, leaves Button1 and the menu items untouched, and always runs the PMSIE_FILESETTING
    ''' lookup, even when no parameter2 row matched.
    ''' </summary>
    Public Function FrmReadParametersetting_G26072018(ByVal Con As OleDbConnection)
        ' As in the other loader, a failing statement is skipped and execution continues.
        On Error Resume Next

        Dim strsql As String
        Dim e As Object

        Dim dt As New DataTable
        If txtsettingnme.Text <> "" Then
            strsql = "select * from parameter2 where FieldName1='" & txtsettingnme.Text.Replace("'", "''") & "'"
            dt = common.as_TableDataListInDataTable(strsql, Con)

        End If
        ' In this variant an existing name is always loaded for editing.
        If dt.Rows.Count > 0 Then

            ClearSettingFrmRead()
            btnaccept.Text = "&Modify"
            Dim str As String = dt.Rows(0).Item("FIELDVALUE3").ToString
            ' The parsing is the same as in the other loader: spaces are stripped, and the slash
            ' parts are file type, heading, then the colon list.
            Dim strArr() As String = Split(str.Trim.Replace(" ", ""), "/")
            Dim stockstr As String = Nothing
            For count As Integer = 0 To strArr.Length - 1
                If count = 0 Then
                    Dim reced As String = strArr(count)
                    combofiletype.Text = strArr(count)
                ElseIf count = 1 Then
                    Dim type As String = strArr(count)
                    If type = 0 Then
                        txtHeading.Text = ""
                    Else
                        txtHeading.Text = type
                    End If

                ElseIf count = 2 Then
                    stockstr = strArr(count)
                End If
            Next

            Dim dateformat, invexpdate As Integer
            dateformat = 0 : invexpdate = 0

            ' Positions 0 to 36 feed the same controls as in the other loader. Missing positions
            ' keep their cleared values.
            Dim strArrstock() As String = Split(stockstr.Trim.Replace(" ", ""), ":")
            For count As Integer = 0 To strArrstock.Length - 1
                If count = 0 Then
                    txtpno.Text = strArrstock(count)

                ElseIf count = 1 Then
                    txtpname.Text = strArrstock(count)

                ElseIf count = 2 Then
                    txtgroup.Text = strArrstock(count)

                ElseIf count = 3 Then
                    txtbatchno.Text = strArrstock(count)

                ElseIf count = 4 Then
                    txtqty.Text = strArrstock(count)

                ElseIf count = 5 Then
                    txtmrp.Text = strArrstock(count)

                ElseIf count = 6 Then
                    txtsalerate.Text = strArrstock(count)

                ElseIf count = 7 Then
                    txtprate.Text = strArrstock(count)

                ElseIf count = 8 Then
                    txtsize.Text = strArrstock(count)

                ElseIf count = 9 Then
                    txtcolor.Text = strArrstock(count)

                ElseIf count = 10 Then
                    txthsncode.Text = strArrstock(count)

                ElseIf count = 11 Then
                    txttax.Text = strArrstock(count)

                ElseIf count = 12 Then
                    txtSdisc.Text = strArrstock(count)

                ElseIf count = 13 Then
                    txtdiscount.Text = strArrstock(count)

                ElseIf count = 14 Then
                    txtScheme.Text = strArrstock(count)

                ElseIf count = 15 Then
                    txtSupplier.SelectedValue = strArrstock(count)

                ElseIf count = 16 Then
                    txtaddress.Text = strArrstock(count)

                ElseIf count = 17 Then
                    txtcity.Text = strArrstock(count)

                ElseIf count = 18 Then
                    ComboState.SelectedValue = strArrstock(count)

                ElseIf count = 19 Then
                    txtgstin.Text = strArrstock(count)

                ElseIf count = 20 Then
                    txtFooter.Text = strArrstock(count)

                ElseIf count = 21 Then
                    txttotal.Text = strArrstock(count)

                ElseIf count = 22 Then
                    txtGross.Text = strArrstock(count)

                ElseIf count = 23 Then
                    txtProdTax.Text = strArrstock(count)

                ElseIf count = 24 Then
                    txtProdDisc.Text = strArrstock(count)

                ElseIf count = 25 Then
                    txtFreight.Text = strArrstock(count)

                ElseIf count = 26 Then
                    txtCashdisc.Text = strArrstock(count)

                ElseIf count = 27 Then
                    txtExcise.Text = strArrstock(count)

                ElseIf count = 28 Then
                    txtDisPer.Text = strArrstock(count)

                ElseIf count = 29 Then
                    txtinvno.Text = strArrstock(count)

                ElseIf count = 30 Then
                    txtqtyfree.Text = strArrstock(count)

                ElseIf count = 31 Then
                    txtExpdate.Text = strArrstock(count)

                ElseIf count = 32 Then
                    ' The position-32 code is applied through dmSetExpDateFormatText after the
                    ' loop, and defaults to 0.
                    dateformat = strArrstock(count)

                ElseIf count = 33 Then
                    txttraderate.Text = strArrstock(count)

                ElseIf count = 34 Then
                    txtinstrate.Text = strArrstock(count)

                ElseIf count = 35 Then
                    txtinvdate.Text = strArrstock(count)

                ElseIf count = 36 Then
                    ' The position-36 code selects the ComboInvdateformat text below, and defaults
                    ' to 0.
                    invexpdate = strArrstock(count)

                End If
            Next
            ' Codes 0 to 5 pick a format text; other codes leave the cleared value.
            If invexpdate = 0 Then
                ComboInvdateformat.Text = "DDMMYYYY"

            ElseIf invexpdate = 1 Then
                ComboInvdateformat.Text = "YYYYMMDD"

            ElseIf invexpdate = 2 Then
                ComboInvdateformat.Text = "MMDDYYYY"

            ElseIf invexpdate = 3 Then
                ComboInvdateformat.Text = "DD/MM/YYYY"

            ElseIf invexpdate = 4 Then
                ComboInvdateformat.Text = "YYYY/MM/DD"

            ElseIf invexpdate = 5 Then
                ComboInvdateformat.Text = "MM/DD/YYYY"

            End If
            dmSetExpDateFormatText(dateformat)
        Else
            ' With no match, the form is cleared and the caption returns to Accept for a new
            ' setting.
            ClearSettingFrmRead()
            btnaccept.Text = "&Accept"

        End If
        ' This lookup sits outside the If above, so a location stored for the name is shown
        ' whether or not a parameter2 row matched.
        Dim dt1 As New DataTable
        strsql = "select SettingName, Location from PMSIE_FILESETTING where SettingName='" & Trim(txtsettingnme.Text).Replace("'", "''") & "'"
        dt1 = common.as_TableDataListInDataTable(strsql, Con)
        If dt1.Rows.Count > 0 Then

            txtFileName.Text = dt1.Rows(0).Item("Location").ToString
            ' This is called only when a location row exists, again passing an unassigned e
            ' (Nothing) and "R".
            Call Button2_Click(Button2, e, "R")
        Else
            ' With no location row, the file name is cleared so a previous path is not kept.
            txtFileName.Text = ""

        End If
    End Function

End Class
