''' <summary>
''' Maps products to categories by drag and drop between two tree views. On load the category tree
''' tvcat1 is built recursively from category data, optionally with each category's mapped products
''' beneath it; tvProducts is filled on demand by a search whose criterion comes from a text box or
''' from a category or manufacturer list. Dragging selected products onto a category node inserts
''' mappings, and dragging mapped product nodes from tvcat1 onto tvProducts deletes them. Clicking a
''' mapped product stores its product and category ids in two labels, which the display-order editor
''' reads when it loses focus. Every node keeps its numeric id as text in Name, and the handlers
''' convert it back to Integer.
''' </summary>
Public Class noP_MaintProductCategoryMapping
    Inherits frmCommon

    Dim clsconn As New clsConnStrings
    Dim common As New clsCommon

    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings

    Dim svcProduct As New QuaneRex.DAL.svcProduct

    Dim svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' Instance used only to call the mapping-view queries by category id and by product id.
    ''' </summary>
    Dim vwProductCategoryMap As New QuaneRex.DAL.vwProductCategoryMap

    Dim svcCategory As New QuaneRex.BAL.Categories
    ''' <summary>
    ''' Pairs with the Add in the Load handler so the shared form registry holds the form only while
    ''' it is open.
    ''' </summary>
    Private Sub noP_MaintManufacturerCategoryMapping_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        FormsCollection.Forms.Remove(Me)
    End Sub

    Private Sub frmMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Loading form
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Products and Categories"
        ClsLanguages.SetLabels(Me)
        frmLoading.lblStatus.Refresh()

        ' The search options must exist before any product search, and selecting the first option
        ' here also sets which criterion control is visible.
        PopulateSearchCriteria()
        FormsCollection.Forms.Add(Me)
        SetTreeview()

        ' The splash closes only after the whole category tree, and any mapped products, has been
        ' built.
        frmLoading.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds tvcat1 from scratch, so the checkbox handler can call it again to add or drop
    ''' product nodes.
    ''' </summary>
    Sub SetTreeview()
        tvcat1.Nodes.Clear()

        Dim cats As List(Of QuaneRex.DAL.Category) = BAL_Categories.GetDataOrderByName
        For Each c As QuaneRex.DAL.Category In cats
            Dim newNode As New TreeNode()
            ' Destination node
            newNode.NodeFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            newNode.Text = String.Empty
            newNode.Text = c.Name
            ' The Integer id becomes the node key as text; the drag-drop and click handlers rely
            ' on this to read category ids back.
            newNode.Name = c.Id
            newNode.Tag = c
            tvcat1.Nodes.Add(newNode)
            Dim curnode As TreeNode = tvcat1.Nodes(tvcat1.Nodes.Count - 1)
            ' When checked, product nodes are added under a category before its child categories.
            ' Both kinds of node keep their Id in Name; category nodes also hold their Category in Tag.
            If chkLoadExistingAssignments.Checked Then
                GetProductsForEachNode(curnode, c.Id)
            End If
            GetTreeChildren(curnode, c.Id)

        Next
    End Sub

    ''' <summary>
    ''' Recursion stops only at a category with no children, so depth follows category nesting and
    ''' parent links must not form a cycle.
    ''' </summary>
    Sub GetTreeChildren(ByVal curnode As TreeNode, ByVal carCatID As Integer)
        'Child categories of the given category
        Dim kids As List(Of QuaneRex.DAL.Category) = BAL_Categories.GetDataOrderByParentID(carCatID)


        For Each k As QuaneRex.DAL.Category In kids
            Dim newNode As New TreeNode()
            newNode.NodeFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            newNode.Text = String.Empty
            newNode.Text = k.Name
            newNode.Name = k.Id
            newNode.Tag = k
            curnode.Nodes.Add(newNode)
            Dim NewLevelNode As TreeNode = curnode.Nodes(curnode.Nodes.Count - 1)
            If chkLoadExistingAssignments.Checked Then
                GetProductsForEachNode(NewLevelNode, k.Id)
            End If
            GetTreeChildren(NewLevelNode, k.Id)

        Next

    End Sub

    ''' <summary>
    ''' Adds one plain node per mapped product, with the product id in Name and no Tag; the removal
    ''' branch of the drop handler tells these apart from category nodes by that missing Tag.
    ''' </summary>
    Sub GetProductsForEachNode(ByVal curnode As TreeNode, ByVal carCatID As Integer)
        'Populate products of each category(determined from the Product_Category table)
        Dim prods As List(Of QuaneRex.DAL.vwProductCategoryMap) = vwProductCategoryMap.GetAllvwCategoryMapsByCatID(carCatID)

        For Each p As QuaneRex.DAL.vwProductCategoryMap In prods
            Dim sb As New System.Text.StringBuilder

            sb.Append(" SKU=" & p.Sku)
            Dim NewNode As New TreeNode()
            NewNode.Text = p.Name
            NewNode.Name = p.ProductID
            curnode.Nodes.Add(NewNode)
            Dim NewLevelNode As TreeNode = curnode.Nodes(curnode.Nodes.Count - 1)

        Next


    End Sub

    ''' <summary>
    ''' Clears tvProducts first, so an empty criterion or a failed query leaves it empty.
    ''' </summary>
    Sub GetProductTree()
        tvProducts.Nodes.Clear()
        Dim prodlist As New List(Of QuaneRex.DAL.Product)
        Dim bal_Products As New clsProduct
        Dim SearchCriteria As String = ""
        Try
            ' Options are matched by their localized text, so this list must use the same keys
            ' that PopulateSearchCriteria adds.
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1") Or _
                cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2") Or _
                cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3") Then
                SearchCriteria = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4") Or _
             cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5") Then
                ' The last two options read the id stored as Value in the chosen list item, for
                ' example the category id selected when searching by category.
                Dim SelectedItemCmbSearchCriteria As ComboBoxItem = DirectCast(cmbSearchCriteria.SelectedItem, ComboBoxItem)
                Dim cmbCriteriabyValue As String = SelectedItemCmbSearchCriteria.Display
                cmbCriteriabyValue = SelectedItemCmbSearchCriteria.Value
                SearchCriteria = cmbCriteriabyValue
            End If
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap1") & ex.Message)
        End Try

        ' A blank or whitespace-only criterion highlights both inputs instead of querying;
        ' cmbSearchBy_SelectedIndexChanged resets the colors to white.
        If SearchCriteria.Trim = "" Then
            cmbSearchCriteria.BackColor = Color.Yellow
            txtSearchBy.BackColor = Color.Yellow
        Else
            ' The selected option text is passed along with the criterion, so the query knows how
            ' to read it.
            prodlist = bal_Products.GetProductSelectedEF(cmbSearchBy.SelectedItem, SearchCriteria, False, False, False)

            If prodlist IsNot Nothing Then
                If prodlist IsNot Nothing Then
                    For Each p As QuaneRex.DAL.Product In prodlist
                        Dim newNode As New TreeNode()
                        newNode.Text = p.Name
                        newNode.Name = p.Id
                        tvProducts.Nodes.Add(newNode)
                        Dim curnode As TreeNode = tvProducts.Nodes(tvProducts.Nodes.Count - 1)
                    Next
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Colors a product node gray when the product has at least one category mapping and black when
    ''' it has none, then returns the same node.
    ''' </summary>
    Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode
        Dim carCatMap As List(Of QuaneRex.DAL.vwProductCategoryMap) = vwProductCategoryMap.GetAllvwCategoryMapsByProductID(ProductID)
        If carCatMap.Count > 0 Then
            mynode.ForeColor = Color.DimGray
        Else
            mynode.ForeColor = Color.Black
        End If

        Return mynode
    End Function
    ''' <summary>
    ''' Both trees share these handlers, so a drag from either tree carries the dragged TreeNode as
    ''' its data.
    ''' </summary>
    Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles tvcat1.ItemDrag, tvProducts.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvcat1.DragEnter, tvProducts.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvcat1.DragDrop, tvProducts.DragDrop
        ' Ignores drags that carry anything but a TreeNode.
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then Return

        ' The mouse locations are relative to the screen, so they must be converted to client coordinates.

        Dim pt As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))

        ' Get the node underneath the mouse.

        Dim DestinationNode As TreeNode = CType(sender, TreeView).GetNodeAt(pt)

        Dim source As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)


        ' A drop on empty space in either tree does nothing.
        If DestinationNode Is Nothing Then
            Return
        End If


        'Inserting products into category
        If DestinationNode.TreeView.Name = "tvcat1" Then
            Dim idx As Integer = 0
            ' Works from the whole selection in tvProducts, not only the dragged node; each
            ' product that inserts without error is copied under the drop target.
            For Each node As TreeNode In tvProducts.SelectedNodes
                Dim prodid As Integer = node.Name
                ' The drop target's Name is read as the category id, so the mapping goes to
                ' whichever node lies under the pointer.
                Dim catid As Integer = DestinationNode.Name
                Try
                    ' Each product is inserted on its own, so a failure shows its message and the
                    ' loop goes on with the next selected node.
                    BAL_Category_Mappings.InsertProductCategoryMap(prodid, catid, False, "1")
                    Try
                        node.ForeColor = Color.Black
                        node.BackColor = Color.White
                    Catch ex As Exception
                    End Try
                    DestinationNode.Nodes.Add(node.Clone) 'Had to clone this to prevent dropping back on the original node in the products treeview
                    DestinationNode.Expand()
                    CType(tvProducts.SelectedNodes(idx), TreeNode).ForeColor = node.ForeColor
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Next

            'Removing products from category
        ElseIf DestinationNode.TreeView.Name = "tvProducts" Then 'this is removing products only for categories deeper than 1 level

            ' This branch treats selected category-tree nodes as product nodes. The node's Name is
            ' the product id and its parent's Name is the category id, so category nodes are
            ' skipped.
            Dim CurrentSelectedProductID As Integer
            ' Holds the category id read from the parent of the most recent mapped product node in
            ' the loop.
            Dim category_childcount As Integer = 0 'this will tell us if you are deleting a child category mapping
            Dim unmapped As New List(Of TreeNode)

            For Each node As TreeNode In tvcat1.SelectedNodes

                CurrentSelectedProductID = node.Name

                ' Root nodes and category nodes are skipped, so only product nodes reach the
                ' delete.
                If node.Parent Is Nothing OrElse TypeOf node.Tag Is QuaneRex.DAL.Category Then 'if the node doesn't have a Parent or is a category
                Else
                    ' Example: a product node with Name "42" under a category node with Name "7"
                    ' deletes the mapping for product 42 in category 7.
                    category_childcount = node.Parent.Name
                    Try
                        BAL_Category_Mappings.DeleteByProductIDCategoryID(CurrentSelectedProductID, category_childcount)
                        ' Only nodes whose delete succeeded are collected, so a failed delete
                        ' keeps its node in the tree.
                        unmapped.Add(node)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            Next

            ' This holds the parent id of the last selected product node. If it is still 0,
            ' no selected product node had a parent and nothing is removed from tvcat1.
            If category_childcount = 0 Then 'Don't move the nodes down to the produts treeview
            Else
                ' The selected nodes that were unmapped are copied to a fixed list first so the tree
                ' is changed only after enumeration of SelectedNodes ends.
                Dim al As New List(Of TreeNode)
                For Each node As TreeNode In tvcat1.SelectedNodes
                    If unmapped.Contains(node) Then al.Add(node)
                Next

                For Each node2 As TreeNode In al
                    node2.Remove()
                Next
            End If
        End If

    End Sub

