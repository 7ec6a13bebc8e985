''' <summary>
''' The file-creation folder the order app and e-commerce windows read: parameter2
''' APPXMLFILEPATH (FieldValue1 1 when set, the folder in FiledValue2).
''' </summary>
Public Class frmFileCreateSetting

    Private Sub frmFileCreateSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the folder column is read. With no APPXMLFILEPATH row the box keeps its designer
        ' text, and & "" turns a null folder into an empty string.
        Dim dt As DataTable = dmFormTable("select FiledValue2 from parameter2 where FieldName1=?", "APPXMLFILEPATH")
        If dt.Rows.Count > 0 Then txtPath.Text = dt.Rows(0)(0) & ""
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim fb As New FolderBrowserDialog
        If fb.ShowDialog = Windows.Forms.DialogResult.OK Then txtPath.Text = fb.SelectedPath
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Save replaces rather than updates: the delete clears every APPXMLFILEPATH row first,
            ' so after a successful insert exactly one row is left.
            dmFormExec("delete from parameter2 where FieldName1=?", "APPXMLFILEPATH")
            ' FieldValue1 is 0 for a blank path and 1 otherwise, so clearing the box still stores
            ' a row, marked as unset, with an empty folder.
            dmFormExec("insert into parameter2 (FieldName1,FieldValue1,FiledValue2) values (?,?,?)", "APPXMLFILEPATH", If(txtPath.Text.Trim = "", 0, 1), txtPath.Text.Trim)
            MsgBox("Setting saved.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
