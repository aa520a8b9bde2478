Namespace Passwordstate
    Public Class SecurityGroup
        ''' <summary>
        ''' Every security group of every site, with the given columns (all of them when the fields are blank).
        ''' </summary>
        Public Shared Function QuerySecurityGroups(fields() As String) As DataTable
            Return Database.Query("SELECT " & Database.Columns(fields) & " FROM SecurityGroups")
        End Function
    End Class
End Namespace
