Public Class frmSMS

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmSyncWnd.Show()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmImport.Show()
    End Sub


    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CreateDirectory also creates any missing parent folders, so PMS-IE and Zallatro need no
        ' separate step.
        If System.IO.Directory.Exists(Application.StartupPath & "\PMS-IE\Upload") = False Then System.IO.Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\Upload")
        If System.IO.Directory.Exists(Application.StartupPath & "\Zallatro\Download\Invoices") = False Then System.IO.Directory.CreateDirectory(Application.StartupPath & "\Zallatro\Download\Invoices")
        If System.IO.Directory.Exists(Application.StartupPath & "\Zallatro\Download\Orders") = False Then System.IO.Directory.CreateDirectory(Application.StartupPath & "\Zallatro\Download\Orders")

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Form2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The "/" here gives a Double that is rounded into Left. ClientSize excludes the window border,
        ' so the panel is centred in the client area. For example, ClientSize.Width 252 and a panel of 192
        ' give Left 30.
        Panel1.Left = (Me.ClientSize.Width - Panel1.Width) / 2
        Panel1.Top = (Me.ClientSize.Height - Panel1.Height) / 2

    End Sub

    Private Sub Form2_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        frmAllWorkT_SMS.Show()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        frmAllWorkM_SMS.Show()
    End Sub
End Class
