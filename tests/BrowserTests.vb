Imports System.Diagnostics
Imports System.IO

''' <summary>The page's scripts in headless Chromium: the first menu item's page in the frame, and the review title.</summary>
Public Class BrowserTests
    <Fact>
    Public Sub FirstItemIsPickedAndTheReviewTitleShows()
        Dim sPage As String = "/src/DLConsult.aspx?pt_no=P1&DoCode=D1&VisitNo=V1&OPIP=OP&Page=FirstReview"
        ' A fresh profile per run means no cookies or cache carry over from an earlier run.
        Dim sProfile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' The virtual time budget lets the page's scripts run before --dump-dom prints the DOM to
        ' stdout. Console errors go to stderr.
        Dim oStart As New ProcessStartInfo("chromium", "--headless --no-sandbox --disable-gpu --disable-quic --no-first-run --disable-background-networking" &
            " --disable-component-update --disable-sync --user-data-dir=" & sProfile & " --virtual-time-budget=5000 --enable-logging=stderr --dump-dom " &
            """" & Url & "/stubs/Login.aspx?HoCode=H1&UserCode=U1&UserName=Admin&ReturnUrl=" & Uri.EscapeDataString(sPage) & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using oChromium As Process = Process.Start(oStart)
            ' Stderr is drained asynchronously while stdout is read, so neither pipe can fill and
            ' stall Chromium.
            Dim oLog = oChromium.StandardError.ReadToEndAsync()
            Dim sDom As String = oChromium.StandardOutput.ReadToEnd()
            oChromium.WaitForExit()
            Assert.Contains("<div id=""divOpTitle"">1st Review</div>", sDom)
            ' The frame must show the first item, Complaints with MenuId 3, carrying the visit's
            ' parameters.
            Assert.Matches("<iframe id=""frmConsult""[^>]* src=""Complaints\.aspx\?Pt_No=P1&amp;VisitNo=V1&amp;DoCode=D1&amp;[^""]*MenuId=3&amp;", sDom)
            Assert.Contains("id=""updateProgress1"" style=""display: none;""", sDom)
            ' Any uncaught script error would appear in the stderr log.
            Assert.DoesNotContain("Uncaught", oLog.Result)
        End Using
    End Sub
End Class
