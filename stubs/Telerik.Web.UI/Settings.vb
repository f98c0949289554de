' Stand-in for Telerik.Web.UI: the script and AJAX controls and the settings objects that the page sets.
' The AJAX controls hold their settings and render their content; every update is a plain postback.
Namespace Telerik.Web

    Public Class SkinRegistrar
        Public Shared Function GetWebResourceUrl(page As Page, type As Type, name As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, name)
        End Function
    End Class

End Namespace

Namespace Telerik.Web.UI

    Public Class RadScriptManager
        Inherits ScriptManager
    End Class

    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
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

    Public Class RadAjaxManager
        Inherits WebControl
        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection

        ''' <summary>
        ''' Render writes nothing, so no client script is emitted and AjaxSettings have no effect,
        ''' unlike Telerik's manager, which emits script for partial updates.
        ''' </summary>
        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    ''' <summary>
    ''' Only the values the page uses exist here; Telerik's AnimationType, GridPagerMode and
    ''' GridChildLoadMode each have more.
    ''' </summary>
    Public Enum AnimationType
        OutQuint
    End Enum

    Public Class AnimationSettings
        Public Property Type As AnimationType
        Public Property Duration As Integer
    End Class

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean = True
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridClientSettings
        Public Enum GridColumnsReorderMethod
            Reorder
        End Enum

        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting
        Public ReadOnly Property Resizing As New GridResizing
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New AnimationSettings
    End Class

    Public Enum GridPagerMode
        Advanced
    End Enum

    Public Class GridPagerStyle
        Public Property Mode As GridPagerMode
    End Class

    Public Enum GridChildLoadMode
        ServerBind
    End Enum

    Public Class GridRelationFields
        Public Property DetailKeyField As String
        Public Property MasterKeyField As String
    End Class

    Public Class GridTableViewRelation
        Inherits List(Of GridRelationFields)
    End Class

    Public Class GridNestedViewSettings
        Public Property DataSourceID As String
        Public ReadOnly Property ParentTableRelation As New GridTableViewRelation
    End Class

End Namespace
