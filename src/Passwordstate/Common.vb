Namespace Passwordstate
    Public Class Common
        ''' <summary>
        ''' Sends a visitor with no signed-in user to sign in, coming back to path afterwards, and ends the response.
        ''' </summary>
        Public Shared Sub QuerySessionStatus(path As String)
            Dim context = HttpContext.Current
            If context.Session("UserID") Is Nothing Then
                context.Response.Redirect("/signin.aspx?ReturnUrl=" & HttpUtility.UrlEncode(path), True)
            End If
        End Sub

        ''' <summary>
        ''' The base styling of the administration pages, as a style block for the page's head.
        ''' </summary>
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & vbCrLf &
                "body { font-family: Segoe UI, Arial, sans-serif; font-size: 13px; color: #333; margin: 0; }" & vbCrLf &
                ".paddingContainer { padding: 15px; }" & vbCrLf &
                ".title { font-size: 18px; font-weight: bold; }" & vbCrLf &
                ".line { border-bottom: 1px solid #999; margin: 4px 0 12px; }" & vbCrLf &
                ".multiPage { border: 1px solid #ccc; width: 868px; }" & vbCrLf &
                ".stLink2 { margin-left: 10px; font-weight: bold; color: #1a5a96; }" & vbCrLf &
                "</style>" & vbCrLf
        End Function
    End Class
End Namespace
