Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Npgsql

' The tests share the database's data: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The site that `bash run/site start` serves, and its database with the rows of data.sql.</summary>
Public Module Site
    Public Const Url As String = "http://127.0.0.1:8080"
    Public ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Private ReadOnly Connection As String = XDocument.Load(Path.Combine(Root, "web.config")).<configuration>.<connectionStrings>.<add>.@connectionString

    Sub New()
        Sql(File.ReadAllText(Path.Combine(Root, "tests", "data.sql")))
    End Sub

    Private Function FindRoot(ByVal sDir As String) As String
        Return If(File.Exists(Path.Combine(sDir, "web.config")), sDir, FindRoot(Path.GetDirectoryName(sDir.TrimEnd("/"c))))
    End Function

    ''' <summary>Runs SQL on the database that web.config names.</summary>
    Public Sub Sql(ByVal sSql As String)
        Using oCon As New NpgsqlConnection(Connection), oCmd As New NpgsqlCommand(sSql, oCon)
            oCon.Open()
            oCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A client with its own session, not redirected.</summary>
    Public Function NewClient() As HttpClient
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})
    End Function

    ''' <summary>A client signed in through the sign-in stand-in as that user of that hospital.</summary>
    Public Function SignIn(ByVal sHoCode As String, ByVal sUserCode As String) As HttpClient
        Dim oClient As HttpClient = NewClient()
        oClient.GetAsync(Url & "/stubs/Login.aspx?HoCode=" & sHoCode & "&UserCode=" & sUserCode & "&UserName=Admin").Result.EnsureSuccessStatusCode()
        Return oClient
    End Function

    ''' <summary>The page's HTML for the query string.</summary>
    Public Function GetPage(ByVal oClient As HttpClient, ByVal sQuery As String) As String
        Return oClient.GetStringAsync(Url & "/src/DLConsult.aspx?" & sQuery).Result
    End Function
End Module
