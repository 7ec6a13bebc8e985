Imports Finisar.SQLite
Imports System.IO
Public Class clsAppMgtSqLite
    Dim sqCon As New SQLiteConnection
    Dim sqCmd As New SQLiteCommand
    Dim sqDr As SQLiteDataReader
    ''' <summary>
    ''' Copies the template pmsapp_st.db into the upload folder as flName, writes ds into it through
    ''' an adapter built from squery, then zips and uploads the file. With isMultiTbl, repeated
    ''' calls add tables to the same copy, and only the call with isFinal zips it. Returns the error
    ''' text, or Nothing when the write succeeded.
    ''' </summary>
    Public Function dmCreateDbFileforUpload(ByVal ds As DataTable, ByVal flName As String, ByVal squery As String, Optional ByVal isMultiTbl As Boolean = False, Optional ByVal isFinal As Boolean = False) As String
        Dim msg As String
        Dim msgString As String = String.Empty
        Dim sqlcon1 As New SQLiteConnection
        Dim sqlCm As SQLiteCommand
        Dim sqlAdp As SQLiteDataAdapter
        Dim sqlCmdBuilder As SQLiteCommandBuilder
        Dim tray As SQLiteTransaction
        Dim qry As String
        Dim dbSourceFlName As String = ""
        If (Not File.Exists(Application.StartupPath & "\pmsapp_st.db")) Then
            msg = "ERROR:Database not exist." & Environment.NewLine & "Please insure that file pmsapp_st.db is exist."
        Else
            ' A single-table call always starts from a fresh copy of the template and discards any
            ' earlier file of that name.
            If Not isMultiTbl Then
                If (File.Exists(Application.StartupPath & "\PMS-IE\App\upload\" & flName)) Then
                    File.Delete(Application.StartupPath & "\PMS-IE\App\upload\" & flName)
                End If
            End If
            ' In multi-table mode the template is copied only on the first call, and later calls
            ' write into the existing file.
            If (Not File.Exists(Application.StartupPath & "\PMS-IE\App\upload\" & flName)) Then
                File.Copy(Application.StartupPath & "\pmsapp_st.db", Application.StartupPath & "\PMS-IE\App\upload\" & flName)
            End If
            sqlcon1.ConnectionString = "Data Source=" & Application.StartupPath & "\PMS-IE\App\upload\" & flName & ";Version=3"
            sqlcon1.Open()
            dbSourceFlName = Application.StartupPath & "\PMS-IE\App\upload\" & flName
            Using trans As SQLiteTransaction = sqlcon1.BeginTransaction
                sqlAdp = New SQLiteDataAdapter(squery, sqlcon1)
                ' The builder generates insert, update and delete commands from squery's select.
                ' Update applies each row by its RowState, so only added, changed or deleted rows
                ' reach the file.
                sqlCmdBuilder = New SQLiteCommandBuilder(sqlAdp)
                Try
                    sqlAdp.Update(ds)
                    trans.Commit()
                Catch ex As Exception
                    ' On failure Commit is never reached, so the transaction is left uncommitted
                    ' and the error text is returned below.
                    MessageBox.Show(ex.Message)
                    msg = "ERROR:" & ex.Message
                End Try
            End Using
            sqlcon1.Close()
            If Not String.IsNullOrEmpty(msg) Then
                Return msg
            End If
            ' For example, three multi-table calls with isFinal False, False and True produce one
            ' zip, which is sent after the third call.
            If Not isMultiTbl Then
                dmZipDbFile(dbSourceFlName)
            ElseIf isFinal Then
                dmZipDbFile(dbSourceFlName)
            End If
        End If
        Return msg
    End Function

    Public Function dmZipDbFile(ByVal flname As String)
        Dim zp As New Ionic.Zip.ZipFile
        ' The second argument works out to an empty directory path, so the entry sits at the top
        ' of the archive under its own file name.
        zp.AddFile(flname, "..\...\".ToString.Replace("..\...\", Nothing))
        ' The zip path is the database path upper-cased with .DB removed, so upload\data.db
        ' becomes UPLOAD\DATA.zip.
        zp.Save(Replace(UCase(flname), ".DB", "") & ".zip")
        zp.Dispose()
        ' Only the zip is kept, because the database copy is removed before the upload.
        File.Delete(flname)
        dmUploaDBFileToWeb(Replace(UCase(flname), ".DB", "") & ".zip")
    End Function

    Function dmUploaDBFileToWeb(ByVal FLPath As String) As String
        Dim UploadImage() As Byte = Nothing
        If String.IsNullOrEmpty(FLPath) Then
            ' This is thrown before the Try, so it reaches the caller instead of becoming an empty
            ' return.
            Throw New ArgumentException("File name can not be null or empty.", "Image file path")
        End If
        Dim fInfo As New IO.FileInfo(FLPath)
        Dim alluploadws As New DORROLIN.pmsWebService
        alluploadws.Url = My.Settings.PMS_IE_DORROLIN_pmsWebService
        ' With no timeout, the call waits as long as the service takes to answer.
        alluploadws.Timeout = System.Threading.Timeout.Infinite
        Try

            Dim flLen As Long = fInfo.Length
            Dim stream As New IO.FileStream(FLPath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim br As New IO.BinaryReader(stream)
            Dim flName As String = ""
            flName = fInfo.Name
            ' The whole file is read into memory. Convert.ToInt32 throws for files over
            ' Int32.MaxValue bytes, and the Catch turns that into an empty return.
            UploadImage = br.ReadBytes(Convert.ToInt32(flLen)) : fInfo = Nothing
            stream.Close() : stream.Dispose()
            br.Close()

            Dim msg As String = ""
            msg = alluploadws.dmUploadXMLFileToWeb(flName, UploadImage, common.licno)
            ' A reply other than OK leaves the file in the upload folder to be sent again.
            If msg.ToUpper <> "OK" Then Throw New Exception(msg)
            If Not Directory.Exists(Application.StartupPath & "\PMS-IE\App\processed") Then
                Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\App\processed")
            End If
            ' File.Move fails when the target exists, so an earlier file with the same name is
            ' removed first.
            If File.Exists(Application.StartupPath & "\PMS-IE\App\processed\" & flName) Then
                File.Delete(Application.StartupPath & "\PMS-IE\App\processed\" & flName)
            End If
            File.Move(FLPath, Application.StartupPath & "\PMS-IE\App\processed\" & flName)
            Return "OK"
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Any failure shows its message and returns an empty string, including a reply other
            ' than OK.
            Return ""
        End Try
    End Function


End Class
