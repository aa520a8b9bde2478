' An admin page that copies the permissions of one security group onto another group within the
' same site. On first load it checks the session and the security admin role, extends the session
' timeout, fills the site combo box, and then fills the source and destination list boxes with
' that site's groups. Every filter change, clear button and site change rebuilds both lists
' through QuerySecurityGroups. Cloning reads the selected item of each list, including the
' attributes attached while the lists were built, then clears both filters and reloads.
Partial Class admin_securitygroups_clonepermissions
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then

            Passwordstate.Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Passwordstate.Common.ReturnCSSStyling()

            ' Check user is in the appropriate security admin role for this section of the site.
            If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS Security Groups") Then
                ' Passing True ends the response, so a user without the role never reaches the
                ' timeout change or the data loading below.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            ' Session.Timeout is in minutes, so this is 24 hours while the page is open;
            ' BackButton_Click sets it back to 10 minutes.
            Me.Session.Timeout = 1440

            ' Check user is in the appropriate security admin role for this section of the site.
            If Not Passwordstate.SecurityAdmin.QueryIfSecurityAdminRole("PS Security Groups") Then
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            ' QuerySites must run first, because QuerySecurityGroups filters on
            ' Sites.SelectedValue.
            QuerySites()
            QuerySecurityGroups()

        End If
    End Sub

#Region "Sites"
    Public Sub QuerySites()

        Dim objSiteDataTable As DataTable

        Dim strFields(0) As String
        strFields(0) = ""

        objSiteDataTable = Passwordstate.SiteLocation.QuerySiteLocations(strFields)

        Dim i As Integer = 0
        ' Inserting at the running index i keeps the table's row order, so rows A, B land at
        ' positions 0 and 1.
        For Each objRow As DataRow In objSiteDataTable.Rows

            Dim objRadComboBoxItem As New Telerik.Web.UI.RadComboBoxItem()

            objRadComboBoxItem.Text = objRow.Item("SiteLocation").ToString()
            objRadComboBoxItem.Value = objRow.Item("SiteID")

            Sites.Items.Insert(i, objRadComboBoxItem)
            i = i + 1
        Next

        Dim objRadComboBoxItem2 As New Telerik.Web.UI.RadComboBoxItem()

        objRadComboBoxItem2.Text = "Internal"
        objRadComboBoxItem2.Value = "0"

        ' Inserting at index 0 moves the site rows down, giving Internal, A, B, with Internal
        ' carrying the value "0".
        Sites.Items.Insert(0, objRadComboBoxItem2)
        Sites.DataBind()

        objSiteDataTable.Dispose()
    End Sub
#End Region

#Region "Buttons"
    ' Back button clicked
    Protected Sub BackButton_Click(sender As Object, e As System.EventArgs) Handles BackButton.Click
        ' Restores the short timeout before the page is left.
        Session.Timeout = 10
        Response.Redirect("default.aspx")
    End Sub
#End Region

#Region "Load Data"
    Public Sub QuerySecurityGroups()
        Dim strSearchCriteria As String = ""
        Dim strExceptionCriteria As String = ""
        Dim objDataTable As DataTable

        Dim strSiteID As String = Sites.SelectedValue
        ' Both lists are emptied on every call, so each rebuild starts fresh and any earlier
        ' selection is lost.
        SourceSecurityGroups.Items.Clear()
        DestinationSecurityGroups.Items.Clear()

        Dim strFields(0) As String
        strFields(0) = ""

        objDataTable = Passwordstate.SecurityGroup.QuerySecurityGroups(strFields)

        If objDataTable.Rows.Count > 0 Then

            For Each objRow As DataRow In objDataTable.Rows
                ' Only groups whose SiteID equals the selected site value are listed; with
                ' Internal selected, that means rows whose SiteID is 0.
                If objRow.Item("SiteID") = strSiteID Then

                    Dim strNameValuePair As String = ""

                    ' AD groups show their domain NetBIOS name in brackets, e.g. "Admins
                    ' (DOMAIN)", while local groups show the bare name.
                    If objRow.Item("ADSecurityGroup") = "True" Then
                        strNameValuePair = objRow.Item("SecurityGroupName").ToString() & " (" & objRow.Item("ADDomainNetBIOS").ToString() & ")"
                    Else
                        strNameValuePair = objRow.Item("SecurityGroupName").ToString()
                    End If

                    Dim objradListBoxItem As New Telerik.Web.UI.RadListBoxItem(strNameValuePair, objRow.Item("SecurityGroupID").ToString())
                    ' The bare group name is kept as an attribute because the displayed text may
                    ' include the domain suffix, and the clone call needs the name alone.
                    objradListBoxItem.Attributes.Add("SourceSecurityGroupName", objRow.Item("SecurityGroupName").ToString())

                    If objRow.Item("ADSecurityGroup") = "True" Then
                        objradListBoxItem.ImageUrl = "~/images/securitygroups.png"
                    Else
                        objradListBoxItem.ImageUrl = "~/images/securitygroupslocal.png"
                    End If

                    ' An empty filter lists every group; otherwise the match is a case-insensitive
                    ' substring test on the bare name, so the domain text is never searched.
                    If tbSourceSecurityGroups.Text = "" Then
                        SourceSecurityGroups.Items.Add(objradListBoxItem)
                    Else
                        If objRow.Item("SecurityGroupName").ToString().ToLower.Contains(tbSourceSecurityGroups.Text.ToLower) Then
                            SourceSecurityGroups.Items.Add(objradListBoxItem)
                        End If
                    End If

                    ' A second item is built because the destination list needs its own item, and
                    ' it also carries the AD flag that the clone call reads.
                    Dim objradListBoxItem2 As New Telerik.Web.UI.RadListBoxItem(strNameValuePair, objRow.Item("SecurityGroupID").ToString())
                    objradListBoxItem2.Attributes.Add("DestinationSecurityGroupName", objRow.Item("SecurityGroupName").ToString())
                    objradListBoxItem2.Attributes.Add("ADSecurityGroup", objRow.Item("ADSecurityGroup").ToString())

                    If objRow.Item("ADSecurityGroup") = "True" Then
                        objradListBoxItem2.ImageUrl = "~/images/securitygroups.png"
                    Else
                        objradListBoxItem2.ImageUrl = "~/images/securitygroupslocal.png"
                    End If

                    If tbDestinationSecurityGroups.Text = "" Then
                        DestinationSecurityGroups.Items.Add(objradListBoxItem2)
                    Else
                        If objRow.Item("SecurityGroupName").ToString().ToLower.Contains(tbDestinationSecurityGroups.Text.ToLower) Then
                            DestinationSecurityGroups.Items.Add(objradListBoxItem2)
                        End If
                    End If
                End If
            Next

        End If

        objDataTable.Dispose()
    End Sub
