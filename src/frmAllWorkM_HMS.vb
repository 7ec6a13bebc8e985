''' <summary>
''' Upload window for the HMS master tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkM_HMS

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "M_HMS"
        End Get
    End Property
End Class
