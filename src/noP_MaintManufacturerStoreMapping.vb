' Lets the user assign products to stores by dragging nodes between two trees: tvcat1 lists every
' store as a root node, and tvProducts holds the products found by the search combo and its
' criterion. Dropping selected products on a store writes a "Product" store mapping and sets the
' product's limited-to-stores flag. Dragging product nodes out of a store onto tvProducts deletes
' the mapping and clears the flag once no mapping for that product remains. Each node's Name holds
' the store or product Id as text, and the handlers convert it back to Integer. The MouseDown
' handlers record the source tree in lblSourceTree before a drag, so DragDrop can refuse a drop
' onto the tree the drag started in.
Imports TelerikData = Telerik.WinControls.Data
Imports System.Windows.Forms

Public Class noP_MaintManufacturerStoreMapping
    Inherits frmCommon

    'implement con stings class and common
    Dim clsconn As New clsConnStrings
    Dim clsComm As New clsCommon
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' Store service behind the store list, the products mapped to a store, and the insert and
    ''' delete of mappings together with the limited-to-stores flag.
    ''' </summary>
    Dim svcStore As New QuaneRex.DAL.svcStores.svcStores
    ''' <summary>
    ''' Read only by DetermineIfProductMapped, to see whether a product has any manufacturer map
    ''' rows.
    ''' </summary>
    Dim vwProductManufacturerMap As New QuaneRex.DAL.vwProductManufacturerMap
    Dim svcCategory As New QuaneRex.BAL.Categories

    Private Sub noP_MaintProductStoreMapping_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes the Add made in the Load handler, so the shared collection does not keep a closed
        ' form.
        FormsCollection.Forms.Remove(Me)
    End Sub


    Private Sub ManuStore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Manufacturers and Stores"
        frmLoading.lblStatus.Refresh()
        ' Setting SelectedIndex inside PopulateSearchCriteria raises
        ' cmbSearchBy_SelectedIndexChanged, so the first option's input control is already shown
        ' when the form opens.
        PopulateSearchCriteria()
        FormsCollection.Forms.Add(Me)
        SetTreeview()
        ' The loading form is closed only after the store tree is built; an exception earlier in
        ' this handler would leave it open.
        frmLoading.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds tvcat1 with one root node per store and no children, so any product children loaded
    ''' before are discarded.
    ''' </summary>
    Public Sub SetTreeview()
        tvcat1.Nodes.Clear()
        Dim mystores As List(Of QuaneRex.DAL.Store) = svcStore.GetStores
        For Each mystor As QuaneRex.DAL.Store In mystores
            Dim newMyNode As New System.Windows.Forms.TreeNode
            newMyNode.NodeFont = New Font("Arial", 8.0!, FontStyle.Regular)
            newMyNode.Text = String.Empty
            ' For a store named "Main" with Id 3 the text is "Main (Id=3)  ", while Name stays "3"
            ' for later Integer conversion.
            newMyNode.Text = mystor.Name & " (Id=" & mystor.Id & ")  "
            newMyNode.Name = mystor.Id
            tvcat1.Nodes.Add(newMyNode)
            Dim myTree As TreeNode = tvcat1.Nodes(tvcat1.Nodes.Count - 1)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the children of a store node with one node per product mapped to StoreID; each
    ''' child's Name is the product Id, which the drag back to tvProducts uses to delete the
    ''' mapping.
    ''' </summary>
    Public Sub GetProductsForEachNode(ByVal curNode As TreeNode, ByVal StoreID As Integer)

        curNode.Nodes.Clear()
        Dim mproducts As List(Of QuaneRex.DAL.Product) = svcStore.GetProductsForStore(StoreID)
        For Each Prod As QuaneRex.DAL.Product In mproducts

            Dim sblProduct As New Text.StringBuilder
            Dim newProdNode As New System.Windows.Forms.TreeNode
            newProdNode.Text = Prod.Name
            newProdNode.Name = Prod.Id
            curNode.Nodes.Add(newProdNode)
        Next
    End Sub

    ''' <summary>
    ''' Loads tvProducts from the search option and criterion; if no criterion can be read it
    ''' highlights both inputs in yellow and leaves the tree empty.
    ''' </summary>
    Public Sub GetProductTree()
        tvProducts.Nodes.Clear()
        Dim mproducts As New List(Of QuaneRex.DAL.Product)
        Dim clsproduct As New clsProduct
        Dim sSearchcriteria As String = ""
        Try

            ' Options 1 to 3 read free text and options 4 and 5 read the Value of the chosen
            ' category or manufacturer; the compare is against the same localized strings
            ' PopulateSearchCriteria added.
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                sSearchcriteria = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim myitem As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim sDisplay As String = myitem.Display
                sSearchcriteria = myitem.Value
            End If

        Catch ex As Exception

        End Try
        If sSearchcriteria.Trim = "" Then
            cmbSearchCriteria.BackColor = Color.Yellow
            txtSearchBy.BackColor = Color.Yellow
            Exit Sub
        End If
        ' The search option is passed as its displayed, localized text along with the criterion.
        mproducts = clsproduct.GetProductSelectedEF(cmbSearchBy.SelectedItem, sSearchcriteria, False, False, False)

        If Not (mproducts Is Nothing) Then
            If Not (mproducts Is Nothing) Then
                For Each prod As QuaneRex.DAL.Product In mproducts

                    Dim newProdNode As New System.Windows.Forms.TreeNode
                    newProdNode.Text = prod.Name
                    newProdNode.Name = prod.Id
                    tvProducts.Nodes.Add(newProdNode)
                    Dim myTree As TreeNode = tvProducts.Nodes(tvProducts.Nodes.Count - 1)
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Shows a product node in DimGray when the product has any manufacturer map rows and in Black
    ''' when it has none; no return value is assigned, so the function returns Nothing.
    ''' </summary>
    Public Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode
        If vwProductManufacturerMap.GetAllvwManufacturerMapsByProductID(ProductID).Count > 0 Then
            mynode.ForeColor = Color.DimGray
        Else
            mynode.ForeColor = Color.Black

        End If

    End Function

    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvProducts.ItemDrag, tvcat1.ItemDrag
        ' Passes the dragged TreeNode itself as the drag data, which DragDrop reads back under the
        ' TreeNode format.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragEnter, tvcat1.DragEnter
        ' Set the target drop effect to the effect 
        ' specified in the ItemDrag event handler.
        e.Effect = DragDropEffects.Move

    End Sub

    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragDrop, tvcat1.DragDrop

        ' Perform drag-and-drop, depending upon the effect.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then

            ' Get the drop point.
            Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))

            ' Get the drop node.
            Dim dropNode As TreeNode = CType(sender, TreeView).GetNodeAt(pt)


            ' Get the dragged node.
            Dim draggedNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")
            ' If there is no drop node, the node has 
            ' been dragged to an unoccupied area of the 
            ' TreeView control and the drag operation 
            ' does not succeed.

            If dropNode Is Nothing Then
                MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""))
                Exit Sub
            ElseIf LCase(dropNode.TreeView.Name) = LCase(lblSourceTree.Text) Then
                MsgBox("You cannot drag and drop elements from the tree onto itself")
                Exit Sub
            End If

            Dim ProductID As Integer, Node_ID As Integer

            ' Dropping on tvcat1 adds mappings; dropping on tvProducts removes them.
            If dropNode.TreeView.Name = "tvcat1" Then

                For Each oNode As TreeNode In tvProducts.SelectedNodes
                    ProductID = oNode.Name
                    Try
                        ' Dropping on a product child maps to its parent store; on a root store
                        ' node Parent is Nothing, the access throws, and the dropped node's own Id
                        ' is used instead.
                        Node_ID = dropNode.Parent.Name
                    Catch ex As Exception
                        Node_ID = dropNode.Name
                    End Try
                    Try
                        Dim newStoreMapping As New QuaneRex.DAL.StoreMapping
                        newStoreMapping.EntityId = ProductID
                        newStoreMapping.StoreId = Node_ID
                        newStoreMapping.EntityName = "Product"
                        svcStore.InsertStoreMap(newStoreMapping)
                        ' The flag is set on every successful insert, even when the product
                        ' already had other store mappings.
                        svcStore.UpdateLimitedToStoresFlagByEntityName("Product", ProductID, True)

                        Try
                            oNode.ForeColor = Color.Black
                            oNode.BackColor = Color.White
                        Catch ex As Exception

                        End Try
                        Try
                            ' A copy of the product node is added under the store, either the
                            ' parent of the drop node or the drop node itself, using the same
                            ' fallback as for Node_ID.
                            dropNode.Parent.Nodes.Add(oNode.Clone)
                        Catch ex As Exception
                            dropNode.Nodes.Add(oNode.Clone)
                        End Try

                        dropNode.Expand()

                    Catch ex As Exception

                    End Try
                Next

            ElseIf dropNode.TreeView.Name = "tvProducts" Then
                Dim oKeptNodes As New List(Of TreeNode)
                For Each oNode As TreeNode In tvcat1.SelectedNodes
                    Dim StoreID As Integer
                    ProductID = oNode.Name
                    ' Store root nodes cannot be unmapped, so they are kept in tvcat1 and skipped.
                    If oNode.Parent Is Nothing Then
                        oKeptNodes.Add(oNode)
                        Continue For
                    End If
                    StoreID = oNode.Parent.Name
                    Try
                        svcStore.DeleteStoreMapByStoreIdEntityId(StoreID, ProductID, "Product")
                        ' The flag is cleared only when this was the product's last store mapping,
                        ' so products still mapped to other stores stay limited.
                        If Not svcStore.HasStoreMapping(ProductID, "Product") Then
                            svcStore.UpdateLimitedToStoresFlagByEntityName("Product", ProductID, False)
                        End If

                    Catch ex As Exception
                        ' Nodes whose delete failed are kept so the tree keeps showing mappings
                        ' that still exist.
                        oKeptNodes.Add(oNode)
                        MsgBox(ex.Message)
                    End Try
                Next
                ' Removal is collected first and done after the loop rather than while iterating
                ' SelectedNodes.
                Dim oTreeNodeList As New List(Of TreeNode)
                For Each node As TreeNode In tvcat1.SelectedNodes
                    If Not oKeptNodes.Contains(node) Then oTreeNodeList.Add(node)
                Next

                For Each oNode As TreeNode In oTreeNodeList
                    tvcat1.Nodes.Remove(oNode)
                Next
            End If
        End If


    End Sub


    Public Sub PopulateSearchCriteria()
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        ' Selecting index 0 raises SelectedIndexChanged, which sets up the criterion controls for
        ' the first option.
        cmbSearchBy.SelectedIndex = 0
    End Sub

    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        txtSearchBy.Text = ""
        cmbSearchCriteria.BackColor = Color.White
        txtSearchBy.BackColor = Color.White
        ' Options are told apart by comparing with their localized text, so these keys must match
        ' the ones PopulateSearchCriteria uses.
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

            ' Lists only active categories; a category with a parent shows as "Shirts (Clothing)",
            ' one without as "Shirts", and the item's Value is the category Id.
            Dim mycategories As List(Of QuaneRex.DAL.Category) = svcCategory.GetDataOrderByActiveOnly
            For Each catg As QuaneRex.DAL.Category In mycategories
                Dim sName As Object
                If catg.ParentCategoryName = "" Then
                    sName = catg.Name
                Else
                    sName = catg.Name & " (" & catg.ParentCategoryName & ")"
                End If


                cmbSearchCriteria.Items.Add(New ComboBoxItem(sName, catg.Id))

            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"

        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then


            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            ' Lists only active manufacturers, with the manufacturer Id as each item's Value.
            Dim mymanufacturers As List(Of QuaneRex.DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly
            For Each mfr As QuaneRex.DAL.Manufacturer In mymanufacturers
                cmbSearchCriteria.Items.Add(New ComboBoxItem(mfr.Name, mfr.Id))


            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If
    End Sub

    Private Sub btnLoadProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadProducts.Click
        GetProductTree()
    End Sub

    Private Sub tvcat1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvcat1.NodeMouseClick
        ' For a store root, lblNode and lblPID both get the store Id; for a product child, lblNode
        ' gets 0 and lblPID the product Id.
        Dim BrandID As Integer = e.Node.Name
        Dim ParentBrandID As Integer = 0
        Dim sParentBrand As String = ""
        Try
            ' On a root node Parent is Nothing, so this throws and sParentBrand stays empty, which
            ' marks the node as a store.
            sParentBrand = CType(e.Node.Parent.Name, String)
        Catch ex As Exception

        End Try

        If sParentBrand = "" Then
            ParentBrandID = e.Node.Name
        End If
        lblNode.Text = ParentBrandID
        lblPID.Text = BrandID


        ' Only a store root loads its mapped products; tvcat1_MouseDown has already made the
        ' clicked root the SelectedNode.
        If chkLoadExistingAssignments.Checked And sParentBrand = "" Then
            Dim curNode As System.Windows.Forms.TreeNode = tvcat1.SelectedNode
            GetProductsForEachNode(curNode, lblNode.Text)
        End If
    End Sub

    Private Sub chkLoadExistingAssignments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        If chkLoadExistingAssignments.Checked Then
            ' Only a Yes answer rebuilds the store tree; No or Cancel leave the tree as it is
            ' while the box stays checked.
            Dim result As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap2", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3", ""), MessageBoxButtons.YesNoCancel)
            If result = DialogResult.Yes Then
                SetTreeview()
            Else
                Exit Sub
            End If
        Else
            ' Unchecking rebuilds the tree, which drops all product children loaded under stores.
            SetTreeview()
        End If
    End Sub

    Private Sub tvcat1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvcat1.MouseDown
        ' Records the drag source for TreeView_DragDrop's same-tree check.
        lblSourceTree.Text = "tvCat1"
        Dim pt As Point = New Point(e.X, e.Y)

        Dim Node As TreeNode = tvcat1.GetNodeAt(pt)
        tvProducts.SelectedNode = Node
        Dim sParentBrand As String = ""
        Try
            ' An empty area or a root node leaves sParentBrand empty; then tvcat1's selection
            ' moves to the hit node, which is Nothing for an empty area.
            sParentBrand = CType(Node.Parent.Name, String)
        Catch ex As Exception

        End Try
        If sParentBrand = "" Then
            tvcat1.SelectedNode = Node
        Else
            ' A product child leaves tvcat1's selection unchanged.
            Exit Sub
        End If
    End Sub

    Private Sub tvProducts_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvProducts.MouseDown
        ' Records tvProducts as the drag source, so products cannot be dropped back onto
        ' tvProducts.
        lblSourceTree.Text = "tvProducts"
    End Sub
End Class
