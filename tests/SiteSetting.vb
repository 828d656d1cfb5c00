Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Sets an appSettings value in the served site's web.config until disposed. The site restarts
''' on each change; this waits until it answers again.
''' </summary>
Public Class SiteSetting
    Implements IDisposable

    Private ReadOnly ConfigFile As String = SampleDatabase.ProjectFile("web", "web.config")
    Private ReadOnly Original As String = File.ReadAllText(ConfigFile)

    Public Sub New(ByVal key As String, ByVal value As String)
        Rewrite(Regex.Replace(Original, "(key=""" & Regex.Escape(key) & """ value="")[^""]*", "${1}" & value))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Rewrite(Original)
    End Sub

    ''' <summary>A request that arrives while the site restarts can hang, so each try is short.</summary>
    Private Sub Rewrite(ByVal text As String)
        File.WriteAllText(ConfigFile, text)
        Threading.Thread.Sleep(1500)
        For attempt As Integer = 1 To 12
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create(New Uri(New Uri(System.Configuration.ConfigurationManager.AppSettings("SiteUrl")), "Login.aspx")), HttpWebRequest)
                request.Timeout = 5000
                request.GetResponse().Dispose()
                Return
            Catch ex As WebException
            End Try
        Next
    End Sub

End Class
