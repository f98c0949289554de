' Stand-in for the sign-in service (and for the high-availability service's passive-node flag): a small form
' that signs in the user ID it is given, with no password, keeps the screen resolution and the passive-node
' flag in the session when they are given, and returns to the page that sent the browser here.
Public Class SignInHandler
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request("ReturnUrl")
        If returnUrl = "" Then returnUrl = "/"
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserID") <> "" Then
            context.Session("UserID") = context.Request.Form("UserID")
            If context.Request.Form("ScreenResolution") <> "" Then context.Session("ScreenResolution") = context.Request.Form("ScreenResolution")
            If context.Request.Form("PassiveNode") <> "" Then context.Session("PassiveNode") = True
            context.Response.Redirect(returnUrl, False)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """>" &
            "<p><label>User ID <input name=""UserID""></label></p>" &
            "<p><label>Screen resolution <input name=""ScreenResolution"" placeholder=""1920x1080""></label></p>" &
            "<p><label><input type=""checkbox"" name=""PassiveNode"" value=""1""> Passive node</label></p>" &
            "<p><button type=""submit"">Sign in</button></p></form></body></html>")
    End Sub
End Class
