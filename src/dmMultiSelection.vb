' Shows a selection form over the rows of a caller-supplied query and returns the retCol values of
' the ticked rows as one comma-separated string. The form is filled, shown modally, then read back
' after it closes. The result is "esc" if chkEsc was checked and "" if loading failed or nothing
' was ticked. For openFor "PRD" it also fills the company and group combo boxes and shows Panel1.
Imports System.Data.OleDb
Module dmMultiSelection
    Public Function dmOpenMultiSelection(ByVal sqlQuery As String, ByVal dcon As OleDbConnection, ByVal retCol As Integer, ByVal getValType As Integer, Optional ByVal headText As String = "", Optional ByVal openFor As String = "") As String
        'getValType selects how the ticked records in the datagridview are returned:
        'if it is 0 the column values are returned without single quotes, if it is 1
        'the column values are returned within single quotes
        Dim returnString As String = ""

        Dim frmMulticolSel As New dmMulticolMultiSelection
        With frmMulticolSel
            Dim dgStrSql As String = ""
            Dim dt As New DataTable
            Dim dtc As New DataTable
            Dim da As New OleDbDataAdapter
            .Panel1.Visible = False
            ' Each combo lookup gets a blank row inserted at index 0, so the list starts with an
            ' empty choice ahead of the alphabetical entries.
            If openFor = "PRD" Then
                dgStrSql = "select pcode,pname from party where accounttype = 2 order by pname"
                da = New OleDbDataAdapter(dgStrSql, dcon)
                da.Fill(dtc)
                Dim r As DataRow = dtc.NewRow
                r(0) = 0
                r(1) = ""
                dtc.Rows.InsertAt(r, 0)
                .cmbCompany.DataSource = dtc
                .cmbCompany.ValueMember = "pcode"
                .cmbCompany.DisplayMember = "pname"

                dgStrSql = "select groupname,groupname     from [group]  order by groupname"
                da = New OleDbDataAdapter(dgStrSql, dcon)
                dtc = New DataTable
                da.Fill(dtc)
                r = dtc.NewRow
                r(0) = 0
                r(1) = ""
                dtc.Rows.InsertAt(r, 0)
                .cmbGroup.DataSource = dtc
                .cmbGroup.ValueMember = "groupname"
                .cmbGroup.DisplayMember = "groupname"
                .Panel1.Visible = True
            End If
            da = New OleDbDataAdapter(sqlQuery, dcon)
            Try
                dt = New DataTable
                da.Fill(dt)
                .lblHead.Text = headText
                .DG.DataSource = Nothing
                .DG.DataSource = dt
                ' The loop starts at 1, so column 0 stays editable. The loops below read column 0
                ' as the tick flag.
                For i As Integer = 1 To .DG.Columns.Count - 1
                    .DG.Columns(i).ReadOnly = True
                Next

            Catch ex As Exception
                ' On a query failure the form is disposed and "" is returned, which the caller can
                ' tell apart from the "esc" cancel result.
                MessageBox.Show(ex.Message)
                frmMulticolSel.Dispose()
                Return ""
            End Try
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .ShowDialog()
            ' chkEsc is read only after ShowDialog returns, so the form must set it before closing
            ' to signal a cancel.
            If .chkEsc.Checked = True Then
                frmMulticolSel.Dispose()
                Return "esc"
            Else
                ' Values are joined raw. Ticked values 5 and 7 give "5,7". A getValType other than
                ' 0 or 1 returns "".
                If getValType = 0 Then
                    For i As Integer = 0 To .DG.Rows.Count - 1
                        If .DG.Rows(i).Cells(0).Value = False Then Continue For
                        If returnString <> "" Then
                            returnString = returnString & "," & (.DG.Rows(i).Cells(retCol).Value)
                        Else
                            returnString = .DG.Rows(i).Cells(retCol).Value
                        End If
                    Next i
                ElseIf getValType = 1 Then
                    ' Each value is quoted and any embedded quote is doubled. O'Neil and Ray give
                    ' "'O''Neil','Ray'".
                    For i As Integer = 0 To .DG.Rows.Count - 1
                        If .DG.Rows(i).Cells(0).Value = False Then Continue For
                        If returnString <> "" Then
                            returnString = returnString & ",'" & Convert.ToString(.DG.Rows(i).Cells(retCol).Value).Replace("'", "''") & "'"
                        Else
                            returnString = "'" & Convert.ToString(.DG.Rows(i).Cells(retCol).Value).Replace("'", "''") & "'"
                        End If
                    Next i
                End If
            End If
        End With
        frmMulticolSel.Dispose()
        frmMulticolSel = Nothing

        Return returnString

    End Function
End Module
