Imports System.Data.Common
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

'What a browser does for the tests: keeps the session cookie and posts the page's form back.
Public Class Browser
    Private Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/")
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(SiteUrl)}
    Public Property Url As Uri
    Public Property Html As String

    Public Shared Function SignedIn(ByVal path As String, Optional ByVal userCode As String = "U01") As Browser
        Dim browser As New Browser
        browser.Open("Login.aspx?UserCode=" & userCode & "&HoCode=H01&ReturnUrl=" & Uri.EscapeDataString("/" & path))
        Return browser
    End Function

    Public Sub Open(ByVal path As String)
        Read(client.GetAsync(path).Result)
    End Sub

    'Posts the form's fields back, as the button named pressButton would.
    Public Sub Post(ByVal fields As Dictionary(Of String, String), Optional ByVal pressButton As String = Nothing)
        If pressButton IsNot Nothing Then fields(pressButton) = Attr(Input(pressButton), "value")
        Read(client.PostAsync(Url, New FormUrlEncodedContent(fields)).Result)
    End Sub

    Private Sub Read(ByVal response As HttpResponseMessage)
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

    'The form's fields as a browser sends them: no buttons, no disabled fields, check boxes and radios where checked.
    Public Function Fields() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim name As String = Attr(tag.Value, "name"), type As String = Attr(tag.Value, "type")
            If name Is Nothing OrElse type = "button" OrElse type = "submit" OrElse Attr(tag.Value, "disabled") IsNot Nothing Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Attr(tag.Value, "checked") Is Nothing Then Continue For
            result(name) = If(Attr(tag.Value, "value"), "")
        Next
        Return result
    End Function

    Public Function Input(ByVal name As String) As String
        Return Regex.Match(Html, "<input\b[^>]*\sname=""" & Regex.Escape(name) & """[^>]*>").Value
    End Function

    'The value of an attribute of a tag, "" where it has none, Nothing where the tag lacks it.
    Public Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "(?:=""([^""]*)"")?(?=[\s/>])")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    'The name prefix of the fields in the list's row of the disease.
    Public Function Row(ByVal dsCode As Integer) As String
        Return Regex.Match(Html, "name=""(rptItemSelection\$ctl\d+\$)chkDesc""[^>]*value=""" & dsCode & """").Groups(1).Value
    End Function

    'Runs SQL on the site's database.
    Public Shared Function Query(ByVal sql As String) As DataTable
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Dim table As New DataTable
        Using connection As DbConnection = factory.CreateConnection()
            connection.ConnectionString = "Data Source=" & Environment.GetEnvironmentVariable("SITE_DB")
            Dim adapter As DbDataAdapter = factory.CreateDataAdapter()
            adapter.SelectCommand = connection.CreateCommand()
            adapter.SelectCommand.CommandText = sql
            adapter.Fill(table)
        End Using
        Return table
    End Function
End Class
