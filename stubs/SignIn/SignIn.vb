' Stand-in for the larger application's sign-in service, which is not part of this project. At /signin.aspx it
' puts the UserID given in the query into the session and goes back to ReturnUrl; without a UserID it shows a
' form that asks for one. It checks no password.
Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim userID = context.Request.QueryString("UserID")
        Dim returnUrl = context.Request.QueryString("ReturnUrl")
        If String.IsNullOrEmpty(userID) Then
            context.Response.Write("<!DOCTYPE html><html><body><form method=""get"">UserID: <input name=""UserID"" />" &
                "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ />" &
                "<input type=""submit"" value=""Sign in"" /></form></body></html>")
        Else
            context.Session("UserID") = userID
            context.Response.Redirect(returnUrl)
        End If
    End Sub
End Class
