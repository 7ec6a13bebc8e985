Imports System.Data.OleDb
Imports Ionic.Zip
Imports System.Management
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmNewOrderAPp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by every DB export, each of which hands it a filled table, a file name and a column
    ''' list.
    ''' </summary>
    Dim objAppMgt As New clsAppMgtSqLite
    ''' <summary>
    ''' Replaced by each bind method, so it only ever holds the adapter from the most recent grid or
    ''' combo load.
    ''' </summary>
    Dim adp As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the base folder found by the most recent XML export; a blank value sends the file
    ''' under the application startup path instead.
    ''' </summary>
    Dim flPathGlobal As String
    ''' <summary>
    ''' Rebuilt at the start of each product export so chunks from an earlier export are not merged
    ''' into the new file.
    ''' </summary>
    Dim dsPrd As New DataSet

    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents chkF3Flag As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents lblpbTime As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox

    Private Sub frmOrderAppMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmOrderAppMaster_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub ElementHost2_ChildChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.Integration.ChildChangedEventArgs)

    End Sub

    Private Sub ElementHost3_ChildChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.Integration.ChildChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Ticks or unticks every GD row at once and applies the same green/white colouring that the
    ''' Insert and Delete keys and a cell click use, so colour and tick stay in step.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CheckBox1.Checked Then
            For i As Integer = 0 To GD.RowCount - 1
                GD.Rows(i).Cells(0).Value = True
                GD.Rows(i).Cells(0).Style.BackColor = Color.Green
            Next
        Else
            For i As Integer = 0 To GD.RowCount - 1
                GD.Rows(i).Cells(0).Value = False
                GD.Rows(i).Cells(0).Style.BackColor = Color.White
            Next
        End If
    End Sub
    ''' <summary>
    ''' Turns the filter label, filter combo and OK picture on or off together; lists with no
    ''' filter, such as districts, call it with False.
    ''' </summary>
    Private Sub dmEnableDisable(ByVal value As Boolean)

        lblFltr.Enabled = value
        cmbFltr.Enabled = value

        picOk.Enabled = value
    End Sub
    ''' <summary>
    ''' Fills the filter combo with groups and puts a synthetic "All" row with gno 0 at the top,
    ''' whose text is what DmBindProductWithFltr tests for to drop the group condition.
    ''' </summary>
    Private Sub DmBindGroup(ByVal con As OleDbConnection)

        Dim dt As New DataTable
        Dim str As String = ""

        str = "select gno,groupname from [group] order by groupname"
        Try
            ' The old data source is cleared before ValueMember and DisplayMember are set, so
            ' those members are not applied to the previous table.
            cmbFltr.DataSource = Nothing
            adp = New OleDbDataAdapter(str, con)
            adp.Fill(dt)
            cmbFltr.ValueMember = "gno"
            cmbFltr.DisplayMember = "groupname"
            Dim drow As DataRow = dt.NewRow()
            drow(0) = 0
            drow(1) = "All"
            dt.Rows.InsertAt(drow, 0)
            cmbFltr.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Items.Add is only allowed while the combo has no data source, which is why DataSource is
    ''' cleared first. The three strings are the exact values DmBindPartyWithFltr branches on, and
    ''' index 0 selects "All".
    ''' </summary>
    Private Sub DmBindAc()
        Try
            cmbFltr.DataSource = Nothing

            cmbFltr.Items.Add("All")
            cmbFltr.Items.Add("Party")
            cmbFltr.Items.Add("Company/Supplier")
            cmbFltr.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' "Group wise" and "Company wise" sit at positions 1 and 2, the same numbers
    ''' DmBindStkGroupCompWithFltr takes; position 1 is selected on load.
    ''' </summary>
    Private Sub DmBindAcForStk()
        Try
            cmbFltr.DataSource = Nothing

            cmbFltr.Items.Add("All")
            cmbFltr.Items.Add("Group wise")
            cmbFltr.Items.Add("Company wise")
            cmbFltr.SelectedIndex = 1
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub DmBindProductWithFltr(ByVal con As OleDbConnection, ByVal grpName As String)

        Dim dt As New DataTable
        Dim str As String = ""

        If grpName = "All" Then
            str = "select pname as NM,pno1 as Code from product order by pname"
        Else

            ' OleDb matches "?" placeholders by position, so the parameter name added below has no
            ' effect on which value is used.
            str = "select pname as NM,pno1 as Code from product where groupname = ? order by pname"
        End If
        Try
            Dim cmd As New OleDbCommand(str, con)
            If grpName <> "All" Then
                ' If(grpName, "") turns a Nothing group name into an empty string so the parameter
                ' always carries a value.
                cmd.Parameters.AddWithValue("@groupname", If(grpName, ""))
            End If
            adp = New OleDbDataAdapter(cmd)
            adp.Fill(dt)
            GD.Columns(1).HeaderText = "Product Name"
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub DmBindPartyWithFltr(ByVal con As OleDbConnection, ByVal grpName As String)

        Dim dt As New DataTable
        Dim str As String = ""

        ' accounttype 1 gives parties and 2 gives companies or suppliers. Any other filter text
        ' leaves the query empty, so Fill throws and the error is shown in a message box.
        If grpName = "All" Then
            str = "select pname as NM,pcode as Code from party  order by pname"
        ElseIf grpName = "Party" Then
            str = "select pname as NM,pcode as Code from party where accounttype in (1) order by pname"
        ElseIf grpName = "Company/Supplier" Then
            str = "select pname as NM,pcode as Code from party where accounttype in (2) order by pname"
        End If
        Try
            adp = New OleDbDataAdapter(str, con)
            adp.Fill(dt)
            GD.Columns(1).HeaderText = "Party Name"
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub DmBindDistrictWithFltr(ByVal con As OleDbConnection)

        Dim dt As New DataTable
        Dim str As String = ""


        str = "select districtname as NM,districtno as Code from district order by districtname"

        Try
            adp = New OleDbDataAdapter(str, con)
            adp.Fill(dt)
            GD.Columns(1).HeaderText = "District"
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DmBindStkGroupCompWithFltr(ByVal con As OleDbConnection, ByVal grpOrCmp As Integer)

        Dim dt As New DataTable
        Dim str As String = ""


        ' Any value other than 1 or 2 leaves both the query and the header unchanged, so Fill
        ' fails and the catch shows the error.
        If grpOrCmp = 1 Then
            str = "select groupname as NM,gno as Code from [group] order by groupname"
            GD.Columns(1).HeaderText = "Group Name"
        ElseIf grpOrCmp = 2 Then
            str = "select pname as NM,pcode as Code from party  where accounttype=2 order by pname"
            GD.Columns(1).HeaderText = "Company Name"
        End If
        Try
            adp = New OleDbDataAdapter(str, con)
            adp.Fill(dt)
            GD.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub GD_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Only the tick column reacts. The checkbox cell's stored Value still holds the state from
        ' before this click, so False means the row is becoming ticked and is painted green; an
        ' empty cell also compares equal to False.
        If e.ColumnIndex = 0 Then
            If GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False Then
                GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Green
            ElseIf GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                GD.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.White
            End If
        End If
    End Sub
    Private Sub GD_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub GD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Errors such as there being no current cell are skipped silently. Insert ticks the
        ' current row and Delete unticks it; both clear the search text so the next typed key
        ' starts a fresh search.
        On Error Resume Next
        If e.KeyCode = Keys.Space Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Insert Then
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Value = True
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.Green
            lblSearchGv.Text = ""
            Exit Sub
        ElseIf e.KeyCode = Keys.Delete Then
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Value = False
            GD.Rows(GD.CurrentCell.RowIndex).Cells(0).Style.BackColor = Color.White
            lblSearchGv.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Runs an incremental search on the current column. For example, typing "G" and then "L" makes
    ''' the search text "GL", and the first row whose cell text contains "GL" (such as "GLASS") is
    ''' scrolled into view and made current. Rows above it are deselected.
    ''' </summary>
    Private Sub GD_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If GD.Rows.Count > 0 Then

            Dim index As Integer = GD.CurrentCell.ColumnIndex
            ' A key typed in the tick column does not search; it only whitens every tick cell's
            ' colour.
            If index = 0 Then
                For i As Integer = 0 To GD.Rows.Count - 1
                    GD.Rows(i).Cells(index).Style.BackColor = Color.White
                Next
                Exit Sub
            End If


            ' Backspace (8) or Escape (27) removes the last search character; when one character
            ' or fewer is left, the search is cleared and the column's colours are reset.
            If Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 27 Then
                If lblSearchGv.Text.Length > 1 Then
                    lblSearchGv.Text = lblSearchGv.Text.Remove(lblSearchGv.Text.Length - 1, 1)
                Else
                    lblSearchGv.Text = ""
                    For i As Integer = 0 To GD.Rows.Count - 1
                        GD.Rows(i).Cells(index).Style.BackColor = Color.White
                    Next
                    Exit Sub
                End If
            Else
                lblSearchGv.Text = lblSearchGv.Text.ToUpper & e.KeyChar.ToString.ToUpper
            End If
            For i As Integer = 0 To GD.Rows.Count - 1
                If GD.Rows(i).Cells(index).Value.ToString.ToUpper.Contains(lblSearchGv.Text.ToUpper) Then
                    GD.FirstDisplayedScrollingRowIndex = i
                    GD.CurrentCell = GD.Rows(i).Cells(index)
                    Application.DoEvents()
                    Exit For
                Else
                    GD.Rows(i).Cells(index).Selected = False
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Walks the ticked rows and builds a list for an IN (...) clause. With tp = 0 it joins the
    ''' codes from cell 2 with commas; with any other tp it joins the names from cell 1, each quoted
    ''' with single quotes doubled, so Sam's becomes 'Sam''s'. Rows whose tick is False or empty are
    ''' skipped.
    ''' </summary>
    Private Function dmReturnCode(Optional ByVal tp As Integer = 0) As String
        dmReturnCode = ""
        Dim cnt As Integer
        For i As Long = 0 To GD.Rows.Count - 1
            If GD.Rows(i).Cells(0).Value = False Then
                Continue For
            End If
            cnt += 1
            If tp = 0 Then
                If dmReturnCode.Trim <> "" Then
                    If cnt = 1 Then
                        dmReturnCode = dmReturnCode & GD.Rows(i).Cells(2).Value
                    Else
                        dmReturnCode = dmReturnCode & "," & GD.Rows(i).Cells(2).Value
                    End If
                Else
                    dmReturnCode = GD.Rows(i).Cells(2).Value
                End If
                ' For products a ":" is added after every 10000 codes and the count restarts. The
                ' next code then has cnt = 1 and is appended without a comma, so 25000 ticked
                ' products give three chunks of 10000, 10000 and 5000 codes separated by ":".
                If lblEntType.Text = "PRD" Then
                    If cnt = 10000 Then
                        dmReturnCode = dmReturnCode & ":"
                        cnt = 0
                    End If
                End If
            Else
                If dmReturnCode.Trim <> "" Then
                    dmReturnCode = dmReturnCode & ",'" & Convert.ToString(GD.Rows(i).Cells(1).Value).Replace("'", "''") & "'"
                Else
                    dmReturnCode = "'" & Convert.ToString(GD.Rows(i).Cells(1).Value).Replace("'", "''") & "'"
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' pcode is the comma list from dmReturnCode. The DataSet holds a single table named PARTY, so
    ''' each row becomes a PARTY element in the file. Nothing is written and no message appears when
    ''' no rows match.
    ''' </summary>
    Public Function dmExportPartyXml(ByVal pcode As String, ByVal constr As String) As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        strSql = "select pcode,pname,address1,city,state,debit,credit,email,contactperson,phone1,phone2,phone3,accounttype,pincode,dlno2,Supplier,dropening,cropening,partydistrict from party where pcode in(" & pcode & ")"
        dt = as_TableDataListInDataTable(strSql, common.con)
        dt.TableName = "PARTY"
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        If dt.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\PMS-IE\App\upload\PARTY.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\PMS-IE\App\upload\PARTY.xml")
            End If
            ' A quick update suppresses the success message so that several exports can run back
            ' to back without prompts.
            If Me.chkQuickUpd.Checked = False Then
                MessageBox.Show("Party uploaded successfully.")
            End If
        End If
    End Function
    ''' <summary>
    ''' With AcceptChangesDuringFill off, every filled row keeps the Added row state instead of
    ''' Unchanged. fldStr is the same column list with autoInc in front, passed to
    ''' dmCreateDbFileforUpload together with the table.
    ''' </summary>
    Public Function dmExportPartyDB(ByVal pcode As String, ByVal constr As String) As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        Dim dad As OleDbDataAdapter
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        dad = New OleDbDataAdapter
        strSql = "select pcode,pname,address1,city,state,debit,credit,email,contactperson,phone1,phone2,phone3,accounttype,pincode,dlno2,Supplier,dropening,cropening,partydistrict from party where pcode in(" & pcode & ")"
        Dim fldStr As String = "select autoInc,pcode,pname,address1,city,state,debit,credit,email,contactperson,phone1,phone2,phone3,accounttype,pincode,dlno2,Supplier,dropening,cropening,partydistrict from party"
        dt.TableName = "PARTY"
        dad = New OleDbDataAdapter(strSql, common.con)
        dad.AcceptChangesDuringFill = False
        dad.Fill(dt)
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        If dt.Rows.Count > 0 Then
            objAppMgt.dmCreateDbFileforUpload(dt, "PARTY.db", fldStr, False, False)
            If Me.chkQuickUpd.Checked = False Then
                MessageBox.Show("Party uploaded successfully.")
            End If
        End If

    End Function
    ''' <summary>
    ''' Same flow as the party XML export, with district numbers as the IN list and DISTRICT as the
    ''' table and file name.
    ''' </summary>
    Public Function dmExportDistrictXml(ByVal pcode As String, ByVal constr As String) As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        strSql = "select districtno,districtname from district where districtno in(" & pcode & ")"
        dt = as_TableDataListInDataTable(strSql, common.con)
        dt.TableName = "DISTRICT"
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        If dt.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            If flPathGlobal.Trim <> "" Then
                ds.WriteXml(flPathGlobal & "\PMS-IE\App\upload\DISTRICT.xml")
            Else
                ds.WriteXml(Application.StartupPath & "\PMS-IE\App\upload\DISTRICT.xml")
            End If
            If Me.chkQuickUpd.Checked = False Then
                MessageBox.Show("District uploaded successfully.")
            End If
        End If
    End Function
    ''' <summary>
    ''' Rows are kept in the Added state as in the party DB export. The column list handed on has
    ''' autoInc at the end, and no file is made when no district matches.
    ''' </summary>
    Public Function dmExportDistrictDB(ByVal pcode As String, ByVal constr As String) As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        Dim da As OleDbDataAdapter
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        da = New OleDbDataAdapter
        strSql = "select districtno,districtname from district where districtno in(" & pcode & ")"
        da = New OleDbDataAdapter(strSql, common.con)
        da.AcceptChangesDuringFill = False
        dt.TableName = "DISTRICT"
        da.Fill(dt)
        strSql = "select districtno,districtname,autoInc from district"
        If dt.Rows.Count > 0 Then
            objAppMgt.dmCreateDbFileforUpload(dt, "DISTRICT.db", strSql, False, False)
        End If
    End Function
    ''' <summary>
    ''' Called from the Tax Plan label and takes no selection from the grid. The fill and the
    ''' Added-state rows follow the same pattern as the other DB exports, and TAXPLAN.db is made
    ''' only when rows come back.
    ''' </summary>
    Public Function dmExportTaxPlanDB() As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        Dim da As OleDbDataAdapter
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        da = New OleDbDataAdapter
        strSql = "select taxname,applicablefor,account,percent,taxsur,afterbefore,orderby,printname,taxplanaccount,reimbursable,TaxOnRate,TaxOnFree,CalculateOn,InclusiveInMrp,InclusiveInSaleRate,LessPerOnAmt,ExciseOnMrp,MrpExcisePer,Sno,schemewisetaxplan,doinclusiveafterdiscount,interstatetax,TAXINQTY from taxplan where taxname"
        da = New OleDbDataAdapter(strSql, common.con)
        da.AcceptChangesDuringFill = False
        dt.TableName = "TAXPLAN"
        da.Fill(dt)
        strSql = "Select taxname,applicablefor,account,percent,taxsur,afterbefore,orderby,printname,taxplanaccount,reimbursable,TaxOnRate,TaxOnFree,CalculateOn,InclusiveInMrp,InclusiveInSaleRate,LessPerOnAmt,ExciseOnMrp,MrpExcisePer,Sno,schemewisetaxplan,doinclusiveafterdiscount,interstatetax,TAXINQTY,autoInc from taxplan"
        If dt.Rows.Count > 0 Then
            objAppMgt.dmCreateDbFileforUpload(dt, "TAXPLAN.db", strSql, False, False)
        End If
    End Function
    Public Function dmExportProductXml(ByVal pno1 As String, ByVal constr As String) As String
        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        dsPrd = New DataSet
        ' Splits the ":"-separated chunks from dmReturnCode and runs one query per chunk. The
        ' first chunk adds the PRODUCT table to dsPrd and later chunks merge their rows into it,
        ' so all chunks end up in a single PRODUCT.xml.
        Dim pnoArr() As String = Split(pno1, ":")

        If pnoArr.Length > 0 Then
            For i As Integer = 0 To pnoArr.Length - 1
                strSql = "select pno1,pno,groupname,unit,pname,packing,pack1,pack2,company,GNO,mfg,purchaserate,salerate, instrate,msrrate,mrp,noofcase,PURCHASETAX,SALETAX,traderate from product where pno1 in (" & pnoArr(i) & ")"
                dt = New DataTable
                dt = as_TableDataListInDataTable(strSql, common.con)
                dt.TableName = "PRODUCT"
                If dsPrd.Tables.Contains("PRODUCT") = True Then
                    dsPrd.Tables("PRODUCT").Merge(dt)
                Else
                    dsPrd.Tables.Add(dt)
                End If
            Next
        Else
            strSql = "select pno1,pno,groupname,unit,pname,packing,pack1,pack2,company,GNO,mfg,purchaserate,salerate, instrate,msrrate,mrp,noofcase,PURCHASETAX,SALETAX,traderate from product where pno1 in (" & pno1 & ")"
            dt = as_TableDataListInDataTable(strSql, common.con)
            dt.TableName = "PRODUCT"
            dsPrd.Tables.Add(dt)
        End If


        Dim ds As New DataSet
        ' The row check looks at dt, which holds only the last chunk queried, while the file is
        ' written from dsPrd with every chunk.
        If dt.Rows.Count > 0 Then
            flPathGlobal = dmCheckFileCreationPath(common.con)
            Dim ObjClsAppMgt As New clsAppMgtSqLite
            If flPathGlobal.Trim <> "" Then
                dsPrd.WriteXml(flPathGlobal & "\PMS-IE\App\upload\PRODUCT.xml")
            Else
                dsPrd.WriteXml(Application.StartupPath & "\PMS-IE\App\upload\PRODUCT.xml")
            End If
            If Me.chkQuickUpd.Checked = False Then
                MessageBox.Show("Products uploaded successfully.")
            End If
        End If
    End Function
    ''' <summary>
    ''' The query has no WHERE, so every product row is loaded whatever pno1 holds. The column list
    ''' passed on adds autoInc at the end.
    ''' </summary>
    Public Function dmExportProductDB(ByVal pno1 As String, ByVal constr As String) As String

        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        Dim dad As OleDbDataAdapter
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        dsPrd = New DataSet
        Dim pnoArr() As String = Split(pno1, ":")
        dad = New OleDbDataAdapter
        strSql = "select pno1,pno,groupname,unit,pname,packing,pack1,pack2,company,GNO,mfg,purchaserate,salerate, instrate,msrrate,mrp,noofcase,PURCHASETAX,SALETAX,traderate from product"
        dad = New OleDbDataAdapter(strSql, common.con)
        dad.AcceptChangesDuringFill = False
        dt.TableName = "PRODUCT"
        dad.Fill(dt)
        strSql = "select pno1,pno,groupname,unit,pname,packing,pack1,pack2,company,GNO,mfg,purchaserate,salerate, instrate,msrrate,mrp,noofcase,PURCHASETAX,SALETAX,traderate,autoInc from product"
        If dt.Rows.Count > 0 Then
            objAppMgt.dmCreateDbFileforUpload(dt, "PRODUCT.db", strSql, False, False)
        End If
    End Function
    ''' <summary>
    ''' Selects groups by the gno list in pno1, keeping the rows in the Added state. Unlike the
    ''' other DB exports, it calls dmCreateDbFileforUpload even when no group matched.
    ''' </summary>
    Public Function dmExportGroupDB(ByVal pno1 As String, ByVal constr As String) As String

        Dim strSql As String = "", flPath As String
        Dim dt, dt1, dt2 As DataTable
        Dim dad As OleDbDataAdapter
        dt = New DataTable
        dt1 = New DataTable
        dt2 = New DataTable
        strSql = "select gno,groupno,groupname,AllowNegativeStock,StopBilling,SpecialRemarks,BillingOn from [group] where  gno in (" & pno1 & ")"
        dad = New OleDbDataAdapter
        dad = New OleDbDataAdapter(strSql, common.con)
        dad.AcceptChangesDuringFill = False
        dt.TableName = "GROUP"
        dad.Fill(dt)
        strSql = "select gno,groupno,groupname,AllowNegativeStock,StopBilling,SpecialRemarks,BillingOn,autoInc from [group]"
        objAppMgt.dmCreateDbFileforUpload(dt, "GROUP.db", strSql, False, False)
    End Function

    ' Transaction: shows the transaction panel (entry list, dates, progress) over the master list.
    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        pnlTr.Visible = True
    End Sub
    ' District: lists the districts in the master grid, with no filter, as Group does in frmOrderAppMaster.
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        ' Hides the transaction panel so the master grid shows, and disables the filter controls
        ' because districts are listed without a filter.
        pnlTr.Visible = False
        dmEnableDisable(False)
        DmBindDistrictWithFltr(common.con)
    End Sub
    ' Tax Plan: builds TAXPLAN.db for upload.
    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        dmExportTaxPlanDB()
    End Sub
    ' Counts the seconds beside ProgressBar1 while the timer runs.
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Val reads the leading number from the label, so "12 sec" becomes 12 and the label then
        ' shows "13 sec"; a blank label starts the count at "1 sec".
        lblpbTime.Text = Val(lblpbTime.Text) + 1 & " sec"
    End Sub
    ' The hidden F3 flag ticks or unticks every transaction row, as chkFlag does in frmOrderApp.
    Private Sub chkF3Flag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkF3Flag.CheckedChanged
        ' Works on DG, the transaction grid, not GD; it copies the flag's state into each row's
        ' first cell.
        For i As Integer = 0 To DG.Rows.Count - 1
            DG.Rows(i).Cells(0).Value = chkF3Flag.Checked
        Next
    End Sub

    ''' <summary>
    ''' Passes the connection to frmOrderAppMaster's method of the same name and returns its folder
    ''' as is; the export methods treat a blank result as "use the startup path".
    ''' </summary>
    Private Function dmCheckFileCreationPath(ByVal _LCON As OleDb.OleDbConnection) As String
        Return frmOrderAppMaster.dmCheckFileCreationPath(_LCON)
    End Function
End Class
