''' <summary>
''' Upload window for the transaction (TMS) tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "T"
        End Get
    End Property
End Class
