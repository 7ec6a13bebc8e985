Imports PMS_IEAUTO4
Public Class frmOrderAppMaster
    ''' <summary>
    ''' Shared adapter that every grid or combo load replaces with a new instance, so it holds only
    ''' the last query.
    ''' </summary>
    Dim adp As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Folder read from the parameter table by the last export. A blank value makes the exports
    ''' fall back to the application startup folder.
    ''' </summary>
    Dim flPathGlobal As String
    ''' <summary>
    ''' Lives as long as the form and is used by Button1_Click for the quick upload after the XML
    ''' files are written.
    ''' </summary>
    Dim objApp As New clsExportXml
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim objexprt As New clsExportXml
        ' Passes the connection string held in lblconstr, while LinkLabel5 makes the same call
        ' with common.ADOStrcnn.
        objexprt.LoadOperator(lblconstr.Text, common.licno, True)


    End Sub

    Private Sub frmOrderAppMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmOrderAppMaster_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp


    End Sub

    Private Sub ElementHost2_ChildChanged(sender As Object, e As Integration.ChildChangedEventArgs)

    End Sub

    Private Sub ElementHost3_ChildChanged(sender As Object, e As Integration.ChildChangedEventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        ' Ticks or unticks cell 0 of every row and paints it green or white to match. btnok_Click
        ' turns this box off and on again so that newly bound rows get the same ticks.
        If CheckBox1.Checked = True Then
            Dim intCount As Integer
            For intCount = 0 To GD.RowCount - 1
                GD.Rows(intCount).Cells(0).Value = True
                GD.Rows(intCount).Cells(0).Style.BackColor = Color.Green
            Next
        Else
            Dim intCount As Integer
            For intCount = 0 To GD.RowCount - 1
                GD.Rows(intCount).Cells(0).Value = False
                GD.Rows(intCount).Cells(0).Style.BackColor = Color.White
            Next
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim sql As String = ""
        Dim dt As New DataTable
        ' The NM and Code aliases land in grid columns 1 and 2, which the header text and
        ' dmReturnCode depend on. Groups have no filter, so the combo is emptied and disabled.
        sql = "select groupname as NM,gno as Code from [group] order by groupname"
        GD.Columns(1).HeaderText = "Group Name"
        cmbFltr.DataSource = Nothing
        dmEnableDisable(False)
        adp = New OleDb.OleDbDataAdapter(sql, common.con)
        adp.Fill(dt)
        GD.DataSource = dt
        lblEntType.Text = "GRP"



    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim sql As String = ""

        sql = "select pname as NM,pno1 as Code from product order by pname"
        GD.Columns(1).HeaderText = "Product Name"
        lblFltr.Text = "Group"
        ' The grid is filled by the btnok_Click call below, which goes through
        ' DmBindProductWithFltr with the group shown in the combo. That group is "All" right after
        ' binding.
        DmBindGroup(common.con)
        lblEntType.Text = "PRD"
        dmEnableDisable(True)
        btnok_Click(btnok, Nothing)
    End Sub

    ''' <summary>
    ''' The filter label, combo and OK button are enabled for the product, party and stock modes and
    ''' disabled for groups.
    ''' </summary>
    Private Sub dmEnableDisable(ByVal value As Boolean)
        lblFltr.Enabled = value
        cmbFltr.Enabled = value
        btnok.Enabled = value
    End Sub
    Private Sub DmBindGroup(ByVal con As OleDb.OleDbConnection)
        Dim dt As New DataTable
        Dim sql As String = ""
        sql = "select gno,groupname from [group] order by groupname"
        Try
            ' Dropping the old DataSource first releases whatever list the combo held from the
            ' previous mode.
            cmbFltr.DataSource = Nothing
            adp = New OleDb.OleDbDataAdapter(sql, con)
            adp.Fill(dt)
            cmbFltr.ValueMember = "gno"
            cmbFltr.DisplayMember = "groupname"

            ' Puts an "All" row with gno 0 at the top, so binding selects it first and
            ' DmBindProductWithFltr receives "All" as the combo text.
            Dim dr As DataRow = dt.NewRow
            dr.Item(0) = 0
            dr.Item(1) = "All"
            dt.Rows.InsertAt(dr, 0)
            cmbFltr.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim sql As String = ""
        sql = "select pname as NM,pcode as Code from party order by pname"

        GD.Columns(1).HeaderText = "Party Name"
        lblFltr.Text = "Ac. Type"
        ' Items cannot be changed while a DataSource is bound, so the binding is dropped before
        ' the list is cleared and refilled.
        cmbFltr.DataSource = Nothing
        cmbFltr.Items.Clear()
        DmBindAc()
        lblEntType.Text = "PRT"
        dmEnableDisable(True)
        btnok_Click(btnok, Nothing)
    End Sub
    Private Sub DmBindAc()
        Try
            cmbFltr.DataSource = Nothing

            ' These texts must match exactly the strings DmBindPartyWithFltr compares against.
            cmbFltr.Items.Add("All")
            cmbFltr.Items.Add("Party")
            cmbFltr.Items.Add("Company/Supplier")
            cmbFltr.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        lblFltr.Text = "Filter"
        cmbFltr.DataSource = Nothing
        cmbFltr.Items.Clear()
        DmBindAcForStk()
        lblEntType.Text = "STK"
        dmEnableDisable(True)
        btnok_Click(btnok, Nothing)

    End Sub
    Private Sub DmBindAcForStk()
        Try
            cmbFltr.DataSource = Nothing

            cmbFltr.Items.Add("All")
            cmbFltr.Items.Add("Group wise")
            cmbFltr.Items.Add("Company wise")
            ' Starts on "Group wise" so that the btnok_Click call that follows loads groups
            ' instead of showing the "Click on upload for all." message.
            cmbFltr.SelectedIndex = 1

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        ' Chooses the reload by the mode string in lblEntType. For GRP nothing is reloaded here,
        ' because LinkLabel1 binds the grid itself.
        If lblEntType.Text = "PRD" Then
            DmBindProductWithFltr(common.con, cmbFltr.Text)
        ElseIf lblEntType.Text = "PRT" Then
            DmBindPartyWithFltr(common.con, cmbFltr.Text)
        ElseIf lblEntType.Text = "STK" Then
            If cmbFltr.Text = "Group wise" Then
                DmBindStkGroupCompWithFltr(common.con, 1)
            ElseIf cmbFltr.Text = "Company wise" Then
                DmBindStkGroupCompWithFltr(common.con, 2)
            Else
                MessageBox.Show("Click on upload for all.")
            End If
        End If
        ' Turning the box off and on raises CheckedChanged twice, so freshly bound rows end up
        ' ticked and green whenever select-all was on.
        If CheckBox1.Checked = True Then
            CheckBox1.Checked = False
            CheckBox1.Checked = True
        End If
    End Sub
    Private Sub DmBindProductWithFltr(ByVal con As OleDb.OleDbConnection, ByVal grpName As String)
        Dim dt As New DataTable
        Dim sql As String = ""
        ' "All" drops the where clause. Any other text is taken as the group name shown in the
        ' combo.
        If grpName = "All" Then
            sql = "select pname as NM,pno1 as Code from product order by pname"
        Else
            sql = "select pname as NM,pno1 as Code from product where groupname = ? order by pname"
        End If

        Try
            adp = New OleDb.OleDbDataAdapter(sql, con)
            If grpName <> "All" Then
                ' OleDb binds parameters by their position at the ? marker, so the name given here
                ' does not matter. It only has to be the single parameter.
                adp.SelectCommand.Parameters.AddWithValue("@groupname", grpName)
            End If
            adp.Fill(dt)
            GD.Columns(1).HeaderText = "Product Name"
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub DmBindPartyWithFltr(ByVal con As OleDb.OleDbConnection, ByVal grpName As String)
        Dim dt As New DataTable
        Dim sql As String = ""

        ' The combo texts map to account types: Party is 1, Company/Supplier is 2, and All takes
        ' both. Any other text leaves sql empty, Fill then fails, and its message is shown.
        If grpName = "All" Then
            sql = "select pname as NM,pcode as Code from party where accounttype in (1,2) order by pname"
        ElseIf grpName = "Party" Then
            sql = "select pname as NM,pcode as Code from party where accounttype in (1) order by pname"
        ElseIf grpName = "Company/Supplier" Then
            sql = "select pname as NM,pcode as Code from party where accounttype in (2) order by pname"
        End If
        Try
            adp = New OleDb.OleDbDataAdapter(sql, con)
            adp.Fill(dt)
            GD.Columns(1).HeaderText = "Party Name"
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DmBindStkGroupCompWithFltr(ByVal con As OleDb.OleDbConnection, ByVal grpOrCmp As Integer)
        Dim dt As New DataTable
        Dim sql As String = ""
        ' A value of 1 lists groups and 2 lists parties with account type 2 under a company
        ' heading. The NM and Code aliases keep the grid columns the same in both cases.
        If grpOrCmp = 1 Then
            sql = "select groupname as NM,gno as Code from [group] order by groupname"
            GD.Columns(1).HeaderText = "Group Name"
        ElseIf grpOrCmp = 2 Then
            sql = "select pname as NM,pcode as Code from party  where accounttype=2 order by pname"
            GD.Columns(1).HeaderText = "Company Name"
        End If
        Try

            adp = New OleDb.OleDbDataAdapter(sql, con)
            adp.Fill(dt)
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub GD_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GD.CellClick
        ' Only cell 0 of a data row counts, since the header row has index -1. The colour comes
        ' from the value read at click time: green when it reads False and white when it reads
        ' True, so it matches the tick after the click flips it.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            If GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Green
            ElseIf GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.White
            End If

        End If

    End Sub

    Private Sub GD_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GD.CellContentClick

    End Sub

    Private Sub GD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GD.KeyDown
        ' Errors are ignored, for example when there is no current cell. Insert ticks the current
        ' row and Delete unticks it, and both clear the typed search text.
        On Error Resume Next
        If e.KeyCode = Windows.Forms.Keys.Space Then Exit Sub
        If e.KeyCode = Windows.Forms.Keys.Insert Then
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Value = True
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.Green
            lblSearchGv.Text = ""
        ElseIf e.KeyCode = Windows.Forms.Keys.Delete Then
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Value = False
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
            lblSearchGv.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Typing in the grid builds a search text in lblSearchGv and jumps to the first row whose
    ''' value in the current column contains it, ignoring case.
    ''' </summary>
    Private Sub GD_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GD.KeyPress
        If GD.Rows.Count > 0 Then
            Dim colIndx As Integer = GD.CurrentCell.ColumnIndex
            ' Typing in the tick column runs no search. It only repaints that column white.
            If (colIndx = 0) Then
                Dim loopCount As Integer
                For loopCount = 0 To GD.Rows.Count - 1
                    GD.Rows(loopCount).Cells(colIndx).Style.BackColor = Color.White
                Next
                Exit Sub
            End If
            ' Backspace (8) or Escape (27) shortens the search text by one character. When one
            ' character or none is left, the text is cleared, the column is repainted white and no
            ' search runs.
            If Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 27 Then
                If lblSearchGv.Text.Length <= 1 Then
                    lblSearchGv.Text = ""
                    Dim loopCount As Integer
                    For loopCount = 0 To GD.Rows.Count - 1
                        GD.Rows(loopCount).Cells(colIndx).Style.BackColor = Color.White
                    Next
                    Exit Sub
                Else
                    lblSearchGv.Text = lblSearchGv.Text.Remove(lblSearchGv.Text.Length - 1, 1)
                End If
            Else
                ' Example: after typing "A" and then "s", the text becomes "AS", and the loop
                ' below stops at the first row whose value in that column contains "AS" in any
                ' case.
                lblSearchGv.Text = lblSearchGv.Text.ToUpper & e.KeyChar.ToString.ToUpper
            End If

            Dim loopCount1 As Integer
            For loopCount1 = 0 To GD.Rows.Count - 1
                If GD.Rows(loopCount1).Cells(colIndx).Value.ToString.ToUpper.Contains(lblSearchGv.Text.ToUpper) Then
                    ' Scrolls the match into view and makes it the current cell. Non-matching rows
                    ' passed over on the way are deselected.
                    GD.FirstDisplayedScrollingRowIndex = loopCount1
                    GD.CurrentCell = GD.Rows(loopCount1).Cells(colIndx)
                    Application.DoEvents()
                    Exit For
                Else
                    GD.Rows(loopCount1).Cells(colIndx).Selected = False
                End If
            Next
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Comma list of the Code column of the ticked rows. An empty list is accepted only for
        ' stock with "All", which exports every stock row.
        Dim pcd As String = dmReturnCode()
        If pcd = "" Then
            If lblEntType.Text = "STK" And cmbFltr.Text = "All" Then

            Else
                MessageBox.Show("Please select at least one item.")
                Exit Sub
            End If

        End If
        ' Blocks a quick upload while BackgroundWorker1 is still busy. A plain export is still
        ' allowed.
        If chkQuickUpd.Checked = True And BackgroundWorker1.IsBusy = True Then
            MessageBox.Show("Work is under process,If you want to upload then uncheck Quick Upload option." & vbCrLf & "Or wait some time.")
            Exit Sub
        End If
        If lblEntType.Text = "PRD" Then
            dmExportProductXml(pcd, lblconstr.Text)
        ElseIf lblEntType.Text = "PRT" Then
            dmExportPartyXml(pcd, lblconstr.Text)
        ElseIf lblEntType.Text = "GRP" Then
            dmExportGroupXml(pcd, lblconstr.Text)
        ElseIf lblEntType.Text = "STK" Then

            ' Group-wise stock filters on product.groupname, so the list is rebuilt from quoted
            ' names in column 1. Company-wise keeps the codes from column 2 and matches them
            ' against product.company.
            If cmbFltr.Text = "Group wise" Then
                pcd = dmReturnCode(1)
                dmExportStockXml(pcd, lblconstr.Text, 1)
            ElseIf cmbFltr.Text = "Company wise" Then
                dmExportStockXml(pcd, lblconstr.Text, 2)
            Else
                dmExportStockXml(pcd, lblconstr.Text, 3)
            End If
        End If

        ' With quick upload on, the exports skip their own success messages and this one message
        ' follows the upload instead. DoEvents lets the label paint before the call blocks.
        If chkQuickUpd.Checked = True Then

            LblUpload.Visible = True
            Application.DoEvents()

            Try
                objApp.dmAutoUploadXmlFileToWeb(common.licno)
                MessageBox.Show("Record uploaded successfully.")
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            LblUpload.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' A tp of 0 joins the raw column 2 values with commas. Any other tp joins column 1 values
    ''' wrapped in single quotes, with embedded quotes doubled. Example: ticked names A'B and C give
    ''' 'A''B','C', while ticked codes 5 and 9 give 5,9.
    ''' </summary>
    Private Function dmReturnCode(Optional ByVal tp As Integer = 0) As String
        Dim pcodes As String = ""

        Dim loopCount As Integer
        For loopCount = 0 To GD.Rows.Count - 1
            ' Unticked rows are skipped. The pcodes.Trim test handles the first value, so no
            ' leading comma is written.
            If GD.Rows(loopCount).Cells(0).Value = False Then
                Continue For
            Else
                If tp = 0 Then
                    If pcodes.Trim <> "" Then
                        pcodes = pcodes & "," & GD.Rows(loopCount).Cells(2).Value
                    Else
                        pcodes = GD.Rows(loopCount).Cells(2).Value
                    End If
                Else
                    If pcodes.Trim <> "" Then
                        pcodes = pcodes & ",'" & Replace(Convert.ToString(GD.Rows(loopCount).Cells(1).Value), "'", "''") & "'"
                    Else
                        pcodes = "'" & Replace(Convert.ToString(GD.Rows(loopCount).Cells(1).Value), "'", "''") & "'"
                    End If
                End If
            End If
        Next
        Return pcodes
    End Function

    ''' <summary>
    ''' Writes the parties whose codes appear in the comma list, which is spliced into the in
    ''' clause, to PARTY.xml. Query errors are not caught here and reach the caller.
    ''' </summary>
    Public Function dmExportPartyXml(ByVal pcode As String, ByVal constr As String) As String

        Dim partysql As String = ""
        Dim dtParty As New DataTable
        Dim dtFormat As New DataTable
        Dim dtfmt As New DataTable
        partysql = "select pcode,pname,address1,city,state,debit,credit,email" & _
                   ",contactperson,phone1,phone2,phone3" & _
                   ",accounttype,pincode,dlno2,Supplier" & _
                    " from party" & _
                    " where pcode in(" & pcode & ")"

        dtParty = as_TableDataListInDataTable(partysql, common.con)
        ' The table name becomes the element name of each record in the written XML.
        dtParty.TableName = "PARTY"
        Dim ds As New DataSet
        ds.Tables.Add(dtParty)

        ' Nothing is written when no party matched, so any earlier PARTY.xml stays as it was.
        If dtParty.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\App\upload\PARTY.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\App\upload\PARTY.xml")
            End If
            If chkQuickUpd.Checked = False Then
                MessageBox.Show("Party uploaded successfully.")
            End If

        End If


    End Function

    ''' <summary>
    ''' Follows the same flow as dmExportPartyXml, for products keyed by pno1, and writes
    ''' PRODUCT.xml.
    ''' </summary>
    Public Function dmExportProductXml(ByVal pno1 As String, ByVal constr As String) As String

        Dim prdsql As String = ""
        Dim dtPrd As New DataTable
        Dim dtFormat As New DataTable
        Dim dtfmt As New DataTable
        prdsql = "select pno1,pno,groupname,unit,pname,packing,pack1,pack2,company,GNO,mfg,purchaserate,salerate, instrate" & _
                    ",msrrate,mrp,noofcase,PURCHASETAX,SALETAX,traderate" & _
                    " from product" & _
                    " where pno1 in (" & pno1 & ")"

        dtPrd = as_TableDataListInDataTable(prdsql, common.con)
        dtPrd.TableName = "PRODUCT"
        Dim ds As New DataSet
        ds.Tables.Add(dtPrd)

        If dtPrd.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)

            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\App\upload\PRODUCT.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\App\upload\PRODUCT.xml")
            End If
            If chkQuickUpd.Checked = False Then
                MessageBox.Show("Products uploaded successfully.")
            End If

        End If


    End Function
    ''' <summary>
    ''' Follows the same flow for groups keyed by gno and writes GROUP.xml.
    ''' </summary>
    Public Function dmExportGroupXml(ByVal pno1 As String, ByVal constr As String) As String

        Dim grpsql As String = ""
        Dim dtGrp As New DataTable
        Dim dtFormat As New DataTable
        Dim dtfmt As New DataTable
        grpsql = "select gno,groupno,groupname,AllowNegativeStock,StopBilling,SpecialRemarks,BillingOn" & _
                       " from [group]" & _
                       " where  gno in (" & pno1 & ")"

        dtGrp = as_TableDataListInDataTable(grpsql, common.con)
        dtGrp.TableName = "GROUP"
        Dim ds As New DataSet
        ds.Tables.Add(dtGrp)

        If dtGrp.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\App\upload\GROUP.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\App\upload\GROUP.xml")
            End If
            If chkQuickUpd.Checked = False Then
                MessageBox.Show("Group uploaded successfully.")
            End If

        End If


    End Function
    ''' <summary>
    ''' FltrBy 1 treats pno1 as quoted group names and FltrBy 2 treats it as company codes; both are
    ''' matched through the product row joined on pno1. Any other value exports all stock rows and
    ''' ignores pno1.
    ''' </summary>
    Public Function dmExportStockXml(ByVal pno1 As String, ByVal constr As String, ByVal FltrBy As Integer) As String
        Dim stksql As String = ""
        Dim dtStk As New DataTable
        stksql = "select pno1,batchno,mfgdate,expdate,quantity,purchaserate,salerate,mrp,scheme" & _
                    ",instrate,netrate" & _
                    " from stock" & _
                    " where "

        If FltrBy = 1 Then  'for group wise
            stksql = "select stock.pno1,stock.batchno,stock.mfgdate,stock.expdate,stock.quantity,stock.purchaserate," & _
            " stock.salerate,stock.mrp,stock.scheme,stock.instrate,stock.netrate" & _
            " from stock left outer join  " & _
           " product on stock.pno1 = product.pno1  where product.groupname in (" & pno1 & ")"
        ElseIf FltrBy = 2 Then 'for company wise
            stksql = "select stock.pno1,stock.batchno,stock.mfgdate,stock.expdate,stock.quantity,stock.purchaserate," & _
            "  stock.salerate,stock.mrp,stock.scheme,stock.instrate,stock.netrate" & _
            " from stock left outer join  " & _
           " product on stock.pno1 = product.pno1  where product.company in (" & pno1 & ")"
        Else
            stksql = "select stock.pno1,stock.batchno,stock.mfgdate,stock.expdate,stock.quantity,stock.purchaserate," & _
          " stock.salerate,stock.mrp,stock.scheme,stock.instrate,stock.netrate" & _
          " from stock"

        End If


        dtStk = as_TableDataListInDataTable(stksql, common.con)
        dtStk.TableName = "STOCK"
        Dim ds As New DataSet
        ds.Tables.Add(dtStk)

        ' Same write rule as the other exports: STOCK.xml is written only when rows came back.
        If dtStk.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\App\upload\STOCK.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\App\upload\STOCK.xml")
            End If
            If chkQuickUpd.Checked = False Then
                MessageBox.Show("Stock uploaded successfully.")
            End If

        End If
    End Function
    ''' <summary>
    ''' Reads the export folder from parameter2. It returns "" when no row matches or the read
    ''' fails, including on a null value, so callers fall back to the startup folder.
    ''' </summary>
    Friend Function dmCheckFileCreationPath(ByVal _LCON As OleDb.OleDbConnection) As String

        Dim strQurey As String = ""
        Dim DtTable As New DataTable
        Dim Pth As String = ""
        strQurey = "select FiledValue2 from parameter2 where FieldName1='APPXMLFILEPATH' and FieldValue1=1"
        Try
            DtTable = as_TableDataListInDataTable(strQurey, _LCON)
            If DtTable.Rows.Count > 0 Then
                Pth = DtTable.Rows(0).Item("FiledValue2")
            End If
        Catch ex As Exception
            'No error
        End Try
        Return Pth
    End Function
    ''' <summary>
    ''' Runs the query on a fresh adapter and returns the filled table. Fill opens a closed
    ''' connection and closes it again afterwards. Exceptions are not caught here.
    ''' </summary>
    Public Function as_TableDataListInDataTable(ByVal Query As String, ByVal con As OleDb.OleDbConnection) As DataTable
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        da = New OleDb.OleDbDataAdapter(Query, con)
        da.Fill(dt)
        da.Dispose()
        Return dt
    End Function

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Dim objexprt As New clsExportXml
        ' Same call as Button11, but with the connection string from common.ADOStrcnn.
        objexprt.LoadOperator(common.ADOStrcnn, common.licno, True)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim MsgResult As New DialogResult
        ' Closes the form only after the user confirms with Yes.
        MsgResult = MessageBox.Show("Are you sure to reject?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If MsgResult = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Dim objorderie As New clsOrderIE
        Dim dsorder As New DataSet, ds As New DataSet
        dsorder = objorderie.dmGetOrderInMdb()
        ' The message appears only when both order tables are missing. If either one is present,
        ' frmOrderApp opens.
        If (Not dsorder.Tables.Contains("orderin")) And (Not dsorder.Tables.Contains("orderindetail")) Then
            MessageBox.Show("Order does not exist.")
            Exit Sub
        End If
        frmOrderApp.Show()
    End Sub


    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ' Opens the settings form modally on its first tab with manPnl disabled. Label3_Click does
        ' the same steps in a different order.
        frmFileCreateSetting.TabControl1.TabPages(0).Select()
        frmFileCreateSetting.manPnl.Enabled = False
        frmFileCreateSetting.ShowDialog()

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        frmFileCreateSetting.manPnl.Enabled = False
        frmFileCreateSetting.TabControl1.TabPages(0).Select()
        frmFileCreateSetting.ShowDialog()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try

        Catch ex As Exception
            e.Cancel = True

        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

    End Sub

End Class
