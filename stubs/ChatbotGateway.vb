''' <summary>
''' STAND-IN for the chatbot (WhatsApp) gateway, which is not part of this project. Send Whatsapp
''' GETs the URL in mobile_app_settings.msc_chatbotSendURL; the sample data points it here
''' (/ChatbotGateway.ashx on this site, registered in web.config). It sends nothing: it checks that
''' the parameters are there, logs the message it would send (Logs/ under the site) and answers
''' "Message Sent Successfully", or 400 with the missing parameter's name.
''' </summary>
Public Class ChatbotGateway
    Implements IHttpHandler

    Private Shared ReadOnly Required As String() = {"Mobileno", "receivername", "HoCode", "ptno", "sUrlpath", "Pdcode", "BmcSlno"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        context.Response.ContentType = "text/plain"
        Dim missing As String = Required.FirstOrDefault(Function(name) String.IsNullOrEmpty(query(name)))
        If Not IsNothing(missing) Then
            context.Response.StatusCode = 400
            context.Response.Write("Missing parameter: " & missing)
            Return
        End If
        Dim log As New GenFunction
        log.AddToLogFile("Chatbot message to " & query("Mobileno") & " (" & query("receivername") & "): the lab results of patient " & query("ptno") &
                         " at " & query("HoCode") & " are ready at " & query("sUrlpath") & " [Pdcode " & query("Pdcode") & ", BmcSlno " & query("BmcSlno") & "]", Nothing, "", "")
        context.Response.Write("Message Sent Successfully")
    End Sub

End Class
