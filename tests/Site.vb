Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>
''' The page as the site serves it (start.sh, on 127.0.0.1 and $PORT), used as a browser would,
''' with full postbacks, and the database behind it.
''' </summary>
Public Class Site
    Public Const PagePath As String = "/CRM/CRMBusinessHours.aspx"
    ' The page's fields are named inside the master page's placeholder.
    Public Const Field As String = "ctl00$ContentPlaceHolder1$"
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {
        .BaseAddress = New Uri("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080"))}

    Public Property Html As String
    Public Property Location As Uri

    Public Function Send(ByVal path As String, Optional ByVal form As Dictionary(Of String, String) = Nothing) As String
        Dim response As HttpResponseMessage = If(form Is Nothing, client.GetAsync(path), client.PostAsync(path, New FormUrlEncodedContent(form))).Result
        Location = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    Public Sub SignIn(ByVal userCode As String)
        Send("/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", userCode}})
        Send(PagePath)
    End Sub

    ''' <summary>
    ''' Posts the page back as a browser does: its hidden fields, the control that raised the
    ''' postback (or none) and the given page fields as name, value pairs.
    ''' </summary>
    Public Function PostBack(ByVal target As String, ParamArray fields As String()) As String
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]* type=""hidden""[^>]*>")
            form(Attribute(input.Value, "name")) = WebUtility.HtmlDecode(Attribute(input.Value, "value"))
        Next
        form("__EVENTTARGET") = If(target = "", "", Field & target)
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(Field & fields(i)) = fields(i + 1)
        Next
        Return Send(PagePath, form)
    End Function

    ''' <summary>
    ''' The text of the option that a drop-down list of the page shows as selected. Each option's
    ''' text is its value, so an option whose text was changed counts as none.
    ''' </summary>
    Public Function Selected(ByVal name As String) As String
        Dim list As String = Regex.Match(Html, "<select name=""" & Regex.Escape(Field & name) & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Match(list, "<option selected=""selected"" value=""([^""]*)"">\1<").Groups(1).Value
    End Function

    ''' <summary>
    ''' Whether the given control of the page renders with the given attribute, such as
    ''' checked="checked" or disabled="disabled".
    ''' </summary>
    Public Function Has(ByVal name As String, ByVal attribute As String) As Boolean
        Return Regex.IsMatch(Html, "<[^>]* name=""" & Regex.Escape(Field & name) & """[^>]*" & attribute)
    End Function

    ''' <summary>
    ''' The list's text, a line a cell.
    ''' </summary>
    Public Function ListLines() As String()
        Dim list As String = Regex.Match(Html, "_CRMIssueDtls""[^>]*>(.*?)<div id=""[^""]*_divBackground""", RegexOptions.Singleline).Groups(1).Value
        Return (From line In Regex.Replace(list, "<[^>]*>", vbLf).Split(vbLf.ToCharArray()) Where line.Trim() <> "" Select line.Trim()).ToArray()
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Return Regex.Match(tag, " " & name & "=""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>
    ''' Runs SQL on the site's database, with the values as @p0, @p1 and so on.
    ''' </summary>
    Public Shared Function Query(ByVal sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using connection As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("CRM").ConnectionString)
            Dim command As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            connection.Open()
            table.Load(command.ExecuteReader())
        End Using
        Return table
    End Function

End Class
