' Finds the highest key suffix among one table's records for a given date and returns it as text.
' The suffix is what remains after stripping a leading prefix whose length equals the branch's
' code length. Button1 runs it with fixed arguments and ignores the result.
Imports System.Data.OleDb
Public Class Form4

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        dmGetLastUploadedRecord("chalan", "cno", "cdate", "04/01/2015", 1, "")
    End Sub
    Public Function dmGetLastUploadedRecord(ByVal tableName As String, ByVal pkField As String, ByVal DtFld As String, ByVal dtValue As String, ByVal branchno As Integer, ByVal licNo As String) As String
        Dim cmdstr As String = ""
        Dim constr As String = ""
        Dim conn As New OleDbConnection
        Dim dr As OleDbDataReader = Nothing
        Dim cmd As New OleDbCommand
        Dim codeLen As Integer = 0
        Dim retValue As String = ""

        constr = common.con.ConnectionString
        conn.ConnectionString = constr
        ' An empty connection string returns "" without opening the connection.
        If constr = "" Then Return ""

        Try
        conn.Open()
        cmdstr = "select len(code) as LN from branch where branchno=" & branchno
        cmd = New OleDbCommand(cmdstr, conn)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            ' If the branch has no row, codeLen stays 0 and the whole key is compared.
            codeLen = dr("LN")
        End If


        ' With codeLen 2, key "BR0012" becomes right("BR0012",4) = "0012". MAX compares these as
        ' text, not numbers.
        cmdstr = "select max(right(" & pkField & ",len(" & pkField & ")-" & codeLen & ")) as res from " & tableName & " where " & DtFld & "=#" & dtValue & "#"
        dr.Close()
        cmd = New OleDbCommand(cmdstr, conn)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            ' When no rows match the date, MAX yields NULL and "" is returned.
            If Not IsDBNull(dr("res")) Then
                retValue = dr("res")
            End If
        End If
        Finally
            ' Runs on error as well. Exceptions still propagate to the caller.
            If dr IsNot Nothing Then dr.Close()
            conn.Close()
        End Try
        Return retValue

    End Function
End Class
