' Stand-in for Telerik.Web.UI: RadGrid, its table view, template columns and items. The grid renders a plain
' HTML table; sorting, filtering, paging and expanding a row post back to the grid, which binds again
' through NeedDataSource on every request so that the rows' controls exist before postback events.
Imports System.Text.RegularExpressions

Namespace Telerik.Web.UI

    Public Enum GridItemType
        Item
        NestedView
    End Enum

    Public Class GridTemplateColumn
        Public Property ItemTemplate As ITemplate
        Public Property UniqueName As String
        Public Property DataField As String
        Public Property SortExpression As String = ""
        Public Property HeaderText As String
        Public Property DataType As Type = GetType(String)
        Public Property FilterControlWidth As Unit
        Public Property ShowSortIcon As Boolean = True
        Public Property AllowFiltering As Boolean = True
        Public Property Visible As Boolean = True
        Public ReadOnly Property HeaderStyle As New TableItemStyle
        Public ReadOnly Property ItemStyle As New TableItemStyle
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridTemplateColumn)
    End Class

    Public Class GridTableView
        Public ReadOnly Property Columns As New GridColumnCollection
        Public Property DataKeyNames As String()
        Public Property ClientDataKeyNames As String()
        Public ReadOnly Property DataKeyValues As New List(Of Hashtable)
        Public Property NestedViewTemplate As ITemplate
        Public ReadOnly Property NestedViewSettings As New GridNestedViewSettings
        Public ReadOnly Property PagerStyle As New GridPagerStyle
        Public Property HierarchyLoadMode As GridChildLoadMode
        Friend ReadOnly Items As New List(Of GridItem)

        Public Function GetItems(itemType As GridItemType) As GridItem()
            Return Items.FindAll(Function(item) item.ItemType = itemType).ToArray()
        End Function

        Public Function GetColumn(uniqueName As String) As GridTemplateColumn
            ' An unknown name gives Nothing in this stub, where Telerik's GetColumn throws (its
            ' GetColumnSafe returns null).
            Return Columns.Find(Function(column) column.UniqueName = uniqueName)
        End Function
    End Class

    Public Class GridItem
        Inherits TableRow
        Implements INamingContainer, IDataItemContainer

        Friend ReadOnly ItemType As GridItemType

        Friend Sub New(owner As GridTableView, index As Integer, data As Object, type As GridItemType)
            OwnerTableView = owner
            ItemIndex = index
            DataItem = data
            ItemType = type
            EnableViewState = False
        End Sub

        Public ReadOnly Property OwnerTableView As GridTableView
        Public ReadOnly Property ItemIndex As Integer Implements IDataItemContainer.DataItemIndex, IDataItemContainer.DisplayIndex
        Public ReadOnly Property DataItem As Object Implements IDataItemContainer.DataItem

        Protected Overrides Function OnBubbleEvent(source As Object, args As EventArgs) As Boolean
            If TypeOf args Is CommandEventArgs Then
                RaiseBubbleEvent(Me, New GridCommandEventArgs(args))
                Return True
            End If
            Return False
        End Function
    End Class

    Public Class GridDataItem
        Inherits GridItem

        Friend Expanded As Boolean

        Friend Sub New(owner As GridTableView, index As Integer, data As Object)
            MyBase.New(owner, index, data, GridItemType.Item)
        End Sub

        ' The first cell is the "ExpandColumn"; the columns' cells follow in their order.
        Public ReadOnly Property Item(uniqueName As String) As TableCell
            Get
                ' An unknown unique name gives index -1 + 1 = 0, the expand cell, in this stub,
                ' where Telerik throws for a column it cannot find.
                Return Cells(OwnerTableView.Columns.FindIndex(Function(column) column.UniqueName = uniqueName) + 1)
            End Get
        End Property
    End Class

    Public Class GridNestedViewItem
        Inherits GridItem

        Friend Sub New(parent As GridDataItem, data As Object)
            MyBase.New(parent.OwnerTableView, parent.ItemIndex, data, GridItemType.NestedView)
            ParentItem = parent
        End Sub

        Public ReadOnly Property ParentItem As GridDataItem
    End Class

    Public Class GridNeedDataSourceEventArgs
        Inherits EventArgs
    End Class

    Public Class GridItemEventArgs
        Inherits EventArgs

        Friend Sub New(item As GridItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As GridItem
    End Class

    Public Class GridCommandEventArgs
        Inherits CommandEventArgs

        ''' <summary>
        ''' These arguments keep only the command name and argument in this stub; Telerik's also
        ''' give the Item and the CommandSource.
        ''' </summary>
        Friend Sub New(args As CommandEventArgs)
            MyBase.New(args)
        End Sub
    End Class

    Friend Class GridExpandButton
        Inherits Control

        Private ReadOnly grid As RadGrid, key As String, expanded As Boolean

        Friend Sub New(grid As RadGrid, key As String, expanded As Boolean)
            Me.grid = grid
            Me.key = key
            Me.expanded = expanded
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Href, grid.PostBackLink("Expand$" & key))
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "rgExpand")
            writer.RenderBeginTag(HtmlTextWriterTag.A)
            writer.Write(If(expanded, "&minus;", "+"))
            writer.RenderEndTag()
        End Sub
    End Class

    Public Class RadGrid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler

        Public Event NeedDataSource As EventHandler(Of GridNeedDataSourceEventArgs)
        Public Event ItemDataBound As EventHandler(Of GridItemEventArgs)
        Public Event ItemCommand As EventHandler(Of GridCommandEventArgs)

        Private bound As Boolean, rowCount As Integer
        Private detailSource As SqlDataSource, detailKey As Object

        Public ReadOnly Property MasterTableView As New GridTableView
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings
        Public ReadOnly Property ClientSettings As New GridClientSettings
        Public ReadOnly Property FilterMenu As New GridFilterMenu
        Public Property AllowSorting As Boolean
        Public Property AllowFilteringByColumn As Boolean
        ''' <summary>
        ''' Never read in this stub, like Skin, ClientSettings, FilterMenu, ShowStatusBar,
        ''' EnableLinqExpressions, ClientDataKeyNames, HierarchyLoadMode and
        ''' MasterTableView.PagerStyle: only declared template columns appear, where Telerik's
        ''' AutoGenerateColumns, True by default, adds a column per data field.
        ''' </summary>
        Public Property AutoGenerateColumns As Boolean
        Public Property ShowStatusBar As Boolean
        Public Property EnableLinqExpressions As Boolean
        Public Property Skin As String
        Public Property DataSource As Object

        Public Property AllowPaging As Boolean
            Get
                Return If(ViewState("AllowPaging"), False)
            End Get
            Set(value As Boolean)
                ViewState("AllowPaging") = value
            End Set
        End Property

        Public Property PageSize As Integer
            Get
                Return If(ViewState("PageSize"), 10)
            End Get
            Set(value As Integer)
                ViewState("PageSize") = value
            End Set
        End Property

        Public Property CurrentPageIndex As Integer
            Get
                Return If(ViewState("CurrentPageIndex"), 0)
            End Get
            Set(value As Integer)
                ViewState("CurrentPageIndex") = value
            End Set
        End Property

        Private ReadOnly Property Filters As Hashtable
            Get
                If ViewState("Filters") Is Nothing Then ViewState("Filters") = New Hashtable
                Return ViewState("Filters")
            End Get
        End Property

        Private ReadOnly Property ExpandedKeys As ArrayList
            Get
                If ViewState("Expanded") Is Nothing Then ViewState("Expanded") = New ArrayList
                Return ViewState("Expanded")
            End Get
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Table
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            ' Telerik raises NeedDataSource only when the grid needs data, such as the first load
            ' or paging, sorting and filtering, and otherwise restores rows from view state; this
            ' stub raises it on every load.
            If Not bound Then Rebind()
        End Sub

        Public Sub Rebind()
            bound = True
            Controls.Clear()
            MasterTableView.Items.Clear()
            MasterTableView.DataKeyValues.Clear()
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs)

            ' Only a DataTable works in this stub: any other DataSource fails this conversion,
            ' where Telerik also binds lists, DataSets and other IEnumerable sources.
            Dim table As DataTable = DataSource
            table.CaseSensitive = GroupingSettings.CaseSensitive
            Dim view As New DataView(table, FilterExpression(), "", DataViewRowState.CurrentRows)
            If ViewState("SortExpression") IsNot Nothing Then
                view.Sort = "[" & ViewState("SortExpression") & "]" & If(ViewState("SortDescending"), " DESC", " ASC")
            End If
            rowCount = view.Count
            Dim first As Integer = 0, count As Integer = view.Count
            If AllowPaging Then
                CurrentPageIndex = Math.Max(0, Math.Min(CurrentPageIndex, (view.Count - 1) \ PageSize))
                first = CurrentPageIndex * PageSize
                count = Math.Min(PageSize, view.Count - first)
            End If

            For index As Integer = 0 To count - 1
                Dim row As DataRowView = view(first + index)
                Dim keys As New Hashtable
                For Each name As String In MasterTableView.DataKeyNames
                    keys(name) = row(name)
                Next
                MasterTableView.DataKeyValues.Add(keys)

                Dim item As New GridDataItem(MasterTableView, index, row) With {.ID = "r" & index}
                item.Cells.Add(New TableCell)
                For Each column As GridTemplateColumn In MasterTableView.Columns
                    Dim cell As New TableCell
                    cell.ApplyStyle(column.ItemStyle)
                    If column.ItemTemplate IsNot Nothing Then column.ItemTemplate.InstantiateIn(cell)
                    item.Cells.Add(cell)
                Next
                AddItem(item)
                If MasterTableView.NestedViewTemplate IsNot Nothing Then AddNestedItem(item, row)
            Next
        End Sub

        Private Sub AddItem(item As GridItem)
            Controls.Add(item)
            MasterTableView.Items.Add(item)
            item.DataBind()
            RaiseEvent ItemDataBound(Me, New GridItemEventArgs(item))
        End Sub

        ' The nested view is bound to the first record that the nested data source returns for the row;
        ' the source's detail key parameter takes the row's master key value while the nested view binds.
        Private Sub AddNestedItem(parent As GridDataItem, row As DataRowView)
            ' Only the first relation is used in this stub; Telerik matches every
            ' GridRelationFields entry.
            Dim relation As GridRelationFields = MasterTableView.NestedViewSettings.ParentTableRelation(0)
            If detailSource Is Nothing Then
                detailSource = NamingContainer.FindControl(MasterTableView.NestedViewSettings.DataSourceID)
                AddHandler detailSource.Selecting, Sub(sender, e) e.Command.Parameters("@" & relation.DetailKeyField).Value = detailKey
            End If
            detailKey = row(relation.MasterKeyField)
            Dim key As String = detailKey.ToString()
            parent.Expanded = ExpandedKeys.Contains(key)
            parent.Cells(0).Controls.Add(New GridExpandButton(Me, key, parent.Expanded))

            Dim records As IEnumerable = Nothing
            CType(detailSource, IDataSource).GetView("").Select(DataSourceSelectArguments.Empty, Sub(data) records = data)
            Dim firstRecord As Object = Nothing
            For Each record As Object In records
                firstRecord = record
                Exit For
            Next
            Dim nested As New GridNestedViewItem(parent, firstRecord) With {.ID = "n" & parent.ItemIndex}
            nested.Cells.Add(New TableCell)
            MasterTableView.NestedViewTemplate.InstantiateIn(nested.Cells(0))
            AddItem(nested)
        End Sub

        ' Text columns keep the rows that contain the filter text; number columns keep the rows equal to it.
        Private Function FilterExpression() As String
            Dim conditions As New List(Of String)
            For Each column As GridTemplateColumn In MasterTableView.Columns
                Dim text As String = Filters(column.UniqueName)
                If text = "" Then Continue For
                Dim number As Integer
                If column.DataType Is GetType(String) Then
                    conditions.Add("Convert([" & column.DataField & "], 'System.String') LIKE '%" & Regex.Replace(text, "[\[\]*%]", "[$0]").Replace("'", "''") & "%'")
                ElseIf Integer.TryParse(text, number) Then
                    conditions.Add("[" & column.DataField & "] = " & number)
                Else
                    conditions.Add("1 = 0")
                End If
            Next
            Return String.Join(" AND ", conditions)
        End Function

        Friend Function PostBackLink(argument As String) As String
            Return Page.ClientScript.GetPostBackClientHyperlink(Me, argument, True)
        End Function

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Page.ClientScript.ValidateEvent(UniqueID, eventArgument)
            Dim parts As String() = eventArgument.Split("$"c)
            Select Case parts(0)
                Case "Page"
                    CurrentPageIndex = CInt(parts(1))
                Case "Sort"
                    If ViewState("SortExpression") <> parts(1) Then
                        ViewState("SortExpression") = parts(1)
                        ViewState("SortDescending") = False
                    ElseIf Not ViewState("SortDescending") Then
                        ViewState("SortDescending") = True
                    Else
                        ViewState.Remove("SortExpression")
                    End If
                Case "Filter"
                    Dim values As New Hashtable
                    For Each column As GridTemplateColumn In MasterTableView.Columns
                        values(column.UniqueName) = Page.Request.Form(UniqueID & "$Filter$" & column.UniqueName)
                    Next
                    ViewState("Filters") = values
                    CurrentPageIndex = 0
                Case "Expand"
                    Dim keys As ArrayList = ExpandedKeys
                    If keys.Contains(parts(1)) Then keys.Remove(parts(1)) Else keys.Add(parts(1))
                    ViewState("Expanded") = keys
            End Select
            Rebind()
        End Sub

        Protected Overrides Function OnBubbleEvent(source As Object, args As EventArgs) As Boolean
            If TypeOf args Is GridCommandEventArgs Then
                RaiseEvent ItemCommand(Me, args)
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim columns As List(Of GridTemplateColumn) = MasterTableView.Columns.FindAll(Function(column) column.Visible)
            writer.RenderBeginTag(HtmlTextWriterTag.Thead)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            writer.RenderBeginTag(HtmlTextWriterTag.Th)
            writer.RenderEndTag()
            For Each column As GridTemplateColumn In columns
                column.HeaderStyle.AddAttributesToRender(writer)
                writer.RenderBeginTag(HtmlTextWriterTag.Th)
                If AllowSorting AndAlso column.SortExpression <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, PostBackLink("Sort$" & column.SortExpression))
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                    writer.WriteEncodedText(column.HeaderText)
                    writer.RenderEndTag()
                    If ViewState("SortExpression") = column.SortExpression Then writer.Write(If(ViewState("SortDescending"), " &darr;", " &uarr;"))
                Else
                    writer.WriteEncodedText(column.HeaderText)
                End If
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()

            If AllowFilteringByColumn Then
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                writer.RenderBeginTag(HtmlTextWriterTag.Td)
                writer.AddAttribute(HtmlTextWriterAttribute.Href, PostBackLink("Filter"))
                writer.RenderBeginTag(HtmlTextWriterTag.A)
                writer.Write("Filter")
                writer.RenderEndTag()
                writer.RenderEndTag()
                For Each column As GridTemplateColumn In columns
                    writer.RenderBeginTag(HtmlTextWriterTag.Td)
                    If column.AllowFiltering Then
                        writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID & "$Filter$" & column.UniqueName)
                        writer.AddAttribute(HtmlTextWriterAttribute.Value, Filters(column.UniqueName))
                        If Not column.FilterControlWidth.IsEmpty Then writer.AddStyleAttribute(HtmlTextWriterStyle.Width, column.FilterControlWidth.ToString())
                        writer.RenderBeginTag(HtmlTextWriterTag.Input)
                        writer.RenderEndTag()
                    End If
                    writer.RenderEndTag()
                Next
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()

            writer.RenderBeginTag(HtmlTextWriterTag.Tbody)
            For Each item As GridItem In MasterTableView.Items
                If TypeOf item Is GridNestedViewItem Then
                    item.Visible = CType(item, GridNestedViewItem).ParentItem.Expanded
                    item.Cells(0).ColumnSpan = columns.Count + 1
                Else
                    For index As Integer = 1 To item.Cells.Count - 1
                        item.Cells(index).Visible = MasterTableView.Columns(index - 1).Visible
                    Next
                End If
                item.RenderControl(writer)
            Next
            If AllowPaging AndAlso rowCount > PageSize Then
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                writer.AddAttribute(HtmlTextWriterAttribute.Colspan, (columns.Count + 1).ToString())
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "rgPager")
                writer.RenderBeginTag(HtmlTextWriterTag.Td)
                For index As Integer = 0 To (rowCount - 1) \ PageSize
                    If index = CurrentPageIndex Then
                        writer.Write("<b>" & (index + 1) & "</b> ")
                    Else
                        writer.AddAttribute(HtmlTextWriterAttribute.Href, PostBackLink("Page$" & index))
                        writer.RenderBeginTag(HtmlTextWriterTag.A)
                        writer.Write(index + 1)
                        writer.RenderEndTag()
                        writer.Write(" ")
                    End If
                Next
                writer.RenderEndTag()
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
        End Sub
    End Class

End Namespace
