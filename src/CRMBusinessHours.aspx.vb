' Manages business-hours calendars for the CRM area. It lists the saved ones as an HTML table, and
' a popup lets the user add or edit one with a name, description, active flag, and either type
' "ALL" (round the clock) or type "SLD" with start and end times per day. Opening the popup binds
' a fixed seven-day repeater. Its ItemDataBound handler fills each day's time lists and, when
' hdnSlno is nonzero, reloads that record's saved times. Saving reads the popup into a
' CrmBusinessHoursDto for CrmBLL, then resets the form and redraws the list. hdnSlno is the shared
' state: 0 after ClearAll, a record number when editing.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class CRM_CRMBusinessHours
    Inherits System.Web.UI.Page

    Protected WithEvents divLoadMessage As UpdateProgress
    Protected WithEvents hdnSlno As HtmlInputHidden
    Protected WithEvents btnEditDisp As HtmlInputButton
    Protected WithEvents infodiv As HtmlGenericControl
    Protected WithEvents imbtnback As ImageButton
    Protected WithEvents btnadd As HtmlInputButton
    Protected WithEvents CRMIssueDtls As HtmlGenericControl
    Protected WithEvents divBackground As HtmlGenericControl
    Protected WithEvents divTitle As HtmlGenericControl
    Protected WithEvents txtName As HtmlInputText
    Protected WithEvents chkActive As HtmlInputCheckBox
    Protected WithEvents txtDesc As HtmlTextArea
    Protected WithEvents rdblType As RadioButtonList
    Protected WithEvents rptDays As Repeater
    Protected WithEvents divSelDays As HtmlGenericControl
    Protected WithEvents btnSave As Button
    Protected WithEvents btClose As Button
    Protected WithEvents AddDiv As HtmlGenericControl
    Protected WithEvents divContent As HtmlGenericControl
    Protected WithEvents UpdatePanel2 As UpdatePanel

    Dim _genFun As New GenFunction
    Dim _crmBll As New CrmBLL

    ''' <summary>
    ''' These hold no data of their own. rptDays_ItemDataBound points them at the current repeater
    ''' item's controls so that FillTimeDdl, which binds through these fields, fills that item's
    ''' lists.
    ''' </summary>
    Dim ddlFromTime As New DropDownList
    Dim ddlToTime As New DropDownList
    Dim ddlToAM As New DropDownList

    ''' <summary>
    ''' Setup runs only on the first request, because postbacks keep control state through view
    ''' state. ClearAll runs before Initialization, so hdnSlno starts at 0.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            _genFun.CheckCRMSession()
            ClearAll()
            Initialization()
            FillRepeater()

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the list as raw HTML in CRMIssueDtls from every row GetBusinessHoursList returns.
    ''' </summary>
    Sub FillRepeater()

        Dim dtBusinessHours As New DataTable
        Try
            Dim strQuery As New StringBuilder
            dtBusinessHours = _crmBll.GetBusinessHoursList()


            ' An empty result shows the text "No Data Found" and a warning instead of an empty
            ' table.
            If dtBusinessHours.Rows.Count > 0 Then

                strQuery.AppendLine("<table style ='width:100%;margin-top:0px;' class='table' >")

                strQuery.AppendLine("<thead class='theadstyle CRMColor'>")
                strQuery.AppendLine("<tr style='height:30px'>")
                strQuery.AppendLine("<td style='width:10% ;text-align:center '>")
                strQuery.AppendLine("<b>Sl#</b>") '                                                    Slno     
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td style='width:40% '>")
                strQuery.AppendLine("<b>Name</b>")
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td style='width:20% '>")
                strQuery.AppendLine("<b>Type</b>")
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td style='width:15% '>")
                strQuery.AppendLine("<b>Status</b>") '                                                  Status
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td style=' width:5% '>")
                strQuery.AppendLine("<b></b>") '                                                  Edit
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td  style='width:5% '>")
                strQuery.AppendLine("</td>")
                strQuery.AppendLine("<td style='width: 5%;'>")
                strQuery.AppendLine("</td>")

                strQuery.AppendLine("</tr>")

                strQuery.AppendLine("</thead>")
                strQuery.AppendLine("<tbody>")
                Dim iLoopCount As Integer = 0
                For Each row As DataRow In dtBusinessHours.Rows

                    strQuery.AppendLine("<tr>")

                    strQuery.AppendLine("<td style='width:10%;' class='crmtd1 '>")
                    ' Sl# is a running position starting at 1, not the record's BH_SLNO.
                    iLoopCount = iLoopCount + 1
                    strQuery.AppendLine(iLoopCount)
                    strQuery.AppendLine("</td>")

                    strQuery.AppendLine("<td style='width: 40%;'>")
                    strQuery.AppendLine("<div class='crmtddiv CRMFontColor' >")


                    ' Values are HTML-encoded because the markup goes into InnerHtml unescaped,
                    ' and a DBNull becomes empty text. Upper casing of the name and proper casing
                    ' of the description affect display only.
                    strQuery.AppendLine(HttpUtility.HtmlEncode(StrConv(If(Not IsDBNull(row("BHC_NAME")), row("BHC_NAME"), ""), VbStrConv.Uppercase)))
                    strQuery.AppendLine("</div>")

                    strQuery.AppendLine("<div class='TrDescription'>")
                    strQuery.AppendLine(HttpUtility.HtmlEncode(StrConv(If(Not IsDBNull(row("BHC_DESC")), row("BHC_DESC"), ""), VbStrConv.ProperCase)))
                    strQuery.AppendLine("</div>")
                    strQuery.AppendLine("</td>")

                    strQuery.AppendLine("<td style='width: 20%;'>")
                    strQuery.AppendLine("<div class='crmtddiv' >")
                    If Not IsDBNull(row("BHC_TYPE")) Then
                        ' Trim tolerates padded stored codes, and any code other than "ALL" is
                        ' shown as selected working days. A null type leaves the cell empty.
                        strQuery.AppendLine(IIf(Trim(row("BHC_TYPE")) = "ALL", "24 hrs x 7 days", "Selected working days/hours"))
                    End If
                    strQuery.AppendLine("</div>")
                    strQuery.AppendLine("</td>")


                    strQuery.AppendLine("<td style='width: 15%;'>")
                    strQuery.AppendLine("<div class='crmtddiv' >")
                    If Not IsDBNull(row("BHC_ACTIVE")) Then
                        ' Only "Y" shows Active; any other non-null value shows Inactive.
                        strQuery.AppendLine(If(row("BHC_ACTIVE") = "Y", "Active", "Inactive"))
                    End If
                    strQuery.AppendLine("</div>")
                    strQuery.AppendLine("</td>")


                    strQuery.AppendLine("<td style='width: 5%;float:left;'>")
                    ' The edit icon carries the record's BH_SLNO in data-slno. btnEditDisp later
                    ' reads the record number from hdnSlno.
                    strQuery.AppendLine(" <img id='btnedit' runat='server'  src='../Img/edit.png' alt='Edit img' Style='padding: 1px; margin-top: 1px;cursor:pointer;'  class='NewButton editbtn' data-slno='" & If(Not IsDBNull(row("BH_SLNO")), row("BH_SLNO"), "") & "'>")

                    strQuery.AppendLine("</td>")

                    strQuery.AppendLine("<td style='width: 5%;'>")
                    strQuery.AppendLine("   ")
                    strQuery.AppendLine("</td>")


                Next

                strQuery.AppendLine("</tbody>")

                strQuery.AppendLine("</tr>")

                strQuery.AppendLine("</table>")
                CRMIssueDtls.InnerHtml = strQuery.ToString()
            Else
                CRMIssueDtls.InnerHtml = "No Data Found"
                _genFun.RunScript(Me, "ShowError('Warning','No Data Found')", True)
            End If

        Catch ex As Exception
            ' On failure the error is logged and CRMIssueDtls keeps whatever it held before.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the DTO from the popup and saves it through CrmBLL. Day rows are added only for type
    ''' "SLD".
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim result As Boolean

        Try
            Dim businessHoursDto As New CrmBusinessHoursDto
            ' The check uses the untrimmed value, and the popup is shown again so the user can
            ' enter the name.
            If txtName.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter Name');", False)
                _genFun.RunScript(Me, "$('#ContentPlaceHolder1_AddDiv').show();", True)
                txtName.Focus()
                Exit Sub
            End If
            With businessHoursDto
                .BHC_NAME = txtName.Value.Trim
                .BHC_DESC = txtDesc.Value
                ' The flag is stored as a single "Y" or "N" char, the same values FillRepeater and
                ' btnEditDisp test for.
                If chkActive.Checked = True Then
                    .BHC_ACTIVE = "Y"c
                Else
                    .BHC_ACTIVE = "N"c
                End If
                .BHC_TYPE = rdblType.SelectedValue
                .UserCode = Session("UserCode")
                ' This is the edited record's number, or 0 after ClearAll when adding.
                .BH_SLNO = Me.hdnSlno.Value
                ' Only "SLD" collects day rows; for "ALL", ListDetailDTO is not set here.
                If .BHC_TYPE = "SLD" Then
                    Dim dayDetails As New List(Of CrmBusinessHoursDetailDto)
                    For i As Integer = 0 To rptDays.Items.Count - 1

                        ' Unchecked days are skipped, so only checked days reach the detail list.
                        If CType(rptDays.Items(i).FindControl("chkCheckDay"), CheckBox).Checked = True Then
                            With rptDays
                                Dim dayDetailDto As New CrmBusinessHoursDetailDto
                                ' Text such as "05:00" plus "PM" parses through Convert.ToDateTime
                                ' to the current date at that time. The "dd/MM/yyyy HH:mm" format
                                ' then stores it in 24-hour form, so "05:00 PM" is stored with
                                ' time "17:00". A pair that does not parse throws and is caught
                                ' below.
                                Dim fromTime As String = CType(.Items(i).FindControl("ddlFromTime"), DropDownList).SelectedItem.Text + " " + CType(.Items(i).FindControl("ddlFromAM"), DropDownList).SelectedItem.Text
                                Dim fromTimeFormat As DateTime
                                fromTimeFormat = Convert.ToDateTime(fromTime)
                                Dim FromDatetime As String = fromTimeFormat.ToString("dd/MM/yyyy HH:mm")

                                Dim ToTime As String = CType(.Items(i).FindControl("ddlToTime"), DropDownList).SelectedItem.Text + " " + CType(.Items(i).FindControl("ddlToAM"), DropDownList).SelectedItem.Text
                                Dim ToTimeFormat As DateTime
                                ToTimeFormat = Convert.ToDateTime(ToTime)
                                Dim ToDatetime As String = ToTimeFormat.ToString("dd/MM/yyyy HH:mm")

                                ' Both values fall on the same date, so the span is simply end
                                ' minus start. For example, 08:00 AM to 05:30 PM is 9.5 hours,
                                ' giving hours 9 and minutes 30. Math.Floor keeps whole hours
                                ' while Minutes holds the remainder.
                                Dim diff As TimeSpan = ToTimeFormat.Subtract(fromTimeFormat)

                                Dim hours As Double = Math.Floor(diff.TotalHours)
                                Dim minutes As Integer = diff.Minutes

                                ' The day code comes from the item's hdnDays, which ItemDataBound
                                ' also matches against stored BDC_DAY values.
                                dayDetailDto.BDC_DAY = CType(.Items(i).FindControl("hdnDays"), HtmlInputHidden).Value
                                dayDetailDto.BDD_STARTINGHOUR = FromDatetime
                                dayDetailDto.BDD_ENDINGHOUR = ToDatetime
                                dayDetailDto.BDN_DURATIONHRS = hours
                                dayDetailDto.BDN_DURATIONMINS = minutes

                                dayDetails.Add(dayDetailDto)
                            End With
                        End If
                    Next

                    .ListDetailDTO = dayDetails
                End If
            End With
            ' The Boolean returned here only chooses between the success and error messages.
            result = _crmBll.SaveBusinessHours(businessHoursDto)

            If result Then
                _genFun.RunScript(Me, "ShowError('Info','Data Saved Successfully');", False)
                ' On success, name, description, type and hdnSlno are reset, the popup is hidden
                ' and the list is redrawn.
                ClearAll()
                _genFun.RunScript(Me, "$('#ContentPlaceHolder1_AddDiv').hide();", True)
                FillRepeater()
            Else
                _genFun.RunScript(Me, "ShowError('Error','Error on Saving');", True)
            End If
        Catch ex As Exception
            ' Any exception, including a time parse failure, is logged and shows the same message
            ' as a failed save.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Error on Saving');", True)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the popup fields. Setting hdnSlno to 0 is what rptDays_ItemDataBound treats as "no
    ''' saved record to load".
    ''' </summary>
    Private Sub ClearAll()

        txtDesc.Value = String.Empty
        txtName.Value = String.Empty
        rdblType.SelectedValue = "ALL"
        hdnSlno.Value = 0
    End Sub

    ''' <summary>
    ''' Loads one record into the popup. Val turns a non-numeric hdnSlno into 0.
    ''' </summary>
    Protected Sub btnEditDisp_ServerClick(sender As Object, e As EventArgs) Handles btnEditDisp.ServerClick
        Dim result As DataTable = New DataTable
        Try
            result = _crmBll.GetBusinessHoursBySlNo(Val(hdnSlno.Value))
            ' When no row comes back, the popup stays as it was.
            If result.Rows.Count > 0 Then
                _genFun.RunScript(Me, "$('#ContentPlaceHolder1_AddDiv').show();", True)
                _genFun.RunScript(Me, "$('#ContentPlaceHolder1_divBackground').show();", True)

                ' Header fields come from the first row. rptDays_ItemDataBound reads the same
                ' query's rows again, matching them per day.
                txtDesc.Value = result.Rows(0)("BHC_DESC").ToString
                txtName.Value = result.Rows(0)("BHC_NAME").ToString
                ' Any stored type other than "ALL" is shown as "SLD".
                If Trim(result.Rows(0)("BHC_TYPE")) = "ALL" Then
                    rdblType.SelectedValue = "ALL"
                Else
                    rdblType.SelectedValue = "SLD"
                End If

                If result.Rows(0)("BHC_ACTIVE") = "Y" Then
                    chkActive.Checked = True
                Else
                    chkActive.Checked = False
                End If
                ' The order matters here. rdblType and hdnSlno must already be set before the
                ' repeater binds, because ItemDataBound reads both to enable each day's controls
                ' and to reload its saved times.
                CreateDataTable()

            End If

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Binds the repeater to a fixed seven-day table, Sunday first. Rebinding drops any checks or
    ''' times chosen earlier.
    ''' </summary>
    Sub CreateDataTable()
        Dim dtDays As New DataTable

        With dtDays.Columns
            .AddRange(New DataColumn() {New DataColumn("Days"), New DataColumn("BDC_DAY")})
        End With

        ' The second column holds the BDC_DAY code that is saved and matched for each day.
        dtDays.Rows.Add("Sunday", "SUN")
        dtDays.Rows.Add("Monday", "MON")
        dtDays.Rows.Add("Tuesday", "TUE")
        dtDays.Rows.Add("Wednesday", "WED")
        dtDays.Rows.Add("Thursday", "THU")
        dtDays.Rows.Add("Friday", "FRI")
        dtDays.Rows.Add("Saturday", "SAT")

        rptDays.DataSource = dtDays
        rptDays.DataBind()

    End Sub
    ''' <summary>
    ''' Defaults for the first load only: type "ALL", the day section disabled and the active box
    ''' ticked.
    ''' </summary>
    Sub Initialization()
        rdblType.SelectedValue = "ALL"
        divSelDays.Disabled = True
        chkActive.Checked = True
    End Sub
    ''' <summary>
    ''' Fills the current item's start and end lists, reached through the ddlFromTime and ddlToTime
    ''' fields. It makes 24 half-hour steps from 01:00: 01:00, 01:30, …, and the last is 01:00 +
    ''' 23×30 min = 12:30. This is a 12-hour clock, with AM and PM in separate lists.
    ''' </summary>
    Sub FillTimeDdl()

        Dim dtTime As New DataTable
        Dim TimeString As String = "1:00"
        ' Only the time of day is used; the date part from the conversion is dropped by the
        ' "HH:mm" format.
        Dim value As DateTime = Convert.ToDateTime(TimeString)

        dtTime.Columns.Add("Time", GetType(String))

        For i As Integer = 0 To 23

            dtTime.Rows.Add(value.ToString("HH:mm"))
            value = value.AddMinutes(30)
        Next

        ddlFromTime.DataSource = dtTime
        ddlFromTime.DataValueField = "Time"
        ddlFromTime.DataTextField = "Time"
        ddlFromTime.DataBind()
        ' Both defaults, "08:00" and "05:00", are entries of the generated list.
        ddlFromTime.SelectedValue = "08:00"

        ddlToTime.DataSource = dtTime
        ddlToTime.DataValueField = "Time"
        ddlToTime.DataTextField = "Time"
        ddlToTime.DataBind()
        ddlToTime.SelectedValue = "05:00"

    End Sub

    ''' <summary>
    ''' Runs once for each day row during DataBind, and skips header and footer items.
    ''' </summary>
    Protected Sub rptDays_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptDays.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then

            Try
                ' The fields must point at this item's lists before FillTimeDdl is called, since
                ' it binds through them.
                ddlFromTime = e.Item.FindControl("ddlFromTime")
                ddlToTime = e.Item.FindControl("ddlToTime")
                ddlToAM = e.Item.FindControl("ddlToAM")
                ' Together with the "05:00" default in FillTimeDdl, the end time starts at 05:00
                ' PM.
                ddlToAM.SelectedValue = "PM"
                FillTimeDdl()

                ' Day controls are enabled only for "SLD", matching rdblType_SelectedIndexChanged.
                If rdblType.SelectedValue = "ALL" Then

                    ddlFromTime.Enabled = False
                    ddlToTime.Enabled = False
                    ddlToAM.Enabled = False
                    CType(e.Item.FindControl("ddlFromAM"), DropDownList).Enabled = False

                    CType(e.Item.FindControl("chkCheckDay"), CheckBox).Enabled = False
                Else

                    ddlFromTime.Enabled = True
                    ddlToTime.Enabled = True
                    ddlToAM.Enabled = True
                    CType(e.Item.FindControl("ddlFromAM"), DropDownList).Enabled = True

                    CType(e.Item.FindControl("chkCheckDay"), CheckBox).Enabled = True

                End If

                Dim resultdays As DataTable
                ' The comparison with 0 relies on implicit conversion of the hidden field's text.
                ' The record is fetched again for each of the seven items.
                If hdnSlno.Value <> 0 Then
                    resultdays = _crmBll.GetBusinessHoursBySlNo(Val(hdnSlno.Value))
                    Dim DayCount As Integer = 0

                    If Not IsNothing(resultdays) And resultdays.Rows.Count > 0 Then
                        Dim startTime() As String
                        Dim startTimeStr As String
                        Dim endTime() As String
                        Dim endTimeStr As String
                        For DayCount = 0 To resultdays.Rows.Count - 1

                            ' Only the stored row whose BDC_DAY equals this item's code fills it,
                            ' and that day is then ticked.
                            If resultdays.Rows(DayCount)("BDC_DAY") = CType(e.Item.FindControl("hdnDays"), HtmlInputHidden).Value Then

                                ' FormatDate turns the stored 24-hour time into the list text. For
                                ' example, time "17:00" becomes "05:00 PM", which splits into
                                ' "05:00" for the time list and "PM" for the AM/PM list.
                                startTimeStr = FormatDate(resultdays.Rows(DayCount)("BDD_STARTINGHOUR"))
                                startTime = startTimeStr.Split(" ")
                                CType(e.Item.FindControl("ddlFromTime"), DropDownList).SelectedValue = startTime(0)
                                CType(e.Item.FindControl("ddlFromAM"), DropDownList).SelectedValue = startTime(1)
                                endTimeStr = FormatDate(resultdays.Rows(DayCount)("BDD_ENDINGHOUR"))
                                endTime = endTimeStr.Split(" ")
                                CType(e.Item.FindControl("ddlToTime"), DropDownList).SelectedValue = endTime(0)
                                CType(e.Item.FindControl("ddlToAM"), DropDownList).SelectedValue = endTime(1)
                                CType(e.Item.FindControl("chkCheckDay"), CheckBox).Checked = True
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                ' A failure is logged, and the item keeps whatever was set before the exception.
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name() & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Turns a stored "date time" string into the "hh:mm AM/PM" text the dropdowns use. The input
    ''' must have a space before the time part, or dateTimeParts(1) is out of range. Hours above 12
    ''' drop by 12 and get a leading zero: "01/01/1900 14:30" gives "02:30 PM". Hour 12 stays "12"
    ''' with PM. Hour 0 gives "12" with AM, and the other lower hours keep their text with AM.
    ''' Seconds, if present, are ignored.
    ''' </summary>
    Function FormatDate(ByVal s As String) As String
        Dim hh As String
        Dim mm As String
        Dim TmStr As String
        Dim dateTimeParts() As String = s.Split(" ")
        Dim tArr() As String = dateTimeParts(1).Split(":")
        Dim AmPm As String = ""

        If CInt(tArr(0)) > 12 Then
            hh = CInt(tArr(0)) - 12
            If hh < 10 Then
                hh = "0" & hh
            End If
            AmPm = "PM"
        ElseIf CInt(tArr(0)) = 12 Then
            hh = tArr(0)
            AmPm = "PM"
        Else
            hh = If(CInt(tArr(0)) = 0, "12", tArr(0))
            AmPm = "AM"
        End If
        mm = tArr(1)
        TmStr = String.Format("{0}:{1} {2}", hh, mm, AmPm)
        Return TmStr

    End Function

    ''' <summary>
    ''' Opens the popup for a new record. ClearAll runs before the repeater binds, so hdnSlno is 0
    ''' and the type is "ALL", and the days come up unchecked and disabled.
    ''' </summary>
    Protected Sub btnadd_ServerClick(sender As Object, e As EventArgs) Handles btnadd.ServerClick
        _genFun.RunScript(Me, "$('#ContentPlaceHolder1_AddDiv').show();", True)
        _genFun.RunScript(Me, "$('#ContentPlaceHolder1_divBackground').show();", True)
        ClearAll()
        CreateDataTable()
    End Sub

    ''' <summary>
    ''' Toggles the existing day controls without rebinding, so checked days and chosen times are
    ''' kept across the type change.
    ''' </summary>
    Protected Sub rdblType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rdblType.SelectedIndexChanged
        If rdblType.SelectedValue = "ALL" Then
            For Each Item As RepeaterItem In Me.rptDays.Items
                If Item.ItemType = ListItemType.Item OrElse Item.ItemType = ListItemType.AlternatingItem Then
                    CType(Item.FindControl("ddlFromAM"), DropDownList).Enabled = False
                    CType(Item.FindControl("chkCheckDay"), CheckBox).Enabled = False
                    CType(Item.FindControl("ddlFromTime"), DropDownList).Enabled = False
                    CType(Item.FindControl("ddlToTime"), DropDownList).Enabled = False
                    CType(Item.FindControl("ddlToAM"), DropDownList).Enabled = False
                End If
            Next
        Else
            For Each Item As RepeaterItem In Me.rptDays.Items
                If Item.ItemType = ListItemType.Item OrElse Item.ItemType = ListItemType.AlternatingItem Then
                    CType(Item.FindControl("chkCheckDay"), CheckBox).Enabled = True
                    CType(Item.FindControl("ddlFromAM"), DropDownList).Enabled = True
                    CType(Item.FindControl("ddlFromTime"), DropDownList).Enabled = True
                    CType(Item.FindControl("ddlToTime"), DropDownList).Enabled = True
                    CType(Item.FindControl("ddlToAM"), DropDownList).Enabled = True

                End If
            Next
        End If

        ' The popup and its background are shown again by script after this postback.
        _genFun.RunScript(Me, "$('#ContentPlaceHolder1_AddDiv').show();", True)
        _genFun.RunScript(Me, "$('#ContentPlaceHolder1_divBackground').show();", True)
    End Sub
End Class
