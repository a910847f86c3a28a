' STAND-IN: the sign-in page of the hospital system is not part of this code. This plain
' handler takes its place so that the visit search can be reached: it asks for a hospital code,
' puts it into Session("HoCode") and returns to the page that sent the user here. It checks no
' password and no user.
Imports System.Web

Public Class SignInPage
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim hospitalCode As String = If(context.Request.Form("HoCode"), "").Trim()
        If context.Request.HttpMethod = "POST" AndAlso hospitalCode <> "" Then
            context.Session("HoCode") = hospitalCode
            Dim returnUrl As String = context.Request.QueryString("ReturnUrl")
            context.Response.Redirect(If(returnUrl IsNot Nothing AndAlso returnUrl.StartsWith("/"), returnUrl, "~/OP/PatientWiseVisitSearch.aspx"), False)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body>" &
            "<h3>Sign in (stand-in)</h3><form method=""post"">" &
            "<label for=""HoCode"">Hospital code</label> <input type=""text"" id=""HoCode"" name=""HoCode"" />" &
            " <input type=""submit"" id=""btnSignIn"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
