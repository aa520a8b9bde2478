Namespace Passwordstate
    Public Class SiteLocation
        ''' <summary>
        ''' Every site location, in name order, with the given columns (all of them when the fields are blank).
        ''' </summary>
        Public Shared Function QuerySiteLocations(fields() As String) As DataTable
            Return Database.Query("SELECT " & Database.Columns(fields) & " FROM SiteLocations ORDER BY SiteLocation")
        End Function
    End Class
End Namespace
