' Stand-in for Telerik.Web.UI: RadComboBox renders a select of its items; with AutoPostBack a change posts
' back, after the OnClientSelectedIndexChanging function has had the chance to cancel it.
Namespace Telerik.Web.UI

    Public Class RadComboBoxItem
        Inherits WebControl

        Private itemValue As String

        Public Property Text As String = ""
        Public Property ImageUrl As String

        ' An item with no value answers its text, as a ListItem does.
        Public Property Value As String
            Get
                Return If(itemValue, Text)
            End Get
            Set(value As String)
                itemValue = value
            End Set
        End Property
    End Class

    Public Class RadComboBoxItemCollection
        Inherits List(Of RadComboBoxItem)
    End Class

    ''' <summary>
    ''' These arguments carry nothing in this stub; Telerik's give the new and old Text and Value.
    ''' </summary>
    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class RadComboBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Event SelectedIndexChanged As EventHandler(Of RadComboBoxSelectedIndexChangedEventArgs)

        Public ReadOnly Property Items As New RadComboBoxItemCollection
        Public Property AutoPostBack As Boolean
        Public Property Skin As String
        Public Property OnClientSelectedIndexChanging As String = ""

        ''' <summary>
        ''' Private in this stub, so pages can select only through SelectedValue; Telerik's
        ''' SelectedIndex is public.
        ''' </summary>
        Private Property SelectedIndex As Integer
            Get
                Return If(ViewState("SelectedIndex"), 0)
            End Get
            Set(value As Integer)
                ViewState("SelectedIndex") = value
            End Set
        End Property

        Public Property SelectedValue As String
            Get
                Return If(Items.Count = 0, "", Items(SelectedIndex).Value)
            End Get
            Set(value As String)
                SelectedIndex = Math.Max(0, Items.FindIndex(Function(item) item.Value = value))
            End Set
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Select
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If AutoPostBack Then
                Dim script As String = Page.ClientScript.GetPostBackEventReference(Me, "") & ";"
                If OnClientSelectedIndexChanging <> "" Then
                    ' The client handler gets the select element and a small object with only
                    ' get_item().get_text() and set_cancel, where Telerik passes the RadComboBox
                    ' client object and full event arguments.
                    script = "var o=this.options[this.selectedIndex],a={c:false,get_item:function(){return{get_text:function(){return o.text}}},set_cancel:function(v){this.c=v}};" &
                        OnClientSelectedIndexChanging & "(this,a);if(!a.c)" & script
                End If
                writer.AddAttribute(HtmlTextWriterAttribute.Onchange, script)
            End If
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For index As Integer = 0 To Items.Count - 1
                Page.ClientScript.RegisterForEventValidation(UniqueID, Items(index).Value)
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Items(index).Value)
                If index = SelectedIndex Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                If Items(index).Font.Italic Then writer.AddStyleAttribute(HtmlTextWriterStyle.FontStyle, "italic")
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(Items(index).Text)
                writer.RenderEndTag()
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim value As String = postCollection(postDataKey)
            Page.ClientScript.ValidateEvent(UniqueID, value)
            Dim index As Integer = Items.FindIndex(Function(item) item.Value = value)
            If index < 0 OrElse index = SelectedIndex Then Return False
            SelectedIndex = index
            Return True
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs)
        End Sub
    End Class

End Namespace
