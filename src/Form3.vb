' Lets button clicks probe the machine's drives. One button shows each drive's name and type.
' Another walks ready removable drives, lists the path of any pmsapp.db inside a PMSDB folder in
' ListBox1, then shows and lists that drive. A third creates classAutoWork and calls
' dmStartEventWatcher.
Imports System.IO

Public Class Form3

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim s As String
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim arrExcludesDrive As New List(Of String)
        For Each oDrive As System.IO.DriveInfo In My.Computer.FileSystem.Drives
            ' CStr on the DriveType enum yields its numeric value, not the member name.
            MsgBox(oDrive.Name + "++++" + CStr(oDrive.DriveType))

        Next

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim FName As String = ""
        For Each oDrive As DriveInfo In DriveInfo.GetDrives()
            ' Only ready, removable drives are searched, so unready drives are never probed for
            ' the folder.
            If oDrive.IsReady AndAlso oDrive.DriveType = IO.DriveType.Removable Then
                Dim files As IEnumerator(Of String)
                ' The drive's text form ends in a backslash, so the probe path reads like
                ' E:\PMSDB\.
                If Directory.Exists(oDrive.ToString() + "PMSDB\") Then
                    Try
                        files = My.Computer.FileSystem.GetFiles( _
                     oDrive.ToString() + "PMSDB\").GetEnumerator
                        Do While files.MoveNext
                            FName = files.Current
                            ' Mid is 1-based, so LastIndexOf plus 2 starts just past the last
                            ' backslash: for E:\PMSDB\pmsapp.db the backslash is at index 8,
                            ' giving start 10 and the name pmsapp.db.
                            FName = Mid(FName, (FName.LastIndexOf("\") + 2), FName.Length - 1)
                            If FName = "pmsapp.db" Then


                                ListBox1.Items.Add(files.Current)
                            End If

                        Loop
                    Finally
                        If files IsNot Nothing Then
                            files.Dispose()
                        End If
                    End Try
                Else
                    Continue For

                End If

                ' Reached only when the PMSDB folder exists, whether or not a pmsapp.db matched.
                MessageBox.Show(oDrive.ToString & "/" & oDrive.DriveType)
                ListBox1.Items.Add(oDrive)

            End If
        Next
    End Sub

    Private Sub bgInItDevice_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgInItDevice.DoWork

    End Sub

    Private Sub bgInItDevice_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgInItDevice.RunWorkerCompleted

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim st As New classAutoWork()
        st.dmStartEventWatcher()

    End Sub
End Class
