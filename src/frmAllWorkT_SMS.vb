''' <summary>
''' Upload window for the SMS entry tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT_SMS

    Private Sub frmAllWorkT_SMS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "T_SMS")
    End Sub
End Class
