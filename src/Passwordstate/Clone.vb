Namespace Passwordstate
    Public Class Clone
        ''' <summary>
        ''' Gives the destination group every permission that the source group holds, on the same password lists,
        ''' in place of what it held on those lists, and records it in the audit trail for the signed-in user.
        ''' </summary>
        Public Shared Sub CloneSecurityGroupsPermissions(sourceSecurityGroupID As String, sourceSecurityGroupName As String,
                destinationSecurityGroupID As String, destinationSecurityGroupName As String, destinationADSecurityGroup As String)
            Database.Execute(
                "INSERT OR REPLACE INTO SecurityGroupPermissions (PasswordListID, SecurityGroupID, ADSecurityGroup, Permission) " &
                "SELECT PasswordListID, @DestinationID, @ADSecurityGroup, Permission FROM SecurityGroupPermissions WHERE SecurityGroupID = @SourceID;" &
                "INSERT INTO AuditTrail (UserID, Description) VALUES (@UserID, @Description);",
                "@SourceID", sourceSecurityGroupID, "@DestinationID", destinationSecurityGroupID,
                "@ADSecurityGroup", CBool(destinationADSecurityGroup), "@UserID", HttpContext.Current.Session("UserID"),
                "@Description", "Cloned the permissions of the security group '" & sourceSecurityGroupName &
                    "' to the security group '" & destinationSecurityGroupName & "'.")
        End Sub
    End Class
End Namespace
