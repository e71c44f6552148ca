Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' The rules the page rests on: the time text of stored hours, and how calendars are saved
''' and read back.
''' </summary>
Public Class BusinessHoursRulesTests

    <Fact>
    Public Sub FormatDateGivesTwelveHourTime()
        ' Made without its constructor: a page's constructor starts ASP.NET's runtime, whose
        ' configuration then stands in for this test's App.config.
        Dim page As CRM_CRMBusinessHours = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(CRM_CRMBusinessHours))
        Assert.Equal("02:30 PM", page.FormatDate("15/12/2026 14:30"))
        Assert.Equal("12:00 PM", page.FormatDate("15/12/2026 12:00"))
        Assert.Equal("09:15 AM", page.FormatDate("15/12/2026 09:15"))
        Assert.Equal("12:30 AM", page.FormatDate("15/12/2026 00:30"))
    End Sub

    <Fact>
    Public Sub SaveInsertsThenUpdatesAndReplacesTheDays()
        Site.Query("TRUNCATE crm_businesshours RESTART IDENTITY CASCADE")
        Dim bll As New CrmBLL
        Dim calendar As New CrmBusinessHoursDto With {.BH_SLNO = 0, .BHC_NAME = "Shop", .BHC_TYPE = "SLD", .BHC_ACTIVE = "Y", .UserCode = "A",
            .ListDetailDTO = New List(Of CrmBusinessHoursDetailDto) From {
                New CrmBusinessHoursDetailDto With {.BDC_DAY = "TUE", .BDD_STARTINGHOUR = "01/02/2026 08:00", .BDD_ENDINGHOUR = "01/02/2026 13:00", .BDN_DURATIONHRS = 5}}}
        Assert.True(bll.SaveBusinessHours(calendar))
        Dim stored As DataTable = bll.GetBusinessHoursBySlNo(1)
        Assert.Equal({"Shop", "TUE", "01/02/2026 08:00", "01/02/2026 13:00"}, {stored.Rows(0)("BHC_NAME"), stored.Rows(0)("BDC_DAY"), stored.Rows(0)("BDD_STARTINGHOUR"), stored.Rows(0)("BDD_ENDINGHOUR")})

        ' The same key updates that calendar; as all hours it keeps no day and gives its header alone.
        calendar.BHC_TYPE = "ALL"
        calendar.BHC_ACTIVE = "N"
        calendar.ListDetailDTO = Nothing
        Assert.True(bll.SaveBusinessHours(calendar))
        stored = bll.GetBusinessHoursBySlNo(1)
        Assert.Equal(1, stored.Rows.Count)
        Assert.Equal({"Shop", "ALL", "N", ""}, {stored.Rows(0)("BHC_NAME"), stored.Rows(0)("BHC_TYPE"), stored.Rows(0)("BHC_ACTIVE"), stored.Rows(0)("BDC_DAY")})
        Assert.Equal(1, bll.GetBusinessHoursList().Rows.Count)
    End Sub

End Class
