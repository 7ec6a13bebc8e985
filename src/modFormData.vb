Imports System.Data.OleDb
''' <summary>
''' Parameterised reads and writes on common.con for the mapping, list and export forms.
''' </summary>
Module modFormData
    Private Function dmFormCommand(ByVal sql As String, ByVal values() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, common.con)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    Public Function dmFormTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(dmFormCommand(sql, values))
        da.Fill(dt)
        Return dt
    End Function

    Public Function dmFormExec(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Dim cmd As OleDbCommand = dmFormCommand(sql, values)
        If common.con.State = ConnectionState.Closed Then common.con.Open()
        Return cmd.ExecuteNonQuery()
    End Function

    ''' <summary>Fills a combo with the products (pname shown, pno1 as value).</summary>
    Public Sub dmFillProductCombo(ByVal cmb As ComboBox)
        cmb.DataSource = dmFormTable("select pno1,pname from product order by pname")
        cmb.DisplayMember = "pname"
        cmb.ValueMember = "pno1"
        cmb.SelectedIndex = -1
    End Sub

    ''' <summary>Fills a combo with the parties and selects the one whose pcode is pcode.</summary>
    Public Sub dmFillPartyCombo(ByVal cmb As ComboBox, ByVal pcode As String)
        Dim dt As DataTable = dmFormTable("select pcode,pname from party order by pname")
        cmb.DataSource = dt
        cmb.DisplayMember = "pname"
        cmb.ValueMember = "pcode"
        cmb.SelectedIndex = -1
        For i As Integer = 0 To dt.Rows.Count - 1
            If pcode.Trim <> "" AndAlso Val(dt.Rows(i)("pcode") & "") = Val(pcode) Then cmb.SelectedIndex = i
        Next
    End Sub

    ''' <summary>Deletes one PMSIE_PRDMAP row by its four values; an empty value matches a null.</summary>
    Public Sub dmDeletePrdMap(ByVal partnerID As Object, ByVal partnerPno1 As Object, ByVal pno1 As Object, ByVal prdName As Object)
        Dim cols() As String = {"partnerID", "partnerPno1", "pno1", "PartnerPrdName"}
        Dim v() As Object = {partnerID, partnerPno1, pno1, prdName}
        Dim sql As String = "delete from PMSIE_PRDMAP where 1=1"
        Dim vals As New List(Of Object)
        For i As Integer = 0 To 3
            If v(i) Is Nothing OrElse IsDBNull(v(i)) Then
                sql &= " and " & cols(i) & " is null"
            Else
                sql &= " and " & cols(i) & "=?"
                vals.Add(v(i))
            End If
        Next
        dmFormExec(sql, vals.ToArray)
    End Sub

    ''' <summary>Deletes from a grid's bound table every row whose cell col holds value.</summary>
    Public Sub dmRemoveGridRows(ByVal dgv As DataGridView, ByVal col As Integer, ByVal value As Object)
        Dim gone As New List(Of DataRowView)
        For Each r As DataGridViewRow In dgv.Rows
            If (r.Cells(col).Value & "") = (value & "") Then gone.Add(r.DataBoundItem)
        Next
        For Each rv As DataRowView In gone
            rv.Row.Delete()
        Next
    End Sub
End Module
