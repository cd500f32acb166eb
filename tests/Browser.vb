Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Uses the started site (start.sh) over HTTP as a browser does: signs in through the sign-in stand-in,
''' keeps the cookies, and posts the page's form back as __doPostBack does.
''' </summary>
Public Class Browser

    Public Const PageUrl As String = "/FAInterface/IPMarking.aspx"
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")

    Private ReadOnly _client As HttpClient
    Public Html As String

    Public Sub New(Optional hoCode As String = Nothing)
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(SiteUrl)}
        If hoCode IsNot Nothing Then
            Send(HttpMethod.Post, "/stubs/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", "tester"}, {"HoCode", hoCode}})
            Send(HttpMethod.Get, PageUrl)
        End If
    End Sub

    Public Function Send(method As HttpMethod, url As String, Optional form As Dictionary(Of String, String) = Nothing) As HttpResponseMessage
        Dim request As New HttpRequestMessage(method, url)
        If form IsNot Nothing Then request.Content = New FormUrlEncodedContent(form)
        Dim response As HttpResponseMessage = _client.SendAsync(request).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    ''' <summary>The page method LoadAjax's answer.</summary>
    Public Function LoadAjax(json As String) As String
        Dim content As New StringContent(json, Text.Encoding.UTF8, "application/json")
        Dim answer As String = _client.PostAsync(PageUrl & "/LoadAjax", content).Result.Content.ReadAsStringAsync().Result
        Return New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(answer)("d")
    End Function

    ''' <summary>
    ''' Posts the form back with its fields, the changes given, and the event's target and argument;
    ''' partial as the UpdatePanel does, answered by the panel's new content and scripts alone.
    ''' </summary>
    Public Sub PostBack(target As String, Optional argument As String = "", Optional changes As Dictionary(Of String, String) = Nothing, Optional partialPostBack As Boolean = False)
        Dim form As Dictionary(Of String, String) = Inputs().Where(Function(i) i("type") <> "button").ToDictionary(Function(i) i("name"), Function(i) i("value"))
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        If changes IsNot Nothing Then
            For Each change In changes
                form(change.Key) = change.Value
            Next
        End If
        If partialPostBack Then
            form("ScriptManager1") = "UpdatePanel1|" & target
            form("__ASYNCPOST") = "true"
            _client.DefaultRequestHeaders.Add("X-MicrosoftAjax", "Delta=true")
        End If
        Send(HttpMethod.Post, PageUrl, form)
        _client.DefaultRequestHeaders.Remove("X-MicrosoftAjax")
    End Sub

    ''' <summary>The name, type and value of each input of the page.</summary>
    Public Function Inputs() As List(Of Dictionary(Of String, String))
        Return Regex.Matches(Html, "<input [^>]*>").Cast(Of Match)().Select(
            Function(m) New Dictionary(Of String, String) From {
                {"name", Attribute(m.Value, "name")}, {"type", Attribute(m.Value, "type")}, {"value", WebUtility.HtmlDecode(Attribute(m.Value, "value"))}}).ToList()
    End Function

    Private Shared Function Attribute(tag As String, name As String) As String
        Return Regex.Match(tag, "\s" & name & "=""([^""]*)""").Groups(1).Value
    End Function

    Public Function Value(name As String) As String
        Return Inputs().First(Function(i) i("name") = name)("value")
    End Function

    ''' <summary>The categories of the grid's rows.</summary>
    Public Function Rows() As List(Of String)
        Return Regex.Matches(Html, "<span id=""[^""]*lblProcedureCategoryName[^""]*""[^>]*>([^<]*)</span>").Cast(Of Match)().Select(
            Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

End Class
