''' <summary>The print home as the site serves it, signed in as the sample users.</summary>
Public Class PrintHomeTests

    Private ReadOnly Browser As New SiteClient

    Public Sub New()
        SampleDatabase.Reload()
    End Sub

    <Fact>
    Public Sub OpeningListsTheSampleBillsWithTheirCounts()
        Browser.SignIn("LABADMIN")
        Assert.EndsWith("/LabResult/ResultPrintHome.aspx", Browser.Url.AbsolutePath)
        ' Pending, verified bills of the last seven days; 000103 waits for verification.
        Assert.Equal({"000101", "000102", "000104"}, Browser.ValuesOf("hidBillNo"))
        Dim counts = {"divopbills", "divipbills", "divtotalbills", "divhpreq", "divprintpend", "divverified", "divpartiallyverified", "divmlc"}.Select(Function(id) Browser.TextOf(id))
        Assert.Equal({"4", "3", "7", "2", "5", "5", "2", "2"}, counts)
    End Sub

End Class

''' <summary>The result delivery dialog, shown where the lab prints through it.</summary>
Public Class ResultDeliveryTests

    Private ReadOnly Browser As New SiteClient

    Public Sub New()
        SampleDatabase.Reload()
        SampleDatabase.Execute("UPDATE lab_parameters SET resltdel_inresltprint = 'Y'")
    End Sub

    <Fact>
    Public Sub DialogShowsTheBillsPatientNumberAndName()
        Browser.SignIn("LABADMIN")
        Browser.TickBills("000101")
        Browser.Click("btnTempPrint")
        Assert.Equal("0000001001", Browser.TextOf("lblPtNo"))
        Assert.Equal("ARUN KUMAR", Browser.TextOf("lblPtName"))
        Assert.Equal("000101", Browser.TextOf("lblBillNo"))
        Assert.Contains("SetDialog();", Browser.Page)
    End Sub

End Class
