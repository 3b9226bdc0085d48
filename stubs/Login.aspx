<%@ Page Language="VB" %>
<%-- Stand-in for the sign-in of the larger application. It checks no password and knows no users:
     it puts HoCode, UserCode and UserName (from this form or the query string) in the session and
     sends the browser back to ReturnUrl. The menu rights stay in the database. --%>
<script runat="server">
    Sub Page_Load()
        If Request("UserCode") <> "" Then
            Session("HoCode") = Request("HoCode")
            Session("UserCode") = Request("UserCode")
            Session("UserName") = Request("UserName")
            If Request("ReturnUrl") <> "" Then Response.Redirect(Request("ReturnUrl"))
        End If
    End Sub
</script>
<!DOCTYPE html>
<html>
<head><title>Sign in (stand-in)</title></head>
<body>
    <form method="post">
        <input type="hidden" name="ReturnUrl" value="<%= HttpUtility.HtmlAttributeEncode(Request("ReturnUrl")) %>" />
        Hospital <input name="HoCode" /> User code <input name="UserCode" /> User name <input name="UserName" />
        <button type="submit">Sign in</button>
        <%= If(Session("UserCode") = "", "", "Signed in as " & HttpUtility.HtmlEncode(Session("UserName"))) %>
    </form>
</body>
</html>
