Imports System.Configuration
Imports System.IO
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        Private Shared ReadOnly oLogLock As New Object

        ''' <summary>Sends a visitor with no signed-in user to the sign-in page that web.config names, to come back here, and ends the response.</summary>
        Public Sub CheckSession()
            Dim oContext As HttpContext = HttpContext.Current
            If oContext.Session("UserCode") = "" Then
                oContext.Response.Redirect(ConfigurationManager.AppSettings("LoginPage") & "?ReturnUrl=" & HttpUtility.UrlEncode(oContext.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>Registers the script to run when the page has loaded.</summary>
        Public Sub RunScript(ByVal oPage As Page, ByVal sScript As String, ByVal bAddScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(oPage, oPage.GetType, sScript, sScript, bAddScriptTags)
        End Sub

        ''' <summary>Appends a dated line with the message and the exception to ErrorLog.txt in the folder that web.config names.</summary>
        Public Sub AddToLogFile(ByVal sMessage As String, ByVal oEx As Exception, ByVal sOption1 As String, ByVal sOption2 As String)
            Dim sFolder As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFolder"))
            SyncLock oLogLock
                Directory.CreateDirectory(sFolder)
                File.AppendAllText(Path.Combine(sFolder, "ErrorLog.txt"),
                                   Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & " " & oEx.ToString.Replace(Environment.NewLine, " ") & Environment.NewLine)
            End SyncLock
        End Sub
    End Class
End Namespace
