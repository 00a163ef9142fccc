' Lets a user map categories to stores by dragging between two trees: tvcat1 shows the category
' hierarchy and tvStores lists the stores. When chkLoadExistingAssignments is checked, clicking a
' store loads its mapped categories beneath it. Dropping selected categories onto a store, or onto
' a category under a store, maps each one and all its descendants to that store through svcStore
' and sets the LimitedToStores flag. Dropping selected store-tree nodes onto the category tree
' removes those mappings and the nodes. Every node's Name holds the Id of its store or category.
Imports Telerik.WinControls.UI
Imports System.Data.OleDb
Imports VM.xPort.ExcelClient
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports QuaneRex.DAL

''' <summary>
''' The form stays in FormsCollection.Forms from Load until FormClosed.
''' </summary>
Public Class frmCategoryStoreMapping
    Inherits quaneRex.frmCommon


    Dim clsconn As New clsConnStrings
    Dim clsComm As New clsCommon

    ''' <summary>
    ''' BAL_Categories reads the category hierarchy, either whole or as mapped to one store.
    ''' BAL_Store_Categories gives a store's top-level mapped categories.
    ''' </summary>
    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Store_Categories As New QuaneRex.BAL.StoreCategories

#Region "Form Member Definition"

    
    ''' <summary>
    ''' Unregisters the form from FormsCollection.Forms, undoing the Add in ProductStore_Load.
    ''' </summary>
    Private Sub noP_MaintProductStoreMapping_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        FormsCollection.Forms.Remove(Me)

    End Sub
    Private svcProduct As New QuaneRex.DAL.svcProduct
    Private svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' svcStore reads the store list and makes every store mapping and LimitedToStores flag change
    ''' done by this form.
    ''' </summary>
    Private svcStore As New QuaneRex.DAL.svcStores.svcStores
    Private vwProductManufacturerMap As New QuaneRex.DAL.vwProductManufacturerMap
    Private svcCategory As New QuaneRex.BAL.Categories

