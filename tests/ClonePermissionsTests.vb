''' <summary>
''' One test a job of the Clone Security Group Permissions page, through the page in its host.
''' </summary>
Public Class ClonePermissionsTests
    Implements IClassFixture(Of Site)

    ''' <summary>
    ''' These are the two seeded groups with 0 in the site column. Helpdesk is listed with its
    ''' seeded domain in brackets.
    ''' </summary>
    Private Shared ReadOnly InternalGroups As String() = {"Admins", "Helpdesk (CORP)"}
    Private ReadOnly site As Site
    Private ReadOnly browser As Browser

    Public Sub New(site As Site)
        Me.site = site
        browser = New Browser(site.Address, "admin")
        browser.Open()
    End Sub

    <Fact>
    Public Sub OpensWithTheInternalGroupsForASecurityAdministrator()
        Assert.Equal(HttpStatusCode.OK, browser.Response.StatusCode)
        ' Berlin comes before London because site locations are queried in name order, even though
        ' London was seeded first with id 1.
        Assert.Equal({"Internal", "Berlin", "London"}, browser.Items("Sites"))
        Assert.Equal(InternalGroups, browser.Items("SourceSecurityGroups"))
        Assert.Equal(InternalGroups, browser.Items("DestinationSecurityGroups"))
        Assert.Contains("var sourceListBox = $find(""SourceSecurityGroups"");", browser.Html)
        Assert.Contains("var destinationListBox = $find(""DestinationSecurityGroups"");", browser.Html)
        Assert.Contains("function processComplete()", browser.Html)
    End Sub

    <Fact>
    Public Sub SendsVisitorsWithoutASessionToSignInAndOthersWithoutTheRoleAway()
        Dim visitor As New Browser(site.Address)
        visitor.Open()
        ' HttpUtility.UrlEncode writes each slash of the page path as lowercase %2f.
        Assert.Equal("/signin.aspx?ReturnUrl=%2fadmin%2fsecuritygroups%2fclonepermissions.aspx", visitor.Location)
        Dim otherAdministrator As New Browser(site.Address, "bob")
        otherAdministrator.Open()
        ' bob holds only the PS Password Lists role, not PS Security Groups, so he is sent to the
        ' error page instead of sign-in.
        Assert.Equal("/error/nonsecurityadmin.aspx", otherAdministrator.Location)
    End Sub

    <Fact>
    Public Sub ChangingTheSiteReloadsBothListsAndKeepsTheFilters()
        ' The first post sets the source filter to zz. The second changes the site to 1 while the
        ' box still holds zz. Source comes back empty, and destination, whose filter is blank,
        ' shows Auditors, the only group seeded under site 1.
        browser.Post("tbSourceSecurityGroups", "tbSourceSecurityGroups", "zz")
        browser.Post("Sites", "tbSourceSecurityGroups", "zz", "Sites", "1")
        Assert.Empty(browser.Items("SourceSecurityGroups"))
        Assert.Equal({"Auditors"}, browser.Items("DestinationSecurityGroups"))
    End Sub

    <Theory>
    <InlineData("tbSourceSecurityGroups", "rbtnClear", "SourceSecurityGroups", "DestinationSecurityGroups")>
    <InlineData("tbDestinationSecurityGroups", "rbtnClear2", "DestinationSecurityGroups", "SourceSecurityGroups")>
    Public Sub FiltersAListOnTheBareGroupNameAndClearsTheFilter(textBox As String, clearButton As String, filtered As String, other As String)
        browser.Post(textBox, textBox, "HELP")
        Assert.Equal({"Helpdesk (CORP)"}, browser.Items(filtered))
        Assert.Equal(InternalGroups, browser.Items(other))
        ' corp appears only in Helpdesk's bracketed domain, so an empty list shows that filtering
        ' looks at the bare name.
        browser.Post(textBox, textBox, "corp")
        Assert.Empty(browser.Items(filtered))
        ' No event target is posted; the clear button's name in the form is what raises its Click.
        browser.Post("", textBox, "corp", clearButton, "")
        Assert.Equal(InternalGroups, browser.Items(filtered))
    End Sub

    <Fact>
    Public Sub CloneGivesTheDestinationTheSourcePermissionsWithItsOwnDirectoryFlag()
        ' Without a destination chosen, no clone runs and the completion script is not emitted.
        browser.Post("CloneButton", "SourceSecurityGroups", "1")
        Assert.Equal(HttpStatusCode.OK, browser.Response.StatusCode)
        Assert.DoesNotContain("processComplete();", browser.Html)
        browser.Post("CloneButton", "SourceSecurityGroups", "1", "DestinationSecurityGroups", "2")
        Assert.Contains("processComplete();", browser.Html)
        ' Group 2 had lists 11 View and 12 Admin, and group 1 had 10 View and 11 Modify. After
        ' cloning, 10 is added and 11 becomes Modify, while 12 stays Admin. All three rows carry
        ' flag 1, the destination's own directory flag, rather than the source's 0.
        Assert.Equal("10|1|View" & vbLf & "11|1|Modify" & vbLf & "12|1|Admin" & vbLf,
            site.Sql("SELECT PasswordListID, ADSecurityGroup, Permission FROM SecurityGroupPermissions WHERE SecurityGroupID = 2 ORDER BY 1;"))
        ' The audit entry uses the bare group names, without the bracketed domain.
        Assert.Equal("admin|Cloned the permissions of the security group 'Admins' to the security group 'Helpdesk'." & vbLf,
            site.Sql("SELECT UserID, Description FROM AuditTrail;"))
    End Sub

    <Fact>
    Public Sub CancelGoesBackToTheDefaultPage()
        browser.Post("BackButton")
        Assert.Equal("/admin/securitygroups/default.aspx", browser.Location)
    End Sub
End Class
