Option Strict On
Option Explicit On

Imports System.Web.UI

Namespace ASP
''' <summary>
''' Builds the full server control tree for an administration page where the user picks a site,
''' filters and selects one source and one destination security group, and posts a clone request.
''' The constructor loads shared data once for the type. FrameworkInitialize then points the page at
''' the string resource and calls __BuildControlTree, whose helper functions create each control,
''' store it in an inherited field, set its properties and attach children in document order.
''' Everything from the title to the buttons sits inside MainPanel, which the RadAjaxManager
''' settings refresh after asynchronous postbacks. A render delegate writes the confirmClone script
''' using the list boxes' client IDs, and the Clone button runs that script before posting back.
''' </summary>
Public Class admin_securitygroups_clonepermissions_aspx
    Inherits Global.admin_securitygroups_clonepermissions

    ''' <summary>
    ''' Shared by every instance of the page type: once the first construction has loaded the
    ''' resource and dependency list, later constructions skip that work.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the page's UTF-8 string resource, read once and later handed to
    ''' SetStringResourcePointer so the render delegate can write slices of it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the two dependency paths, reused for every request so the wrapping is done
    ''' only once.
    ''' </summary>
    Private Shared __fileDependencies As Object

    Public Sub New()
        ' Set on every construction, before anything reads the virtual path, so each instance
        ' knows its own app-relative location.
        Me.AppRelativeVirtualPath = "~/admin/securitygroups/clonepermissions.aspx"
        If Not __initialized Then
            ' Must be loaded before FrameworkInitialize runs SetStringResourcePointer; otherwise
            ' the script written by __RenderRadCodeBlock2 would have no resource to read from.
            __stringResource = Me.ReadStringResource()
            ' VB array bounds are inclusive, so an upper bound of 1 gives two slots: the markup
            ' file and its code-behind.
            Dim dependencies As String() = New String(1) {}
            dependencies(0) = "~/admin/securitygroups/clonepermissions.aspx"
            dependencies(1) = "~/admin/securitygroups/clonepermissions.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 allows a run of about 347 days (30000000 /
        ' 86400). It is assigned on every construction, not only the first.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False stops the framework from binding Page_* methods to events by name, so any
    ''' page-event handling must be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Leading markup written before the head: the doctype and the opening html tag, including its
    ''' XHTML namespace.
    ''' </summary>
    Private Function __BuildControl__control2() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf &
            "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
        Return literal
    End Function

    ''' <summary>
    ''' Page-level CSS. loadingImage pads the spinner, .RadListBox span.rlbText em styles emphasized
    ''' text inside list items, and rbClear draws the clear-button icon that both clear buttons use
    ''' through PrimaryIconCssClass.
    ''' </summary>
    Private Function __BuildControl__control3() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "<style type=""text/css"">" & vbCrLf &
            ".loadingImage" & vbCrLf &
            "{" & vbCrLf &
            "    padding-top: 2px;" & vbCrLf &
            "    padding-left: 10px;" & vbCrLf &
            "}" & vbCrLf &
            ".style1" & vbCrLf &
            "    {" & vbCrLf &
            "        height: 25px;" & vbCrLf &
            "        width: 25px;" & vbCrLf &
            "    }" & vbCrLf &
            vbCrLf &
            ".RadListBox span.rlbText em" & vbCrLf &
            "{" & vbCrLf &
            "    background-color: #E5E5E5;" & vbCrLf &
            "    font-weight: bold;" & vbCrLf &
            "    font-style: normal;" & vbCrLf &
            "}" & vbCrLf &
            "         " & vbCrLf &
            ".rbClear" & vbCrLf &
            "{" & vbCrLf &
            "    background-image: url(/images/black-delete-16.png);" & vbCrLf &
            "    background-position: center;" & vbCrLf &
            "    background-repeat: no-repeat;" & vbCrLf &
            "}" & vbCrLf &
            "</style>" & vbCrLf)
        Return literal
    End Function

    Private Function __BuildControl__control4() As HtmlControls.HtmlLink
        Dim link As New HtmlControls.HtmlLink()
        ' The "~" prefix lets HtmlLink resolve the path against the application root at render
        ' time, unlike the root-relative image URL in the style block.
        link.Href = "~/App_Themes/stylesheet-8000.css"
        ' rel and type go through the attribute accessor because HtmlLink exposes only Href as a
        ' property. The link therefore renders as a normal stylesheet reference.
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    Private Function __BuildControl__control5() As LiteralControl
        ' Loads jQuery and the site script library as plain script tags placed ahead of the code
        ' block, so they are present when the inline confirmClone script is parsed.
        Dim literal As New LiteralControl(vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/jquery-1.12.4.min.js""></script>" & vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/cs_library-8397.min.js""></script>" & vbCrLf)
        Return literal
    End Function

    ''' <summary>
    ''' An empty title control. It renders an empty title element unless page code assigns a title.
    ''' </summary>
    Private Function __BuildControl__control6() As HtmlControls.HtmlTitle
        Dim title As New HtmlControls.HtmlTitle()
        Return title
    End Function

    ''' <summary>
    ''' Stored in the inherited litHead field so page code can inject extra head markup. It renders
    ''' after the scripts and before the confirmClone block.
    ''' </summary>
    Private Function __BuildControllitHead() As WebControls.Literal
        Dim headLiteral As New WebControls.Literal()
        litHead = headLiteral
        headLiteral.ID = "litHead"
        Return headLiteral
    End Function

    ''' <summary>
    ''' The render delegate replaces normal child rendering, so this block outputs only what
    ''' __RenderRadCodeBlock2 writes.
    ''' </summary>
    Private Function __BuildControlRadCodeBlock2() As Telerik.Web.UI.RadCodeBlock
        Dim codeBlock As New Telerik.Web.UI.RadCodeBlock()
        RadCodeBlock2 = codeBlock
        codeBlock.ID = "RadCodeBlock2"
        ' Binding the delegate here means the script is produced during the render phase. By then
        ' the list boxes' ClientID values reflect their final naming containers.
        codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderRadCodeBlock2))
        Return codeBlock
    End Function

    ''' <summary>
    ''' Writes the confirmClone script in pieces: a literal opening, the source list's client ID, a
    ''' resource slice, the destination list's client ID, and a final resource slice. The client IDs
    ''' are read at render time, so renaming or moving either list box keeps the $find lookups
    ''' correct automatically.
    ''' </summary>
    Private Sub __RenderRadCodeBlock2(writer As HtmlTextWriter, parameterContainer As Control)
        writer.Write(vbCrLf & "   <script type=""text/javascript"">" & vbCrLf & vbCrLf &
            "       function confirmClone() {" & vbCrLf & vbCrLf &
            "           var sourceListBox = $find(""")
        writer.Write(SourceSecurityGroups.ClientID)
        ' Copies bytes 0 through 271 of the string resource, as offset 0 and length 272.
        Me.WriteUTF8ResourceString(writer, 0, 272, True)
        writer.Write(DestinationSecurityGroups.ClientID)
        ' Continues where the previous slice ended: offset 272 with length 1115 covers bytes 272
        ' through 1386. Both offsets must be kept consistent with the resource contents.
        Me.WriteUTF8ResourceString(writer, 272, 1115, True)
    End Sub

    ''' <summary>
    ''' Assembles the head in render order: CSS, stylesheet link, script includes, title, the
    ''' injectable literal and the confirmClone block. Because order equals output order, moving the
    ''' code block above the script includes would place it before jQuery loads.
    ''' </summary>
    Private Function __BuildControlHead1() As HtmlControls.HtmlHead
        Dim head As New HtmlControls.HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(__BuildControl__control3())
        parser.AddParsedSubObject(__BuildControl__control4())
        parser.AddParsedSubObject(__BuildControl__control5())
        parser.AddParsedSubObject(__BuildControl__control6())
        parser.AddParsedSubObject(__BuildControllitHead())
        parser.AddParsedSubObject(__BuildControlRadCodeBlock2())
        Return head
    End Function

    Private Function __BuildControl__control7() As LiteralControl
        ' Opens the body. Its closing tag comes from the final literal added after the form.
        Dim literal As New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
        Return literal
    End Function

    Private Function __BuildControl__control8() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        Return literal
    End Function

    ''' <summary>
    ''' The script manager must come first inside the form, ahead of the RadAjaxManager and every
    ''' Telerik control that registers scripts. Its AsyncPostBackTimeout of 3600 seconds gives
    ''' asynchronous postbacks up to an hour.
    ''' </summary>
    Private Function __BuildControlRadScriptManager1() As Telerik.Web.UI.RadScriptManager
        Dim scriptManager As New Telerik.Web.UI.RadScriptManager()
        RadScriptManager1 = scriptManager
        scriptManager.ID = "RadScriptManager1"
        scriptManager.AsyncPostBackTimeout = 3600
        Return scriptManager
    End Function

    Private Function __BuildControl__control9() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        Return literal
    End Function

    ''' <summary>
    ''' Tells the ajax manager to refresh MainPanel. Inline mode renders the panel's update wrapper
    ''' as a span rather than a div.
    ''' </summary>
    Private Function __BuildControl__control13() As Telerik.Web.UI.AjaxUpdatedControl
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "MainPanel"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Return updated
    End Function

    ''' <summary>
    ''' Fills the updated-controls collection of the CloneButton setting.
    ''' </summary>
    Private Sub __BuildControl__control12(updatedControls As Telerik.Web.UI.AjaxUpdatedControlsCollection)
        updatedControls.Add(__BuildControl__control13())
    End Sub

    ''' <summary>
    ''' An asynchronous request started by the control with ID CloneButton refreshes MainPanel. The
    ''' match is by ID string, so renaming the button requires changing this value too.
    ''' </summary>
    Private Function __BuildControl__control11() As Telerik.Web.UI.AjaxSetting
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "CloneButton"
        __BuildControl__control12(setting.UpdatedControls)
        Return setting
    End Function

    Private Function __BuildControl__control16() As Telerik.Web.UI.AjaxUpdatedControl
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "MainPanel"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Return updated
    End Function

    ''' <summary>
    ''' Fills the updated-controls collection of the first tbSourceSecurityGroups setting.
    ''' </summary>
    Private Sub __BuildControl__control15(updatedControls As Telerik.Web.UI.AjaxUpdatedControlsCollection)
        updatedControls.Add(__BuildControl__control16())
    End Sub

    ''' <summary>
    ''' Makes the source filter box's postbacks refresh MainPanel. The filter box has AutoPostBack
    ''' set, so each committed edit triggers this refresh.
    ''' </summary>
    Private Function __BuildControl__control14() As Telerik.Web.UI.AjaxSetting
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "tbSourceSecurityGroups"
        __BuildControl__control15(setting.UpdatedControls)
        Return setting
    End Function

    Private Function __BuildControl__control19() As Telerik.Web.UI.AjaxUpdatedControl
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "MainPanel"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Return updated
    End Function

    ''' <summary>
    ''' Fills the updated-controls collection of the rbtnClear setting.
    ''' </summary>
    Private Sub __BuildControl__control18(updatedControls As Telerik.Web.UI.AjaxUpdatedControlsCollection)
        updatedControls.Add(__BuildControl__control19())
    End Sub

    ''' <summary>
    ''' Clicking the source list's clear button refreshes MainPanel, which holds both lists and the
    ''' status area.
    ''' </summary>
    Private Function __BuildControl__control17() As Telerik.Web.UI.AjaxSetting
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "rbtnClear"
        __BuildControl__control18(setting.UpdatedControls)
        Return setting
    End Function

    Private Function __BuildControl__control22() As Telerik.Web.UI.AjaxUpdatedControl
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "MainPanel"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Return updated
    End Function

    ''' <summary>
    ''' Fills the updated-controls collection of the second tbSourceSecurityGroups setting.
    ''' </summary>
    Private Sub __BuildControl__control21(updatedControls As Telerik.Web.UI.AjaxUpdatedControlsCollection)
        updatedControls.Add(__BuildControl__control22())
    End Sub

    ''' <summary>
    ''' Uses the same source filter ID and target as the earlier setting.
    ''' </summary>
    Private Function __BuildControl__control20() As Telerik.Web.UI.AjaxSetting
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "tbSourceSecurityGroups"
        __BuildControl__control21(setting.UpdatedControls)
        Return setting
    End Function

    Private Function __BuildControl__control25() As Telerik.Web.UI.AjaxUpdatedControl
        Dim updated As New Telerik.Web.UI.AjaxUpdatedControl()
        updated.ControlID = "MainPanel"
        updated.UpdatePanelRenderMode = UpdatePanelRenderMode.Inline
        Return updated
    End Function

    ''' <summary>
    ''' Fills the updated-controls collection of the rbtnClear2 setting.
    ''' </summary>
    Private Sub __BuildControl__control24(updatedControls As Telerik.Web.UI.AjaxUpdatedControlsCollection)
        updatedControls.Add(__BuildControl__control25())
    End Sub

    ''' <summary>
    ''' Clicking the destination list's clear button refreshes MainPanel.
    ''' </summary>
    Private Function __BuildControl__control23() As Telerik.Web.UI.AjaxSetting
        Dim setting As New Telerik.Web.UI.AjaxSetting()
        setting.AjaxControlID = "rbtnClear2"
        __BuildControl__control24(setting.UpdatedControls)
        Return setting
    End Function

    ''' <summary>
    ''' Adds the five ajax settings in order. Every setting here targets MainPanel, so any of these
    ''' triggers re-renders the whole page body inside the form.
    ''' </summary>
    Private Sub __BuildControl__control10(settings As Telerik.Web.UI.AjaxSettingsCollection)
        settings.Add(__BuildControl__control11())
        settings.Add(__BuildControl__control14())
        settings.Add(__BuildControl__control17())
        settings.Add(__BuildControl__control20())
        settings.Add(__BuildControl__control23())
    End Sub

    Private Function __BuildControlRadAjaxManager1() As Telerik.Web.UI.RadAjaxManager
        Dim ajaxManager As New Telerik.Web.UI.RadAjaxManager()
        RadAjaxManager1 = ajaxManager
        ' The skin is applied before the ID and other properties are assigned, so explicit
        ' property values set afterwards take precedence.
        ajaxManager.ApplyStyleSheetSkin(Me)
        ajaxManager.ID = "RadAjaxManager1"
        ' Unlike the script manager's typed property, this timeout is passed through the attribute
        ' accessor as the string "3600".
        DirectCast(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        __BuildControl__control10(ajaxManager.AjaxSettings)
        Return ajaxManager
    End Function

    Private Function __BuildControl__control26() As LiteralControl
        ' Opens outerPageContainer outside MainPanel, so it survives partial updates. It is closed
        ' by the literal placed after MainPanel.
        Dim literal As New LiteralControl(vbCrLf &
            "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
        Return literal
    End Function

    Private Function __BuildControl__control27() As LiteralControl
        ' Opens innerPageContainer, paddingContainer and the title div. The title div is closed in
        ' the next literal after the image. The other two are closed near the end of MainPanel's
        ' markup, so every div opened here closes inside the panel.
        Dim literal As New LiteralControl(vbCrLf &
            "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
            "<div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
            "    <div class=""title"">")
        Return literal
    End Function

    Private Function __BuildControlImage2() As WebControls.Image
        Dim titleImage As New WebControls.Image()
        Image2 = titleImage
        titleImage.ApplyStyleSheetSkin(Me)
        titleImage.ID = "Image2"
        ' Resolved from the application root through the "~" prefix. Baseline alignment lines the
        ' icon up with the title text that follows.
        titleImage.ImageUrl = "~/images/black-bulk-permissions-16.png"
        titleImage.ImageAlign = WebControls.ImageAlign.Baseline
        Return titleImage
    End Function

    Private Function __BuildControl__control28() As LiteralControl
        ' Closes the title div, then writes the instructions and opens a fixed-width table, row
        ' and cell. These stay open until the literal after RadMultiPage1 closes them.
        Dim literal As New LiteralControl("&nbsp;&nbsp;Clone Security Group Permissions</div> " & vbCrLf &
            "    <div class=""line"" style=""width: 310px;""></div>  " & vbCrLf &
            vbCrLf &
            "    To clone permissions for a Security Group, you need to select the Source and Destination Groups below, then click on the 'Clone' button." & vbCrLf &
            "    <br /><br />" & vbCrLf &
            "    <strong>Please Note:</strong> Please refer to the Security Administrators' manual for what processing occurs when you clone a Security Groups's permissions (<strong>Important</strong>)<br />" & vbCrLf &
            "    <br /><br />" & vbCrLf &
            vbCrLf &
            "    <table border=""0"" style=""width: 855px;"">" & vbCrLf &
            "        <tr>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                ")
        Return literal
    End Function

    ''' <summary>
    ''' The only tab. Its text is fixed here rather than supplied by page code.
    ''' </summary>
    Private Function __BuildControl__control30() As Telerik.Web.UI.RadTab
        Dim tab As New Telerik.Web.UI.RadTab()
        tab.ApplyStyleSheetSkin(Me)
        tab.Text = "Clone Permissions"
        Return tab
    End Function

    Private Sub __BuildControl__control29(tabs As Telerik.Web.UI.RadTabCollection)
        tabs.Add(__BuildControl__control30())
    End Sub

    ''' <summary>
    ''' Linked to the multipage through MultiPageID. Both use SelectedIndex 0, so the single tab and
    ''' the single page view start in sync.
    ''' </summary>
    Private Function __BuildControlRadTabStrip1() As Telerik.Web.UI.RadTabStrip
        Dim tabStrip As New Telerik.Web.UI.RadTabStrip()
        RadTabStrip1 = tabStrip
        tabStrip.ApplyStyleSheetSkin(Me)
        tabStrip.ID = "RadTabStrip1"
        tabStrip.Orientation = Telerik.Web.UI.TabStripOrientation.HorizontalTop
        tabStrip.SelectedIndex = 0
        ' Matched by ID string, so renaming RadMultiPage1 means updating this value.
        tabStrip.MultiPageID = "RadMultiPage1"
        tabStrip.Skin = "Metro"
        tabStrip.Width = New WebControls.Unit(870.0, WebControls.UnitType.Pixel)
        ' Tab clicks do not run validation.
        tabStrip.CausesValidation = False
        __BuildControl__control29(tabStrip.Tabs)
        Return tabStrip
    End Function

    Private Function __BuildControl__control31() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & "    " & vbCrLf & vbTab & vbTab & "    ")
        Return literal
    End Function

    Private Function __BuildControl__control32() As LiteralControl
        ' Whitespace and an HTML comment marking where the page view begins.
        Dim literal As New LiteralControl(vbCrLf & vbCrLf &
            "            <!-- Start of ClonePermissionsPage -->" & vbCrLf & vbTab & vbTab & "        ")
        Return literal
    End Function

    Private Function __BuildControl__control33() As LiteralControl
        ' Opens the padding div, the outer table, and the first row and cell that hold the site
        ' picker. The divider literal after the picker closes that row.
        Dim literal As New LiteralControl(vbCrLf & vbCrLf &
            vbTab & "                   <div style=""padding: 10px; padding-top: 25px;"">" & vbCrLf &
            vbTab & vbTab & "            <table cellpadding=""0"" cellspacing=""0"" style=""position: relative;"">" & vbCrLf &
            "                    <tr>" & vbCrLf &
            "                        <td style=""vertical-align: top;"">" & vbCrLf &
            "                            Site Location&nbsp;:&nbsp;")
        Return literal
    End Function

    ''' <summary>
    ''' Site picker. AutoPostBack posts back whenever the selection changes. Contains filtering
    ''' matches typed text anywhere in an item's text, and AllowCustomText False limits the value to
    ''' listed items. No items are declared here, so the list stays empty unless page code adds
    ''' them.
    ''' </summary>
    Private Function __BuildControlSites() As Telerik.Web.UI.RadComboBox
        Dim comboBox As New Telerik.Web.UI.RadComboBox()
        Sites = comboBox
        comboBox.ApplyStyleSheetSkin(Me)
        comboBox.ID = "Sites"
        comboBox.Skin = "Metro"
        comboBox.Width = New WebControls.Unit(420.0, WebControls.UnitType.Pixel)
        comboBox.MaxHeight = New WebControls.Unit(300.0, WebControls.UnitType.Pixel)
        comboBox.DropDownWidth = New WebControls.Unit(420.0, WebControls.UnitType.Pixel)
        comboBox.NoWrap = True
        comboBox.AutoPostBack = True
        comboBox.CausesValidation = False
        comboBox.Filter = Telerik.Web.UI.RadComboBoxFilter.Contains
        comboBox.AllowCustomText = False
        ' With first-match marking off, typing filters the list without pre-selecting the first
        ' matching item.
        comboBox.MarkFirstMatch = False
        Return comboBox
    End Function

    Private Function __BuildControl__control34() As LiteralControl
        ' Closes the site row and opens the two-column table. Its first cell holds the source list
        ' and stays open until the literal after RadAjaxPanel1.
        Dim literal As New LiteralControl(vbCrLf &
            "                            <br /><br />" & vbCrLf &
            "                        </td>" & vbCrLf &
            "                    </tr>" & vbCrLf &
            "                    <tr><td>" & vbCrLf &
            "                    <table>" & vbCrLf &
            "                            <tr>" & vbCrLf &
            "                                <td style=""width: 420px; vertical-align: top;""><b>Source Security Groups</b>" & vbCrLf &
            "                                ")
        Return literal
    End Function

    Private Function __BuildControl__control35() As LiteralControl
        ' Opens the small table that puts the filter box and its clear button side by side. It is
        ' shifted 3px left to align with the list below.
        Dim literal As New LiteralControl(" " & vbCrLf &
            "                                    <table style=""position:relative;left:-3px;margin-bottom:2px;"">" & vbCrLf &
            "                                        <tr>" & vbCrLf &
            "                                            <td>" & vbCrLf &
            "                                                ")
        Return literal
    End Function

    ''' <summary>
    ''' Source filter box. At 370px wide plus the 24px clear button it fits inside the 420px panel.
    ''' AutoPostBack sends a postback when the text is committed, and the ajax settings turn that
    ''' into a MainPanel refresh.
    ''' </summary>
    Private Function __BuildControltbSourceSecurityGroups() As Telerik.Web.UI.RadTextBox
        Dim textBox As New Telerik.Web.UI.RadTextBox()
        tbSourceSecurityGroups = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "tbSourceSecurityGroups"
        textBox.Width = New WebControls.Unit(370.0, WebControls.UnitType.Pixel)
        textBox.Height = New WebControls.Unit(22.0, WebControls.UnitType.Pixel)
        ' Placeholder text shown while the box is empty. It is not a real value, so an empty box
        ' still reports an empty Text.
        textBox.EmptyMessage = "Filter ..."
        ' Turns off browser autocomplete, so earlier entries are not offered as suggestions over
        ' the filter box.
        DirectCast(textBox, IAttributeAccessor).SetAttribute("autocomplete", "off")
        textBox.AutoPostBack = True
        Return textBox
    End Function

    Private Function __BuildControl__control36() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "                                            </td>" & vbCrLf &
            "                                            <td>" & vbCrLf &
            "                                                ")
        Return literal
    End Function

    ''' <summary>
    ''' The rbClear class comes from the head's style block, which draws a centered delete image as
    ''' the button face.
    ''' </summary>
    Private Sub __BuildControl__control37(icon As Telerik.Web.UI.RadButtonIcon)
        icon.PrimaryIconCssClass = "rbClear"
    End Sub

    ''' <summary>
    ''' Source clear button. AutoPostBack makes it post back on click, and its ajax setting
    ''' refreshes MainPanel.
    ''' </summary>
    Private Function __BuildControlrbtnClear() As Telerik.Web.UI.RadButton
        Dim button As New Telerik.Web.UI.RadButton()
        rbtnClear = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "rbtnClear"
        button.Width = New WebControls.Unit(24.0, WebControls.UnitType.Pixel)
        button.AutoPostBack = True
        __BuildControl__control37(button.Icon)
        Return button
    End Function

    Private Function __BuildControl__control38() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "                                            </td>" & vbCrLf &
            "                                        </tr>" & vbCrLf &
            "                                    </table>" & vbCrLf &
            "                                     ")
        Return literal
    End Function

    ''' <summary>
    ''' Source list. Single selection lets at most one group be picked, and ascending sort orders
    ''' items by text whatever order they are added in. AutoPostBack False means picking an item
    ''' does not post back, so the choice is read on a later postback such as the clone request.
    ''' </summary>
    Private Function __BuildControlSourceSecurityGroups() As Telerik.Web.UI.RadListBox
        Dim listBox As New Telerik.Web.UI.RadListBox()
        SourceSecurityGroups = listBox
        listBox.ApplyStyleSheetSkin(Me)
        listBox.ID = "SourceSecurityGroups"
        listBox.Height = New WebControls.Unit(420.0, WebControls.UnitType.Pixel)
        listBox.Width = New WebControls.Unit(400.0, WebControls.UnitType.Pixel)
        listBox.Skin = "Metro"
        listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Single
        listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
        listBox.AutoPostBack = False
        Return listBox
    End Function

    Private Function __BuildControl__control39() As LiteralControl
        Dim literal As New LiteralControl("   " & vbCrLf & "                                ")
        Return literal
    End Function

    ''' <summary>
    ''' Groups the source filter, clear button and list. Its children are added in markup order:
    ''' filter table, text box, cell break, button, table close, list.
    ''' </summary>
    Private Function __BuildControlRadAjaxPanel1() As Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        RadAjaxPanel1 = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "RadAjaxPanel1"
        panel.Width = New WebControls.Unit(420.0, WebControls.UnitType.Pixel)
        ' Padding goes through the style attribute rather than a typed property.
        DirectCast(panel, IAttributeAccessor).SetAttribute("style", "padding-top: 3px;")
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(__BuildControl__control35())
        parser.AddParsedSubObject(__BuildControltbSourceSecurityGroups())
        parser.AddParsedSubObject(__BuildControl__control36())
        parser.AddParsedSubObject(__BuildControlrbtnClear())
        parser.AddParsedSubObject(__BuildControl__control38())
        parser.AddParsedSubObject(__BuildControlSourceSecurityGroups())
        parser.AddParsedSubObject(__BuildControl__control39())
        Return panel
    End Function

    Private Function __BuildControl__control40() As LiteralControl
        ' Closes the source cell and opens the destination cell at 400px.
        Dim literal As New LiteralControl(" " & vbCrLf &
            "                                </td>" & vbCrLf &
            "                                <td style=""width: 400px; vertical-align: top; padding-left: 5px;"">" & vbCrLf &
            "                                   <b>Destination Security Groups</b>" & vbCrLf &
            "                                ")
        Return literal
    End Function

    Private Function __BuildControl__control41() As LiteralControl
        ' Same side-by-side layout as the source filter table.
        Dim literal As New LiteralControl(" " & vbCrLf &
            "                                     <table style=""position:relative;left:-3px;margin-bottom:2px;"">" & vbCrLf &
            "                                        <tr>" & vbCrLf &
            "                                            <td>" & vbCrLf &
            "                                                ")
        Return literal
    End Function

    ''' <summary>
    ''' Destination filter box, configured exactly like the source filter.
    ''' </summary>
    Private Function __BuildControltbDestinationSecurityGroups() As Telerik.Web.UI.RadTextBox
        Dim textBox As New Telerik.Web.UI.RadTextBox()
        tbDestinationSecurityGroups = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "tbDestinationSecurityGroups"
        textBox.Width = New WebControls.Unit(370.0, WebControls.UnitType.Pixel)
        textBox.Height = New WebControls.Unit(22.0, WebControls.UnitType.Pixel)
        textBox.EmptyMessage = "Filter ..."
        DirectCast(textBox, IAttributeAccessor).SetAttribute("autocomplete", "off")
        textBox.AutoPostBack = True
        Return textBox
    End Function

    Private Function __BuildControl__control42() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "                                            </td>" & vbCrLf &
            "                                            <td>" & vbCrLf &
            "                                                ")
        Return literal
    End Function

    ''' <summary>
    ''' Reuses the rbClear icon class, so both clear buttons look the same.
    ''' </summary>
    Private Sub __BuildControl__control43(icon As Telerik.Web.UI.RadButtonIcon)
        icon.PrimaryIconCssClass = "rbClear"
    End Sub

    ''' <summary>
    ''' Destination clear button. Its ajax setting refreshes MainPanel on click.
    ''' </summary>
    Private Function __BuildControlrbtnClear2() As Telerik.Web.UI.RadButton
        Dim button As New Telerik.Web.UI.RadButton()
        rbtnClear2 = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "rbtnClear2"
        button.Width = New WebControls.Unit(24.0, WebControls.UnitType.Pixel)
        button.AutoPostBack = True
        __BuildControl__control43(button.Icon)
        Return button
    End Function

    Private Function __BuildControl__control44() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "                                            </td>" & vbCrLf &
            "                                        </tr>" & vbCrLf &
            "                                    </table>" & vbCrLf &
            "                                     ")
        Return literal
    End Function

    ''' <summary>
    ''' Destination list with the same single-selection, ascending-sort and no-postback behavior as
    ''' the source list. Its ClientID is written into the confirmClone script.
    ''' </summary>
    Private Function __BuildControlDestinationSecurityGroups() As Telerik.Web.UI.RadListBox
        Dim listBox As New Telerik.Web.UI.RadListBox()
        DestinationSecurityGroups = listBox
        listBox.ApplyStyleSheetSkin(Me)
        listBox.ID = "DestinationSecurityGroups"
        listBox.Height = New WebControls.Unit(420.0, WebControls.UnitType.Pixel)
        listBox.Width = New WebControls.Unit(400.0, WebControls.UnitType.Pixel)
        listBox.Skin = "Metro"
        listBox.SelectionMode = Telerik.Web.UI.ListBoxSelectionMode.Single
        listBox.Sort = Telerik.Web.UI.RadListBoxSort.Ascending
        listBox.AutoPostBack = False
        Return listBox
    End Function

    Private Function __BuildControl__control45() As LiteralControl
        Dim literal As New LiteralControl("   " & vbCrLf & "                                ")
        Return literal
    End Function

    ''' <summary>
    ''' Same structure as RadAjaxPanel1 for the destination side, but 400px wide to match its cell.
    ''' </summary>
    Private Function __BuildControlRadAjaxPanel5() As Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        RadAjaxPanel5 = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "RadAjaxPanel5"
        panel.Width = New WebControls.Unit(400.0, WebControls.UnitType.Pixel)
        DirectCast(panel, IAttributeAccessor).SetAttribute("style", "padding-top: 3px;")
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(__BuildControl__control41())
        parser.AddParsedSubObject(__BuildControltbDestinationSecurityGroups())
        parser.AddParsedSubObject(__BuildControl__control42())
        parser.AddParsedSubObject(__BuildControlrbtnClear2())
        parser.AddParsedSubObject(__BuildControl__control44())
        parser.AddParsedSubObject(__BuildControlDestinationSecurityGroups())
        parser.AddParsedSubObject(__BuildControl__control45())
        Return panel
    End Function

    Private Function __BuildControl__control46() As LiteralControl
        ' Closes the destination cell and adds two empty spacer cells. It then closes both tables,
        ' the outer row and the padding div opened at the start of the page view.
        Dim literal As New LiteralControl(" " & vbCrLf &
            "                                   " & vbCrLf &
            "                                   </td>" & vbCrLf &
            "                                <td style=""vertical-align: top;"">" & vbCrLf &
            vbCrLf &
            "                                </td>" & vbCrLf &
            "                               <td style=""width: 10px; vertical-align: top;""></td>" & vbCrLf &
            "                                <td style=""width: 280px; vertical-align: top;"">" & vbCrLf &
            "                                </td>" & vbCrLf &
            "                            </tr>" & vbCrLf &
            vbCrLf &
            "                        </table>" & vbCrLf &
            "                    </td>" & vbCrLf &
            "                    </tr>" & vbCrLf &
            "                   </table>" & vbCrLf &
            vbTab & vbTab & vbTab & "        </div>  " & vbCrLf &
            "            ")
        Return literal
    End Function

    ''' <summary>
    ''' The single page view. Its children build the site picker and both group panels, and the
    ''' literals around them open and close the layout tables.
    ''' </summary>
    Private Function __BuildControlClonePermissionsPage() As Telerik.Web.UI.RadPageView
        Dim pageView As New Telerik.Web.UI.RadPageView()
        ClonePermissionsPage = pageView
        pageView.ApplyStyleSheetSkin(Me)
        pageView.ID = "ClonePermissionsPage"
        Dim parser As IParserAccessor = pageView
        parser.AddParsedSubObject(__BuildControl__control33())
        parser.AddParsedSubObject(__BuildControlSites())
        parser.AddParsedSubObject(__BuildControl__control34())
        parser.AddParsedSubObject(__BuildControlRadAjaxPanel1())
        parser.AddParsedSubObject(__BuildControl__control40())
        parser.AddParsedSubObject(__BuildControlRadAjaxPanel5())
        parser.AddParsedSubObject(__BuildControl__control46())
        Return pageView
    End Function

    Private Function __BuildControl__control47() As LiteralControl
        ' HTML comment marking where the page view ends.
        Dim literal As New LiteralControl(vbCrLf &
            vbTab & vbTab & "    <!-- End of ClonePermissionsPage -->" & vbCrLf & vbCrLf &
            "             ")
        Return literal
    End Function

    ''' <summary>
    ''' Holds the page view. SelectedIndex 0 shows it, matching the tab strip's selection.
    ''' </summary>
    Private Function __BuildControlRadMultiPage1() As Telerik.Web.UI.RadMultiPage
        Dim multiPage As New Telerik.Web.UI.RadMultiPage()
        RadMultiPage1 = multiPage
        multiPage.ApplyStyleSheetSkin(Me)
        multiPage.ID = "RadMultiPage1"
        multiPage.SelectedIndex = 0
        multiPage.CssClass = "multiPage"
        Dim parser As IParserAccessor = multiPage
        parser.AddParsedSubObject(__BuildControl__control32())
        parser.AddParsedSubObject(__BuildControlClonePermissionsPage())
        parser.AddParsedSubObject(__BuildControl__control47())
        Return multiPage
    End Function

    Private Function __BuildControl__control48() As LiteralControl
        ' Closes the cell, row and table opened in the instructions literal. It then opens the
        ' bottom table whose left cell holds the status label and spinner.
        Dim literal As New LiteralControl(vbCrLf &
            vbTab & "        </td>" & vbCrLf &
            "        </tr>" & vbCrLf &
            "    </table>" & vbCrLf &
            "    <table style=""width: 876px; margin-top: 5px;"">" & vbCrLf &
            "        <tr><td><div style=""text-align: left"">")
        Return literal
    End Function

    ''' <summary>
    ''' The text "Status: " is a default that page code can replace. Floating it left lets the
    ''' spinner sit beside it.
    ''' </summary>
    Private Function __BuildControlStatusLabel() As WebControls.Label
        Dim label As New WebControls.Label()
        StatusLabel = label
        label.ApplyStyleSheetSkin(Me)
        label.ID = "StatusLabel"
        label.Text = "Status: "
        DirectCast(label, IAttributeAccessor).SetAttribute("style", "float: left;")
        Return label
    End Function

    Private Function __BuildControl__control49() As LiteralControl
        Dim literal As New LiteralControl(" ")
        Return literal
    End Function

    ''' <summary>
    ''' Spinner image that starts hidden through display: none. It takes its padding from the
    ''' loadingImage class in the head.
    ''' </summary>
    Private Function __BuildControlloadingImage1() As WebControls.Image
        Dim loadingImage As New WebControls.Image()
        loadingImage1 = loadingImage
        loadingImage.ApplyStyleSheetSkin(Me)
        loadingImage.ID = "loadingImage1"
        loadingImage.ImageUrl = "~/images/loading.gif"
        loadingImage.CssClass = "loadingImage"
        DirectCast(loadingImage, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return loadingImage
    End Function

    Private Function __BuildControl__control50() As LiteralControl
        ' Closes the status cell and opens the right-aligned cell for the action links.
        Dim literal As New LiteralControl("</div></td>" & vbCrLf &
            "        <td><div style=""text-align: right"">" & vbCrLf &
            "        ")
        Return literal
    End Function

    Private Function __BuildControl__control51() As LiteralControl
        Dim literal As New LiteralControl("Clone Permissions")
        Return literal
    End Function

    ''' <summary>
    ''' Clone link. OnClientClick returns the result of confirmClone, so a false result cancels the
    ''' postback, and only a confirmed click reaches the server. Validation is skipped, and the ajax
    ''' setting turns the click into a MainPanel refresh.
    ''' </summary>
    Private Function __BuildControlCloneButton() As WebControls.LinkButton
        Dim linkButton As New WebControls.LinkButton()
        CloneButton = linkButton
        linkButton.ApplyStyleSheetSkin(Me)
        linkButton.ID = "CloneButton"
        linkButton.CssClass = "stLink2"
        linkButton.CausesValidation = False
        linkButton.OnClientClick = "return confirmClone();"
        Dim parser As IParserAccessor = linkButton
        ' The literal child becomes the link's visible text.
        parser.AddParsedSubObject(__BuildControl__control51())
        Return linkButton
    End Function

    Private Function __BuildControl__control52() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        Return literal
    End Function

    Private Function __BuildControl__control53() As LiteralControl
        Dim literal As New LiteralControl("Cancel")
        Return literal
    End Function

    ''' <summary>
    ''' Cancel link. It posts back without validation and has no client-side confirmation.
    ''' </summary>
    Private Function __BuildControlBackButton() As WebControls.LinkButton
        Dim linkButton As New WebControls.LinkButton()
        BackButton = linkButton
        linkButton.ApplyStyleSheetSkin(Me)
        linkButton.ID = "BackButton"
        linkButton.CssClass = "stLink2"
        linkButton.CausesValidation = False
        Dim parser As IParserAccessor = linkButton
        parser.AddParsedSubObject(__BuildControl__control53())
        Return linkButton
    End Function

    Private Function __BuildControl__control54() As LiteralControl
        ' Closes the right-aligned div, the bottom table, then paddingContainer and
        ' innerPageContainer, the last two divs opened at the top of MainPanel.
        Dim literal As New LiteralControl(vbCrLf &
            "        </div>" & vbCrLf &
            "            </td>" & vbCrLf &
            "        </tr>" & vbCrLf &
            "    </table>" & vbCrLf &
            "       </div>" & vbCrLf &
            "            </div>" & vbCrLf &
            "      ")
        Return literal
    End Function

    ''' <summary>
    ''' The region every ajax setting refreshes. Because it contains the title, both lists, the
    ''' status area and the buttons, each asynchronous postback re-renders all of them.
    ''' </summary>
    Private Function __BuildControlMainPanel() As Telerik.Web.UI.RadAjaxPanel
        Dim panel As New Telerik.Web.UI.RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        panel.Width = New WebControls.Unit(100.0, WebControls.UnitType.Percentage)
        panel.Height = New WebControls.Unit(100.0, WebControls.UnitType.Percentage)
        panel.CssClass = "mainPanel"
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(__BuildControl__control27())
        parser.AddParsedSubObject(__BuildControlImage2())
        parser.AddParsedSubObject(__BuildControl__control28())
        parser.AddParsedSubObject(__BuildControlRadTabStrip1())
        parser.AddParsedSubObject(__BuildControl__control31())
        parser.AddParsedSubObject(__BuildControlRadMultiPage1())
        parser.AddParsedSubObject(__BuildControl__control48())
        parser.AddParsedSubObject(__BuildControlStatusLabel())
        parser.AddParsedSubObject(__BuildControl__control49())
        parser.AddParsedSubObject(__BuildControlloadingImage1())
        parser.AddParsedSubObject(__BuildControl__control50())
        parser.AddParsedSubObject(__BuildControlCloneButton())
        parser.AddParsedSubObject(__BuildControl__control52())
        parser.AddParsedSubObject(__BuildControlBackButton())
        parser.AddParsedSubObject(__BuildControl__control54())
        Return panel
    End Function

    ''' <summary>
    ''' Closes outerPageContainer, which was opened just before MainPanel.
    ''' </summary>
    Private Function __BuildControl__control55() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    ")
        Return literal
    End Function

    ''' <summary>
    ''' The form's children run in order: script manager, ajax manager, the outer div opening,
    ''' MainPanel and the outer div closing. The script manager must stay ahead of the Telerik
    ''' controls.
    ''' </summary>
    Private Function __BuildControlform1() As HtmlControls.HtmlForm
        Dim form As New HtmlControls.HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(__BuildControl__control8())
        parser.AddParsedSubObject(__BuildControlRadScriptManager1())
        parser.AddParsedSubObject(__BuildControl__control9())
        parser.AddParsedSubObject(__BuildControlRadAjaxManager1())
        parser.AddParsedSubObject(__BuildControl__control26())
        parser.AddParsedSubObject(__BuildControlMainPanel())
        parser.AddParsedSubObject(__BuildControl__control55())
        Return form
    End Function

    Private Function __BuildControl__control56() As LiteralControl
        ' Closes the body and html tags opened in the earlier literals.
        Dim literal As New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>")
        Return literal
    End Function

    ''' <summary>
    ''' Builds the page's top level: leading markup, head, body opening, form and closing markup.
    ''' The order of these calls is the order in the rendered output.
    ''' </summary>
    Private Sub __BuildControlTree(page As admin_securitygroups_clonepermissions_aspx)
        ' View state is always encrypted, whether or not any control asks for it.
        page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        ' Sets the culture before any child control is built, so controls created below see the
        ' request culture.
        InitializeCulture()
        Dim parser As IParserAccessor = page
        parser.AddParsedSubObject(__BuildControl__control2())
        parser.AddParsedSubObject(__BuildControlHead1())
        parser.AddParsedSubObject(__BuildControl__control7())
        parser.AddParsedSubObject(__BuildControlform1())
        parser.AddParsedSubObject(__BuildControl__control56())
    End Sub

    ''' <summary>
    ''' MyBase.FrameworkInitialize runs first, then the string resource pointer is set, so the code
    ''' block's render delegate can read resource slices. After that the tree is built and the file
    ''' dependencies registered.
    ''' </summary>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        ' Ties the page's cached output and compilation to the markup and code-behind paths
        ' gathered in the constructor.
        AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation, so suspicious values in form, query string or cookies raise
        ' an exception when page code reads them.
        Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' A fixed hash for the page type. The framework mixes it into view state checks, so changing
    ''' it makes view state from earlier renders fail to validate.
    ''' </summary>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 834060486
    End Function

    ''' <summary>
    ''' Hands the request to the base page pipeline without changes.
    ''' </summary>
    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
