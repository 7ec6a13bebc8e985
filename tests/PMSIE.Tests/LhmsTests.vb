Imports System.Windows.Forms

Public Class LhmsTests
    ' Takes the queue in through clsLhmsSync as frmLhmsDashBoard does; a timer closes the message box it shows.
    <Fact>
    Public Sub TakingBookingsInAddsThemWithNewSnosAndTheCountsChange()
        SampleDb.OpenMain()
        common.WSURL = "http://127.0.0.1:8085/pms/pmswebservice.asmx"
        Dim obj As New clsLhmsSync
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub() If Application.OpenForms.Count > 0 Then Application.OpenForms(Application.OpenForms.Count - 1).Close()
        t.Start()
        obj.dmSavePatientBooking(obj.dmGetPatientBookingFromWeb("LIC01"))
        t.Stop()
        Dim q = obj.dmGetPatientBookingFromWeb("LIC01")
        Assert.Equal("1,2,3,4", String.Join(",", q.Rows.Cast(Of DataRow).Select(Function(r) r("sno").ToString())))
        Assert.Equal("ASHA PATIL", q.Rows(2)("pname"))
        Dim c = obj.dmGetPatientQueeChart()
        Assert.Equal("4", c.Rows(0)(1).ToString())
        Assert.Equal("1", c.Rows(1)(1).ToString())
        Assert.Equal("R1", obj.newRegistration()(0)("regno"))
    End Sub

    ' Issue 11: frmNewOrderAPp's District label and hidden F3 flag reach their handlers.
    <Fact>
    Public Sub NewOrderAppDistrictAndF3FlagAreJoined()
        SampleDb.OpenMain()
        Using f As New frmNewOrderAPp
            f.Show()
            f.DG.Rows.Add(False, "Sale")
            f.chkF3Flag.Checked = True
            Assert.Equal(True, f.DG.Rows(0).Cells(0).Value)
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Label16, {EventArgs.Empty})
            Assert.Equal("District", f.GD.Columns(1).HeaderText)
            Assert.Equal(3, f.GD.Rows.Count)
        End Using
    End Sub
End Class