#Region "Search By / Criteria"
    ''' <summary>
    ''' The five options are added in this order, and the handlers match them by the same localized
    ''' keys.
    ''' </summary>
    Sub PopulateSearchCriteria()
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1"))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2"))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3"))

        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4"))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5"))

        ' Moving the selection from none to index 0 raises SelectedIndexChanged, which sets up the
        ' criterion controls for the first option.
        cmbSearchBy.SelectedIndex = 0
    End Sub

    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged

        ' Each change of option clears the typed text and the yellow highlight.
        txtSearchBy.Text = ""

        cmbSearchCriteria.BackColor = Color.White
        txtSearchBy.BackColor = Color.White

        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4") Then
            ' Clearing the list first stops items from a previous category or manufacturer choice
            ' from piling up.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim cats As List(Of QuaneRex.DAL.Category) = svcCategory.GetDataOrderByActiveOnly
            For Each c As QuaneRex.DAL.Category In cats
                Dim lvidisp As Object
                ' A category with a parent shows as "Name (Parent)", so children with the same
                ' name can be told apart in the list.
                If c.ParentCategoryName = "" Then
                    lvidisp = c.Name
                Else
                    lvidisp = c.Name & " (" & c.ParentCategoryName & ")"
                End If
                ' Each item keeps the display text and the id, and GetProductTree reads the id
                ' back as Value.
                cmbSearchCriteria.Items.Add(New ComboBoxItem(lvidisp, c.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            Dim mfgs As List(Of QuaneRex.DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly()
            For Each c As QuaneRex.DAL.Manufacturer In mfgs
                cmbSearchCriteria.Items.Add(New ComboBoxItem(c.Name, c.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If
    End Sub
#End Region

    Private Sub btnLoadProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadProducts.Click
        GetProductTree()
    End Sub

    Private Sub tvcat1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvcat1.NodeMouseClick
        ' Both ids come from node Names: the clicked node gives the product id and its parent
        ' gives the category id.
        Dim productid As Integer = e.Node.Name
        Try
            ' A root node has no parent, so this throws and the empty Catch leaves both labels
            ' unchanged.
            Dim curnodeid As Integer = e.Node.Parent.Name
            lblNode.Text = curnodeid
            lblPID.Text = productid


            ' Display order is loaded only for leaf nodes, which is where product nodes sit.
            If e.Node.Nodes.Count = 0 Then
                Dim ProductCategoryMap As List(Of QuaneRex.DAL.Product_Category_Mapping) = BAL_Category_Mappings.GetDataByProductIDCatID(productid, curnodeid)
                For Each productcat As QuaneRex.DAL.Product_Category_Mapping In ProductCategoryMap
                    ' A stored order of 0 is shown as 1 in both the editor and the saved-value
                    ' label, so leaving the editor at 1 writes nothing and 0 stays stored.
                    If productcat.DisplayOrder = 0 Then
                        numDispOrder.Value = 1
                        lblDBDisplayOrder.Text = 1
                    Else
                        numDispOrder.Value = productcat.DisplayOrder.ToString
                        lblDBDisplayOrder.Text = productcat.DisplayOrder.ToString
                    End If
                Next

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves only while both labels hold numbers, that is after a product click and before a save.
    ''' </summary>
    Private Sub numDispOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDispOrder.Leave
        If IsNumeric(lblNode.Text) And IsNumeric(lblPID.Text) Then
            ' Compares the editor with the saved-value label to skip writes when the order has not
            ' changed, for example when the editor is left at 3 and the label also shows 3.
            If numDispOrder.Value <> lblDBDisplayOrder.Text Then
                Dim dispords As QuaneRex.DAL.Product_Category_Mapping = BAL_Category_Mappings.GetDataByProductIDandCategoryIDForUpdate(CInt(lblPID.Text), CInt(lblNode.Text))
                If dispords IsNot Nothing Then
                    dispords.DisplayOrder = Convert.ToInt32(numDispOrder.Value)
                    BAL_Category_Mappings.UpdateProductCategortyMap(dispords)
                    ' Clearing the labels means a second Leave event without a new click writes
                    ' nothing.
                    lblNode.Text = ""
                    lblPID.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub chkLoadExistingAssignments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        ' Checking asks for confirmation first; only Yes rebuilds the tree, so No or Cancel leaves
        ' the box checked with no product nodes shown.
        If chkLoadExistingAssignments.Checked = True Then
            If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap2"), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3"), MessageBoxButtons.YesNoCancel) = Windows.Forms.DialogResult.Yes Then
                SetTreeview()
            End If
        Else
            ' Unchecking always rebuilds the tree at once, without product nodes.
            SetTreeview()
        End If
    End Sub

    Private Sub tvProducts_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvProducts.NodeMouseClick
        ' A new TreeNode's ForeColor is Color.Empty, so the clicked node falls back to the tree's
        ' own text color, which removes any gray set before.
        Dim mynode As New TreeNode
        e.Node.ForeColor = mynode.ForeColor
    End Sub
End Class
