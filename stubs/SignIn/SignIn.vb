' Stand-in for the larger program's sign-in, which is not here: it stores the session values it is
' given (HoCode, UserCode, UserName, LbCode, PgCode, OutletCode, CounterCode) and goes on to the page
' named by ReturnUrl. Without a UserCode it shows a form that asks for them.
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Private Shared ReadOnly Keys() As String = {"HoCode", "UserCode", "UserName", "LbCode", "PgCode", "OutletCode", "CounterCode"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "")
        If Len(context.Request("UserCode")) > 0 Then
            For Each key As String In Keys
                context.Session(key) = If(context.Request(key), "")
            Next
            context.Response.Redirect(returnUrl)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><body><form method=""get""><h3>Sign in</h3>")
        For Each key As String In Keys
            context.Response.Write("<p><label>" & key & " <input name=""" & key & """></label></p>")
        Next
        context.Response.Write("<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """><input type=""submit"" value=""Sign in""></form></body></html>")
    End Sub

End Class
