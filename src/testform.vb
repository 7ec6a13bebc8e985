''' <summary>
''' Exports a sale header and its detail lines together as one XML file in the upload folder under
''' the application's startup path, and returns that file's path. The button handler runs this
''' export for the sale tables.
''' </summary>
Public Class testform

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim str As String = dmCreateRealTimeXmlFile("sale", "saledetail", "sno", "1")
    End Sub

    Public Function dmCreateRealTimeXmlFile(ByVal tblMainName As String, ByVal tblMainDetail As String, ByVal Nos As String, ByVal NosType As Integer) As String
        Dim Sql As String = ""
        Dim dt As DataTable = New DataTable(tblMainName)
        Dim dt1 As DataTable = New DataTable(tblMainDetail)
        Sql = "select * from sale where invno='T-10'"
        dt = as_TableDataListInDataTable(Sql, con)
        Sql = "select * from saledetail where invno ='T-10'"
        dt1 = as_TableDataListInDataTable(Sql, con)
        ' The names are set after the query results replace both tables, so the XML elements
        ' follow the passed names, such as sale and saledetail.
        dt.TableName = tblMainName
        dt1.TableName = tblMainDetail
        Dim ds As DataSet = New DataSet
        ds.Tables.Add(dt)
        ds.Tables.Add(dt1)
        ' The file is written only when the header table has rows. With no header rows, an empty
        ' string is returned even if detail rows exist.
        If dt.Rows.Count > 0 Then
            ds.WriteXml(Application.StartupPath & "\upload\" & tblMainName & ".xml")
            Return Application.StartupPath & "\upload\" & tblMainName & ".xml"
        End If
        Return ""
    End Function



End Class
