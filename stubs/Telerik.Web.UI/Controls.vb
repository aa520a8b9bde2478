' Stand-in for the Telerik.Web.UI control library, which no package registry here serves. It holds only the
' controls and members that the Clone Security Group Permissions page uses, built on System.Web's own controls.
' Where the library would update parts of the page through AJAX, these controls post the whole page back.
Namespace Telerik.Web.UI

    Public Enum RadComboBoxFilter
        Contains = 1
    End Enum

    Public Enum ListBoxSelectionMode
        [Single]
    End Enum

    Public Enum RadListBoxSort
        None
        Ascending
    End Enum

    Public Enum TabStripOrientation
        HorizontalTop
    End Enum

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class RadPageView
        Inherits Panel
    End Class

    ' A plain container: the page renders it through the render method that it sets.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ''' <summary>
    ''' A control whose items survive postbacks in its view state, and which reads its choice from the posted form.
    ''' </summary>
    Public MustInherit Class RadItemsControl(Of TItem)
        Inherits WebControl
        Implements IPostBackDataHandler

        Public ReadOnly Property Items As New List(Of TItem)
        ''' <summary>
        ''' Skin is stored but never read, so every skin renders alike, whereas Telerik.Web.UI
        ''' applies the named skin's styling.
        ''' </summary>
        Public Property Skin As String
        Public Property AutoPostBack As Boolean

        Protected Sub New(tag As HtmlTextWriterTag)
            MyBase.New(tag)
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Return New Pair(MyBase.SaveViewState(), Items)
        End Function

        Protected Overrides Sub LoadViewState(state As Object)
            MyBase.LoadViewState(state.First)
            Items.AddRange(state.Second)
        End Sub

        Public MustOverride Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData

        Public Overridable Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub
    End Class

    <Serializable>
    Public Class RadComboBoxItem
        Public Property Text As String
        Public Property Value As String
    End Class

    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' A drop-down of its items; SelectedValue is the chosen item's value, the first item's until one is chosen.
    ''' </summary>
    Public Class RadComboBox
        Inherits RadItemsControl(Of RadComboBoxItem)

        ''' <summary>
        ''' The stub never reads these seven properties. Filter set to Contains does not narrow the
        ''' list as the user types, as Telerik's RadComboBox does, and the size settings leave the
        ''' select at its default size.
        ''' </summary>
        Public Property MaxHeight As Unit
        Public Property DropDownWidth As Unit
        Public Property NoWrap As Boolean
        Public Property CausesValidation As Boolean
        Public Property Filter As RadComboBoxFilter
        Public Property AllowCustomText As Boolean
        Public Property MarkFirstMatch As Boolean

        Public Event SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs)

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Select)
        End Sub

        Private Property SelectedIndex As Integer
            Get
                Return If(ViewState("SelectedIndex"), 0)
            End Get
            Set(value As Integer)
                ViewState("SelectedIndex") = value
            End Set
        End Property

        Public ReadOnly Property SelectedValue As String
            Get
                Return If(Items.Count = 0, "", Items(SelectedIndex).Value)
            End Get
        End Property

        Public Overrides Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean
            Dim index = Items.FindIndex(Function(item) item.Value = postCollection(postDataKey))
            If index < 0 OrElse index = SelectedIndex Then Return False
            SelectedIndex = index
            Return True
        End Function

        Public Overrides Sub RaisePostDataChangedEvent()
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs())
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If AutoPostBack Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, Page.ClientScript.GetPostBackEventReference(Me, ""))
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For i = 0 To Items.Count - 1
                If i = SelectedIndex Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Items(i).Value)
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(Items(i).Text)
                writer.RenderEndTag()
            Next
        End Sub
    End Class

    <Serializable>
    Public Class RadListBoxItem
        Public Sub New(text As String, value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Property Text As String
        Public Property Value As String
        Public Property ImageUrl As String
        Public ReadOnly Property Attributes As New Dictionary(Of String, String)
        Friend Property Selected As Boolean
    End Class

    ''' <summary>
    ''' A single-select list: each item is a radio button with its image and text. In the browser, $find(ClientID)
    ''' gives an object whose get_selectedItem() is null when nothing is selected.
    ''' </summary>
    Public Class RadListBox
        Inherits RadItemsControl(Of RadListBoxItem)

        Private Const ClientTypeScript As String =
            "Type.registerNamespace('Telerik.Web.UI');" &
            "Telerik.Web.UI.RadListBox = function (element) { Telerik.Web.UI.RadListBox.initializeBase(this, [element]); };" &
            "Telerik.Web.UI.RadListBox.prototype.get_selectedItem = function () {" &
            " var input = this.get_element().querySelector('input:checked');" &
            " return input && { get_value: function () { return input.value; }, get_text: function () { return input.parentNode.textContent.trim(); } };" &
            "};" &
            "Telerik.Web.UI.RadListBox.registerClass('Telerik.Web.UI.RadListBox', Sys.UI.Control);"

        ''' <summary>
        ''' SelectionMode is never read. Radio buttons allow only one choice, whereas Telerik's
        ''' RadListBox also offers multiple selection.
        ''' </summary>
        Public Property SelectionMode As ListBoxSelectionMode
        Public Property Sort As RadListBoxSort

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public ReadOnly Property SelectedItem As RadListBoxItem
            Get
                Return Items.Find(Function(item) item.Selected)
            End Get
        End Property

        Public ReadOnly Property SelectedValue As String
            Get
                Return If(SelectedItem?.Value, "")
            End Get
        End Property

        Public Overrides Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean
            For Each item In Items
                item.Selected = item.Value = postCollection(postDataKey)
            Next
            Return False
        End Function

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Sort = RadListBoxSort.Ascending Then Items.Sort(Function(a, b) String.Compare(a.Text, b.Text))
            ScriptManager.RegisterStartupScript(Me, GetType(RadListBox), "RadListBox", ClientTypeScript, True)
            ScriptManager.RegisterStartupScript(Me, GetType(RadListBox), ClientID,
                "Sys.Application.add_init(function () { $create(Telerik.Web.UI.RadListBox, null, null, null, $get('" & ClientID & "')); });", True)
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddStyleAttribute(HtmlTextWriterStyle.Overflow, "auto")
            writer.AddStyleAttribute("border", "1px solid #ccc")
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For Each item In Items
                writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "block")
                writer.RenderBeginTag(HtmlTextWriterTag.Label)
                writer.AddAttribute(HtmlTextWriterAttribute.Type, "radio")
                writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
                writer.AddAttribute(HtmlTextWriterAttribute.Value, item.Value)
                If item.Selected Then writer.AddAttribute(HtmlTextWriterAttribute.Checked, "checked")
                writer.RenderBeginTag(HtmlTextWriterTag.Input)
                writer.RenderEndTag()
                writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveUrl(item.ImageUrl))
                writer.RenderBeginTag(HtmlTextWriterTag.Img)
                writer.RenderEndTag()
                writer.WriteEncodedText(" " & item.Text)
                writer.RenderEndTag()
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A text box whose EmptyMessage shows as the empty box's placeholder.
    ''' </summary>
    Public Class RadTextBox
        Inherits TextBox

        Public Property EmptyMessage As String

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute("placeholder", EmptyMessage)
            MyBase.AddAttributesToRender(writer)
        End Sub
    End Class

    Public Class RadButtonIcon
        Public Property PrimaryIconCssClass As String
    End Class

    ''' <summary>
    ''' A button that posts back and raises Click; its icon's CSS class is on the rendered button.
    ''' </summary>
    Public Class RadButton
        Inherits Button

        Public ReadOnly Property Icon As New RadButtonIcon
        Public Property AutoPostBack As Boolean

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            ' Telerik's RadButton draws the primary icon as its own element carrying this class.
            ' Here the class goes on the button itself.
            writer.AddAttribute(HtmlTextWriterAttribute.Class, Icon.PrimaryIconCssClass)
            MyBase.AddAttributesToRender(writer)
        End Sub
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
        Public Property UpdatePanelRenderMode As UpdatePanelRenderMode
    End Class

    Public Class AjaxUpdatedControlsCollection
        Inherits List(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection
    End Class

    Public Class AjaxSettingsCollection
        Inherits List(Of AjaxSetting)
    End Class

    ''' <summary>
    ''' Holds the page's AJAX settings and renders nothing.
    ''' </summary>
    Public Class RadAjaxManager
        Inherits WebControl

        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection

        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    Public Class RadTab
        Inherits Control

        Public Property Text As String
    End Class

    Public Class RadTabCollection
        Inherits List(Of RadTab)
    End Class

    ''' <summary>
    ''' Renders its tabs' text.
    ''' </summary>
    Public Class RadTabStrip
        Inherits WebControl

        ''' <summary>
        ''' Tabs render only as bold text, and SelectedIndex and MultiPageID are never read.
        ''' Clicking a tab therefore switches nothing, whereas Telerik's RadTabStrip switches the
        ''' RadMultiPage named by MultiPageID.
        ''' </summary>
        Public ReadOnly Property Tabs As New RadTabCollection
        Public Property Orientation As TabStripOrientation
        Public Property SelectedIndex As Integer
        Public Property MultiPageID As String
        Public Property Skin As String
        Public Property CausesValidation As Boolean

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For Each radTab In Tabs
                writer.RenderBeginTag(HtmlTextWriterTag.B)
                writer.WriteEncodedText(radTab.Text)
                writer.RenderEndTag()
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Shows the RadPageView at SelectedIndex among its children.
    ''' </summary>
    Public Class RadMultiPage
        Inherits Panel

        Public Property SelectedIndex As Integer

        ''' <summary>
        ''' Only the selected page view is written out. Telerik's RadMultiPage by default renders
        ''' every page view and hides the unselected ones.
        ''' </summary>
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim pageViewIndex = -1
            For Each child As Control In Controls
                If TypeOf child Is RadPageView Then pageViewIndex += 1
                If TypeOf child IsNot RadPageView OrElse pageViewIndex = SelectedIndex Then child.RenderControl(writer)
            Next
        End Sub
    End Class
End Namespace
