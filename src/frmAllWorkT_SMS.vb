''' <summary>
''' Upload window for the SMS entry tables; see modAllWork in frmAllWork.vb.
''' </summary>
Public Class frmAllWorkT_SMS

    Protected Overrides ReadOnly Property Kind As String
        Get
            Return "T_SMS"
        End Get
    End Property
End Class
