''' <summary>
''' LHMS dashboard over clsLhmsSync: appointment counts, the patient booking queue and the
''' registrations.
''' </summary>
Public Class frmLhmsDashBoard
    Dim obj As New clsLhmsSync

    Private Sub dmRefresh() Handles MyBase.Load, btnRefresh.Click
        Try
            dgChart.DataSource = obj.dmGetPatientQueeChart()
            dgQueue.DataSource = obj.dmGetPatientBookingFromWeb(licno)
            dgReg.DataSource = obj.newRegistration()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
