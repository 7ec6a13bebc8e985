''' <summary>
''' Upload window for the master (TMS) tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM

    Private Sub frmAllWorkM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "M")
    End Sub
End Class
