Imports System.Globalization
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        Private Const SignInPage As String = "~/Login.aspx"

        'Sends a request with no signed-in user to the sign-in page, which returns to the page asked for.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(SignInPage & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        'Runs the script in the browser once the page's elements are there, after a full load and after
        'an UpdatePanel postback; with onDocumentReady it also waits for the document to be ready.
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal onDocumentReady As Boolean)
            If onDocumentReady Then
                script = "$(function () { " & script & " });"
            End If
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            Return Convert.ToDateTime(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        'Parses text written in exactly the given format; result is Nothing where it is not.
        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function
    End Class
End Namespace
