' STAND-IN: the hospital system's sign-in page, which is not part of this project. It serves
' /Login.aspx with a plain form for user code, user name, hospital code and outlet code, puts them
' in the session as the real sign-in does, and returns to ReturnUrl. It checks no password.
Imports System.Web
Imports System.Web.SessionState

Public Class LoginStub
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Private Shared ReadOnly Fields() As String = {"UserCode", "UserName", "HoCode", "OutletCode"}

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim sReturnUrl As String = If(context.Request("ReturnUrl"), "")
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserCode") <> "" Then
            For Each sField As String In Fields
                context.Session(sField) = context.Request.Form(sField)
            Next
            context.Response.Redirect(If(sReturnUrl.StartsWith("/"), sReturnUrl, "/Login.aspx"), False)
            Exit Sub
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h2>Sign in</h2><form method=""post"">")
        For Each sField As String In Fields
            context.Response.Write("<p><label>" & sField & " <input name=""" & sField & """ /></label></p>")
        Next
        context.Response.Write("<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(sReturnUrl) & """ />" &
            "<button type=""submit"">Sign in</button></form></body></html>")
    End Sub
End Class
