Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Configuration

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' General helpers shared by the pages: session check, browser scripts, dates, logging,
    ''' encryption of link values and outgoing HTTP requests.
    ''' </summary>
    Public Class GenFunction

        Private Shared ReadOnly LogLock As New Object

        ''' <summary>
        ''' Sends a browser without a signed-in user (no Session("UserCode")) to the sign-in page.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If IsNothing(context.Session("UserCode")) Then
                context.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        ''' <summary>
        ''' Runs the script in the browser once this response has loaded. It goes through the
        ''' ScriptManager, so it also runs after a partial postback of an UpdatePanel. Each call
        ''' gets its own key, so the same script registered twice runs twice. Both values of the
        ''' flag run the script.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString("N"), script, True)
        End Sub

        ''' <summary>
        ''' Parses the text exactly in the given format in the invariant culture. A text that does
        ''' not fit leaves the date at Ticks = 0.
        ''' </summary>
        Public Sub ConvertToDate(ByVal text As String, ByRef value As DateTime, ByVal format As String)
            Dim parsed As DateTime
            If DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                value = parsed
            Else
                value = New DateTime(0)
            End If
        End Sub

        Public Function GetDateString(ByVal value As DateTime, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Appends the message, and the exception when there is one, to the day's log file in
        ''' Logs under the application folder.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal formName As String, ByVal userCode As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")
            Dim line As New StringBuilder
            line.Append(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append(" ").Append(message)
            If Not IsNothing(ex) Then
                line.AppendLine().Append(ex.ToString())
            End If
            SyncLock LogLock
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, "Log_" & DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".txt"), line.AppendLine().ToString())
            End SyncLock
        End Sub

        ''' <summary>
        ''' Encrypts the text with AES under the key in appSettings("EncryptionKey") and gives it
        ''' as hexadecimal text, so it can go into a link unescaped.
        ''' </summary>
        Public Function GetEncriptData(ByVal text As String, ByVal mode As String) As String
            Using aes As Aes = Aes.Create()
                Using keyBytes As New Rfc2898DeriveBytes(ConfigurationManager.AppSettings("EncryptionKey"), Encoding.UTF8.GetBytes("LabResultLink"), 1000)
                    aes.Key = keyBytes.GetBytes(32)
                    aes.IV = keyBytes.GetBytes(16)
                End Using
                Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
                Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                    Return BitConverter.ToString(encryptor.TransformFinalBlock(plain, 0, plain.Length)).Replace("-", "")
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Sends the request and gives back the response text. False when the request fails.
        ''' </summary>
        Public Function SendRequest(ByVal url As String, ByVal body As String, ByVal method As String, ByRef response As String, ByVal headers As Specialized.NameValueCollection) As Boolean
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                request.Method = method
                If Not IsNothing(headers) Then
                    request.Headers.Add(headers)
                End If
                If Not String.IsNullOrEmpty(body) Then
                    Dim data As Byte() = Encoding.UTF8.GetBytes(body)
                    request.ContentType = "application/x-www-form-urlencoded"
                    Using stream As Stream = request.GetRequestStream()
                        stream.Write(data, 0, data.Length)
                    End Using
                End If
                Using answer As WebResponse = request.GetResponse()
                    Using reader As New StreamReader(answer.GetResponseStream(), Encoding.UTF8)
                        response = reader.ReadToEnd()
                    End Using
                End Using
                Return True
            Catch ex As WebException
                AddToLogFile("SendRequest failed", ex, "", "")
                Return False
            End Try
        End Function

    End Class

End Namespace
