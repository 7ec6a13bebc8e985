''' <summary>
''' LHMS dashboard over clsLhmsSync: appointment counts, the patient booking queue and the
''' registrations; Take In saves the bookings through dmSavePatientBooking.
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

    Private Sub btnTakeIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTakeIn.Click
        Try
            Dim dt As DataTable = obj.dmGetPatientBookingFromWeb(licno)
            If dt.Rows.Count = 0 Then MsgBox("No booking found.") : Exit Sub
            If common.con.State = ConnectionState.Closed Then common.con.Open()
            obj.dmSavePatientBooking(dt)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        dmRefresh()
    End Sub
End Class
