' Stand-in for Telerik.Web.UI: RadMenu renders its items as nested lists; an enabled item that posts back is a
' link that raises ItemClick, after the OnClientItemClicking function has had the chance to cancel it.
Namespace Telerik.Web.UI

    Public Class RadMenuItemGroupSettings
        Public Property OffsetX As Integer
        Public Property OffsetY As Integer
    End Class

    Public Class RadMenuItemCollection
        Inherits List(Of RadMenuItem)
    End Class

    Public Class RadMenuItem
        Inherits WebControl

        Public Property Text As String = ""
        Public Property Value As String = ""
        Public Property ImageUrl As String = ""
        ''' <summary>
        ''' HoveredImageUrl, ExpandedImageUrl and FocusedCssClass are held but never rendered,
        ''' unlike Telerik, which shows them on hover, expand and focus.
        ''' </summary>
        Public Property HoveredImageUrl As String
        Public Property ExpandedImageUrl As String
        Public Property FocusedCssClass As String
        Public Property PostBack As Boolean = True
        Public ReadOnly Property Items As New RadMenuItemCollection
        Public ReadOnly Property GroupSettings As New RadMenuItemGroupSettings
    End Class

    Public Class RadMenuEventArgs
        Inherits EventArgs

        Friend Sub New(item As RadMenuItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As RadMenuItem
    End Class

    Public Class RadMenu
        Inherits WebControl
        Implements IPostBackEventHandler

        Public Event ItemClick As EventHandler(Of RadMenuEventArgs)

        Public ReadOnly Property Items As New RadMenuItemCollection
        ''' <summary>
        ''' Skin, ClickToOpen and both animations are stored but never read, so this stub renders
        ''' every level at once, unskinned and unanimated, unlike Telerik's menu.
        ''' </summary>
        Public Property Skin As String
        Public Property OnClientItemClicking As String = ""
        Public Property ClickToOpen As Boolean
        Public ReadOnly Property ExpandAnimation As New AnimationSettings
        Public ReadOnly Property CollapseAnimation As New AnimationSettings

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        Public Function FindItemByText(text As String) As RadMenuItem
            Return FindItemByText(Items, text)
        End Function

        Private Shared Function FindItemByText(items As RadMenuItemCollection, text As String) As RadMenuItem
            For Each item As RadMenuItem In items
                Dim found As RadMenuItem = If(item.Text = text, item, FindItemByText(item.Items, text))
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ' The event argument is the item's path of indexes, such as "0:0" for the root item's first item.
        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Page.ClientScript.ValidateEvent(UniqueID, eventArgument)
            Dim item As RadMenuItem = Nothing, level As RadMenuItemCollection = Items
            For Each index As String In eventArgument.Split(":"c)
                item = level(CInt(index))
                level = item.Items
            Next
            If item.Enabled AndAlso item.PostBack Then RaiseEvent ItemClick(Me, New RadMenuEventArgs(item))
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            RenderItems(writer, Items, "")
        End Sub

        Private Sub RenderItems(writer As HtmlTextWriter, level As RadMenuItemCollection, path As String)
            writer.RenderBeginTag(HtmlTextWriterTag.Ul)
            For index As Integer = 0 To level.Count - 1
                Dim item As RadMenuItem = level(index)
                writer.RenderBeginTag(HtmlTextWriterTag.Li)
                item.Attributes.AddAttributes(writer)
                If item.ToolTip <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Title, item.ToolTip)
                Dim tag As HtmlTextWriterTag = HtmlTextWriterTag.Span
                If item.Enabled AndAlso item.PostBack Then
                    tag = HtmlTextWriterTag.A
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, path & index, True))
                    If OnClientItemClicking <> "" Then
                        ' The handler gets arguments offering only get_item().get_text() and
                        ' set_cancel, and a sender offering only findItemByValue with a close that
                        ' does nothing, unlike Telerik's full client-side objects.
                        writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "var a={c:false,get_item:function(){return{get_text:function(){return '" &
                            HttpUtility.JavaScriptStringEncode(item.Text) & "'}}},set_cancel:function(v){this.c=v}};" & OnClientItemClicking &
                            "({findItemByValue:function(){return{close:function(){}}}},a);return !a.c;")
                    End If
                ElseIf Not item.Enabled Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Class, "rmDisabled")
                    writer.AddStyleAttribute(HtmlTextWriterStyle.Color, "GrayText")
                End If
                writer.RenderBeginTag(tag)
                If item.ImageUrl <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveClientUrl(item.ImageUrl))
                    writer.AddAttribute(HtmlTextWriterAttribute.Alt, "")
                    writer.RenderBeginTag(HtmlTextWriterTag.Img)
                    writer.RenderEndTag()
                End If
                writer.WriteEncodedText(item.Text)
                writer.RenderEndTag()
                If item.Items.Count > 0 Then RenderItems(writer, item.Items, path & index & ":")
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub
    End Class

End Namespace
