' Lets a user assign products to stores, and remove those assignments, by dragging nodes between
' two tree views. The store tree (tvcat1) has one top-level node per store. When the assignment
' checkbox is on, clicking a store shows its mapped products as children. The product tree
' (tvProducts) is filled by a search whose mode comes from cmbSearchBy. MouseDown handlers record
' the source tree in lblSourceTree, which the drop handler reads to reject same-tree drops. Each
' node's Name holds its store or product id as text, which the handlers recover with CInt.
Imports TreeViewMS
Imports QuaneRex.DAL
Imports QuaneRex.BAL
Public Class noP_MaintProductStoreMapping
    Inherits quaneRex.frmCommon

    Dim clsconn As New clsConnStrings
    Dim objCommon As New clsCommon
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' Store service, used both to read stores and their products and to write store mappings and
    ''' the product's limited-to-stores flag.
    ''' </summary>
    Dim svcStore As New QuaneRex.DAL.svcStores.svcStores
    Dim vwProductManufacturerMap As New QuaneRex.DAL.vwProductManufacturerMap
    Dim svcCategory As New QuaneRex.BAL.Categories

    Private Sub noP_MaintProductStoreMapping_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormsCollection.Forms.Remove(Me) 'remove this form
    End Sub
    ''' <summary>
    ''' The loading window's label is refreshed by hand so the status text paints before the store
    ''' query blocks the UI thread.
    ''' </summary>
    Private Sub ProductStore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Products and Stores"
        frmLoading.lblStatus.Refresh()
        ' Filling the search modes first selects index 0, which runs
        ' cmbSearchBy_SelectedIndexChanged and shows the text box before the form appears.
        PopulateSearchCriteria()
        FormsCollection.Forms.Add(Me)
        SetTreeview()
        frmLoading.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the store tree from scratch, so any product children loaded under stores are
    ''' discarded. Each node shows text like "Main (Id=5)  ", while its Name keeps just "5" for
    ''' later CInt lookups.
    ''' </summary>
    Sub SetTreeview()

        tvcat1.Nodes.Clear()

        Dim StoreDs As List(Of QuaneRex.DAL.Store) = svcStore.GetStores
        For Each store1 As Store In StoreDs
            Dim node1 As New TreeNode
            node1.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            node1.Text = String.Empty


            node1.Text = store1.Name & " (Id=" & store1.Id & ")  "
            node1.Name = store1.Id

            tvcat1.Nodes.Add(node1)
            Dim CatNode As TreeNode = tvcat1.Nodes.Item(tvcat1.Nodes.Count - 1)

        Next

    End Sub
    ''' <summary>
    ''' Replaces a store node's children with one node per product mapped to that store, using the
    ''' product id as the node Name so the unmapping drop can read it.
    ''' </summary>
    Public Sub GetProductsForEachNode(curNode As TreeNode, StoreID As Integer)
        curNode.Nodes.Clear()
        Dim ProductDS As List(Of QuaneRex.DAL.Product) = svcStore.GetProductsForStore(StoreID)

        For Each ProdDR As Product In ProductDS

            Dim s As New System.Text.StringBuilder
            Dim PNode As New TreeNode
            PNode.Text = ProdDR.Name
            PNode.Name = ProdDR.Id
            curNode.Nodes.Add(PNode)

        Next

    End Sub
    ''' <summary>
    ''' Runs a product search and lists the matches flat in tvProducts. The tree is cleared before
    ''' the input check, so an empty search also leaves the tree empty.
    ''' </summary>
    Sub GetProductTree()
        tvProducts.Nodes.Clear()
        Dim Products As New List(Of Product)
        Dim objProductDAL As New clsProduct
        Dim SearchBy As String = ""
        Try
            ' Modes 1 to 3 search by the free text. Modes 4 and 5 search by the id held in the
            ' selected ComboBoxItem, such as a category id "12". If no item is chosen, reading
            ' Display throws, the exception is swallowed and SearchBy stays empty.
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                SearchBy = txtSearchBy.Text

            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim ComboBoxItem As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim Name As String = ComboBoxItem.Display

                SearchBy = CStr(ComboBoxItem.Value)

            End If
        Catch ex As Exception
        End Try

        ' Blank or whitespace-only input highlights both inputs in yellow and skips the query;
        ' changing the mode resets them to white.
        If SearchBy.Trim = "" Then
            cmbSearchCriteria.BackColor = Drawing.Color.Yellow
            txtSearchBy.BackColor = Drawing.Color.Yellow
            Exit Sub
        End If

        ' The displayed mode text itself is passed as the search type, so it must match the
        ' localized strings used when the list was filled.
        Products = objProductDAL.GetProductSelectedEF(cmbSearchBy.SelectedItem, SearchBy, False, False, False)


        If Products IsNot Nothing Then
            If Products IsNot Nothing Then
                For Each product1 As Product In Products
                    'Create a node
                    Dim node1 As New TreeNode

                    node1.Text = product1.Name
                    node1.Name = product1.Id
                    tvProducts.Nodes.Add(node1)
                    Dim CatNode As TreeNode = tvProducts.Nodes.Item(tvProducts.Nodes.Count - 1)
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Colors the node dim gray when the manufacturer-map view returns at least one row for the
    ''' product, otherwise black.
    ''' </summary>
    Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode

        If vwProductManufacturerMap.GetAllvwManufacturerMapsByProductID(ProductID).Count > 0 Then
            mynode.ForeColor = Color.DimGray
        Else
            mynode.ForeColor = Color.Black
        End If

    End Function
    ''' <summary>
    ''' Starts a move drag of the pressed node. The drop handler works on the source tree's selected
    ''' nodes rather than only this item.
    ''' </summary>
    Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvcat1.ItemDrag, tvProducts.ItemDrag
        'Set the drag node and initiate the DragDrop 
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub
    Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragEnter, tvcat1.DragEnter


        ' Every drag entering either tree is accepted; all filtering is done in the drop handler.
        e.Effect = DragDropEffects.Move

    End Sub
    Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragDrop, tvcat1.DragDrop


        'check that there is a TreeNode being dragged
        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False)) = False Then Exit Sub

        'get the TreeView where dropping the node
        Dim MyTreeView As TreeView = CType(sender, TreeView)

        'get the target DESTINATION node being hovered. The dragged node is already
        'selected and is kept selected during the drag and drop.
        Dim MyTargetNode As TreeNode = MyTreeView.GetNodeAt(MyTreeView.PointToClient(New Point(e.X, e.Y)))

        'Get the dragged node from the DragDropEventArg 
        Dim MyDraggedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' Dropping on empty space below the nodes gives no target, so only a message is shown.
        If MyTargetNode Is Nothing Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The name is compared in lower case because the store tree's MouseDown records "tvCat1"
        ' while the control is named "tvcat1".
        If LCase(MyTargetNode.TreeView.Name) = LCase(lblSourceTree.Text) Then
            MsgBox("You cannot drag and drop elements from the tree onto itself", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Products to stores: each product selected in tvProducts is mapped to the store under the
        ' cursor.
        If MyTargetNode.TreeView.Name = "tvcat1" Then

            Dim CatID As Integer
            Dim ProdID As Integer
            For Each sourceproductnode As TreeNode In tvProducts.SelectedNodes
                ProdID = CInt(sourceproductnode.Name)


                'use the parent store if the target is a product node
                Try
                    ' A product target's parent is its store. For a store target Parent is
                    ' Nothing, the access throws and the target's own id is used. Dropping on
                    ' product 42 under store 7, or on store 7 itself, both give CatID 7.
                    CatID = CInt(MyTargetNode.Parent.Name)
                Catch ex As Exception
                    CatID = CInt(MyTargetNode.Name)
                End Try


                ' If the insert or flag update throws, the rest of this product's steps are
                ' skipped and the loop goes on to the next product.
                Try
                    Dim NewStoremap As New QuaneRex.DAL.StoreMapping
                    NewStoremap.EntityId = ProdID
                    NewStoremap.StoreId = CatID
                    NewStoremap.EntityName = "Product"
                    svcStore.InsertStoreMap(NewStoremap)
                    ' The product is flagged as limited to stores as soon as one mapping exists.
                    svcStore.UpdateLimitedToStoresFlagByEntityName("Product", ProdID, True)


                    Try
                        sourceproductnode.ForeColor = Color.Black
                        sourceproductnode.BackColor = Color.White
                    Catch ex As Exception

                    End Try

                    ' A clone is added so the product also stays in tvProducts. It goes beside a
                    ' product target, or under a store target when Parent is Nothing.
                    Try
                        'move the selected node(if it is a descendant node)
                        MyTargetNode.Parent.Nodes.Add(sourceproductnode.Clone)

                    Catch ex As Exception
                        MyTargetNode.Nodes.Add(sourceproductnode.Clone)
                    End Try

                    'make sure you turn the parent node on so that you can see the items you've added
                    MyTargetNode.Expand()
                Catch ex As Exception
                End Try

            Next

        ElseIf MyTargetNode.TreeView.Name = "tvProducts" Then

            Dim CatID As Integer
            Dim ProdID As Integer

            ' Stores to products: the drop position inside tvProducts does not matter; every
            ' selected child of a store is unmapped.
            For Each sourceproductnode As TreeNode In tvcat1.SelectedNodes
                ' A selected store node (top level) is no mapping and stays.
                If sourceproductnode.Parent Is Nothing Then Continue For
                ' A child node's Name is the product id and its parent store node's Name is the
                ' store id.
                ProdID = CInt(sourceproductnode.Name)
                CatID = CInt(sourceproductnode.Parent.Name)

                Try
                    ' A failure for one product is swallowed, and the next selected node is still
                    ' processed.
                    svcStore.DeleteStoreMapByStoreIdEntityId(CatID, ProdID, "Product")
                    ' The product's limited-to-stores flag is cleared once no store mapping is left.
                    If Not svcStore.HasStoreMapping(ProdID, "Product") Then
                        svcStore.UpdateLimitedToStoresFlagByEntityName("Product", ProdID, False)
                    End If
                Catch ex As Exception

                End Try
            Next

            ' The nodes are gathered into a separate list first, so detaching them does not change
            ' the collection while it is being walked.
            Dim nodeList As New List(Of TreeNode)

            For Each sourceproductnode As TreeNode In tvcat1.SelectedNodes
                If sourceproductnode.Parent IsNot Nothing Then nodeList.Add(sourceproductnode)

            Next

            For Each node As TreeNode In nodeList
                ' The node detaches itself from its own parent, the store node.
                node.Remove()
            Next

        End If

    End Sub
    ''' <summary>
    ''' The five entries come from the language table in a fixed order. The other handlers compare
    ''' SelectedItem with these same localized strings to find the mode.
    ''' </summary>
    Sub PopulateSearchCriteria()
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        cmbSearchBy.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Switching the mode clears the typed text and the yellow highlight. It shows the text box for
    ''' modes 1 to 3, or refills the criteria combo for modes 4 and 5.
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        txtSearchBy.Text = ""
        cmbSearchCriteria.BackColor = Drawing.Color.White
        txtSearchBy.BackColor = Drawing.Color.White
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True


        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim cats As List(Of Category) = svcCategory.GetDataOrderByActiveOnly

            For Each cat1 As Category In cats
                Dim CatName
                ' A subcategory shows its parent in brackets, for example "Boots (Shoes)", so
                ' names that repeat under different parents can be told apart.
                If cat1.ParentCategoryName = "" Then
                    CatName = cat1.Name
                Else
                    CatName = cat1.Name & " (" & cat1.ParentCategoryName & ")"
                End If
                ' The id is stored as text in Value, which GetProductTree reads back as the search
                ' value.
                cmbSearchCriteria.Items.Add(New ComboBoxItem(CatName, CStr(cat1.Id)))
            Next

            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"

        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            Dim ManufacturerDS As List(Of Manufacturer) = svcLookup.GetManufacturerActiveOnly

            For Each maker As Manufacturer In ManufacturerDS

                cmbSearchCriteria.Items.Add(New ComboBoxItem(maker.Name, CStr(maker.Id)))

            Next


            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If
    End Sub

    Private Sub btnLoadProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadProducts.Click 'Products 

        GetProductTree()

    End Sub
    ''' <summary>
    ''' Clicking store 7 gives ParentCatID "", ProdID 7, lblNode "7" and lblPID "7". Clicking
    ''' product 42 under it gives lblNode "0" and lblPID "42". Only a store click with the checkbox
    ''' on loads that store's products.
    ''' </summary>
    Private Sub tvcat1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvcat1.NodeMouseClick
        Dim CatID As Integer
        Dim ProdID As Integer = 0
        Dim ParentCatID As String = ""
        CatID = CInt(e.Node.Name)
        Try
            ParentCatID = CStr(e.Node.Parent.Name)
        Catch ex As Exception

        End Try

        If ParentCatID = "" Then
            ProdID = CInt(e.Node.Name)
        End If
        lblNode.Text = CStr(ProdID)
        lblPID.Text = CStr(CatID)

        If chkLoadExistingAssignments.Checked = True And ParentCatID = "" Then
            'retrieve the products that are assigned to this store
            Dim SelectedNode As TreeNode
            ' tvcat1_MouseDown has already made the clicked store the selected node, so this is
            ' the store that was just clicked.
            SelectedNode = tvcat1.SelectedNode
            GetProductsForEachNode(SelectedNode, lblNode.Text)

        End If
    End Sub
    Private Sub chkLoadExistingAssignments_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        If chkLoadExistingAssignments.Checked = True Then
            ' Only a Yes answer rebuilds the store tree; the checkbox stays checked on No or
            ' Cancel.
            If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "StoreProductMap1", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3", ""), MessageBoxButtons.YesNoCancel) = System.Windows.Forms.DialogResult.Yes Then
                SetTreeview()
            End If
        Else
            ' Unchecking always rebuilds the tree, which drops any product children already shown.
            SetTreeview()
        End If
    End Sub

    Private Sub tvcat1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tvcat1.MouseDown
        ' Records the drag source for the same-tree check in TreeView_DragDrop.
        lblSourceTree.Text = "tvCat1"
        Dim ClickPoint As Point = New Point(e.X, e.Y)
        ' GetNodeAt returns Nothing for a click on empty space. Reading Parent then throws,
        ' ParentCatID stays "" and the selection is set to Nothing.
        Dim CurrentNode As TreeNode = tvcat1.GetNodeAt(ClickPoint)
        tvProducts.SelectedNode = CurrentNode
        Dim ParentCatID As String = ""
        Try
            ParentCatID = CStr(CurrentNode.Parent.Name)
        Catch ex As Exception

        End Try

        ' Only top-level store nodes, or no node, are forced to be the selected node here.
        If ParentCatID = "" Then
            tvcat1.SelectedNode = CurrentNode
        End If

    End Sub
    Private Sub tvProducts_MouseDown(sender As Object, e As MouseEventArgs) Handles tvProducts.MouseDown
        ' Records tvProducts as the drag source so drops back onto it are refused.
        lblSourceTree.Text = "tvProducts"
    End Sub

End Class
