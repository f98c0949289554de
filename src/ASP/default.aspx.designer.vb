Option Explicit On

Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web
Imports System.Web.Compilation
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope>
Public Class admin_passwordgenerator_default_aspx
    Inherits Global.admin_passwordgenerator_default
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    Public Sub New()
        AppRelativeVirtualPath = "~/admin/passwordgenerator/default.aspx"
        If Not __initialized Then
            __stringResource = ReadStringResource()
            __fileDependencies = GetWrappedFileDependencies(New String() {"~/admin/passwordgenerator/default.aspx", "~/admin/passwordgenerator/default.aspx.vb"})
            __initialized = True
        End If
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function __BuildControl__control2() As LiteralControl
        Return New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
    End Function

    Private Function __BuildControl__control3() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "~/App_Themes/stylesheet-8000.css"
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    Private Function __BuildControl__control4() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "~/App_Themes/Menu.Metro.css"
        CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    Private Function __BuildControl__control5() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/jquery-1.12.4.min.js""></script>" & vbCrLf &
            "<script type=""text/javascript"" src=""/App_JScript/cs_library-8537.min.js""></script>" & vbCrLf)
    End Function

    Private Function __BuildControl__control6() As HtmlTitle
        Return New HtmlTitle()
    End Function

    Private Function __BuildControllitHead() As Literal
        Dim headLiteral As New Literal()
        litHead = headLiteral
        headLiteral.ID = "litHead"
        Return headLiteral
    End Function

    Private Function __BuildControl__control7() As RadCodeBlock
        Dim codeBlock As New RadCodeBlock()
        codeBlock.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control7))
        Return codeBlock
    End Function

    Private Sub __Render__control7(__w As HtmlTextWriter, parameterContainer As Control)
        WriteUTF8ResourceString(__w, 0, 349, True)
        __w.Write(Telerik.Web.SkinRegistrar.GetWebResourceUrl(Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
        WriteUTF8ResourceString(__w, 349, 440, True)
    End Sub

    Private Function __BuildControl__control8() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "<script type=""text/javascript"" language=""javascript"">" & vbCrLf &
            "    function onGridMenuClicked(sender, eventArgs) {" & vbCrLf &
            "        var item = eventArgs.get_item();" & vbCrLf &
            vbCrLf &
            "        // ¿ is used so we can extract multiple values" & vbCrLf &
            "        // Arg(0) = EmailTemplateID" & vbCrLf &
            vbCrLf &
            "        if (item.get_text() == 'Delete') {" & vbCrLf &
            "            var alertMessage = ""Are you sure you want to delete the selected Password Generator - any affected Password Lists will be set to use the user's Password Generator options?"";" & vbCrLf &
            "            var proceed = confirm(alertMessage);" & vbCrLf &
            "            if (!proceed) {" & vbCrLf &
            "                eventArgs.set_cancel(true);" & vbCrLf &
            "                sender.findItemByValue(""RootMenu"").close();" & vbCrLf &
            "            }" & vbCrLf &
            "            else" & vbCrLf &
            "                displayPopupMessage('Password Generator Successfully Deleted.');" & vbCrLf &
            "        }" & vbCrLf &
            "    }" & vbCrLf &
            "</script>" & vbCrLf)
    End Function

    Private Function __BuildControlRadCodeBlock1() As RadCodeBlock
        Dim codeBlock As New RadCodeBlock()
        RadCodeBlock1 = codeBlock
        codeBlock.ID = "RadCodeBlock1"
        Dim parser As IParserAccessor = codeBlock
        parser.AddParsedSubObject(__BuildControl__control8())
        Return codeBlock
    End Function

    Private Function __BuildControlHead1() As HtmlHead
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(__BuildControl__control3())
        parser.AddParsedSubObject(__BuildControl__control4())
        parser.AddParsedSubObject(__BuildControl__control5())
        parser.AddParsedSubObject(__BuildControl__control6())
        parser.AddParsedSubObject(__BuildControllitHead())
        parser.AddParsedSubObject(__BuildControl__control7())
        parser.AddParsedSubObject(__BuildControlRadCodeBlock1())
        Return head
    End Function

    Private Function __BuildControl__control9() As LiteralControl
        Return New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control10() As LiteralControl
        Return New LiteralControl(vbCrLf & "     ")
    End Function

    Private Function __BuildControlRadScriptManager1() As RadScriptManager
        Dim scriptManager As New RadScriptManager()
        RadScriptManager1 = scriptManager
        scriptManager.ID = "RadScriptManager1"
        scriptManager.AsyncPostBackTimeout = 3600
        Return scriptManager
    End Function

    Private Function __BuildControl__control11() As LiteralControl
        Return New LiteralControl(vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control15() As AjaxUpdatedControl
        Dim updatedControl As New AjaxUpdatedControl()
        updatedControl.ControlID = "RadGrid1"
        Return updatedControl
    End Function

    Private Sub __BuildControl__control14(__ctrl As AjaxUpdatedControlsCollection)
        __ctrl.Add(__BuildControl__control15())
    End Sub

    Private Function __BuildControl__control13() As AjaxSetting
        Dim setting As New AjaxSetting()
        setting.AjaxControlID = "RadGrid1"
        __BuildControl__control14(setting.UpdatedControls)
        Return setting
    End Function

    Private Sub __BuildControl__control12(__ctrl As AjaxSettingsCollection)
        __ctrl.Add(__BuildControl__control13())
    End Sub

    Private Function __BuildControlRadAjaxManager1() As RadAjaxManager
        Dim ajaxManager As New RadAjaxManager()
        RadAjaxManager1 = ajaxManager
        ajaxManager.ApplyStyleSheetSkin(Me)
        ajaxManager.ID = "RadAjaxManager1"
        CType(ajaxManager, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
        __BuildControl__control12(ajaxManager.AjaxSettings)
        Return ajaxManager
    End Function

    Private Function __BuildControl__control16() As LiteralControl
        Return New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        ")
    End Function

    Private Function __BuildControl__control17() As LiteralControl
        Return New LiteralControl(vbCrLf &
            "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf &
            "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf &
            "    <div class=""title"">")
    End Function

    Private Function __BuildControlImage2() As Image
        Dim titleImage As New Image()
        Image2 = titleImage
        titleImage.ApplyStyleSheetSkin(Me)
        titleImage.ID = "Image2"
        titleImage.ImageUrl = "~/images/black-password-generators-16.png"
        titleImage.ImageAlign = ImageAlign.Baseline
        Return titleImage
    End Function

    Private Function __BuildControl__control18() As LiteralControl
        Return New LiteralControl("&nbsp;Password Generator Policies</div> " & vbCrLf &
            "    <div class=""line"" style=""width: 250px;""></div> " & vbCrLf &
            "    Listed below are all the Password Generator Policies which can be assigned to specific Password Lists. Please note you cannot delete 'Default Password Generator'." & vbCrLf &
            "    <br /><br /><br />" & vbCrLf &
            "     ")
    End Function

    Private Function __BuildControl__control21() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "        <!-- Don't need to see the following label - it's just there so we can test in the RadGrid1_PreRender method if we need to hide the expansion arrow image if there are no records -->" & vbCrLf &
            "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Function __BuildControl__control22() As Label
        Dim idLabel As New Label()
        idLabel.TemplateControl = Me
        idLabel.ApplyStyleSheetSkin(Me)
        idLabel.ID = "Label1"
        idLabel.Visible = False
        AddHandler idLabel.DataBinding, AddressOf __DataBinding__control22
        Return idLabel
    End Function

    Public Sub __DataBinding__control22(sender As Object, e As EventArgs)
        Dim target As Label = CType(sender, Label)
        If Page.GetDataItem() IsNot Nothing Then
            target.Text = Convert.ToString(Eval("PasswordGeneratorID"), CultureInfo.CurrentCulture)
        End If
    End Sub

    Private Function __BuildControl__control23() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        " & vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Function __BuildControl__control26() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf &
            "             " & vbCrLf &
            "                 <div style=""padding-left: 83px; padding-bottom: 5px;"">" & vbCrLf &
            "                     ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Function __BuildControl__control27() As Image
        Dim listImage As New Image()
        listImage.TemplateControl = Me
        listImage.ApplyStyleSheetSkin(Me)
        listImage.ID = "PasswordListImage"
        listImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(listImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle; width: 12px; height: 12px;")
        AddHandler listImage.DataBinding, AddressOf __DataBinding__control27
        Return listImage
    End Function

    Public Sub __DataBinding__control27(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "ImageFileName").ToString() <> "", "~/images/lookupimages/" & DataBinder.Eval(container.DataItem, "ImageFileName").ToString(), "~/images/bullet_key.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control28() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                     ")
        literal.SetStaticString(1, " " & vbCrLf & "                     (Tree Path = ")
        literal.SetStaticString(2, ") " & vbCrLf & "                     <br />" & vbCrLf & "                </div>" & vbCrLf & vbCrLf & "          ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control28
        Return literal
    End Function

    Public Sub __DataBind__control28(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(DataBinder.Eval(container.DataItem, "PasswordList")), CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Convert.ToString(HttpUtility.HtmlEncode(DataBinder.Eval(container.DataItem, "TreePath")), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control25(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control26())
        parser.AddParsedSubObject(__BuildControl__control27())
        parser.AddParsedSubObject(__BuildControl__control28())
    End Sub

    Private Function __BuildControl__control24() As Repeater
        Dim listRepeater As New Repeater()
        listRepeater.TemplateControl = Me
        listRepeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control25))
        listRepeater.ID = "Repeater1"
        listRepeater.DataSourceID = "SqlDataSource2"
        Return listRepeater
    End Function

    Private Function __BuildControl__control29() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "    ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control20(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control21())
        parser.AddParsedSubObject(__BuildControl__control22())
        parser.AddParsedSubObject(__BuildControl__control23())
        parser.AddParsedSubObject(__BuildControl__control24())
        parser.AddParsedSubObject(__BuildControl__control29())
    End Sub

    Public Function __ExtractValues__control20(__container As Control) As IOrderedDictionary
        Dim idLabel As Label = CType(__container.FindControl("Label1"), Label)
        Dim values As New OrderedDictionary()
        If idLabel IsNot Nothing Then
            values("PasswordGeneratorID") = idLabel.Text
        End If
        Return values
    End Function

    Private Function __BuildControl__control33() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Function __BuildControl__control38() As RadMenuItem
        Dim deleteItem As New RadMenuItem()
        deleteItem.ApplyStyleSheetSkin(Me)
        deleteItem.FocusedCssClass = "BaseColor"
        deleteItem.Text = "Delete"
        deleteItem.ImageUrl = "~/images/black-delete-16.png"
        CType(deleteItem, IAttributeAccessor).SetAttribute("style", "cursor: pointer;")
        Return deleteItem
    End Function

    Private Sub __BuildControl__control37(__ctrl As RadMenuItemCollection)
        __ctrl.Add(__BuildControl__control38())
    End Sub

    Private Function __BuildControl__control36() As RadMenuItem
        Dim rootItem As New RadMenuItem()
        rootItem.ApplyStyleSheetSkin(Me)
        rootItem.GroupSettings.OffsetY = 2
        rootItem.GroupSettings.OffsetX = 1
        rootItem.PostBack = False
        CType(rootItem, IAttributeAccessor).SetAttribute("style", "height:18px; margin-top: -2px; cursor: pointer;")
        rootItem.ImageUrl = "~/images/action3.png"
        rootItem.HoveredImageUrl = "~/images/action3_hover.png"
        rootItem.ExpandedImageUrl = "~/images/action3_expanded.png"
        rootItem.Value = "RootMenu"
        __BuildControl__control37(rootItem.Items)
        Return rootItem
    End Function

    Private Sub __BuildControl__control35(__ctrl As RadMenuItemCollection)
        __ctrl.Add(__BuildControl__control36())
    End Sub

    Private Function __BuildControl__control34() As RadMenu
        Dim actionsMenu As New RadMenu()
        actionsMenu.TemplateControl = Me
        actionsMenu.ApplyStyleSheetSkin(Me)
        actionsMenu.ID = "RadMenu1"
        actionsMenu.Skin = "Metro"
        CType(actionsMenu, IAttributeAccessor).SetAttribute("style", "padding-left: 15px; z-index: 10;")
        actionsMenu.OnClientItemClicking = "onGridMenuClicked"
        actionsMenu.BorderColor = System.Drawing.Color.Transparent
        actionsMenu.BackColor = System.Drawing.Color.Transparent
        actionsMenu.ForeColor = System.Drawing.Color.Transparent
        actionsMenu.ClickToOpen = True
        actionsMenu.ExpandAnimation.Duration = 1
        actionsMenu.CollapseAnimation.Duration = 1
        CType(actionsMenu, IAttributeAccessor).SetAttribute("Value", "RootMenu")
        __BuildControl__control35(actionsMenu.Items)
        AddHandler actionsMenu.ItemClick, AddressOf RadMenu1_ItemClick
        Return actionsMenu
    End Function

    Private Function __BuildControl__control39() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "                    ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control32(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control33())
        parser.AddParsedSubObject(__BuildControl__control34())
        parser.AddParsedSubObject(__BuildControl__control39())
    End Sub

    Private Function __BuildControl__control31() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control32), Nothing)
        column.UniqueName = "ActionsColumn"
        column.HeaderText = "Actions"
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        column.HeaderStyle.Width = New Unit(60, UnitType.Pixel)
        column.ItemStyle.Width = New Unit(60, UnitType.Pixel)
        Return column
    End Function

    Private Function __BuildControl__control42() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control42
        Return literal
    End Function

    Public Sub __DataBind__control42(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(Eval("PasswordGeneratorID"), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control41(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control42())
    End Sub

    Private Sub __BuildControl__control43(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control40() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control41), Nothing)
        column.DataField = "PasswordGeneratorID"
        column.UniqueName = "PasswordGeneratorID"
        column.SortExpression = "PasswordGeneratorID"
        column.HeaderText = "PasswordGeneratorID"
        column.DataType = GetType(Short)
        column.HeaderStyle.Width = New Unit(100, UnitType.Pixel)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        column.HeaderStyle.ForeColor = System.Drawing.Color.FromArgb(255, 51, 51)
        column.ItemStyle.ForeColor = System.Drawing.Color.FromArgb(255, 51, 51)
        column.Visible = False
        __BuildControl__control43(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control46() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "            ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Function __BuildControl__control48() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        AddHandler literal.DataBinding, AddressOf __DataBind__control48
        Return literal
    End Function

    Public Sub __DataBind__control48(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Eval("GeneratorName")), CultureInfo.CurrentCulture))
    End Sub

    Private Function __BuildControl__control47() As LinkButton
        Dim editButton As New LinkButton()
        editButton.TemplateControl = Me
        editButton.ApplyStyleSheetSkin(Me)
        editButton.ID = "LinkButton1"
        editButton.CssClass = "GridHyperlink"
        editButton.CommandName = "EditGenerator"
        Dim parser As IParserAccessor = editButton
        parser.AddParsedSubObject(__BuildControl__control48())
        AddHandler editButton.DataBinding, AddressOf __DataBinding__control47
        Return editButton
    End Function

    Public Sub __DataBinding__control47(sender As Object, e As EventArgs)
        Dim target As LinkButton = CType(sender, LinkButton)
        target.CommandArgument = Convert.ToString(Eval("PasswordGeneratorID"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control49() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "            ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control45(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control46())
        parser.AddParsedSubObject(__BuildControl__control47())
        parser.AddParsedSubObject(__BuildControl__control49())
    End Sub

    Private Function __BuildControl__control44() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control45), Nothing)
        column.UniqueName = "GeneratorName"
        column.DataField = "GeneratorName"
        column.SortExpression = "GeneratorName"
        column.HeaderText = "Password Generator Policy Name"
        column.FilterControlWidth = New Unit(200, UnitType.Pixel)
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        Return column
    End Function

    Private Function __BuildControl__control52() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control52
        Return literal
    End Function

    Public Sub __DataBind__control52(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Eval("GeneratorDescription")), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control51(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control52())
    End Sub

    Private Sub __BuildControl__control53(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control50() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control51), Nothing)
        column.DataField = "GeneratorDescription"
        column.UniqueName = "GeneratorDescription"
        column.SortExpression = "GeneratorDescription"
        column.HeaderText = "Description"
        column.FilterControlWidth = New Unit(200, UnitType.Pixel)
        column.DataType = GetType(String)
        __BuildControl__control53(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control56() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image1"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control56
        Return flagImage
    End Function

    Public Sub __DataBinding__control56(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_IncludeAlphaSpecial") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control57() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control55(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control56())
        parser.AddParsedSubObject(__BuildControl__control57())
    End Sub

    Private Sub __BuildControl__control58(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control54() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control55), Nothing)
        column.DataField = "PG_IncludeAlphaSpecial"
        column.UniqueName = "PG_IncludeAlphaSpecial"
        column.HeaderText = "Include Alpha"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control58(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control61() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control61
        Return literal
    End Function

    Public Sub __DataBind__control61(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Eval("PG_MinLength")), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control60(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control61())
    End Sub

    Private Sub __BuildControl__control62(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control59() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control60), Nothing)
        column.DataField = "PG_MinLength"
        column.UniqueName = "PG_MinLength"
        column.HeaderText = "Min Length"
        column.DataType = GetType(Short)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control62(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control65() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control65
        Return literal
    End Function

    Public Sub __DataBind__control65(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Eval("PG_MaxLength")), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control64(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control65())
    End Sub

    Private Sub __BuildControl__control66(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control63() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control64), Nothing)
        column.DataField = "PG_MaxLength"
        column.UniqueName = "PG_MaxLength"
        column.HeaderText = "Max Length"
        column.DataType = GetType(Short)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control66(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control69() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image3"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control69
        Return flagImage
    End Function

    Public Sub __DataBinding__control69(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_LowerCaseChars") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control70() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control68(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control69())
        parser.AddParsedSubObject(__BuildControl__control70())
    End Sub

    Private Sub __BuildControl__control71(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control67() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control68), Nothing)
        column.DataField = "PG_LowerCaseChars"
        column.UniqueName = "PG_LowerCaseChars"
        column.HeaderText = "Lowercase"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control71(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control74() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image4"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control74
        Return flagImage
    End Function

    Public Sub __DataBinding__control74(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_UpperCaseChars") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control75() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control73(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control74())
        parser.AddParsedSubObject(__BuildControl__control75())
    End Sub

    Private Sub __BuildControl__control76(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control72() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control73), Nothing)
        column.DataField = "PG_UpperCaseChars"
        column.UniqueName = "PG_UpperCaseChars"
        column.HeaderText = "Uppercase"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control76(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control79() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image5"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control79
        Return flagImage
    End Function

    Public Sub __DataBinding__control79(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_NumericChars") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control80() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control78(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control79())
        parser.AddParsedSubObject(__BuildControl__control80())
    End Sub

    Private Sub __BuildControl__control81(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control77() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control78), Nothing)
        column.DataField = "PG_NumericChars"
        column.UniqueName = "PG_NumericChars"
        column.HeaderText = "Numerics"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control81(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control84() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image6"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control84
        Return flagImage
    End Function

    Public Sub __DataBinding__control84(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_SpecialChars") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control85() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control83(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control84())
        parser.AddParsedSubObject(__BuildControl__control85())
    End Sub

    Private Sub __BuildControl__control86(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control82() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control83), Nothing)
        column.DataField = "PG_SpecialChars"
        column.UniqueName = "PG_SpecialChars"
        column.HeaderText = "Special Chars"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control86(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control89() As Image
        Dim flagImage As New Image()
        flagImage.TemplateControl = Me
        flagImage.ApplyStyleSheetSkin(Me)
        flagImage.ID = "Image2"
        flagImage.BorderWidth = New Unit(0, UnitType.Pixel)
        CType(flagImage, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
        AddHandler flagImage.DataBinding, AddressOf __DataBinding__control89
        Return flagImage
    End Function

    Public Sub __DataBinding__control89(sender As Object, e As EventArgs)
        Dim target As Image = CType(sender, Image)
        Dim container As GridItem = CType(target.BindingContainer, GridItem)
        target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(container.DataItem, "PG_IncludeWordPhrases") = "True", "/images/yes.png", "~/images/no.png"), CultureInfo.CurrentCulture)
    End Sub

    Private Function __BuildControl__control90() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "        ")
        literal.TemplateControl = Me
        Return literal
    End Function

    Private Sub __BuildControl__control88(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control89())
        parser.AddParsedSubObject(__BuildControl__control90())
    End Sub

    Private Sub __BuildControl__control91(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control87() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control88), Nothing)
        column.DataField = "PG_IncludeWordPhrases"
        column.UniqueName = "PG_IncludeWordPhrases"
        column.HeaderText = "Include Words"
        column.DataType = GetType(String)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control91(column.ItemStyle)
        Return column
    End Function

    Private Function __BuildControl__control94() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(1, 1)
        literal.TemplateControl = Me
        AddHandler literal.DataBinding, AddressOf __DataBind__control94
        Return literal
    End Function

    Public Sub __DataBind__control94(sender As Object, e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Eval("PG_NumberOfWords")), CultureInfo.CurrentCulture))
    End Sub

    Private Sub __BuildControl__control93(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control94())
    End Sub

    Private Sub __BuildControl__control95(__ctrl As TableItemStyle)
    End Sub

    Private Function __BuildControl__control92() As GridTemplateColumn
        Dim column As New GridTemplateColumn()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control93), Nothing)
        column.DataField = "PG_NumberOfWords"
        column.UniqueName = "PG_NumberOfWords"
        column.HeaderText = "No Words"
        column.DataType = GetType(Short)
        column.ShowSortIcon = False
        column.AllowFiltering = False
        column.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        column.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control95(column.ItemStyle)
        Return column
    End Function

    Private Sub __BuildControl__control30(__ctrl As GridColumnCollection)
        __ctrl.Add(__BuildControl__control31())
        __ctrl.Add(__BuildControl__control40())
        __ctrl.Add(__BuildControl__control44())
        __ctrl.Add(__BuildControl__control50())
        __ctrl.Add(__BuildControl__control54())
        __ctrl.Add(__BuildControl__control59())
        __ctrl.Add(__BuildControl__control63())
        __ctrl.Add(__BuildControl__control67())
        __ctrl.Add(__BuildControl__control72())
        __ctrl.Add(__BuildControl__control77())
        __ctrl.Add(__BuildControl__control82())
        __ctrl.Add(__BuildControl__control87())
        __ctrl.Add(__BuildControl__control92())
    End Sub

    Private Function __BuildControl__control98() As GridRelationFields
        Dim relationFields As New GridRelationFields()
        relationFields.DetailKeyField = "PasswordGeneratorID"
        relationFields.MasterKeyField = "PasswordGeneratorID"
        Return relationFields
    End Function

    Private Sub __BuildControl__control97(__ctrl As GridTableViewRelation)
        __ctrl.Add(__BuildControl__control98())
    End Sub

    Private Sub __BuildControl__control96(__ctrl As GridNestedViewSettings)
        __ctrl.DataSourceID = "SqlDataSource2"
        __BuildControl__control97(__ctrl.ParentTableRelation)
    End Sub

    Private Sub __BuildControl__control19(__ctrl As GridTableView)
        __ctrl.NestedViewTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control20), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control20))
        __ctrl.DataKeyNames = New String() {"PasswordGeneratorID"}
        __ctrl.ClientDataKeyNames = New String() {"PasswordGeneratorID"}
        __ctrl.PagerStyle.Mode = GridPagerMode.Advanced
        __ctrl.HierarchyLoadMode = GridChildLoadMode.ServerBind
        __BuildControl__control30(__ctrl.Columns)
        __BuildControl__control96(__ctrl.NestedViewSettings)
    End Sub

    Private Sub __BuildControl__control99(__ctrl As GridGroupingSettings)
        __ctrl.CaseSensitive = False
    End Sub

    Private Sub __BuildControl__control101(__ctrl As GridSelecting)
        __ctrl.AllowRowSelect = False
    End Sub

    Private Sub __BuildControl__control102(__ctrl As GridResizing)
        __ctrl.AllowResizeToFit = True
        __ctrl.AllowColumnResize = True
        __ctrl.AllowRowResize = False
        __ctrl.ResizeGridOnColumnResize = False
        __ctrl.ClipCellContentOnResize = False
        __ctrl.EnableRealTimeResize = False
    End Sub

    Private Sub __BuildControl__control100(__ctrl As GridClientSettings)
        __ctrl.AllowColumnsReorder = True
        __ctrl.ReorderColumnsOnClient = False
        __ctrl.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
        __ctrl.EnableRowHoverStyle = True
        __BuildControl__control101(__ctrl.Selecting)
        __BuildControl__control102(__ctrl.Resizing)
    End Sub

    Private Sub __BuildControl__control104(__ctrl As AnimationSettings)
        __ctrl.Type = AnimationType.OutQuint
        __ctrl.Duration = 200
    End Sub

    Private Sub __BuildControl__control103(__ctrl As GridFilterMenu)
        __ctrl.Skin = "Metro"
        __ctrl.EnableTheming = True
        __BuildControl__control104(__ctrl.CollapseAnimation)
    End Sub

    Private Function __BuildControlRadGrid1() As RadGrid
        Dim grid As New RadGrid()
        RadGrid1 = grid
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "RadGrid1"
        grid.AllowPaging = True
        grid.AllowSorting = True
        grid.Skin = "Metro"
        grid.AutoGenerateColumns = False
        grid.AllowFilteringByColumn = True
        CType(grid, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
        grid.PageSize = 10
        grid.ShowStatusBar = True
        grid.EnableLinqExpressions = False
        __BuildControl__control19(grid.MasterTableView)
        __BuildControl__control99(grid.GroupingSettings)
        __BuildControl__control100(grid.ClientSettings)
        __BuildControl__control103(grid.FilterMenu)
        Return grid
    End Function

    Private Function __BuildControl__control105() As LiteralControl
        Return New LiteralControl(vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control107() As Parameter
        Dim generatorParameter As New Parameter()
        generatorParameter.Name = "PasswordGeneratorID"
        Return generatorParameter
    End Function

    Private Sub __BuildControl__control106(__ctrl As ParameterCollection)
        __ctrl.Add(__BuildControl__control107())
    End Sub

    Private Function __BuildControlSqlDataSource2() As SqlDataSource
        Dim dataSource As New SqlDataSource()
        SqlDataSource2 = dataSource
        dataSource.ID = "SqlDataSource2"
        dataSource.ProviderName = "System.Data.SqlClient"
        dataSource.SelectCommand = "SELECT PasswordListID, PasswordList, Description, ImageFileName, PasswordGeneratorID, TreePath FROM [PasswordLists] WHERE (PasswordGeneratorID = @PasswordGeneratorID) AND (Folder = 0) ORDER BY PasswordList"
        __BuildControl__control106(dataSource.SelectParameters)
        dataSource.ConnectionString = Convert.ToString(ConnectionStringsExpressionBuilder.GetConnectionString("PasswordstateConnectionString"), CultureInfo.CurrentCulture)
        Return dataSource
    End Function

    Private Function __BuildControl__control108() As LiteralControl
        Return New LiteralControl(vbCrLf & "    <div style=""margin-top: 8px;"">" & vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control109() As LiteralControl
        Return New LiteralControl("Add")
    End Function

    Private Function __BuildControlAddButton() As LinkButton
        Dim button As New LinkButton()
        AddButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "AddButton"
        button.CssClass = "stLink"
        button.CausesValidation = False
        button.ToolTip = "Add a new Password Strength Policy"
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(__BuildControl__control109())
        Return button
    End Function

    Private Function __BuildControl__control110() As LiteralControl
        Return New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control111() As LiteralControl
        Return New LiteralControl("Toggle Visibility of Web API IDs")
    End Function

    Private Function __BuildControlToggleAPIIDsButton() As LinkButton
        Dim button As New LinkButton()
        ToggleAPIIDsButton = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "ToggleAPIIDsButton"
        button.CssClass = "stLink"
        button.CausesValidation = False
        Dim parser As IParserAccessor = button
        parser.AddParsedSubObject(__BuildControl__control111())
        Return button
    End Function

    Private Function __BuildControl__control112() As LiteralControl
        Return New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    ")
    End Function

    Private Function __BuildControl__control113() As LiteralControl
        Return New LiteralControl(vbCrLf & "        ")
    End Function

    Private Function __BuildControl__control115() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Grid Layout Actions..."
        item.Font.Italic = True
        Return item
    End Function

    Private Function __BuildControl__control116() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Save Grid Layout"
        item.Value = "Save"
        item.ImageUrl = "/images/black-save-16.png"
        Return item
    End Function

    Private Function __BuildControl__control117() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 10 Records"
        item.Value = "10"
        item.ImageUrl = "/images/black-bars-10-16.png"
        Return item
    End Function

    Private Function __BuildControl__control118() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 20 Records"
        item.Value = "20"
        item.ImageUrl = "/images/black-bars-20-16.png"
        Return item
    End Function

    Private Function __BuildControl__control119() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 30 Records"
        item.Value = "30"
        item.ImageUrl = "/images/black-bars-30-16.png"
        Return item
    End Function

    Private Function __BuildControl__control120() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 40 Records"
        item.Value = "40"
        item.ImageUrl = "/images/black-bars-40-16.png"
        Return item
    End Function

    Private Function __BuildControl__control121() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to 50 Records"
        item.Value = "50"
        item.ImageUrl = "/images/black-bars-50-16.png"
        Return item
    End Function

    Private Function __BuildControl__control122() As RadComboBoxItem
        Dim item As New RadComboBoxItem()
        item.ApplyStyleSheetSkin(Me)
        item.Text = "Reset to All Records"
        item.Value = "0"
        item.ImageUrl = "/images/black-bars-all-16.png"
        Return item
    End Function

    Private Sub __BuildControl__control114(__ctrl As RadComboBoxItemCollection)
        __ctrl.Add(__BuildControl__control115())
        __ctrl.Add(__BuildControl__control116())
        __ctrl.Add(__BuildControl__control117())
        __ctrl.Add(__BuildControl__control118())
        __ctrl.Add(__BuildControl__control119())
        __ctrl.Add(__BuildControl__control120())
        __ctrl.Add(__BuildControl__control121())
        __ctrl.Add(__BuildControl__control122())
    End Sub

    Private Function __BuildControlGridActionsComboBox() As RadComboBox
        Dim comboBox As New RadComboBox()
        GridActionsComboBox = comboBox
        comboBox.ApplyStyleSheetSkin(Me)
        comboBox.ID = "GridActionsComboBox"
        comboBox.Skin = "Metro"
        comboBox.Width = New Unit(160, UnitType.Pixel)
        comboBox.AutoPostBack = True
        comboBox.OnClientSelectedIndexChanging = "GridActionsIndexChanging"
        __BuildControl__control114(comboBox.Items)
        Return comboBox
    End Function

    Private Function __BuildControl__control123() As LiteralControl
        Return New LiteralControl(vbCrLf & "    ")
    End Function

    Private Function __BuildControlGridActions() As HtmlGenericControl
        Dim actionsDiv As New HtmlGenericControl("div")
        GridActions = actionsDiv
        actionsDiv.ID = "GridActions"
        CType(actionsDiv, IAttributeAccessor).SetAttribute("style", "display:inline;")
        Dim parser As IParserAccessor = actionsDiv
        parser.AddParsedSubObject(__BuildControl__control113())
        parser.AddParsedSubObject(__BuildControlGridActionsComboBox())
        parser.AddParsedSubObject(__BuildControl__control123())
        Return actionsDiv
    End Function

    Private Function __BuildControl__control124() As LiteralControl
        Return New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    </div>" & vbCrLf & "            </div>" & vbCrLf & "    ")
    End Function

    Private Function __BuildControlMainPanel() As RadAjaxPanel
        Dim panel As New RadAjaxPanel()
        MainPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "MainPanel"
        panel.Width = New Unit(100, UnitType.Percentage)
        panel.Height = New Unit(100, UnitType.Percentage)
        panel.CssClass = "mainPanel"
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(__BuildControl__control17())
        parser.AddParsedSubObject(__BuildControlImage2())
        parser.AddParsedSubObject(__BuildControl__control18())
        parser.AddParsedSubObject(__BuildControlRadGrid1())
        parser.AddParsedSubObject(__BuildControl__control105())
        parser.AddParsedSubObject(__BuildControlSqlDataSource2())
        parser.AddParsedSubObject(__BuildControl__control108())
        parser.AddParsedSubObject(__BuildControlAddButton())
        parser.AddParsedSubObject(__BuildControl__control110())
        parser.AddParsedSubObject(__BuildControlToggleAPIIDsButton())
        parser.AddParsedSubObject(__BuildControl__control112())
        parser.AddParsedSubObject(__BuildControlGridActions())
        parser.AddParsedSubObject(__BuildControl__control124())
        Return panel
    End Function

    Private Function __BuildControl__control125() As LiteralControl
        Return New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    ")
    End Function

    Private Function __BuildControlform1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(__BuildControl__control10())
        parser.AddParsedSubObject(__BuildControlRadScriptManager1())
        parser.AddParsedSubObject(__BuildControl__control11())
        parser.AddParsedSubObject(__BuildControlRadAjaxManager1())
        parser.AddParsedSubObject(__BuildControl__control16())
        parser.AddParsedSubObject(__BuildControlMainPanel())
        parser.AddParsedSubObject(__BuildControl__control125())
        Return form
    End Function

    Private Function __BuildControl__control126() As LiteralControl
        Return New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>")
    End Function

    Private Sub __BuildControlTree(__ctrl As admin_passwordgenerator_default_aspx)
        __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
        InitializeCulture()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(__BuildControl__control2())
        parser.AddParsedSubObject(__BuildControlHead1())
        parser.AddParsedSubObject(__BuildControl__control9())
        parser.AddParsedSubObject(__BuildControlform1())
        parser.AddParsedSubObject(__BuildControl__control126())
    End Sub

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    Public Overrides Function GetTypeHashCode() As Integer
        Return 616997389
    End Function

    Public Overrides Sub ProcessRequest(context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
