''' <summary>
''' Maintains links between products through two tree views that the user edits by drag and drop.
''' Each side has its own search-by combo and criteria input. The product list (tvProducts) shows
''' matching products as a flat list, grayed if another product already links to them. The related
''' map (tvMap) shows matching products with their linked products as children. Dropping a product
''' onto a tvMap node inserts a RelatedProduct row with the target as ProductId1 and the dragged
''' product as ProductId2, and dragging a child back into tvProducts deletes that row. Tree nodes
''' carry the product Id in their Name, which the drop handler reads back as an integer.
''' </summary>
Public Class noP_MaintRelatedProducts
    Inherits frmCommon

    Private clsconn As New clsConnStrings
    Private commonHelper As New clsCommon
    Private svcProduct As New QuaneRex.DAL.svcProduct
    Private svcLookup As New QuaneRex.DAL.svcLookup
    Private svcCategory As New QuaneRex.BAL.Categories
    ''' <summary>
    ''' Pairs with the Add in the load handler so the shared FormsCollection only holds forms that
    ''' are still open.
    ''' </summary>
    Private Sub noP_MaintRelatedProducts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        FormsCollection.Forms.Remove(Me)

    End Sub
    Private Sub frmMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combos are filled before labels are set, and filling them sets SelectedIndex, which
        ' runs both SelectedIndexChanged handlers; the default first option uses free text, so no
        ' lookup data is loaded at startup.
        FormsCollection.Forms.Add(Me)
        PopulateSearchCriteria()
        ClsLanguages.SetLabels(Me)

    End Sub
    ''' <summary>
    ''' Fills both search-by combos with the same five localized option texts. The handlers and tree
    ''' builders recognise the choice by comparing SelectedItem to a fresh GetControlText call with
    ''' the same key, so an option added here needs matching branches in all four of them.
    ''' </summary>
    Public Sub PopulateSearchCriteria()
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        ' Setting index 0 raises cmbSearchBy_SelectedIndexChanged, which shows the text box
        ' because option 1 is a free-text search.
        cmbSearchBy.SelectedIndex = 0

        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        cmbSearchbyProd.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Switches the related-map criteria input between the free-text box (options 1 to 3) and a
    ''' lookup combo filled from the database (options 4 and 5). Both inputs are reset to white
    ''' first, which clears the yellow highlight that SetTreeview sets on an empty filter.
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        txtSearchBy.Text = ""
        cmbSearchCriteria.BackColor = Color.White
        txtSearchBy.BackColor = Color.White
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
            Exit Sub
        End If
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
            Exit Sub
        End If
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
            Exit Sub
        End If
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            ' The combo is cleared before it is refilled, so switching between categories and
            ' manufacturers never mixes the two lists.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            Dim categories As List(Of QuaneRex.DAL.Category)

            categories = svcCategory.GetDataOrderByActiveOnly()
            Dim j
            For Each cat As QuaneRex.DAL.Category In categories
                ' Subcategories show their parent in brackets so that equal names stay distinct;
                ' for example, Name Cables with parent Audio is listed as Cables (Audio). The
                ' category Id is kept as the item value for the search.
                If cat.ParentCategoryName = "" Then
                    j = cat.Name
                Else
                    j = cat.Name & " (" & cat.ParentCategoryName & ")"
                End If
                cmbSearchCriteria.Items.Add(New ComboBoxItem(j, cat.Id))
            Next
            ' ValueMember and DisplayMember name the properties of ComboBoxItem; SetTreeview reads
            ' Value from the selected item directly rather than through these settings.
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
            Exit Sub
        End If
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            ' Only active manufacturers are offered, and each item keeps the manufacturer Id as
            ' the value passed to the product search.
            Dim hco As List(Of QuaneRex.DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly
            For Each h As QuaneRex.DAL.Manufacturer In hco
                cmbSearchCriteria.Items.Add(New ComboBoxItem(h.Name, h.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Mirror of cmbSearchBy_SelectedIndexChanged for the product-list side, driving
    ''' txtSearchByProd and cmbSearchCriteriaProd instead.
    ''' </summary>
    Private Sub cmbSearchByProd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchbyProd.SelectedIndexChanged
        txtSearchByProd.Text = ""
        cmbSearchCriteriaProd.BackColor = Color.White
        txtSearchByProd.BackColor = Color.White
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
            Exit Sub
        End If
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
            Exit Sub
        End If
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
            Exit Sub
        End If
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            cmbSearchCriteriaProd.Items.Clear()
            cmbSearchCriteriaProd.Text = ""
            cmbSearchCriteriaProd.Visible = True
            txtSearchByProd.Visible = False
            Dim categories As List(Of QuaneRex.DAL.Category)

            categories = svcCategory.GetDataOrderByActiveOnly()
            Dim j
            For Each cat As QuaneRex.DAL.Category In categories
                If cat.ParentCategoryName = "" Then
                    j = cat.Name
                Else
                    j = cat.Name & " (" & cat.ParentCategoryName & ")"
                End If
                cmbSearchCriteriaProd.Items.Add(New ComboBoxItem(j, cat.Id))
            Next
            cmbSearchCriteriaProd.ValueMember = "Value"
            cmbSearchCriteriaProd.DisplayMember = "Display"
            Exit Sub
        End If
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteriaProd.Items.Clear()
            cmbSearchCriteriaProd.Text = ""
            cmbSearchCriteriaProd.Visible = True
            txtSearchByProd.Visible = False
            Dim hco As List(Of QuaneRex.DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly
            For Each h As QuaneRex.DAL.Manufacturer In hco
                cmbSearchCriteriaProd.Items.Add(New ComboBoxItem(h.Name, h.Id))
            Next
            cmbSearchCriteriaProd.ValueMember = "Value"
            cmbSearchCriteriaProd.DisplayMember = "Display"
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds tvMap from the related-map search inputs: each matching product becomes a root
    ''' node, and GetProductsForEachNode adds the products it links to as children.
    ''' </summary>
    Public Sub SetTreeview()
        tvMap.Nodes.Clear()
        Dim products As New List(Of QuaneRex.DAL.Product)
        Dim clstree As New clsProduct
        Dim currentfiltername As String = ""
        ' For options 4 and 5 the filter is the selected item's Id. If nothing is selected, item
        ' is Nothing and the exception is swallowed here, which leaves the filter empty so the
        ' highlight below fires.
        Try


            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or _
                    cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or _
                    cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                currentfiltername = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or _
                   cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim item As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim textname = item.Display
                Dim valuename = item.Value
                currentfiltername = valuename
            End If
        Catch ex As Exception

        End Try
        ' An empty or blank filter runs no search; both inputs stay yellow until the search-by
        ' choice changes.
        If currentfiltername.Trim = "" Then
            cmbSearchCriteria.BackColor = Color.Yellow
            txtSearchBy.BackColor = Color.Yellow
            Exit Sub
        End If
        ' The chosen option's display text is passed as the search mode, together with the filter
        ' text or Id.
        products = clstree.GetProductSelectedEF(cmbSearchBy.SelectedItem, currentfiltername, False, False, False)

        If Not products Is Nothing Then
            For Each r As QuaneRex.DAL.Product In products
                Dim treeNode As New TreeNode
                treeNode.Text = r.Name
                ' Name holds the Id so that drops can read the product back. The node just added
                ' is last in the collection, which is why Count - 1 finds it.
                treeNode.Name = r.Id
                tvMap.Nodes.Add(treeNode)
                Dim prodnode As TreeNode = tvMap.Nodes(tvMap.Nodes.Count - 1)
                GetProductsForEachNode(prodnode, r.Id)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Adds one child node per RelatedProduct row in which curProductID is ProductId1, naming each
    ''' child with ProductId2. Children get no children of their own, so the map is two levels deep.
    ''' </summary>
    Public Sub GetProductsForEachNode(ByVal curnode As TreeNode, ByVal curProductID As Integer)

        Dim r As List(Of QuaneRex.DAL.RelatedProduct) = svcProduct.FillByProductID1(curProductID)
        For Each p As QuaneRex.DAL.RelatedProduct In r
            Dim treeNode As New TreeNode
            treeNode.Text = p.Product2Name
            treeNode.Name = p.ProductId2
            curnode.Nodes.Add(treeNode)
            Dim prodnode As TreeNode = curnode.Nodes(curnode.Nodes.Count - 1)
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds tvProducts like SetTreeview but from the product-list search inputs, producing flat
    ''' nodes coloured by DetermineIfProductMapped instead of child nodes.
    ''' </summary>
    Public Sub GetProductTree()
        tvProducts.Nodes.Clear()
        Dim products As New List(Of QuaneRex.DAL.Product)
        Dim clstree As New clsProduct
        Dim currentfiltername As String = ""
        Try


            If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or _
                    cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or _
                    cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                currentfiltername = txtSearchByProd.Text
            ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or _
                   cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim item As ComboBoxItem = cmbSearchCriteriaProd.SelectedItem
                Dim textname = item.Display
                Dim valuename = item.Value
                currentfiltername = valuename
            End If
        Catch ex As Exception

        End Try
        ' Same empty-filter rule as SetTreeview, applied to the product-list inputs.
        If currentfiltername.Trim = "" Then
            cmbSearchCriteriaProd.BackColor = Color.Yellow
            txtSearchByProd.BackColor = Color.Yellow
            Exit Sub
        End If
        products = clstree.GetProductSelectedEF(cmbSearchbyProd.SelectedItem, currentfiltername, False, False, False)
        If Not products Is Nothing Then
            For Each r As QuaneRex.DAL.Product In products
                Dim treeNode As New TreeNode
                treeNode.Text = r.Name
                treeNode.Name = r.Id
                treeNode = DetermineIfProductMapped(treeNode, r.Id)
                tvProducts.Nodes.Add(treeNode)
                Dim prodnode As TreeNode = tvProducts.Nodes(tvProducts.Nodes.Count - 1)
            Next
        End If


    End Sub
    ''' <summary>
    ''' Colours the node dim gray when the product already appears as ProductId2 in any relation and
    ''' black otherwise, then returns the same node so callers can assign it back.
    ''' </summary>
    Public Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode
        Dim haveCategories As List(Of QuaneRex.DAL.RelatedProduct) = svcProduct.FillByProductID2(ProductID)
        If haveCategories.Count > 0 Then
            mynode.ForeColor = Color.DimGray
        Else
            mynode.ForeColor = Color.Black
        End If
        Return mynode
    End Function
    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvProducts.ItemDrag, tvMap.ItemDrag

        ' The dragged TreeNode itself is the payload, so the drop handler can read its Name and
        ' Parent.
        DoDragDrop(e.Item, DragDropEffects.Move)

    End Sub
    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragEnter, tvMap.DragEnter

        ' Every drag over either tree is accepted as a move; the drop handler decides what
        ' actually happens.
        e.Effect = DragDropEffects.Move

    End Sub
    ''' <summary>
    ''' The tree that receives the drop decides the action: tvMap links the dragged product to the
    ''' node under the cursor, and tvProducts unlinks a child node from its parent.
    ''' </summary>
    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragDrop, tvMap.DragDrop

        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then Exit Sub

        ' Drop coordinates arrive in screen space and must be made client-relative before
        ' GetNodeAt can find the node.
        Dim pos As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))

        Dim dest As TreeNode = CType(sender, TreeView).GetNodeAt(pos)

        Dim src As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")
        If dest Is Nothing Then
            MessageBox.Show("Please drag into the product list.  Please try again")
            Exit Sub
        End If
        If dest.TreeView.Name = "tvMap" Then
            ' Both Names are product Ids. dest can be any node under the cursor in tvMap, root or
            ' child, and its Id becomes ProductId1.
            Dim _selectedProduct As Integer = src.Name
            Dim selectedproduct As Integer = dest.Name
            If selectedproduct = _selectedProduct Then
                Dim msgresult As Windows.Forms.DialogResult = MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts5", ""), _
                                                                              ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""), MessageBoxButtons.OKCancel)
                ' Dropping a product onto itself only shows the message; each of the three listed
                ' results exits, so no self-link is stored.
                If msgresult = System.Windows.Forms.DialogResult.Abort Or _
                        msgresult = System.Windows.Forms.DialogResult.Cancel Or _
                        msgresult = System.Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            Try
                Dim r As New QuaneRex.DAL.RelatedProduct
                r.ProductId1 = selectedproduct
                r.ProductId2 = _selectedProduct
                r.DisplayOrder = 1
                ' The trees change only after the insert returns; if it throws, the empty catch
                ' below leaves both trees as they were.
                svcProduct.InsertRelatedProduct(r)
                ' The clone added under dest copies this black colour. src is then recoloured, and
                ' because the new row makes it a ProductId2 it turns dim gray; for example,
                ' product 42 dropped on 7 inserts (7, 42) and grays 42.
                src.ForeColor = System.Drawing.Color.Black
                dest.Nodes.Add(src.Clone)
                dest.Expand()

                src = DetermineIfProductMapped(src, _selectedProduct)
            Catch ex As Exception

            End Try
        ElseIf dest.TreeView.Name = "tvProducts" Then
            'Drag from the related tree back to the product tree
            Dim iCategory As Integer = 0
            Dim iProduct As Integer = src.Name
            Try
                ' Only child nodes have a parent. Dropping a root node, or a node dragged within
                ' tvProducts, throws on Parent and exits without changes.
                iCategory = src.Parent.Name
            Catch ex As Exception
                Exit Sub
            End Try

            Try
                ' The parent's Id is the ProductId1 and the dragged Id is the ProductId2 of the
                ' row that is deleted.
                svcProduct.DeleteQueryByProduct1andProduct2(iCategory, iProduct)
                src.Remove()
                ' Find returns the matching nodes as an array, so removing them does not disturb
                ' the walk.
                For Each nd As TreeNode In tvProducts.Nodes.Find(CStr(iProduct), False)
                    nd.Remove()
                Next
                ' A clone of the removed node goes in at the drop target's position, after any
                ' root nodes with the same Id were removed above, so the product is not listed
                ' twice at root level.
                dest = tvProducts.Nodes.Insert(dest.Index, src.Clone)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Each button only rebuilds its own tree, reading the search inputs at click time.
    ''' </summary>
    Private Sub btnFilterRel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterRel.Click
        SetTreeview()
    End Sub

    Private Sub btnFilterProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterProd.Click
        GetProductTree()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
