<%-- Stand-in for the hospital system's sign-in, which is not in this repository: it keeps the user code and
     hospital code in the session and returns to the page asked for. start.sh links it into the site. --%>
<%@ Page Language="VB" EnableSessionState="True" %>
<script runat="server">
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not String.IsNullOrEmpty(Request("UserCode")) Then
            Session("UserCode") = Request("UserCode")
            Session("HoCode") = Request("HoCode")
            Response.Redirect(If(Request("ReturnUrl"), "~/"))
        End If
    End Sub
</script>
<!DOCTYPE html>
<html>
<head><title>Sign in</title></head>
<body>
    <form method="post" action="Login.aspx?ReturnUrl=<%= HttpUtility.UrlEncode(Request("ReturnUrl")) %>">
        <label>User code <input name="UserCode" /></label>
        <label>Hospital code <input name="HoCode" /></label>
        <input type="submit" value="Sign in" />
    </form>
</body>
</html>
