''' <summary>Drives the page as a browser does: keeps the session cookie, reads the page that came back, and posts its
''' form back with every enabled input and select, its hidden fields, and the control that fires.</summary>
Public Class Browser
    Private Const Prefix As String = "ctl00$CPH_HelpDesk$"
    Private Shared nextAccountId As Integer = Random.Shared.Next(1000000) * 100
    Private ReadOnly client As New HttpClient() With {.BaseAddress = New Uri(Environment.GetEnvironmentVariable("SITE_URL") & "/")}
    Private ReadOnly form As New Dictionary(Of String, String)
    Private html As String

    ''' <summary>Signs user 7 in through the stand-in, each time with a new account, and opens the page.</summary>
    Public Shared Function SignIn() As Browser
        Dim signedIn As New Browser()
        signedIn.Load(signedIn.client.GetStringAsync("SignIn.ashx?userId=7&customerId=21&orgElementId=5&accountId=" &
                                                   Threading.Interlocked.Increment(nextAccountId)).Result)
        Return signedIn
    End Function

    Public Sub Open()
        Load(client.GetStringAsync("LoanApplicationRequest_IBL.aspx").Result)
    End Sub

    Public Sub SetValue(control As String, value As String)
        form(Prefix & control) = value
    End Sub

    ''' <summary>Changes an AutoPostBack control, which posts the page back at once.</summary>
    Public Sub Change(control As String, value As String)
        SetValue(control, value)
        Post("__EVENTTARGET", Prefix & control)
    End Sub

    Public Sub Click(button As String)
        Post(Prefix & button, Attributes(button)("value"))
    End Sub

    ''' <summary>The control's value as the page shows it (a select's chosen option); Nothing when it is not shown.</summary>
    Public Function Value(control As String) As String
        Dim element = Attributes(control)
        Return If(element Is Nothing, Nothing, element("value"))
    End Function

    Public Function Shows(control As String) As Boolean
        Return Attributes(control) IsNot Nothing
    End Function

    Public Function IsEnabled(control As String) As Boolean
        Return Shows(control) AndAlso Not Attributes(control).ContainsKey("disabled")
    End Function

    Public Function DateValue(control As String) As Date
        Return Date.ParseExact(Value(control), "MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function Options(control As String) As String()
        Dim list = Regex.Match(html, "<select name=""" & Regex.Escape(Prefix & control) & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(list, "<option[^>]*>([^<]*)</option>").Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToArray()
    End Function

    ''' <summary>The messages that the page shows as alerts, in order.</summary>
    Public Function Alerts() As String()
        Return Regex.Matches(html, "alert\(("".*?(?<!\\)"")\);").Select(Function(m) Text.Json.JsonSerializer.Deserialize(Of String)(m.Groups(1).Value)).ToArray()
    End Function

    Public Function RequestIdShown() As Integer
        Return Integer.Parse(Regex.Match(String.Join("|", Alerts()), "Application Accepted Successfully and your Request Id is (\d+) ").Groups(1).Value)
    End Function

    Private Sub Post(name As String, value As String)
        Dim fields As New Dictionary(Of String, String)(form)
        fields(name) = value
        Dim response = client.PostAsync("LoanApplicationRequest_IBL.aspx", New FormUrlEncodedContent(fields)).Result
        Load(response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result)
    End Sub

    Private Sub Load(page As String)
        Assert.DoesNotContain("Server Error", page)
        html = page
        form.Clear()
        For Each element In Elements()
            If element.ContainsKey("disabled") OrElse element("type") = "submit" Then Continue For
            form(element("name")) = element("value")
        Next
    End Sub

    Private Function Attributes(control As String) As Dictionary(Of String, String)
        Return Elements().FirstOrDefault(Function(element) element("name") = Prefix & control)
    End Function

    ''' <summary>The inputs and selects of the page, each as its attributes; a select's value is its chosen option's.</summary>
    Private Function Elements() As List(Of Dictionary(Of String, String))
        Dim found As New List(Of Dictionary(Of String, String))
        For Each tag As Match In Regex.Matches(html, "<(?:input|(select))\b([^>]*)>(?(1)(.*?)</select>)", RegexOptions.Singleline)
            Dim element As New Dictionary(Of String, String)
            For Each attribute As Match In Regex.Matches(tag.Groups(2).Value, "([\w$:-]+)=""([^""]*)""")
                element(attribute.Groups(1).Value.ToLowerInvariant()) = WebUtility.HtmlDecode(attribute.Groups(2).Value)
            Next
            If tag.Groups(1).Success Then
                Dim chosen = Regex.Match(tag.Groups(3).Value, "<option selected=""selected"" value=""([^""]*)""")
                element("type") = "select"
                element("value") = WebUtility.HtmlDecode(If(chosen.Success, chosen, Regex.Match(tag.Groups(3).Value, "value=""([^""]*)""")).Groups(1).Value)
            End If
            If Not element.ContainsKey("value") Then element("value") = ""
            found.Add(element)
        Next
        Return found
    End Function
End Class
