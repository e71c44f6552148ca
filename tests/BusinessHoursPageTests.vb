Imports System.IO
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What a user does on the page, through the page as the site serves it, each on an empty database
''' and signed in as TESTER.
''' </summary>
Public Class BusinessHoursPageTests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own client with its own
    ''' cookies and session.
    ''' </summary>
    Private ReadOnly site As New Site

    ''' <summary>
    ''' Runs before every test. CASCADE also empties the days table, and the key sequences restart,
    ''' so the first calendar a test stores gets key 1, as the expected texts assume. All tests
    ''' share this one database, so parallel runs are disabled for the assembly.
    ''' </summary>
    Public Sub New()
        site.Query("TRUNCATE crm_businesshours RESTART IDENTITY CASCADE")
        site.SignIn("TESTER")
    End Sub

    ''' <summary>
    ''' Every stored day as one text: key, day code, start-end in 24-hour time, then hours, 'h' and
    ''' minutes, such as "1 MON 08:00-17:30 9h30", in insertion order.
    ''' </summary>
    Private Function StoredDays() As String()
        Return (From row As DataRow In site.Query("SELECT bh_slno || ' ' || bdc_day || ' ' || to_char(bdd_startinghour, 'HH24:MI') || '-' || to_char(bdd_endinghour, 'HH24:MI') || ' ' || bdn_durationhrs || 'h' || bdn_durationmins FROM crm_businesshours_days ORDER BY bd_slno").Rows
                Select CStr(row(0))).ToArray()
    End Function

    <Fact>
    Public Sub WithoutSessionThePageSendsToSignInWhichReturnsToIt()
        ' A second client with no cookie, so it has no session.
        Dim visitor As New Site
        visitor.Send(site.PagePath)
        Assert.Equal("/Login.aspx", visitor.Location.AbsolutePath)
        ' Posting the user code to the sign-in address, whose query still carries ReturnUrl, opens
        ' the session and redirects back to the page.
        visitor.Send(visitor.Location.PathAndQuery, New Dictionary(Of String, String) From {{"UserCode", "TESTER"}})
        Assert.Equal(site.PagePath, visitor.Location.AbsolutePath)
        Assert.Contains("No Data Found", visitor.ListLines())
    End Sub

    <Fact>
    Public Sub ListShowsEveryCalendarOrNoDataFound()
        ' On the empty database the page registers the warning script in place of any row.
        Assert.Contains("ShowError('Warning','No Data Found');", site.Html)

        site.Query("INSERT INTO crm_businesshours (bhc_name, bhc_desc, bhc_type, bhc_active) VALUES (@p0, @p1, 'ALL', 'Y'), (@p2, NULL, 'SLD', 'N')",
                   "Head office", "front desk", "Night <i>shift</i>")
        site.Send(site.PagePath)
        ' Each cell is a line. The name is upper-cased and HTML-encoded, the description is put in
        ' title case, and the type and the active flag are written out in words.
        Assert.Equal({"Sl#", "Name", "Type", "Status",
                      "1", "HEAD OFFICE", "Front Desk", "24 hrs x 7 days", "Active",
                      "2", "NIGHT &lt;I&gt;SHIFT&lt;/I&gt;", "Selected working days/hours", "Inactive"}, site.ListLines())
        ' The NULL description renders as an empty div.
        Assert.Matches("<div class='TrDescription'>\s*</div>", site.Html)
        Assert.Contains("data-slno='2'", site.Html)
        Assert.DoesNotContain("No Data Found", site.Html)
    End Sub

    <Fact>
    Public Sub NewOpensTheDialogClearedWithSevenDisabledDays()
        site.PostBack("btnadd")
        ' The dialog is shown by a startup script whose '#ContentPlaceHolder1_' id RunScript
        ' turned into the placeholder's client id.
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').show();", site.Html)
        Assert.Equal({"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"},
                     Regex.Matches(site.Html, "(\w+)\s*<input name=""[^""]*hdnDays""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Assert.True(site.Has("rdblType"" value=""ALL", "checked"))
        For row As Integer = 1 To 7
            ' Repeater items are numbered ctl01 to ctl07, Sunday first, so ctl02 is Monday, ctl04
            ' Wednesday and ctl06 Friday.
            Dim item As String = "rptDays$ctl0" & row & "$"
            Assert.True(site.Has(item & "chkCheckDay", "disabled"))
            Assert.True(site.Has(item & "ddlFromTime", "disabled"))
            Assert.Equal("08:00 AM 05:00 PM", String.Join(" ", site.Selected(item & "ddlFromTime"), site.Selected(item & "ddlFromAM"), site.Selected(item & "ddlToTime"), site.Selected(item & "ddlToAM")))
        Next
    End Sub

    <Fact>
    Public Sub TypeSwitchEnablesOrDisablesTheDaysAndKeepsTheirInput()
        site.PostBack("btnadd")
        site.PostBack("rdblType", "rdblType", "SLD")
        Assert.False(site.Has("rptDays$ctl02$chkCheckDay", "disabled"))
        Assert.False(site.Has("rptDays$ctl02$ddlToTime", "disabled"))
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').show();", site.Html)

        ' Switching back to all hours with Monday ticked and its end changed to 06:30 disables the
        ' day again, but both inputs are kept.
        site.PostBack("rdblType", "rdblType", "ALL", "rptDays$ctl02$chkCheckDay", "on", "rptDays$ctl02$ddlToTime", "06:30")
        Assert.True(site.Has("rptDays$ctl02$chkCheckDay", "disabled"))
        Assert.True(site.Has("rptDays$ctl02$chkCheckDay", "checked"))
        Assert.Equal("06:30", site.Selected("rptDays$ctl02$ddlToTime"))
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').show();", site.Html)
    End Sub

    <Fact>
    Public Sub SaveStoresTheCalendarOrSaysWhy()
        site.PostBack("btnadd")
        site.PostBack("rdblType", "rdblType", "SLD")
        ' With an empty target no control raises the postback; the button counts as clicked
        ' because its name and caption are in the form.
        site.PostBack("", "btnSave", " Save ", "txtName", "", "rptDays$ctl02$chkCheckDay", "on")
        Assert.Contains("ShowError('Warning','Please enter Name');", site.Html)
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').show();", site.Html)
        Assert.Equal(0, site.Query("SELECT * FROM crm_businesshours").Rows.Count)

        ' Monday ends at 05:30 with the default PM, so 08:00 to 17:30 gives 9h30. Wednesday's end
        ' is switched to AM, so 08:00 to 11:30 gives 3h30.
        site.PostBack("", "btnSave", " Save ", "txtName", "Weekdays", "chkActive", "on",
                      "rptDays$ctl02$chkCheckDay", "on", "rptDays$ctl02$ddlToTime", "05:30", "rptDays$ctl04$chkCheckDay", "on", "rptDays$ctl04$ddlToTime", "11:30", "rptDays$ctl04$ddlToAM", "AM")
        Assert.Contains("ShowError('Info','Data Saved Successfully');", site.Html)
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').hide();", site.Html)
        Assert.Contains("WEEKDAYS", site.ListLines())
        Dim header As DataRow = site.Query("SELECT bhc_name, bhc_type, bhc_active, bhc_usercode FROM crm_businesshours").Rows.Cast(Of DataRow).Single()
        ' The user code that the constructor signed in with is stored with the calendar.
        Assert.Equal({"Weekdays", "SLD", "Y", "TESTER"}, header.ItemArray)
        Assert.Equal({"1 MON 08:00-17:30 9h30", "1 WED 08:00-11:30 3h30"}, StoredDays())

        site.PostBack("btnadd")
        ' A 51-character name is expected to make the save fail, which rolls back and leaves the
        ' one calendar stored.
        site.PostBack("", "btnSave", " Save ", "txtName", New String("x"c, 51))
        Assert.Contains("ShowError('Error','Error on Saving');", site.Html)
        Assert.Equal(1, site.Query("SELECT * FROM crm_businesshours").Rows.Count)
    End Sub

    <Fact>
    Public Sub EditOpensTheCalendarAndSaveUpdatesIt()
        ' Keys 1 and 2 follow from the restarted sequence, so the days below belong to 'Shop'.
        site.Query("INSERT INTO crm_businesshours (bhc_name, bhc_desc, bhc_type, bhc_active) VALUES ('Other', NULL, 'ALL', 'Y'), ('Shop', 'town', 'SLD', 'N')")
        site.Query("INSERT INTO crm_businesshours_days (bh_slno, bdc_day, bdd_startinghour, bdd_endinghour, bdn_durationhrs, bdn_durationmins) " &
                   "VALUES (2, 'MON', '2026-01-05 09:00', '2026-01-05 17:00', 8, 0), (2, 'WED', '2026-01-07 10:30', '2026-01-07 18:30', 8, 0)")
        site.Send(site.PagePath)
        ' The edit button is posted with the hidden key 2.
        site.PostBack("btnEditDisp", "hdnSlno", "2")
        Assert.Contains("$('#ctl00_ContentPlaceHolder1_AddDiv').show();", site.Html)
        Assert.True(site.Has("txtName", "value=""Shop"""))
        Assert.Matches(">town</textarea>", site.Html)
        Assert.True(site.Has("rdblType"" value=""SLD", "checked"))
        Assert.False(site.Has("chkActive", "checked"))
        Assert.Equal({False, True, False, True, False, False, False}, Enumerable.Range(1, 7).Select(Function(row) site.Has("rptDays$ctl0" & row & "$chkCheckDay", "checked")))
        ' Wednesday's stored 10:30 to 18:30 is shown in 12-hour form.
        Assert.Equal("10:30 AM 06:30 PM", String.Join(" ", site.Selected("rptDays$ctl04$ddlFromTime"), site.Selected("rptDays$ctl04$ddlFromAM"), site.Selected("rptDays$ctl04$ddlToTime"), site.Selected("rptDays$ctl04$ddlToAM")))

        ' Lists left out of the form keep what the page last rendered. Monday keeps its stored
        ' 09:00 start and now ends at 04:00 PM, giving 7h0. Friday, newly ticked, takes the
        ' defaults, giving 9h0. Wednesday is not ticked, so it is dropped.
        site.PostBack("", "btnSave", " Save ", "txtName", "Shop", "rptDays$ctl02$chkCheckDay", "on", "rptDays$ctl02$ddlToTime", "04:00", "rptDays$ctl06$chkCheckDay", "on")
        Assert.Contains("ShowError('Info','Data Saved Successfully');", site.Html)
        ' Still two calendars: key 2 was updated, not inserted.
        Assert.Equal(2, site.Query("SELECT * FROM crm_businesshours").Rows.Count)
        Assert.Equal({"2 MON 09:00-16:00 7h0", "2 FRI 08:00-17:00 9h0"}, StoredDays())
    End Sub

    <Fact>
    Public Sub AnExceptionInAHandlerIsLoggedAndThePageCarriesOn()
        ' The site's log file, reached from the test's output folder four levels up.
        Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/App_Data/CRM.log")
        ' Its length before the test, so only what this test appends is searched.
        Dim logged As Long = If(File.Exists(logFile), New FileInfo(logFile).Length, 0)
        site.PostBack("btnadd")
        ' A key that is not a number is expected to make the save handler throw. The page logs the
        ' error and renders the list again rather than failing.
        site.PostBack("", "btnSave", " Save ", "txtName", "Broken", "hdnSlno", "x")
        Assert.Contains("Method : btnSave_Click", File.ReadAllText(logFile).Substring(logged))
        Assert.Contains("No Data Found", site.ListLines())
        Assert.Equal(0, site.Query("SELECT * FROM crm_businesshours").Rows.Count)
    End Sub

End Class
