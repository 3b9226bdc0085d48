Imports System.Net

''' <summary>GenFunction.CheckSession and the sign-in stand-in.</summary>
Public Class SessionTests
    <Fact>
    Public Sub NoSessionGoesToSignInAndComesBack()
        ' Redirects are not followed, so each 302 and its Location can be checked.
        Dim oClient = NewClient()
        Dim sPage As String = "/src/DLConsult.aspx?pt_no=P1&DoCode=D1&VisitNo=V1"
        Dim oResponse = oClient.GetAsync(Url & sPage).Result
        Assert.Equal(HttpStatusCode.Found, oResponse.StatusCode)
        Dim sSignIn As String = oResponse.Headers.Location.OriginalString
        ' ReturnUrl carries the encoded path and query, which decodes back to the original.
        Assert.Equal("/stubs/Login.aspx?ReturnUrl=" & sPage, Uri.UnescapeDataString(sSignIn))

        ' Adding the user to the sign-in URL sets the session and redirects back to ReturnUrl.
        oResponse = oClient.GetAsync(Url & sSignIn & "&HoCode=H1&UserCode=U1&UserName=Admin").Result
        Assert.Equal(HttpStatusCode.Found, oResponse.StatusCode)
        Assert.Equal(sPage, oResponse.Headers.Location.OriginalString)
        ' The client's cookie now holds the session, so the page renders.
        Dim sHtml As String = oClient.GetStringAsync(Url & sPage).Result
        Assert.Contains(">John Smith<", sHtml)
        Assert.Contains(">Complaints<", sHtml)
    End Sub
End Class
