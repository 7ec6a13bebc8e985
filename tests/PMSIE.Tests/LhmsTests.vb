Imports System.Windows.Forms

Public Class LhmsTests
    ' The LHMS start's dashboard reads the counts, queue and registrations from the database; Refresh reloads them.
    <Fact>
    Public Sub DashboardShowsTheQueueAndRefreshReloadsIt()
        SampleDb.OpenMain()
        Using f As New frmLhmsDashBoard
            f.Show()
            ' Column 1 of dgChart holds the counts. The sample data gives 2 for the first chart
            ' row and 1 for the second.
            Assert.Equal("2", f.dgChart.Rows(0).Cells(1).Value.ToString())
            Assert.Equal("1", f.dgChart.Rows(1).Cells(1).Value.ToString())
            Assert.Equal("ASHA PATIL", f.dgQueue.Rows(0).Cells("pname").Value)
            Assert.Equal("R1", f.dgReg.Rows(0).Cells("regno").Value)
            ' The third queue row is inserted outside the form, so only the Refresh button can
            ' bring it in. Afterwards the queue shows 3 rows and the first chart count rises from
            ' 2 to 3.
            dmFormExec("insert into opdpatientque (sno,pname) values (3,'RAVI JOSHI')")
            f.btnRefresh.PerformClick()
            Assert.Equal(3, f.dgQueue.Rows.Count)
            Assert.Equal("3", f.dgChart.Rows(0).Cells(1).Value.ToString())
        End Using
    End Sub

    ' frmNewOrderAPp's District label and hidden F3 flag reach their handlers.
    <Fact>
    Public Sub NewOrderAppDistrictAndF3FlagAreJoined()
        SampleDb.OpenMain()
        Using f As New frmNewOrderAPp
            f.Show()
            f.DG.Rows.Add(False, "Sale")
            ' Checking the hidden F3 flag is expected to tick the first cell of the row just added
            ' with False.
            f.chkF3Flag.Checked = True
            Assert.Equal(True, f.DG.Rows(0).Cells(0).Value)
            ' OnClick is protected on Control, so it is invoked by reflection. This raises
            ' Label16's Click as a user click would.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Label16, {EventArgs.Empty})
            Assert.Equal("District", f.GD.Columns(1).HeaderText)
            ' After the label's click, GD's second column is headed District and the sample data
            ' fills it with three rows.
            Assert.Equal(3, f.GD.Rows.Count)
        End Using
    End Sub
End Class
