''' <summary>
''' Upload window for the HMS master tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM_HMS

    Private Sub frmAllWorkM_HMS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "M_HMS")
    End Sub
End Class