#End Region
    ''' <summary>
    ''' Registers the form and builds both trees while a loading window is shown. The window is
    ''' closed only after SetTreeview and SetCatTreeview have both returned.
    ''' </summary>
    Private Sub ProductStore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Products and Stores"
        ' Refresh repaints the label at once, since the UI thread stays busy building the trees
        ' until the window closes.
        frmLoading.lblStatus.Refresh()

        FormsCollection.Forms.Add(Me)

        SetTreeview()
        SetCatTreeview()
        frmLoading.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds tvStores with one top-level node per store and no children, so any category
    ''' branches loaded under a store are discarded. A node reads, for example, "Main (Id=3)  " and
    ''' its Name holds "3", which the drag code converts back to the store Id.
    ''' </summary>
    Sub SetTreeview()


        Me.tvStores.Nodes.Clear()
        Dim tmplst As List(Of Store)
        tmplst = svcStore.GetStores()
        For Each mytmplst As Store In tmplst
            Dim mynode As New TreeNode
            mynode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            mynode.Text = String.Empty
            mynode.Text = mytmplst.Name & " (Id=" & mytmplst.Id & ")  "
            mynode.Name = mytmplst.Id
            Me.tvStores.Nodes.Add(mynode)
            Dim curnode As TreeNode
            curnode = Me.tvStores.Nodes.Item(Me.tvStores.Nodes.Count - 1)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds tvcat1 from GetDataOrderByName and hangs each category's descendants beneath it.
    ''' The storeId of 0 tells GetCatTreeChildren not to filter by store.
    ''' </summary>
    Sub SetCatTreeview()


        Me.tvcat1.Nodes.Clear()
        Dim tmplst As List(Of Category)
        tmplst = BAL_Categories.GetDataOrderByName()
        For Each mytmplst As Category In tmplst
            Dim mynode As New TreeNode
            mynode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            mynode.Text = String.Empty
            mynode.Text = mytmplst.Name & " (Id=" & mytmplst.Id & ")   "
            mynode.Name = mytmplst.Id
            Me.tvcat1.Nodes.Add(mynode)
            Dim curnode As TreeNode
            curnode = Me.tvcat1.Nodes.Item(Me.tvcat1.Nodes.Count - 1)
            GetCatTreeChildren(curnode, mytmplst.Id, 0)
        Next

    End Sub

    ''' <summary>
    ''' Adds curnode's children recursively, one level per call, to any depth. A storeId of 0 takes
    ''' every child of carCatID, while any other value takes only the children mapped to that store,
    ''' so the same method fills both the category tree and a store's branch.
    ''' </summary>
    Sub GetCatTreeChildren(ByVal curnode As TreeNode, ByVal carCatID As Integer, ByVal storeId As Integer)
        Dim tmpTable As List(Of Category) = Nothing

        If storeId = 0 Then
            tmpTable = BAL_Categories.GetDataOrderByParentID(carCatID)
        Else
            tmpTable = BAL_Categories.GetMappedDataOrderByParentID(carCatID, storeId)
        End If
        For Each tmprw As Category In tmpTable

            Dim mynode As New TreeNode
            Dim curchildnode As TreeNode
            mynode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            mynode.Text = String.Empty
            mynode.Text = tmprw.Name & " (Id=" & tmprw.Id & ")   "
            mynode.Name = tmprw.Id
            curnode.Nodes.Add(mynode)
            curchildnode = curnode.Nodes.Item(curnode.Nodes.Count - 1)
            GetCatTreeChildren(curchildnode, tmprw.Id, storeId)
        Next
    End Sub

   ''' <summary>
   ''' Maps (blnLimitToStores True) or unmaps CatID for tmpStoreId, then repeats for every
   ''' descendant, depth first. Children come from the full hierarchy, not the store's mappings, so
   ''' unmapping also visits children that were never mapped.
   ''' </summary>
   Sub SetLimtedToStoresAndMapOnSubcategories(ByVal CatID As Integer, ByVal blnLimitToStores As Boolean, ByVal tmpStoreId As Integer)
        ' The mapping change comes first, so on removal the HasStoreMapping check in the flag
        ' update already sees the row deleted.
        If blnLimitToStores Then
            SetStoreMappings("add", CatID, tmpStoreId)
        Else
            SetStoreMappings("remove", CatID, tmpStoreId)
        End If


        ' A removal leaves the flag set while the category is still mapped to another store.
        svcStore.UpdateLimitedToStoresFlagByEntityName("Category", CatID, blnLimitToStores OrElse svcStore.HasStoreMapping(CatID, "Category"))

        ' Descendants are handled after their parent's mapping and flag, so an exception part way
        ' down leaves the upper levels already changed.
        Dim Categories As List(Of Category) = BAL_Categories.GetDataOrderByParentID(CatID)

        For Each Category As Category In Categories
                SetLimtedToStoresAndMapOnSubcategories(Category.Id, blnLimitToStores, tmpStoreId)
        Next
    End Sub

    ''' <summary>
    ''' tmpFunction must be "add" or "remove", matched case-sensitively; any other value changes
    ''' nothing.
    ''' </summary>
    Sub SetStoreMappings(ByVal tmpFunction As String, ByVal tmpcatID As Integer, ByVal tmpStoreId As Integer)

        If tmpFunction = "add" Then
            Dim sm As New StoreMapping
            sm.EntityId = tmpcatID
            sm.StoreId = tmpStoreId
            sm.EntityName = "Category"
            svcStore.InsertStoreMap(sm)
        ElseIf tmpFunction = "remove" Then
            svcStore.DeleteStoreMapByStoreIdEntityId(tmpStoreId, tmpcatID, "Category")
        End If

    End Sub
    ''' <summary>
    ''' Both trees start a Move drag carrying the dragged TreeNode, and DragEnter accepts it on
    ''' either tree without checking where it came from.
    ''' </summary>
    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles tvStores.ItemDrag, tvcat1.ItemDrag
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvStores.DragEnter, tvcat1.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Acts on the trees' SelectedNodes, not just the dragged node. A drop on tvStores maps every
    ''' selected category to the store at the root of the drop target, and a drop on tvcat1 unmaps
    ''' every selected store-tree node.
    ''' </summary>
    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvStores.DragDrop, tvcat1.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            Dim ParentID As Integer
            Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim destinationNode As TreeNode = CType(sender, TreeView).GetNodeAt(pt)
            Dim newnode As TreeNode
            newnode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            If destinationNode Is Nothing Then
                MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""))
                Exit Sub
            ElseIf LCase(destinationNode.TreeView.Name) = LCase(lblSourceTree.Text) Then
                MsgBox("You cannot drag and drop elements from the tree onto itself")
                Exit Sub
            ElseIf LCase(destinationNode.TreeView.Name) = "tvstores" Then

                For Each mynode As TreeNode In tvcat1.SelectedNodes
                    Dim catblnLimitedTo As Boolean = False
                    Dim tmpCategoryId As Integer = CType(mynode.Name, Integer)
                    ' Parent is Nothing on a store node, so the exception path marks a drop onto
                    ' the store itself. catblnLimitedTo becomes True only for a drop onto a
                    ' category under a store.
                    Try
                        ParentID = CType(destinationNode.Parent.Name, Integer)
                        catblnLimitedTo = True
                    Catch ex As Exception
                        ParentID = CType(destinationNode.Name, Integer)
                    End Try
                    ' Only the level 0 node's Name holds the store Id.
                    Dim storeNode As TreeNode = destinationNode
                    Do While storeNode.Level > 0
                        storeNode = storeNode.Parent
                    Loop
                    ParentID = CType(storeNode.Name, Integer)
                    ' A drop on a store accepts only level 0 categories. Exit Sub also skips the
                    ' rest of the selection, while nodes already handled in this loop stay mapped.
                    If Not catblnLimitedTo And mynode.Level > 0 Then
                        MsgBox("You cannot drag a subcategory to a store level as the category has no parent in the hierarchy.  It will never be able to be navigated to in the store.  Please only drag top level categories to the store then delete the unwanted subcategories.", MsgBoxStyle.Critical, "Error")
                        Exit Sub
                    End If
                    ' Example: dropping category 12 (parent 4) on node 4 under store 3 passes,
                    ' since ParentCategoryId 4 matches Name "4", and maps 12 to store 3. Dropping
                    ' it on node 5 is refused.
                    If destinationNode.Level > 0 Then
                        'dragging a subcategory to a parent
                        Dim Categories As List(Of Category) = BAL_Categories.GetDataOrderByCatID(tmpCategoryId)
                        For Each Category As Category In Categories
                            If Category.ParentCategoryId <> destinationNode.Name Then
                                MsgBox("You cannot drag a subcategory to a parent that is different than its order in the hierarchy.  It will never be able to be navigated to in the store.", MsgBoxStyle.Critical, "Error")
                                Exit Sub
                            End If
                        Next
                    End If
                    Try
                        ' This maps the whole subtree. The tree is only updated when this call
                        ' succeeds, because any exception skips the node add below and is
                        ' reported.
                        SetLimtedToStoresAndMapOnSubcategories(tmpCategoryId, True, ParentID)

                        Try
                            mynode.ForeColor = Color.Black
                            mynode.BackColor = Color.White
                        Catch ex As Exception
                        End Try
                        ' The clone is added beneath the target, whether it is a store or a
                        ' category.
                        destinationNode.Nodes.Add(mynode.Clone)
                        destinationNode.Expand()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                Next
            ElseIf LCase(destinationNode.TreeView.Name) = "tvcat1" Then
                ' Each selected node is unmapped on its own. A failure is reported and remembered,
                ' and the loop goes on with the rest.
                Dim FailedNodes As New List(Of TreeNode)
                For Each mynode As TreeNode In Me.tvStores.SelectedNodes
                    Dim tmpCategoryId As Integer = CType(mynode.Name, Integer)

                    Dim catBelongsToStoreNode As New TreeNode
                    catBelongsToStoreNode = mynode
                    ' The store Id comes from the node's level 0 ancestor, so a category at any
                    ' depth is unmapped, together with its descendants, from the store it sits
                    ' under.
                    Do While catBelongsToStoreNode.Level > 0
                        catBelongsToStoreNode = catBelongsToStoreNode.Parent
                    Loop
                    ParentID = CType(catBelongsToStoreNode.Name, Integer)

                    Try
                        SetLimtedToStoresAndMapOnSubcategories(tmpCategoryId, False, ParentID)
                    Catch ex As Exception
                        FailedNodes.Add(mynode)
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                Next

                ' The selected nodes whose unmapping succeeded are copied to a list before any of
                ' them is removed.
                Dim NodesToDelete As New List(Of TreeNode)
                For Each mynode As TreeNode In Me.tvStores.SelectedNodes
                    If Not FailedNodes.Contains(mynode) Then
                        NodesToDelete.Add(mynode)
                    End If
                Next
                For Each That_Node In NodesToDelete
                    That_Node.Remove() ' from its parent: Mono's Nodes.Remove skips a node that is not top level
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the clicked node's Id in lblPID. lblNode shows the store Id when a top-level store
    ''' node was clicked, else 0.
    ''' </summary>
    Private Sub tvstore_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvStores.NodeMouseClick
        Dim CatID As Integer = e.Node.Name

        Dim TopLevelParentID As Integer = 0

        Dim tmpParentID As String = ""

        ' A top-level node has no Parent, so the exception leaves tmpParentID empty, which marks a
        ' store node.
        Try
            tmpParentID = e.Node.Parent.Name
        Catch ex As Exception

        End Try
        If tmpParentID = "" Then
            TopLevelParentID = e.Node.Name
        End If
        Me.lblNode.Text = TopLevelParentID
        Me.lblPID.Text = CatID

       
        ' Loading runs only for store nodes. It uses the SelectedNode that tvstores_MouseDown set
        ' on the press, and lblNode.Text is converted back to the store Id for the call.
        If Me.chkLoadExistingAssignments.Checked And tmpParentID = "" Then

            Dim tn As TreeNode = tvStores.SelectedNode

            GetCategoriesForSelectedStore(tn, lblNode.Text)

        End If
    End Sub

    ''' <summary>
    ''' Replaces storeNode's children with the store's top-level mapped categories, each followed by
    ''' its mapped descendants. A StoreID of 0 would make GetCatTreeChildren fall back to the full
    ''' hierarchy below the top level.
    ''' </summary>
    Sub GetCategoriesForSelectedStore(ByVal storeNode As TreeNode, ByVal StoreID As Integer)
        storeNode.Nodes.Clear()

        Dim Categories As List(Of Category) = BAL_Store_Categories.GetCategoriesForStoreTopLevelOnly(StoreID)
        For Each Category As Category In Categories
            Dim mynode As New TreeNode
            Dim curchildnode As TreeNode
            mynode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            mynode.Text = String.Empty
            mynode.Text = Category.Name & " (Id=" & Category.Id & ")   "
            mynode.Name = Category.Id
            storeNode.Nodes.Add(mynode)
            curchildnode = storeNode.Nodes.Item(storeNode.Nodes.Count - 1)
            GetCatTreeChildren(curchildnode, Category.Id, StoreID)
        Next
    End Sub

    ''' <summary>
    ''' Records tvStores as the drag source and selects the node under the pointer, or Nothing over
    ''' empty space, before the click or drop handlers read the selection.
    ''' </summary>
    Private Sub tvstores_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvStores.MouseDown
        Me.lblSourceTree.Text = "tvStores"

        Dim pt As New Point(e.X, e.Y)
        Dim selNode As TreeNode = Me.tvStores.GetNodeAt(pt)
        Me.tvStores.SelectedNode = selNode
        Dim tmpParentID As String = ""
        Try
            tmpParentID = selNode.Parent.Name

        Catch ex As Exception
        End Try

        If tmpParentID = "" Then

            Me.tvStores.SelectedNode = selNode
        End If

    End Sub

    ''' <summary>
    ''' Only the source name is recorded here. A drop onto tvStores reads tvcat1.SelectedNodes as
    ''' the control keeps it.
    ''' </summary>
    Private Sub tvcat1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvcat1.MouseDown
        Me.lblSourceTree.Text = "tvCat1"

    End Sub

    ''' <summary>
    ''' Checking asks for confirmation, and only Yes rebuilds the store tree; No or Cancel leave it
    ''' as it is. Unchecking always rebuilds it, dropping any loaded category branches. Categories
    ''' load later, when a store node is clicked.
    ''' </summary>
    Private Sub chkLoadExistingAssignments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        If chkLoadExistingAssignments.Checked Then
            Dim strMessage As String = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "StoreCatMap1", "")
            Dim strCaption As String = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3", "")
            Dim Buttons As MessageBoxButtons = MessageBoxButtons.YesNoCancel

            If MessageBox.Show(strMessage, strCaption, Buttons) = DialogResult.Yes Then
                SetTreeview()
            End If
        Else
            SetTreeview()
        End If
    End Sub
End Class
