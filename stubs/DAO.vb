' Stand-in for the DAO COM library (Microsoft Data Access Objects): Database.OpenRecordset on the same
' SQLite-backed Access engine as the ADODB stand-in.
Namespace Global.DAO
    Public Enum RecordsetTypeEnum
        dbOpenTable = 1 : dbOpenDynaset = 2 : dbOpenSnapshot = 4 : dbOpenForwardOnly = 8 : dbOpenDynamic = 16
    End Enum

    Public Class Database
        Private ReadOnly _con As New Global.ADODB.Connection
        ' name: the database file, or a full connection string.
        Public Sub New(name As String)
            _con.Open(If(name.Contains("="), name, "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & name))
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Global.JetEngine.JetSql.ConnValue(_con.ConnectionString, "Data Source")
            End Get
        End Property
        Public Function OpenRecordset(Name As String, Optional Type As Object = Nothing, Optional Options As Object = Nothing, Optional LockEdit As Object = Nothing) As Recordset
            Dim rs As New Recordset
            rs.Open(Name, _con, Global.ADODB.CursorTypeEnum.adOpenStatic, Global.ADODB.LockTypeEnum.adLockOptimistic)
            Return rs
        End Function
        Public Sub Execute(Query As String, Optional Options As Object = Nothing)
            _con.Execute(Query)
        End Sub
        Public Sub Close()
            _con.Close()
        End Sub
    End Class

    Public Class Recordset
        Inherits Global.ADODB.Recordset
        Public Sub Edit()
        End Sub
    End Class
End Namespace
