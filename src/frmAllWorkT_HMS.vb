''' <summary>
''' Upload window for the HMS transaction tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT_HMS

    Private Sub frmAllWorkT_HMS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "T_HMS")
    End Sub
End Class
