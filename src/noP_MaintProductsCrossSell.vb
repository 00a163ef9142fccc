' Lets a user link products to their cross-sell products through two tree views, each fed by its
' own copy of the same search controls. Each side pairs a search-by combo with a free-text box or
' a combo of active categories or manufacturers, and its filter button rebuilds its tree from
' clsProduct.GetProductSelectedEF. tvMap lists the found products with their cross-sell products
' as children, while tvProducts lists found products flat, grayed when already used as a
' cross-sell target. Dropping a node onto a tvMap node inserts a link, and dropping a tvMap child
' into tvProducts deletes one. Both trees keep product ids in TreeNode.Name, which the drop
' handler converts back to integers.
Imports quaneRex.DAL

Public Class noP_MaintProductsCrossSell
    Inherits quaneRex.frmCommon
    Dim clsconn As New clsConnStrings

    Dim commonFunctions As New clsCommon

    ''' <summary>
    ''' Reads, inserts and deletes the cross-sell rows that both trees display and the drop handler
    ''' changes.
    ''' </summary>
    Private svcProduct As New quaneRex.DAL.svcProduct
    ''' <summary>
    ''' Supplies the active manufacturers for the fifth search option.
    ''' </summary>
    Private svcLookup As New quaneRex.DAL.svcLookup

    ''' <summary>
    ''' Supplies the active categories for the fourth search option.
    ''' </summary>
    Private svcCategory As New quaneRex.BAL.Categories

    Private Sub noP_MaintRelatedProducts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Takes the form back out of the shared FormsCollection it joined on load, so the
        ' collection does not keep a closed form.
        FormsCollection.Forms.Remove(Me)

    End Sub

    Private Sub frmMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        FormsCollection.Forms.Add(Me)
        PopulateSearchCriteria()
    End Sub

    ''' <summary>
    ''' Both combos get the same five localized options in the same order, because the selection
    ''' handlers and the tree builders identify an option by comparing its displayed text with these
    ''' same lookups.
    ''' </summary>
    Public Sub PopulateSearchCriteria()

        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        ' Setting the index raises SelectedIndexChanged at once, so the handler below shows the
        ' text box for the first option before the form is seen.
        cmbSearchBy.SelectedIndex = 0

        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchbyProd.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        cmbSearchbyProd.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Clears the old input and any yellow highlight left by an empty filter, then picks the input
    ''' control: options one to three use the free-text box, while options four and five swap in the
    ''' criteria combo, reloaded from the service on each change.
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
            ' Cleared before refilling so switching between categories and manufacturers never
            ' mixes the two lists or leaves a stale selection.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            Dim lstCategories As List(Of Category)
            lstCategories = svcCategory.GetDataOrderByActiveOnly()

            Dim name = ""
            For Each row As DAL.Category In lstCategories

                ' A top-level category shows its plain name, while a category "Shirts" under
                ' parent "Clothing" shows as "Shirts (Clothing)"; either way the item's value is
                ' the category id.
                If row.ParentCategoryName = "" Then
                    name = row.Name
                Else
                    name = row.Name & " (" & row.ParentCategoryName & ")"
                End If
                cmbSearchCriteria.Items.Add(New ComboBoxItem(name, row.Id))
            Next

            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            Dim lstManufacturers As List(Of Manufacturer)
            lstManufacturers = svcLookup.GetManufacturerActiveOnly()

            For Each row As DAL.Manufacturer In lstManufacturers
                cmbSearchCriteria.Items.Add(New ComboBoxItem(row.Name, row.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If


    End Sub
    ''' <summary>
    ''' Mirrors the handler above for the tvProducts search controls; option handling has to change
    ''' in both places to stay in step.
    ''' </summary>
    Private Sub cmbSearchByProd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchbyProd.SelectedIndexChanged
        txtSearchByProd.Text = ""
        cmbSearchCriteriaProd.BackColor = Drawing.Color.White
        txtSearchByProd.BackColor = Drawing.Color.White
        If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
        ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
        ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteriaProd.Visible = False
            txtSearchByProd.Visible = True
        ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            cmbSearchCriteriaProd.Items.Clear()
            cmbSearchCriteriaProd.Text = ""
            cmbSearchCriteriaProd.Visible = True
            txtSearchByProd.Visible = False
            Dim lstCategories As List(Of Category)

            lstCategories = svcCategory.GetDataOrderByActiveOnly()

            Dim name = ""
            For Each row As DAL.Category In lstCategories

                If row.ParentCategoryName = "" Then
                    name = row.Name
                Else
                    name = row.Name & " (" & row.ParentCategoryName & ")"
                End If

                cmbSearchCriteriaProd.Items.Add(New ComboBoxItem(name, row.Id))
            Next
            cmbSearchCriteriaProd.ValueMember = "Value"
            cmbSearchCriteriaProd.DisplayMember = "Display"
        ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then 'manufacturer
            cmbSearchCriteriaProd.Items.Clear()
            cmbSearchCriteriaProd.Text = ""
            cmbSearchCriteriaProd.Visible = True
            txtSearchByProd.Visible = False
            Dim lstManufacturers As List(Of Manufacturer)
            lstManufacturers = svcLookup.GetManufacturerActiveOnly()

            For Each row As DAL.Manufacturer In lstManufacturers
                cmbSearchCriteriaProd.Items.Add(New ComboBoxItem(row.Name, row.Id))
            Next
            cmbSearchCriteriaProd.ValueMember = "Value"
            cmbSearchCriteriaProd.DisplayMember = "Display"
        End If


    End Sub
    ''' <summary>
    ''' Rebuilds tvMap from scratch: each product found by the left-hand search becomes a top-level
    ''' node, with its cross-sell products loaded beneath it.
    ''' </summary>
    Public Sub SetTreeview()

        tvMap.Nodes.Clear()

        Dim cProducts As New List(Of Product)
        Dim clsPro As New clsProduct
        Dim searchbycrit As String = ""

        Try
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                searchbycrit = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                ' With no item chosen in the criteria combo, y is Nothing and reading y.Display
                ' throws; the empty Catch swallows it, leaving searchbycrit empty so the check
                ' below reports the missing input.
                Dim y As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim v = y.Display
                searchbycrit = y.Value
            End If
        Catch ex As Exception

        End Try
        ' Highlights both inputs whether or not they are visible; the selection handler turns them
        ' white again.
        If (searchbycrit.Trim = "") Then
            cmbSearchCriteria.BackColor = Drawing.Color.Yellow
            txtSearchBy.BackColor = Drawing.Color.Yellow
            Return
        End If
        ' The option is passed as its displayed text rather than an index, so the query depends on
        ' the same localized strings used for the comparisons above.
        cProducts = clsPro.GetProductSelectedEF(cmbSearchBy.SelectedItem, searchbycrit, False, False, False)

        If Not cProducts Is Nothing Then
            For Each product As Product In cProducts

                Dim tn As New TreeNode()
                tn.Text = product.Name
                ' The id is stored as text in Name; the drop handler converts it back to an
                ' Integer and tvProducts.Nodes.Find searches by it.
                tn.Name = product.Id
                tvMap.Nodes.Add(tn)
                Dim curnode As TreeNode = tvMap.Nodes(tvMap.Nodes.Count - 1)
                ' One service call per found product fetches its cross-sell children.
                GetProductsForEachNode(curnode, product.Id)

            Next
        End If

    End Sub
    ''' <summary>
    ''' Adds one child per cross-sell row whose ProductId1 is the given product, naming it by
    ''' ProductId2, so tvMap shows each product's cross-sell targets one level deep.
    ''' </summary>
    Public Sub GetProductsForEachNode(ByVal curnode As TreeNode, ByVal curProductID As Integer)
        Dim ProductsCS As List(Of CrossSellProduct)
        ProductsCS = svcProduct.FillByProductID1CrossSell(curProductID)
        For Each product As CrossSellProduct In ProductsCS
            Dim tn As New TreeNode()
            tn.Text = product.Product2Name
            tn.Name = product.ProductId2
            curnode.Nodes.Add(tn)
            Dim curnode2 As TreeNode = curnode.Nodes(curnode.Nodes.Count - 1)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds tvProducts as a flat list of the products found by the right-hand search, with no
    ''' children.
    ''' </summary>
    Public Sub GetProductTree()
        tvProducts.Nodes.Clear()
        Dim cProducts As New List(Of Product)
        Dim clsPro As New clsProduct
        Dim searchbycrit As String = ""

        Try
            If cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                searchbycrit = txtSearchByProd.Text
            ElseIf cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchbyProd.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim y As ComboBoxItem = cmbSearchCriteriaProd.SelectedItem
                Dim v = y.Display
                searchbycrit = y.Value
            End If
        Catch ex As Exception

        End Try
        If (searchbycrit.Trim = "") Then
            cmbSearchCriteriaProd.BackColor = Drawing.Color.Yellow
            txtSearchByProd.BackColor = Drawing.Color.Yellow
            Return
        End If
        cProducts = clsPro.GetProductSelectedEF(cmbSearchbyProd.SelectedItem, searchbycrit, False, False, False)

        If Not cProducts Is Nothing Then
            For Each product As Product In cProducts

                Dim tn As New TreeNode()
                tn.Text = product.Name
                tn.Name = product.Id
                ' Colors the node before it joins the tree, so each listed product already shows
                ' whether it is linked.
                tn = DetermineIfProductMapped(tn, product.Id)
                tvProducts.Nodes.Add(tn)
                Dim curnode As TreeNode = tvProducts.Nodes(tvProducts.Nodes.Count - 1)
            Next


        End If

    End Sub
    ''' <summary>
    ''' Queries rows where the product is ProductId2: any row makes the node DimGray, none makes it
    ''' Black. The passed node itself is changed and also returned, so callers may use either.
    ''' </summary>
    Public Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode
        Dim parentproducts As List(Of CrossSellProduct)
        parentproducts = svcProduct.FillByProductID2CrossSell(ProductID)
        If parentproducts.Count > 0 Then
            mynode.ForeColor = Drawing.Color.DimGray
        Else
            mynode.ForeColor = Drawing.Color.Black
        End If
        Return mynode

    End Function
    '/end product treeview==================================================================================================

    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles tvProducts.ItemDrag, tvMap.ItemDrag
        ' Either tree starts a Move drag carrying the TreeNode itself; DragEnter below accepts
        ' every drag, so all checks happen at drop time.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragEnter, tvMap.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProducts.DragDrop, tvMap.DragDrop
        ' Only TreeNode payloads are handled; any other dropped data is ignored.
        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False)) Then
            Dim treeView As TreeView = CType(sender, TreeView)
            Dim point As System.Drawing.Point = (CType(sender, TreeView)).PointToClient(New System.Drawing.Point(e.X, e.Y))
            ' The drop point arrives in screen coordinates and is converted to the tree's client
            ' coordinates first; GetNodeAt returns Nothing over empty space, which the message
            ' below reports.
            Dim dropNode As TreeNode = treeView.GetNodeAt(point)
            Dim nodeAtPoint As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            If dropNode Is Nothing Then
                MessageBox.Show("Please drag into the product list.  Please try again")
                Return
            End If

            '//drop into tvmap
            If dropNode.TreeView.Name = "tvMap" Then
                ' The dragged node's id becomes ProductId2 and the drop target's id ProductId1,
                ' matching tvMap where parents are ProductId1: dragging product 7 onto node 3
                ' stores ProductId1 = 3, ProductId2 = 7 and shows 7 under 3.
                Dim parentpid As Integer = nodeAtPoint.Name
                Dim childpid As Integer = dropNode.Name

                If childpid = parentpid Then
                    Dim drslt As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts5", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""), MessageBoxButtons.OKCancel)
                    ' With OKCancel buttons only OK or Cancel can come back, so a product dropped
                    ' onto itself is always abandoned after the message.
                    If drslt = Windows.Forms.DialogResult.Abort Or drslt = Windows.Forms.DialogResult.Cancel Or drslt = Windows.Forms.DialogResult.OK Then
                        Return
                    End If
                End If
                ' The insert runs first, so if it throws, the empty Catch skips every tree update
                ' and both trees stay as they were.
                Try
                    Dim ps As New DAL.CrossSellProduct
                    ps.ProductId1 = childpid
                    ps.ProductId2 = parentpid
                    svcProduct.InsertCrossSellProduct(ps)
                    nodeAtPoint.ForeColor = Drawing.Color.Black
                    ' A clone is added because the dragged node still belongs to its own tree, and
                    ' a TreeNode can sit in only one tree at a time.
                    dropNode.Nodes.Add(nodeAtPoint.Clone())
                    dropNode.Expand()
                    ' Runs after the insert, so the lookup sees the new row and the dragged node
                    ' turns DimGray; the Black set above lasts only when the lookup finds no row.
                    nodeAtPoint = DetermineIfProductMapped(nodeAtPoint, parentpid)
                Catch ex As Exception

                End Try
            ElseIf dropNode.TreeView.Name = "tvProducts" Then   '//drop into tvproducts 
                Dim parentpid As Integer = 0
                Dim childpid As Integer = nodeAtPoint.Name
                Try
                    ' Only a node with a parent, a tvMap child, describes a link to remove;
                    ' top-level tvMap nodes and tvProducts nodes have no Parent, so this throws
                    ' and the drop is ignored.
                    parentpid = nodeAtPoint.Parent.Name
                Catch ex As Exception
                    Return
                End Try
                Try
                    ' The stored link is deleted before the trees change, so a failed delete
                    ' leaves both trees untouched.
                    svcProduct.DeleteQueryByProduct1andProduct2CrossSell(parentpid, childpid)
                    nodeAtPoint.Remove()
                    ' Find returns the matching nodes as an array, so removing them does not
                    ' disturb the walk.
                    For Each node As TreeNode In tvProducts.Nodes.Find(CStr(childpid), False)
                        node.Remove()
                    Next
                    ' After every top-level tvProducts node with the same id is removed, one copy
                    ' is inserted at the drop target's position, so the product is listed only
                    ' once.
                    dropNode = tvProducts.Nodes.Insert(dropNode.Index, nodeAtPoint.Clone())
                Catch ex As Exception

                End Try

            End If
        End If
    End Sub

    Private Sub btnFilterRel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterRel.Click
        ' Each click clears tvMap and reloads it from the service, so it shows the stored links
        ' rather than earlier drag results.
        SetTreeview()
    End Sub

    Private Sub btnFilterProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterProd.Click
        ' Each click clears tvProducts and reloads it, recomputing every node's linked color.
        GetProductTree()

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
