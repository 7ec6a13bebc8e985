''' <summary>
''' Upload window for the master (TMS) tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "M"
        End Get
    End Property
End Class
