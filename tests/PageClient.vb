Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Drives the served page as the browser does: its form fields, ASP.NET AJAX async postbacks
''' carrying the view state, and JSON posts to the page method.
''' </summary>
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("EMR_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/EMR/PackageApprovalStatusView.aspx"

    Private ReadOnly _http As HttpClient
    Private _url As String
    ''' <summary>The fields the form posts; a check box that is not ticked is left out.</summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)
    ''' <summary>The last answer: the page, or the delta of an async postback.</summary>
    Public Text As String = ""

    Public Sub New()
        _http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = True}) With {.BaseAddress = New Uri(BaseUrl)}
    End Sub

    Public Function SignIn(user As String, returnUrl As String) As HttpResponseMessage
        Return GetPage("/Login.aspx?UserId=" & Uri.EscapeDataString(user) & "&ReturnUrl=" & Uri.EscapeDataString(returnUrl))
    End Function

    ''' <summary>Signs in and opens the page of the doctor.</summary>
    Public Sub Open(doCode As String)
        _url = PagePath & "?DoCode=" & Uri.EscapeDataString(doCode)
        Dim response = SignIn("tester", _url)
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        ReadInputs(Text)
    End Sub

    Public Function GetPage(url As String) As HttpResponseMessage
        Dim response = _http.GetAsync(url).Result
        Text = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    ''' <summary>An async postback of the panel, raised by the control (or by a button's own field).</summary>
    Public Sub PostBack(panel As String, target As String, Optional argument As String = "", Optional button As String = Nothing)
        Dim body As New Dictionary(Of String, String)(Fields)
        body("ScriptManager1") = panel & "|" & If(button, target)
        body("__EVENTTARGET") = If(button Is Nothing, target, "")
        body("__EVENTARGUMENT") = argument
        body("__ASYNCPOST") = "true"
        If button IsNot Nothing Then body(button) = "Search[Alt+R]"
        Dim request As New HttpRequestMessage(HttpMethod.Post, _url) With {.Content = New FormUrlEncodedContent(body)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        request.Headers.Add("X-Requested-With", "XMLHttpRequest")
        Dim response = _http.SendAsync(request).Result
        Text = response.Content.ReadAsStringAsync().Result
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        ' The delta is a run of length|type|id|content| parts.
        Dim i As Integer = 0
        While i < Text.Length
            Dim parts = Text.Substring(i).Split("|"c, 4)
            Dim length = Integer.Parse(parts(0))
            Dim start = i + parts(0).Length + parts(1).Length + parts(2).Length + 3
            Dim content = Text.Substring(start, length)
            If parts(1) = "hiddenField" Then Fields(parts(2)) = content
            If parts(1) = "updatePanel" Then ReadInputs(content)
            i = start + length + 1
        End While
    End Sub

    Public Sub Search()
        PostBack("UpdatePanel1", "btnSearch", button:="btnSearch")
    End Sub

    ''' <summary>What a click on the patient's row does: it marks the row and clicks btnFillGrid.</summary>
    Public Sub ChoosePatient(ptNo As String)
        Fields("hidpatNo") = ptNo
        Fields("hdnSelIndex") = "1"
        PostBack("UpdatePanel2", "btnFillGrid")
    End Sub

    ''' <summary>Insurance mode when True, package mode when False, as the selectors set it.</summary>
    Public Sub SetInsuranceMode(insurance As Boolean)
        SetCheck("ChkPackageInsurSearch", insurance)
    End Sub

    Public Sub SetCheck(name As String, checked As Boolean)
        If checked Then Fields(name) = "on" Else Fields.Remove(name)
    End Sub

    Public Function CallSaveRemarks(json As String) As String
        Dim content As New StringContent("{""paramData"":" & json & "}", Encoding.UTF8, "application/json")
        Return _http.PostAsync(PagePath & "/SaveRemarks", content).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The patient numbers in the results grid, in order.</summary>
    Public Function GridPatients() As List(Of String)
        Return Regex.Matches(Text, "<input name=""grdResults\$[^""]*\$hdnPatientNo""[^>]*value=""([^""]*)""").Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    ''' <summary>The text of the page or delta without tags, with runs of white space made one space.</summary>
    Public Function PlainText() As String
        Return Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(Text, "<[^>]*>", " ")), "\s+", " ")
    End Function

    Private Sub ReadInputs(html As String)
        For Each tag As Match In Regex.Matches(html, "<input[^>]*>")
            Dim attr = Function(n As String) Regex.Match(tag.Value, "\s" & n & "=""([^""]*)""")
            Dim name = attr("name")
            If Not name.Success OrElse {"submit", "button"}.Contains(attr("type").Groups(1).Value) Then Continue For
            If tag.Value.Contains("disabled=") Then
                Fields.Remove(name.Groups(1).Value)
            ElseIf attr("type").Groups(1).Value = "checkbox" Then
                SetCheck(name.Groups(1).Value, tag.Value.Contains("checked="))
            Else
                Fields(name.Groups(1).Value) = WebUtility.HtmlDecode(attr("value").Groups(1).Value)
            End If
        Next
    End Sub
End Class
