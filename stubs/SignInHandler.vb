' Stand-in for the larger program's sign-in, which is not part of this page: it trusts the query string.
' /SignIn.axd?UserCode=U01&UserName=Asha&HoCode=H01 puts the three values into the session and opens the page.
Imports System.Web.SessionState

Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        If String.IsNullOrEmpty(query("UserCode")) OrElse String.IsNullOrEmpty(query("UserName")) OrElse String.IsNullOrEmpty(query("HoCode")) Then
            context.Response.ContentType = "text/plain"
            context.Response.Write("Sign-in stand-in: pass UserCode, UserName and HoCode, e.g. /SignIn.axd?UserCode=U01&UserName=Asha&HoCode=H01")
            Return
        End If
        context.Session("UserCode") = query("UserCode")
        context.Session("UserName") = query("UserName")
        context.Session("HoCode") = query("HoCode")
        context.Response.Redirect("~/Collection/CashCloseView.aspx", False)
    End Sub
End Class
