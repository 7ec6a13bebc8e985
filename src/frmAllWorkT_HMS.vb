''' <summary>
''' Upload window for the HMS transaction tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT_HMS

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "T_HMS"
        End Get
    End Property
End Class
