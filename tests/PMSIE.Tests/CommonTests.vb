Public Class CommonTests
    <Fact>
    Public Sub GetValueReadsTheCompanySector()
        SampleDb.OpenMain()
        Assert.Equal("1", common.GetValue("sectorid", "company"))
    End Sub
End Class
