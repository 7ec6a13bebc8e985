' Stand-in for the maker's PMS_IEAUTO4 library (clsExportXml, marquee), which is not available here.
' Only the members the program calls; written from the callers.
Imports System.IO

Namespace Global.PMS_IEAUTO4

    Public Class clsExportXml

        ' Sends every file waiting in PMS-IE\App\upload (and App\upload) through the licence service's XML upload.
        Public Function dmAutoUploadXmlFileToWeb(ByVal licno As String) As String
            Dim ws As New Global.PMS_IE.DORROLIN.pmsWebService
            ws.Timeout = -1
            For Each folder In {Path.Combine(Application.StartupPath, "PMS-IE", "App", "upload"), Path.Combine(Application.StartupPath, "App", "upload")}
                If Not Directory.Exists(folder) Then Continue For
                Dim done = Path.Combine(Path.GetDirectoryName(folder), "processed")
                For Each fl In Directory.GetFiles(folder)
                    Dim answer = ws.dmUploadXMLFileToWeb(Path.GetFileName(fl), File.ReadAllBytes(fl), licno)
                    If answer <> "OK" Then Throw New Exception("Upload of " & Path.GetFileName(fl) & " failed: " & answer)
                    Directory.CreateDirectory(done)
                    Dim target = Path.Combine(done, Path.GetFileName(fl))
                    If File.Exists(target) Then File.Delete(target)
                    File.Move(fl, target)
                Next
            Next
            Return "OK"
        End Function

        ' Writes the operators of the database into App\upload\OPERATOR.xml, ready for dmAutoUploadXmlFileToWeb.
        Public Sub LoadOperator(ByVal conStr As String, ByVal licno As String, ByVal upload As Boolean)
            Dim dt As New DataTable("OPERATOR")
            Using cn As New System.Data.OleDb.OleDbConnection(conStr)
                Using da As New System.Data.OleDb.OleDbDataAdapter("select * from operator", cn)
                    da.Fill(dt)
                End Using
            End Using
            Dim ds As New DataSet("NewDataSet")
            ds.Tables.Add(dt)
            Dim folder = Path.Combine(Application.StartupPath, "PMS-IE", "App", "upload")
            Directory.CreateDirectory(folder)
            ds.WriteXml(Path.Combine(folder, "OPERATOR.xml"), XmlWriteMode.WriteSchema)
            If upload Then dmAutoUploadXmlFileToWeb(licno)
        End Sub
    End Class

    ' The caller only creates one (Form1's update-info worker); it shows nothing by itself.
    Public Class marquee
    End Class
End Namespace