#End Region

#Region "Button Events"
    Protected Sub CloneButton_Click(sender As Object, e As System.EventArgs) Handles CloneButton.Click
        ' Both lists need a selection. Without one there is nothing to clone.
        If SourceSecurityGroups.SelectedItem Is Nothing OrElse DestinationSecurityGroups.SelectedItem Is Nothing Then Exit Sub
        ' Passes each group's ID and bare name, plus the destination's AD flag as the string
        ' stored in the row.
        Passwordstate.Clone.CloneSecurityGroupsPermissions(SourceSecurityGroups.SelectedValue, SourceSecurityGroups.SelectedItem.Attributes("SourceSecurityGroupName"), DestinationSecurityGroups.SelectedValue, DestinationSecurityGroups.SelectedItem.Attributes("DestinationSecurityGroupName"), DestinationSecurityGroups.SelectedItem.Attributes("ADSecurityGroup"))
        System.Threading.Thread.Sleep(1000)

        ' Clearing both filters before reloading makes the lists show every group of the current
        ' site again.
        tbSourceSecurityGroups.Text = ""
        tbDestinationSecurityGroups.Text = ""
        QuerySecurityGroups()

        ' Runs the client-side processComplete function once the postback response reaches the
        ' browser.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "RunJavascript", "processComplete();", True)

    End Sub
#End Region

#Region "Function Statements"
    ''' <summary>
    ''' Scans every item without stopping early and returns True if any item's Value equals
    ''' intValue.
    ''' </summary>
    Protected Function ListBoxContains(ByVal myRadListBox As Telerik.Web.UI.RadListBox, ByVal intValue As Integer) As Boolean
        Dim foundItem As Boolean = False
        For i As Integer = 0 To myRadListBox.Items.Count - 1
            If myRadListBox.Items(i).Value = intValue Then
                foundItem = True
            End If
        Next
        Return foundItem
    End Function
#End Region

    ''' <summary>
    ''' Rebuilding also clears both lists, so a selection made in the other list has to be made
    ''' again.
    ''' </summary>
    Protected Sub tbSourceSecurityGroups_TextChanged(sender As Object, e As EventArgs) Handles tbSourceSecurityGroups.TextChanged
        QuerySecurityGroups()
    End Sub
    ''' <summary>
    ''' Clears only the source filter; the destination filter still applies during the rebuild.
    ''' </summary>
    Protected Sub rbtnClear_Click(sender As Object, e As EventArgs) Handles rbtnClear.Click
        tbSourceSecurityGroups.Text = ""
        QuerySecurityGroups()
    End Sub
    Protected Sub tbDestinationSecurityGroups_TextChanged(sender As Object, e As EventArgs) Handles tbDestinationSecurityGroups.TextChanged
        QuerySecurityGroups()
    End Sub
    Protected Sub rbtnClear2_Click(sender As Object, e As EventArgs) Handles rbtnClear2.Click
        tbDestinationSecurityGroups.Text = ""
        QuerySecurityGroups()
    End Sub

    ''' <summary>
    ''' Reloads both lists using the newly selected site's ID.
    ''' </summary>
    Private Sub Sites_SelectedIndexChanged(sender As Object, e As Telerik.Web.UI.RadComboBoxSelectedIndexChangedEventArgs) Handles Sites.SelectedIndexChanged
        QuerySecurityGroups()
    End Sub
End Class
