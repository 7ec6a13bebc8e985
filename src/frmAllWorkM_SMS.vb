''' <summary>
''' Upload window for the SMS master tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM_SMS

    Private Sub frmAllWorkM_SMS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "M_SMS")
    End Sub
End Class
