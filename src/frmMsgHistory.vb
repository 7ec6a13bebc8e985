''' <summary>
''' The message history of the operator in lblOpr (frmMsg.DsHistory); Delete marks the selected
''' messages deleted through clsMsg.deleteMsg.
''' </summary>
Public Class frmMsgHistory

    Private Sub frmMsgHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If frmMsg.DsHistory IsNot Nothing AndAlso frmMsg.DsHistory.Tables.Contains(lblOpr.Text) Then dg.DataSource = frmMsg.DsHistory.Tables(lblOpr.Text)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim o As New clsMsg
        o.deleteMsg(dg)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
