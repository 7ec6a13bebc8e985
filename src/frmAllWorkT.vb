''' <summary>
''' Upload window for the transaction (TMS) tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT

    Private Sub frmAllWorkT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, "T")
    End Sub
End Class
