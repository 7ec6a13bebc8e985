' Windows Forms screen that prepares a supplier's purchase file for import. The user picks a
' supplier in a selection window, which loads that supplier's saved import settings. Choosing a
' setting ticks the matching file-type box and fills in its stored file path. Browsing to a file
' shows a preview. The import button reads the file's products, pairs each with the best-matching
' existing product, and shows them in a mapping dialog. It goes on to the import only if chkAccept
' is ticked once that dialog closes. All data access goes through the shared obj helper and the
' global connections. The global openPurImport decides whether closing the form or pressing Escape
' ends the whole application.
Imports System.IO
Imports Amitvalidator.Amivalidator

Public Class FrmPurchaseImport

    ''' <summary>
    ''' The one helper instance used for the settings connection, the preview, the product-name
    ''' matching and the import itself. Button5_Click and Label5_Click declare a local obj of
    ''' another type that hides this field inside those methods.
    ''' </summary>
    Dim obj As New clsImportPurJasper


#Region "Procedures"

    ''' <summary>
    ''' Opens the party selection window, then loads settings for whichever supplier it leaves in
    ''' txtPcode. Enter and double-click on txtParty both run it. Two queries are passed to the
    ''' window: strQrySQL1, limited to suppliers that already have a row in PurImportSetting, and
    ''' strQrySQL, which is not limited that way.
    ''' </summary>
    Public Sub dmLoadCompanyList()

        Dim Qry As String
        Dim GstrName As String
        Dim LastColumnWidth As String, LastHeadings As String, LastColumnAlign As String
        Dim strQrySQL As String
        Dim strQrySQL1 As String
        Dim strQryAdvSrch As String
        Dim PassedWhere As String
        Dim SearchFieldWidth As String
        Dim objcon As New OleDb.OleDbConnection
        Dim dtbl As New DataTable
        Dim txtstr As String = String.Empty
        Dim objval As Object
        Dim ctr As Integer

        ' Only the settings lookup below uses this connection. The party queries are run by the
        ' selection window on G_Con.
        objcon = obj.dmGetPmsUrConnection(True)
        ' Builds an IN filter from the codes that have settings. For codes 12 and 40 the loop
        ' gives "12,40" and then " and pcode in (12,40) ". The codes are joined without quotes, so
        ' they compare as numbers. With no rows, txtstr stays empty and strQrySQL1 matches
        ' strQrySQL.
        dtbl = common.as_TableDataListInDataTable("select distinct pcode from PurImportSetting", objcon)
        If dtbl.Rows.Count > 0 Then
            For ctr = 0 To dtbl.Rows.Count - 1
                If txtstr.Trim = "" Then
                    txtstr = dtbl.Rows(ctr)("pcode").ToString
                Else
                    txtstr = txtstr + "," + dtbl.Rows(ctr)("pcode").ToString
                End If
            Next
            txtstr = " and pcode in (" + txtstr + ") "
        End If

        ' Each of these lists has nine entries, one per selected column (Pcode, Party, City, Ad1,
        ' Ad2, State, Pin, Ph1, Pcode1). The leading comma gives the first column an empty
        ' heading, and its width of 1 leaves it almost invisible, so the code is carried along
        ' without being shown.
        LastHeadings = ",PARTY NAME,CITY,ADDRESS1,ADDRESS2,STATE,PINCODE,PHONE1,P.CODE"
        LastColumnWidth = "1,3000,1500,2500,2500,1500,1000,1500,1000"
        LastColumnAlign = "1,1,1,1,1,1,1,1,1"

        ' Lists only parties with accounttype 2 and status 'Continue', sorted by name. The outer
        ' joins keep a party in the list even when it has no matching district or group account
        ' row.
        strQrySQL = "Select Party.Pcode As Pcode,Party.Pname As Party , Party.city As City" & _
                    ",Party.Address1 As Ad1 , Party.Address2 As Ad2 ,Party.state As State " & _
                    ",Party.Pincode As Pin,Party.Phone1 As Ph1,Party.Pcode As Pcode1" & _
                    " From District Right Outer Join (Party Left Outer Join groupaccount on Party.accounttype = groupaccount.groupaccno) on Party.Partydistrict = District.Districtno " & _
                    " where accounttype = 2 and status ='Continue' Order By Party.Pname"

        strQrySQL1 = "Select Party.Pcode As Pcode,Party.Pname As Party , Party.city As City" & _
                     ",Party.Address1 As Ad1 , Party.Address2 As Ad2 ,Party.state As State " & _
                     ",Party.Pincode As Pin,Party.Phone1 As Ph1,Party.Pcode As Pcode1" & _
                    " From District Right Outer Join (Party Left Outer Join groupaccount on Party.accounttype = groupaccount.groupaccno) on Party.Partydistrict = District.Districtno " & _
                    " where accounttype = 2 and status ='Continue' " & txtstr & "  Order By Party.Pname"


        SearchFieldWidth = "MS Sans Serif;10,0,0,0,1" 'FontName,FontSize,FontBold,FontItalic,FontUnderline(1 or 0)
        GstrName = Sk_MultiColSelectionWindow(txtParty, strQrySQL1, G_Con, txtPcode, LastHeadings, _
                                               LastColumnWidth, LastColumnAlign, 1, 0, Nothing, "PARTY SELECTION WINDOW", 1, 0, strQrySQL, _
                                               1, ComboSetting, "^d,^e,{f9},{f3},{f12},^w,%c", "", 0, "", 0, 0, False, SearchFieldWidth)
        ' The party text and code boxes are checked again against the party table's pname and
        ' pcode columns after the window closes.
        SK_ModGlobal.SK_Strvalidate(txtParty, txtPcode, "pcode", "pname", "party", G_Con, "")
        ' Val returns 0 for an empty or non-numeric code, so settings load only when a real
        ' numeric code is present.
        If Val(txtPcode.Text) <> 0 Then
            Call dmBindSetting(Val(txtPcode.Text))
        End If

    End Sub

    ''' <summary>
    ''' Runs the import. Under On Error Resume Next a runtime error skips only the failing
    ''' statement, so the flow is held back by the explicit checks and Exit Sub calls, not by
    ''' exceptions. For example, a missing column in one of the Remove calls is simply passed over.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim Ans

        ' Rejects only when both the name and the code are empty. A filled code with an empty name
        ' is allowed through.
        If txtParty.Text.Trim = "" And txtPcode.Text.Trim = "" Then
            MessageBox.Show("Please select company/supplier.")
            txtParty.Focus()
            Exit Sub
        End If

        ' With no file chosen, the browse routine runs, and then this click ends. The user has to
        ' press the button again once a file is picked.
        If TextBox1.Text.Trim = "" Then
            MessageBox.Show("Please select file.")
            Call Button2_Click_1(Button2, e, "")
            Exit Sub
        End If

        If ComboSetting.Text = "" Then
            MessageBox.Show("Please Enter Setting Name.")
            ComboSetting.Focus()
            Exit Sub
        End If

        Ans = MsgBox("Import In Purchase ???" + Chr(13) + Chr(13) + "Are You Sure to Import In Purchase ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Ans = vbYes Then

            Dim dt As New DataTable
            Dim newList As New ArrayList
            Dim unmappedDt As New DataTable
            Dim unmappedShow As New frmProductMapping
            Dim oProdMapList As frmProductMappingList
            Dim mappNm As String
            Dim mappno As Integer


            ' The ticked file-type box decides which of the three flags is True, checked in the
            ' order CSV, Excel, other. With no box ticked, nothing is read.
            If Me.CHKCSV.Checked = True Then
                dt = obj.dmNewArrivalProductsFromGrid(Me.TextBox1.Text, True, False, False)
            ElseIf Me.chkExcel.Checked = True Then
                dt = obj.dmNewArrivalProductsFromGrid(Me.TextBox1.Text, False, True, False)
            ElseIf Me.chkOther.Checked = True Then
                dt = obj.dmNewArrivalProductsFromGrid(Me.TextBox1.Text, False, False, True)
            Else
                MessageBox.Show("Please Checked the File Type.")
                Exit Sub
            End If

            ' Drops four amount columns that the mapping grid does not use. It then adds three
            ' working columns: the matched name, the matched number, and a 0/1 flag used for
            ' sorting.
            dt.Columns.Remove("TotalAmt")
            dt.Columns.Remove("S.Disc")
            dt.Columns.Remove("Discount")
            dt.Columns.Remove("Scheme")
            dt.Columns.Add("mappname")
            dt.Columns.Add("mappno1")
            dt.Columns.Add("fltrCol")
            oProdMapList = New frmProductMappingList

            If dt.Rows.Count > 0 Then

                mappNm = String.Empty
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' An empty result means no match was found. Otherwise the result holds the
                    ' product name and its number joined by "|PMS|". For example, "Paracetamol
                    ' 500|PMS|1234" gives mappname "Paracetamol 500", mappno1 "1234" and fltrCol
                    ' 0.
                    mappNm = obj.dmGetMostMatchedProductName(dt.Rows(i).Item("pname").ToString)
                    If mappNm.Trim = "" Then
                        dt.Rows(i).Item("mappname") = ""
                        dt.Rows(i).Item("mappno1") = ""
                        dt.Rows(i).Item("fltrCol") = 1
                    Else
                        If Split(mappNm, "|PMS|").Length > 0 Then
                            dt.Rows(i).Item("mappname") = Split(mappNm, "|PMS|").GetValue(0)
                            dt.Rows(i).Item("mappno1") = Split(mappNm, "|PMS|").GetValue(1)
                            dt.Rows(i).Item("fltrCol") = 0
                        Else
                            mappno = mappno + 1
                            dt.Rows(i).Item("mappname") = ""
                            dt.Rows(i).Item("mappno1") = ""
                            dt.Rows(i).Item("fltrCol") = 1
                        End If
                    End If
                Next
                ' Sorting on fltrCol first lists matched rows (0) before unmatched ones (1), each
                ' group ordered by pname. The mapping grid is bound to this view.
                Dim dv As New DataView()
                dv = dt.DefaultView
                dv.Sort = "fltrCol asc,pname asc"
                ' With automatic columns off, the mapping grid shows only the columns it already
                ' defines, not every column of dt.
                unmappedShow.DG2.AutoGenerateColumns = False
                unmappedShow.DG2.DataSource = dv
                ' The supplier code is copied into two labels on the mapping form before it opens.
                unmappedShow.lblPartnerID.Text = txtPcode.Text
                unmappedShow.ToolTip1.Show("1. Product List for Map and Create New Products. " & vbCrLf & _
                                  "2. Press F3 To Checked All Create For New Products. " & vbCrLf & _
                                  "3. Press Ctrl+F3 To UnChecked All Create For New Products.", unmappedShow.DG2)
                unmappedShow.lblcpmp.Text = txtPcode.Text

                ' Modal, so the rest of this method waits until the mapping dialog is closed.
                unmappedShow.ShowDialog()

                ' The import continues only when chkAccept is ticked at this point. Otherwise the
                ' method ends and the file path and preview are left in place.
                If chkAccept.Checked = False Then
                    Exit Sub
                End If
                If chkAccept.Checked = False Then
                    Exit Sub
                End If
            End If
            ' The global connection is opened here if it is closed, before the import call.
            If con.State = ConnectionState.Closed Then
                con.Open()
            End If
            ' Blocks the UI thread for four seconds before the supplier check and the import.
            Threading.Thread.Sleep(4000)
            If txtParty.Text.Trim = "" And txtPcode.Text.Trim = "" Then
                MessageBox.Show("Please select company.")
                txtParty.Focus()
                Exit Sub
            End If

            ' CSV and other/text settings are both sent with the CSV flag set, and only Excel
            ' sends the second flag.
            If Me.CHKCSV.Checked = True Or Me.chkOther.Checked = True Then
                newList = obj.dmImporPurchaseFrom_JasperFile(TextBox1.Text, Val(txtPcode.Text), True, False, False)
            ElseIf Me.chkExcel.Checked Then
                newList = obj.dmImporPurchaseFrom_JasperFile(TextBox1.Text, Val(txtPcode.Text), False, True, False)
            ElseIf Me.chkOther.Checked Then
                newList = obj.dmImporPurchaseFrom_JasperFile(TextBox1.Text, Val(txtPcode.Text), False, False, True)
            Else
                MessageBox.Show("Please Checked the File Type.")
                Exit Sub
            End If
            ' The import result list carries a status in item 0 ("OK", "Error" or anything else),
            ' an error text in item 1, and a third item read into optn.
            Dim optn As String = newList.Item(2)
            If newList.Item(0) = "OK" Then
                MessageBox.Show("Purchase file is ready to import." + Chr(13) + Chr(13) + "Please open purchase window and select same supplier and click on import button.")
            ElseIf newList.Item(0) = "Error" Then
                MessageBox.Show(newList.Item(1).ToString)
            Else
                MessageBox.Show("Purchase Invoice Can Not Imported successfully. " + Chr(13) + "Please Try Again.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Resets the form for the next import. Unticking chkAccept means the next run needs
            ' acceptance again, and clearing the grid drops the old preview.
            chkAccept.Checked = False
            TextBox1.Text = ""
            dg.DataSource = Nothing
            dg.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Starts with GroupBox1 collapsed to 48 so only the supplier row shows. GroupBox2 is kept 7
    ''' pixels below it. dmBindSetting and txtParty_Validated later expand it to 115.
    ''' </summary>
    Private Sub FrmPurchaseImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.GroupBox1.Height = 48
        Me.GroupBox2.Top = Me.GroupBox1.Bottom + 7

    End Sub

    ''' <summary>
    ''' Fills cmbCompany1 with accounttype 2 parties by name. A blank row is inserted at index 0 so
    ''' the list opens with no party chosen. The Integer row count is treated as True whenever it is
    ''' nonzero.
    ''' </summary>
    Private Sub dmBindCompany()
        On Error Resume Next
        Dim dtbl As New DataTable
        Dim Qry As String = ""

        Qry = "select pname,pcode from party where accounttype=2 order by pname"
        dtbl = common.as_TableDataListInDataTable(Qry, con)
        If dtbl.Rows.Count Then
            Dim dr As DataRow
            dr = dtbl.NewRow
            dtbl.Rows.InsertAt(dr, 0)

            Me.cmbCompany1.DataSource = dtbl
            Me.cmbCompany1.ValueMember = "pcode"
            Me.cmbCompany1.DisplayMember = "pname"

        End If
    End Sub

    ''' <summary>
    ''' Loads setting names into ComboSetting, first expanding the layout and showing the browse and
    ''' setting panels. A pcode of 0 (the default, used by btnViewAll) lists every setting. Any
    ''' other value lists only that supplier's settings.
    ''' </summary>
    Private Sub dmBindSetting(Optional ByVal pcode As Long = 0)
        On Error Resume Next

        Dim dtbl As New DataTable
        Dim Qry As String = ""
        Dim MsgVal As DialogResult
        Dim objcon As New OleDb.OleDbConnection

        objcon = obj.dmGetPmsUrConnection(False)
        If pcode = 0 Then
            Qry = "select sno,sname from PurImportSetting order by sname"
        Else
            ' The code is joined into the SQL as a bare number, which matches the numeric Val
            ' passed by the callers.
            Qry = "select sno,sname from PurImportSetting where pcode=" & pcode & " order by sname"
        End If


        Me.GroupBox1.Height = 115
        Me.GroupBox2.Top = Me.GroupBox1.Bottom + 7
        pnlFlBrws.Visible = True
        pnlSetting.Visible = True


        dtbl = common.as_TableDataListInDataTable(Qry, objcon)
        ' A blank row is put first, so SelectedIndex 0 means no setting. Button5_Click and
        ' Label5_Click depend on this when they test SelectedIndex > 0.
        If dtbl.Rows.Count Then
            Dim dr As DataRow
            dr = dtbl.NewRow
            dtbl.Rows.InsertAt(dr, 0)

            Me.ComboSetting.DataSource = dtbl
            Me.ComboSetting.ValueMember = "sno"
            Me.ComboSetting.DisplayMember = "sname"
            Me.ComboSetting.Width = 276
            Me.btnViewAll.Visible = False
        Else
            Me.btnViewAll.Visible = True
            Me.ComboSetting.DataSource = Nothing
            MsgVal = MessageBox.Show("Setting Not found For Supplier : " & txtParty.Text & "." & vbCr & vbCr & "Do you want to create setting?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If MsgVal = DialogResult.Yes Then
                Me.btnViewAll.Visible = True
                Me.ComboSetting.Width = 204
                Call Label5_Click(Label5, New System.EventArgs())
            End If
        End If
    End Sub

#End Region

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides this form instead of closing it and shows FrmImportMrp.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Hide()
        FrmImportMrp.Show()
    End Sub

    ''' <summary>
    ''' Also handles chkOther, but only unticks Excel when CSV is ticked. chkOther is set and
    ''' cleared with the others in ComboSetting_SelectedIndexChanged.
    ''' </summary>
    Private Sub CHKCSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHKCSV.CheckedChanged, chkOther.CheckedChanged
        If CHKCSV.Checked = True Then chkExcel.Checked = False
    End Sub
    Private Sub chkExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExcel.CheckedChanged
        If chkExcel.Checked = True Then CHKCSV.Checked = False
    End Sub

    ''' <summary>
    ''' Opens the setting form, pre-filled with the current setting name only when a real setting is
    ''' selected (index above the blank row).
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim obj As New FrmPurImportSetting
        If ComboSetting.Items.Count > 0 Then
            If ComboSetting.SelectedIndex > 0 Then
                With obj
                    .txtsettingnme.Text = ComboSetting.Text
                End With
            End If
        End If

        obj.Show()
    End Sub

    Private Sub cmbCompany_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompany.GotFocus
        cmbCompany.SelectAll()
        cmbCompany.BackColor = Color.Lime
    End Sub

    Private Sub cmbCompany_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompany.LostFocus
        cmbCompany.BackColor = Color.White
    End Sub

    Private Sub cmbCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged
    End Sub

    Private Sub ComboSetting_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSetting.GotFocus
        On Error Resume Next
    End Sub

    Private Sub ComboSetting_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSetting.LostFocus
        ComboSetting.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Applies the chosen setting. The file type decides which box is ticked and what the label
    ''' shows: EXCELFILE gives Excel, CSVFILE gives CSV, and any other value gives text. The stored
    ''' fileName becomes the default path. Picking the blank row finds nothing, so the label asks
    ''' for a setting and the path stays cleared.
    ''' </summary>
    Private Sub ComboSetting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSetting.SelectedIndexChanged
        On Error Resume Next
        Dim Qry As String = String.Empty
        Dim dtbl As New DataTable
        Dim Stype As String = String.Empty
        Dim SFLD1 As String = String.Empty
        Dim SFLD2 As String = String.Empty
        Dim SFLD3() As String
        Dim Arr1, Arr2, Arr3, Arr4, Arr5, Arr6, Arr7, Arr8, Arr9, Arr10 As String
        Dim Arr11, Arr12, Arr13, Arr14, Arr15, Arr16, Arr17, Arr18, Arr19, Arr20 As String
        Dim FNMLEN As String = String.Empty
        Dim objcon As New OleDb.OleDbConnection

        objcon = obj.dmGetPmsUrConnection(False)

        ' Single quotes in the name are doubled for SQL, so O'Neil becomes O''Neil.
        Qry = "select fileType,fileName from PurImportSetting where sname ='" & Replace(ComboSetting.Text, "'", "''") & "'"
        dtbl = common.as_TableDataListInDataTable(Qry, objcon)

        lblSettingType.Text = "Please Select Setting"
        lblSettingArr.Visible = True
        ' The path is cleared before the lookup, so a setting without a stored row leaves it
        ' empty.
        TextBox1.Clear()
        If dtbl.Rows.Count > 0 Then

            Stype = dtbl.Rows(0)("fileType").ToString
            If Stype = "EXCELFILE" Then
                chkExcel.Checked = True
                CHKCSV.Checked = False
                chkOther.Checked = False
                lblSettingType.Text = "Excel File"
                lblSettingArr.Visible = False
            ElseIf Stype = "CSVFILE" Then
                CHKCSV.Checked = True
                chkExcel.Checked = False
                chkOther.Checked = False
                lblSettingType.Text = "CSV File"
                lblSettingArr.Visible = False
            Else
                CHKCSV.Checked = False
                chkExcel.Checked = False
                chkOther.Checked = True
                lblSettingType.Text = "Text File"
                lblSettingArr.Visible = False
            End If
            TextBox1.Text = dtbl.Rows(0)("fileName").ToString

        End If
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        TextBox1.SelectAll()
        TextBox1.BackColor = Color.Lime
    End Sub
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        TextBox1.BackColor = Color.White
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged


    End Sub

    ''' <summary>
    ''' Reads the file type from the parameter2 row whose FieldName1 equals the setting name. It
    ''' then takes the default path from PMSIE_FILESETTING on common.con.
    ''' </summary>
    Private Sub ComboSetting_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim Qry As String
        Dim dtbl As New DataTable
        Dim PartyValue As String

        Qry = "select * from parameter2 where FieldName1='" & Replace(ComboSetting.Text, "'", "''") & "'"
        dtbl = common.as_TableDataListInDataTable(Qry, con)

        lblSettingType.Text = "Please Select Setting"
        lblSettingArr.Visible = True

        If dtbl.Rows.Count > 0 Then
            PartyValue = dtbl.Rows(0)("FIELDVALUE3").ToString

            ' FIELDVALUE3 has its spaces removed and is split on "/". For "CSVFILE / 1 / 0:0:5"
            ' the parts are SFld1 "CSVFILE", SFld2 "1" and SFld3 "0:0:5". Only the first three
            ' parts are kept.
            Dim PartyValueStr As String() = Split(PartyValue.Trim.Replace(" ", ""), "/")
            Dim SFld1, SFld2, SFld3 As String
            For cnt As Integer = 0 To PartyValueStr.Length - 1
                If cnt = 0 Then
                    SFld1 = PartyValueStr(cnt)
                ElseIf cnt = 1 Then
                    SFld2 = PartyValueStr(cnt)
                ElseIf cnt = 2 Then
                    SFld3 = PartyValueStr(cnt)
                End If
            Next

            'BIND Setting File Type Label
            If SFld1 = "EXCELFILE" Then
                chkExcel.Checked = True
                CHKCSV.Checked = False
                chkOther.Checked = False
                lblSettingType.Text = "Excel File"
                lblSettingArr.Visible = False
            ElseIf SFld1 = "CSVFILE" Then
                CHKCSV.Checked = True
                chkExcel.Checked = False
                chkOther.Checked = False
                lblSettingType.Text = "CSV File"
                lblSettingArr.Visible = False
            Else
                CHKCSV.Checked = False
                chkExcel.Checked = False
                chkOther.Checked = True
                lblSettingType.Text = "Text File"
                lblSettingArr.Visible = False
            End If

            ' The third part is split again on ":" into Str.
            Dim Str() As String = Split(SFld3.Trim.Replace(" ", ""), ":")
            For cnt1 As Integer = 0 To Str.Length
                If cnt1 = 15 Then
                    If Val(Str(cnt1)) <> 0 Then
                    End If
                End If
            Next

            Dim dt As New DataTable
            ' The setting name is trimmed and its quotes are doubled. When no location row exists,
            ' the path is cleared.
            Qry = "select SettingName, Location from PMSIE_FILESETTING where SettingName='" & Replace(Trim(ComboSetting.Text), "'", "''") & "'"
            dt = common.as_TableDataListInDataTable(Qry, common.con)

            If dt.Rows.Count > 0 Then
                TextBox1.Text = dt.Rows(0)("Location").ToString
            Else
                TextBox1.Text = ""
            End If

        End If
    End Sub

    Private Sub SplitContainer1_Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Browses for the import file and shows a preview of it. The optional rstr lets Button1_Click
    ''' call it directly with three arguments. It needs a supplier and a setting first, because the
    ''' preview uses the supplier code and the ticked file type.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal rstr As String = "") Handles Button2.Click
        Dim OpenFileDialog1 As New OpenFileDialog

        If (txtParty.Text.Trim = "" And txtPcode.Text.Trim = "") Then
            MessageBox.Show("Please Select Company/Supplier.")
            txtParty.Focus()
            Exit Sub
        End If

        If ComboSetting.Text = "" Then
            MessageBox.Show("Please Select Setting Name.")
            ComboSetting.Focus()
            Exit Sub
        End If
        'Open Dialog Box With FIle Filters As per Setting.
        If Not System.IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\OPERATION\PURIMPORT") Then
            System.IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\OPERATION\PURIMPORT")
        End If

        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\OPERATION\PURIMPORT"
        ' No filter is set for the other/text type, so the dialog then lists files of any type.
        If CHKCSV.Checked = True Then
            OpenFileDialog1.Filter = "*.csv|*.CSV"
        ElseIf chkExcel.Checked = True Then
            OpenFileDialog1.Filter = "Excel 2003(*.xls)|*.xls|,Excel 2007(*.xlsx)|*.xlsx"
        End If
        ' Cancelling the dialog leaves the earlier path and preview as they were.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        Dim FI = New System.IO.FileInfo(TextBox1.Text)
        lblSourcefile.Text = FI.Name

        ' Unlike the handlers that use On Error Resume Next, errors here are caught, and the
        ' preview failure message is shown to the user.
        Try
            Dim dtblpreview As DataTable
            If Me.CHKCSV.Checked Then
                dtblpreview = obj.dmImporPurchaseFromPreview(TextBox1.Text, Val(txtPcode.Text), True, False, False)
            ElseIf chkExcel.Checked = True Then
                dtblpreview = obj.dmImporPurchaseFromPreview(TextBox1.Text, Val(txtPcode.Text), False, True, False)
            Else
                dtblpreview = obj.dmImporPurchaseFromPreview(TextBox1.Text, Val(txtPcode.Text), False, False, True)
            End If
            dg.DataSource = dtblpreview
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Shows saved product mappings for the selected supplier. If that supplier has none, it shows
    ''' every supplier's mappings, and if the table is empty it reports that nothing was found. Here
    ''' both the name and the code must be filled, while Button1_Click needs only one of them.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        On Error Resume Next
        Dim frm As New frmremoveprdmap
        Dim Qyr As String
        Dim dt As New DataTable

        If txtParty.Text.Trim = "" Or txtPcode.Text.Trim = "" Then
            MessageBox.Show("Please select company/supplier.")
            txtParty.Focus()
        Else
            Qyr = "select partnerID as PartnerId, partnerPno1 as PartnerPno1, pno1 as Pno1, mapDate as MapDate, PartnerPrdName as [Product Name] from PMSIE_PRDMAP where partnerID=" & Val(txtPcode.Text) & ""
            dt = common.as_TableDataListInDataTable(Qyr, common.con)
            If dt.Rows.Count > 0 Then
                frm.dg.DataSource = dt
                frm.ShowDialog()
            Else
                dt.Clear()
                dt = New DataTable
                Qyr = "select partnerID as PartnerId, partnerPno1 as PartnerPno1, pno1 as Pno1, mapDate as MapDate, PartnerPrdName as [Product Name] from PMSIE_PRDMAP "
                dt = common.as_TableDataListInDataTable(Qyr, common.con)
                If dt.Rows.Count > 0 Then
                    frm.dg.DataSource = dt
                    frm.ShowDialog()
                Else
                    MessageBox.Show("Record Not Found!")
                End If
            End If
        End If
    End Sub

    Private Sub txtParty_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.DoubleClick
        dmLoadCompanyList()
    End Sub

    Private Sub txtParty_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Enter
        If txtParty.Text.Trim = "" Then
            Exit Sub
        End If
    End Sub

    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        On Error Resume Next

    End Sub

    Private Sub txtParty_RegionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.RegionChanged

    End Sub

    Private Sub txtParty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextChanged

    End Sub

    ''' <summary>
    ''' Expands the layout once the party box passes validation, the same way dmBindSetting does.
    ''' </summary>
    Private Sub txtParty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Validated
        Me.GroupBox1.Height = 115
        Me.GroupBox2.Top = Me.GroupBox1.Bottom + 7
        pnlFlBrws.Visible = True
        pnlSetting.Visible = True
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in txtParty until SK_Strvalidate accepts the text.
    ''' </summary>
    Private Sub txtParty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParty.Validating
        If SK_Strvalidate(txtParty, txtPcode, "Pcode", "pname", "[Party]", G_Con, "") = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Button5_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Enter
        Button5.BackColor = Color.LimeGreen
    End Sub

    Private Sub Button5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Leave
        Button5.BackColor = Color.Transparent
    End Sub

    Private Sub Button2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Enter
    End Sub

    Private Sub Button2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Leave
    End Sub

    ''' <summary>
    ''' Green while the pointer is over the create/edit-setting label, and red once it leaves.
    ''' </summary>
    Private Sub Label5_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseHover
        Label5.BackColor = Color.FromArgb(212, 255, 170)
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        Label5.BackColor = Color.FromArgb(255, 128, 128)
    End Sub

    ''' <summary>
    ''' Opens the setting form in one of three ways. With a real setting selected, it opens in edit
    ''' mode with the supplier code and setting name. With an empty combo, it opens in new mode with
    ''' the supplier code. With items present but the blank row selected, it opens without either
    ''' value set.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Dim obj As New FrmPurImportSetting
        If ComboSetting.Items.Count > 0 Then
            If ComboSetting.SelectedIndex > 0 Then
                With obj
                    .chkEditMode.Checked = True
                    .lblPcode.Text = txtPcode.Text
                    .txtsettingnme.Text = ComboSetting.Text
                End With
            End If
        Else
            With obj
                .chkEditMode.Checked = False
                .lblPcode.Text = txtPcode.Text
            End With
        End If
        obj.Show()
    End Sub

    ''' <summary>
    ''' Double-clicking the path box runs the same browse and preview as the Browse button.
    ''' </summary>
    Private Sub TextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.DoubleClick
        On Error Resume Next
        Me.Button2.PerformClick()
    End Sub

    ''' <summary>
    ''' Passes no code, so settings for all suppliers are listed.
    ''' </summary>
    Private Sub btnViewAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewAll.Click
        Call dmBindSetting()
    End Sub

    Private Sub FrmPurchaseImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' When openPurImport is set, closing this form ends the whole application. End then stops the
    ''' process at once.
    ''' </summary>
    Private Sub FrmPurchaseImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If openPurImport = True Then
            Application.Exit()
            End
        End If
    End Sub

    ''' <summary>
    ''' Enter (character 13) in the party box opens the selection window.
    ''' </summary>
    Private Sub txtParty_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParty.KeyPress

        If Asc(e.KeyChar) = 13 Then
            Call dmLoadCompanyList()
        End If
    End Sub

    ''' <summary>
    ''' Opens the setting list as soon as the combo gets focus.
    ''' </summary>
    Private Sub ComboSetting_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSetting.Enter
        ComboSetting.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Escape ends the application only when openPurImport is set. Otherwise the key does nothing
    ''' here.
    ''' </summary>
    Private Sub FrmPurchaseImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If openPurImport = True Then
                Application.Exit()
                End
            End If
        End If
    End Sub

    Private Sub txtPcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPcode.TextChanged

    End Sub

    ''' <summary>
    ''' When the form is opened with openPurImport set and a supplier code already in txtPcode, that
    ''' supplier's settings load without going through the selection window.
    ''' </summary>
    Private Sub FrmPurchaseImport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If openPurImport = True Then
            If Val(txtPcode.Text) > 0 Then
                Call dmBindSetting(Val(txtPcode.Text))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the setting combo goes straight to browsing for the file, provided a setting name
    ''' is present.
    ''' </summary>
    Private Sub ComboSetting_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboSetting.KeyDown
        If e.KeyCode = Keys.Enter Then
            If ComboSetting.Text.Trim <> "" Then
                Call Button2.PerformClick()
            End If
        End If
    End Sub
End Class
