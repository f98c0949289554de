' Lists password generator policies in a RadGrid for security administrators and routes row
' actions to edit, add and delete. Page_Load checks the session, applies stored grid settings and
' redirects users without the "PS Password Generator Policies" role. On a passive node it disables
' the add button and layout combo, and ItemDataBound disables each row's Delete item. The grid
' gets its rows through NeedDataSource whenever Rebind is called, so delete, layout changes and
' the ID toggle all end in Rebind. The session flag "PG-ShowWebAPIIDs" is shared between the
' toggle button, which flips it, and PreRender, which sets the ID column's visibility from it.
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports Telerik.Web.UI
Imports Passwordstate

Partial Class admin_passwordgenerator_default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Page.IsPostBack = False Then
            ' Runs only on the first request; postbacks skip the session check, styling, saved
            ' grid settings and role check.
            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = System.Environment.NewLine & Common.ReturnCSSStyling()
            GridSetting.LoadGridSettings("PasswordGenerators", Session("ScreenResolution"), RadGrid1)

            If SecurityAdmin.QueryIfSecurityAdminRole("PS Password Generator Policies") = False Then
                ' Passing True ends the response, so nothing after this runs for a user without
                ' the role.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            If Session("PassiveNode") = True Then
                ' This section if we're in a passive node for the System Health service in HA
                Me.GridActionsComboBox.Enabled = False

                Me.AddButton.Enabled = False
                Me.AddButton.OnClientClick = Nothing
                Me.AddButton.CssClass = "stLink_Disabled"
            End If
        End If
    End Sub

    Protected Sub RadGrid1_ItemCommand(ByVal source As Object, ByVal e As Telerik.Web.UI.GridCommandEventArgs) Handles RadGrid1.ItemCommand
        If e.CommandName = "EditGenerator" Then
            ' The row's CommandArgument is appended as the generator ID for the edit page.
            Response.Redirect("edit.aspx?passwordgeneratorid=" & e.CommandArgument)
        End If
    End Sub

    Protected Sub GridActionsComboBox_SelectedIndexChanged(sender As Object, e As Telerik.Web.UI.RadComboBoxSelectedIndexChangedEventArgs) Handles GridActionsComboBox.SelectedIndexChanged
        Dim PageSize As String = Me.GridActionsComboBox.SelectedValue

        ' "0" turns paging off and any other value except "Save" becomes the page size; for
        ' example "50" sets PageSize to 50 through the assignment below.
        If PageSize = "0" Then
            Me.RadGrid1.AllowPaging = False
        ElseIf PageSize = "Save" Then
            ' "Save" changes nothing on the grid. It stores the page size already in use ("0" when
            ' paging is off), so the value saved is the grid's current size and not the word "Save".
            PageSize = IIf(Me.RadGrid1.AllowPaging, Me.RadGrid1.PageSize, "0")
        Else
            Me.RadGrid1.AllowPaging = True
            Me.RadGrid1.PageSize = PageSize
        End If

        GridSetting.SaveGridSettings("PasswordGenerators", Session("ScreenResolution"), RadGrid1, PageSize)

        ' Going back to the first page keeps the index in range after the page size shrinks or
        ' paging is switched off.
        Me.RadGrid1.CurrentPageIndex = 0
        Me.RadGrid1.Rebind()

        ' Setting the combo back to its prompt item means choosing the same action again still
        ' raises SelectedIndexChanged.
        Me.GridActionsComboBox.SelectedValue = "Grid Layout Actions..."

        Dim script As String = "displayPopupMessage('Grid Settings Successfully Saved.');"
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "runJavaScript", script, True)
    End Sub

    Protected Sub RadMenu1_ItemClick(ByVal sender As Object, ByVal e As Telerik.Web.UI.RadMenuEventArgs)
        ' ItemDataBound stores the bare generator ID as the value, so element 0 of the split is
        ' that ID.
        Dim mySplitArray As String() = e.Item.Value.Split("¿"c)
        Dim itemClick As String = e.Item.Text

        Select Case itemClick
            ' Only the Delete item is handled; any other menu text does nothing.
            Case "Delete"
                PasswordGenerator.DeletePasswordGenerator(mySplitArray(0))
                Me.RadGrid1.Rebind()

        End Select
    End Sub

    Protected Sub RadGrid1_ItemDataBound(ByVal sender As Object, ByVal e As Telerik.Web.UI.GridItemEventArgs) Handles RadGrid1.ItemDataBound
        If TypeOf e.Item Is GridDataItem Then

            Dim RadMenu1 As RadMenu = DirectCast(e.Item.FindControl("RadMenu1"), RadMenu)
            Dim dataItem As GridDataItem = DirectCast(e.Item, GridDataItem)
            ' DataKeyValues is indexed by the item's position, so PasswordGeneratorID must be one
            ' of the grid's data key names.
            Dim dataItemHash As Hashtable = DirectCast(dataItem.OwnerTableView.DataKeyValues(e.Item.ItemIndex), Hashtable)

            Dim ID As String = dataItemHash("PasswordGeneratorID").ToString
            ' To use this value to bind to other pages, either use it in the PopupScreen Params, or disable Padding and assign down below to a specific hidden label in the user control if using display template. 

            RadMenu1.FindItemByText("Delete").Value = ID

            ' The generator with ID 1 is the default one; its Delete item stays disabled and shows
            ' a tooltip instead.
            If ID = "1" Then
                RadMenu1.FindItemByText("Delete").Enabled = False
                RadMenu1.FindItemByText("Delete").ToolTip = "You cannot delete the Default Password Generator"
            End If

            If Session("PassiveNode") = True Then
                ' This section if we're in a passive node for the System Health service in HA
                RadMenu1.FindItemByText("Delete").Enabled = False
            End If

        End If
    End Sub

    Protected Sub RadGrid1_NeedDataSource(ByVal source As Object, ByVal e As Telerik.Web.UI.GridNeedDataSourceEventArgs) Handles RadGrid1.NeedDataSource
        ' Raised whenever the grid needs data, including after each Rebind, so deletes and toggles
        ' show fresh rows.
        RadGrid1.DataSource = PasswordGenerator.QueryPasswordGenerators("")
    End Sub

    Protected Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        Response.Redirect("add.aspx")
    End Sub

    Protected Sub RadGrid1_PreRender(sender As Object, e As EventArgs) Handles RadGrid1.PreRender
        Dim dataItem As GridNestedViewItem
        Dim lbl1 As Label
        Dim cell As TableCell

        ' Clears the expand control of any row whose nested view Label1 is empty, so rows with
        ' nothing to show cannot be expanded.
        Dim ParentItemCollection As Telerik.Web.UI.GridItem() = Me.RadGrid1.MasterTableView.GetItems(GridItemType.NestedView)
        For Each item As GridItem In ParentItemCollection
            dataItem = item
            lbl1 = dataItem.FindControl("Label1")
            If lbl1.Text = "" Then
                cell = dataItem.ParentItem().Item("ExpandColumn")
                cell.Controls.Clear()
            End If
        Next item

        If Session("PG-ShowWebAPIIDs") = True Then
            RadGrid1.MasterTableView.GetColumn("PasswordGeneratorID").Visible = True
        Else
            RadGrid1.MasterTableView.GetColumn("PasswordGeneratorID").Visible = False
        End If
    End Sub

    Protected Sub ToggleAPIIDsButton_Click(sender As Object, e As EventArgs) Handles ToggleAPIIDsButton.Click
        ' Flips the flag and rebinds; PreRender then applies the new ID column visibility.
        If Session("PG-ShowWebAPIIDs") = True Then
            Session("PG-ShowWebAPIIDs") = False
            Me.RadGrid1.Rebind()
        Else
            Session("PG-ShowWebAPIIDs") = True
            Me.RadGrid1.Rebind()
        End If
    End Sub

End Class
