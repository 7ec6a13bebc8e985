''' <summary>
''' Picks a startup path each time the form is activated: a command line containing NEWPMSTOPMS
''' opens ADODB and OleDb connections from a passed connection string and shows frmPMSToPMSMain,
''' otherwise dmMainLoad runs.
''' </summary>
Public Class frmMain
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim tmpCommandArgs As String = Environment.CommandLine

        If tmpCommandArgs.Contains("NEWPMSTOPMS") Then
            Dim tmpCMDArrs() As String = Split(tmpCommandArgs, "|PMS|")

            ' For a command line like "app NEWPMSTOPMS|PMS|conn|PMS|x", index 1 is "conn", the
            ' text between the first and second separators.
            Dim XOpenConStr As String = tmpCMDArrs(1)

            ' A blank connection string exits instead of connecting.
            If XOpenConStr.Trim = "" Then
                Application.Exit()
            Else
                G_Con = New ADODB.Connection
                G_Con.Open(XOpenConStr)
                ADOStrcnn = XOpenConStr

                Con = New OleDb.OleDbConnection(XOpenConStr)
                Con.Open()


                ''upload folder
                If Not System.IO.Directory.Exists((Windows.Forms.Application.StartupPath & "\upload")) Then
                    System.IO.Directory.CreateDirectory((Windows.Forms.Application.StartupPath & "\upload"))
                End If

                Me.Hide()
                frmPMSToPMSMain.Show()
            End If
        Else
            dmMainLoad()
            Me.Hide()
        End If

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GlobalErrorHandler.InitGlobalErrorHandler()
    End Sub
End Class
