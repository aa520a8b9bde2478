Namespace Passwordstate
    Public Class SecurityAdmin
        ''' <summary>
        ''' True when the signed-in user holds the given security admin role.
        ''' </summary>
        Public Shared Function QueryIfSecurityAdminRole(role As String) As Boolean
            Return Database.Query("SELECT 1 FROM SecurityAdminRoles WHERE UserID = @UserID AND Role = @Role",
                "@UserID", HttpContext.Current.Session("UserID"), "@Role", role).Rows.Count > 0
        End Function
    End Class
End Namespace
