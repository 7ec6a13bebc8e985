''' <summary>
''' Upload window for the SMS master tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM_SMS

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "M_SMS"
        End Get
    End Property
End Class
