' The program's own data functions in common, on the sample databases.
Public Class CommonTests
    <Fact>
    Public Sub GetValueReadsTheCompanySector()
        SampleDb.OpenMain()
        Assert.Equal("1", common.GetValue("sectorid", "company"))
    End Sub

    <Fact>
    Public Sub TableListTakesJetDatesAndGivesDatesBack()
        SampleDb.OpenMain()
        ' The where clause mixes a Jet #month/day/year# literal with a quoted year/month/day
        ' string, and both must be accepted. The newest matching row is invoice S3, and its
        ' invdate must come back as a Date value, not as text.
        Dim dt = common.as_TableDataListInDataTable("select top 1 invno, invdate from sale where invdate between #12/13/2026# and '2026/12/15' order by invdate desc", common.con)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("S3", dt.Rows(0)("invno"))
        Assert.Equal(New Date(2026, 12, 15), dt.Rows(0)("invdate"))
    End Sub

    <Fact>
    Public Sub NewIndexNumberSkipsNumbersHeldInXxx()
        SampleDb.OpenMain()
        ' Putting number 2 into xxx for prefix P forces the generator to skip it. The expected "3"
        ' shows held numbers are passed over, and the count shows the new number P3 is then
        ' recorded in xxx.
        common.RunQuery("insert into xxx (Sno,[No]) values ('P2','2')", common.con)
        Dim vals = common.as_NewIndexNumber_Invoice("purchase", "sno", "P", common.con)
        Assert.Equal("3", vals(0))
        Assert.Equal("1", common.GetValue("count(*)", "xxx", "Sno", "'P3'"))
    End Sub

    <Fact>
    Public Sub ReturnBalanceCountsSalesUpToTheDayBefore()
        SampleDb.OpenMain()
        Assert.Equal(1176.0, common.ReturnBalance(101, New Date(2026, 12, 15), common.con))
    End Sub

    ' Typing in the open product picker filters its grid on the column the user is on.
    <Fact>
    Public Sub ProductPickerFiltersOnTheCurrentColumn()
        SampleDb.OpenMain()
        Using f As New SK_FrmProdSelection
            f.Show()
            ' Thirteen columns with the cursor on column 1 match the state a user would leave.
            ' Column 1 is the column the typed "CET" is matched against.
            f.MSHFlexGrid1.Cols = 13
            f.MSHFlexGrid1.Col = 1
            Sk_ModSelection.Sk_ResetSelectionWindow("CET")
            Assert.Equal("CETZINE SYRUP 60ML", f.MSHFlexGrid1.get_TextMatrix(1, 1))
        End Using
    End Sub
End Class
