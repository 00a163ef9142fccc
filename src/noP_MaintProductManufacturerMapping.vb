' Lets a user assign products to manufacturers by dragging nodes between two tree views, and
' remove those assignments by dragging them back. On load, a loading window is shown while the
' search dropdown is filled and the manufacturer tree tvcat1 is built. Each active manufacturer
' becomes a root node, with its mapped products as children when the checkbox asks for them. A
' search fills tvProducts from the chosen criterion. A drop from tvProducts onto tvcat1 inserts
' mapping rows, and a drop from tvcat1 onto tvProducts deletes them. Search options are matched by
' comparing the selected text with the same localized strings that PopulateSearchCriteria adds.
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.ComponentModel
Imports TreeViewMS
Imports QuaneRex.DAL
Imports QuaneRex.BAL
Public Class noP_MaintProductManufacturerMapping
    ''' <summary>
    ''' Service and query objects are created once with the form and shared by every handler below.
    ''' </summary>
    Dim clsconn As New clsConnStrings
    Private objCommon As New clsCommon
    Private svcProduct As New QuaneRex.DAL.svcProduct
    Private svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' This instance is used only as a query object for listing mappings by manufacturer or by
    ''' product.
    ''' </summary>
    Private vwProductManufacturerMap As New QuaneRex.DAL.vwProductManufacturerMap
    Private svcCategory As New QuaneRex.BAL.Categories
    Private Sub noP_MaintManufacturerCategoryMapping_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Dropping the form from the shared forms list means that list no longer holds this closed
        ' form.
        FormsCollection.Forms.Remove(Me)
    End Sub
    ''' <summary>
    ''' PopulateSearchCriteria runs before the tree is built, and setting its first option raises
    ''' cmbSearchBy_SelectedIndexChanged, which shows the text box for that option.
    ''' </summary>
    Private Sub frmMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Manufacturers and Products"
        ClsLanguages.SetLabels(Me)
        ' The label is repainted explicitly because the UI thread stays busy loading until the
        ' loading window closes.
        frmLoading.lblStatus.Refresh()
        PopulateSearchCriteria()
        SetTreeview()
        frmLoading.Close()
    End Sub
    Sub SetTreeview()
        ' Clearing first makes every call a full rebuild, so toggling the checkbox never
        ' duplicates manufacturers.
        tvcat1.Nodes.Clear()
        Dim currentManufacturerList As List(Of QuaneRex.DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly
        For Each objManufacturer As QuaneRex.DAL.Manufacturer In currentManufacturerList
            Dim treeNodeRoot As New TreeNode()
            treeNodeRoot.NodeFont = New Font("Arial", CSng(8.0), FontStyle.Regular)
            treeNodeRoot.Text = String.Empty
            treeNodeRoot.Text = objManufacturer.Name
            ' The manufacturer Id is stored as the node Name, and the click and drop handlers read
            ' it back with CInt.
            treeNodeRoot.Name = objManufacturer.Id

            tvcat1.Nodes.Add(treeNodeRoot)
            Dim k As TreeNode = tvcat1.Nodes(tvcat1.Nodes.Count - 1)
            ' Children are loaded only when the checkbox is checked, with one mapping query per
            ' manufacturer.
            If chkLoadExistingAssignments.Checked = True Then
                Me.GetProductsForEachNode(k, objManufacturer.Id)
            End If
        Next
    End Sub
    ''' <summary>
    ''' carCatID receives a manufacturer Id, and each child node's Name holds the ProductID, so a
    ''' removal can pair it with the parent's Name.
    ''' </summary>
    Sub GetProductsForEachNode(ByVal curnode As TreeNode, ByVal carCatID As Integer)
        Dim vwProductManufacturerMapList As List(Of vwProductManufacturerMap) = vwProductManufacturerMap.GetAllvwManufacturerMapsByManufacturerID(carCatID)
        For Each objvwProductManufacturerMap As vwProductManufacturerMap In vwProductManufacturerMapList
            Dim str As New System.Text.StringBuilder
            Dim treeNodeRoot As New TreeNode()
            treeNodeRoot.Text = objvwProductManufacturerMap.Name
            treeNodeRoot.Name = objvwProductManufacturerMap.ProductID
            curnode.Nodes.Add(treeNodeRoot)
        Next

    End Sub
   
    ''' <summary>
    ''' The search term comes from the text box for the first three options, or from the selected
    ''' ComboBoxItem's Value (a category or manufacturer Id) for the last two.
    ''' </summary>
    Sub GetProductTree()

        Me.tvProducts.Nodes.Clear()
        Dim lstRetProducts As New List(Of QuaneRex.DAL.Product)
        Dim clsP As New clsProduct
        Dim SearchTerm As String = ""
        ' If no criteria item is selected, reading i.Display throws and the catch leaves
        ' SearchTerm empty, which leads to the yellow highlight below.
        Try
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                SearchTerm = Me.txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim i As ComboBoxItem = CType(Me.cmbSearchCriteria.SelectedItem, ComboBoxItem)
                Dim strDisplayName As String = i.Display
                SearchTerm = i.Value
            End If

        Catch ex As Exception
        End Try
        ' For an empty or blank term, both inputs turn yellow and the method stops, leaving
        ' tvProducts empty because it was cleared at the top.
        If SearchTerm.Trim = "" Then
            Me.cmbSearchCriteria.BackColor = Color.Yellow
            txtSearchBy.BackColor = Color.Yellow
            Exit Sub
        End If
        ' The selected option's text is passed as the search type, along with the term and three
        ' False flags.
        lstRetProducts = clsP.GetProductSelectedEF(CStr(Me.cmbSearchBy.SelectedItem), SearchTerm, False, False, False)
        If Not lstRetProducts Is Nothing Then
            If Not (lstRetProducts Is Nothing) Then
                For Each objProduct As QuaneRex.DAL.Product In lstRetProducts
                    Dim treeNodeRoot As New TreeNode()
                    treeNodeRoot.Text = objProduct.Name
                    ' The product Id goes into Name so the drop handler can read it back with
                    ' CInt.
                    treeNodeRoot.Name = objProduct.Id
                    Me.tvProducts.Nodes.Add(treeNodeRoot)
                    Dim k As TreeNode = tvProducts.Nodes(Me.tvProducts.Nodes.Count - 1)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A product with at least one manufacturer mapping is shown in dim gray, and one with none in
    ''' black.
    ''' </summary>
    Function DetermineIfProductMapped(ByRef mynode As TreeNode, ByVal ProductID As Integer) As TreeNode
        Dim ProductCategoryMapCol As List(Of QuaneRex.DAL.vwProductManufacturerMap)
        Dim ProductCategoryMapResult As Integer = 0
        ProductCategoryMapCol = Me.vwProductManufacturerMap.GetAllvwManufacturerMapsByProductID(ProductID)
        ProductCategoryMapResult = ProductCategoryMapCol.Count
        If ProductCategoryMapResult > 0 Then
            mynode.ForeColor = Color.DimGray
        Else
            mynode.ForeColor = Color.Black
        End If

    End Function

    Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles tvcat1.ItemDrag, tvProducts.ItemDrag
        ' Only the clicked node travels as drag data, but the drop handler acts on all
        ' SelectedNodes of the source tree, which allows multi-select moves.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvcat1.DragEnter, tvProducts.DragEnter
        ' Every drag over either tree is accepted as a move, and the drop handler decides whether
        ' anything happens.
        e.Effect = DragDropEffects.Move
    End Sub

    Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvcat1.DragDrop, tvProducts.DragDrop

        If (e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False)) Then

            ' Drop coordinates arrive in screen space and must be converted before hit-testing the
            ' tree.
            Dim Position As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            'gets the node the item was dragged over
            Dim treeNodeDroppedOn As TreeNode = CType(sender, TreeView).GetNodeAt(Position)
            Dim draggedNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

            ' A drop on empty space shows a message and changes nothing.
            If treeNodeDroppedOn Is Nothing Then
                MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""))
                Exit Sub
            End If
            ' The target is identified by control name and the source by reference, and a drop
            ' within the same tree matches neither branch, so it is ignored.
            If treeNodeDroppedOn.TreeView.Name = "tvcat1" AndAlso draggedNode.TreeView Is tvProducts Then
                'Selecting multiple products
                For Each objsn As TreeNode In tvProducts.SelectedNodes
                    Dim newProductID As Integer
                    Dim newManID As Integer
                    newProductID = CInt(objsn.Name)
                    ' A drop on a product child takes the manufacturer Id from its parent, while a
                    ' drop on a root has no parent, so the catch uses the root's own Name. For
                    ' example, a drop on root "7" or on any product under it both give newManID 7.
                    Try
                        newManID = CInt(treeNodeDroppedOn.Parent.Name)
                    Catch ex As Exception
                        newManID = CInt(treeNodeDroppedOn.Name)
                    End Try
                    Try
                        ' A new mapping is created as not featured, with display order 0.
                        Dim objNew As New Product_Manufacturer_Mapping
                        objNew.ProductId = newProductID
                        objNew.ManufacturerId = newManID
                        objNew.IsFeaturedProduct = False
                        objNew.DisplayOrder = 0
                        svcProduct.InsertProductManufacturer(objNew)
                        Try
                            objsn.ForeColor = Color.Black
                            objsn.BackColor = Color.White
                        Catch ex As Exception

                        End Try
                        Try
                            ' A clone is added because the original node stays in tvProducts, and
                            ' the same parent-or-self rule picks the manufacturer node that
                            ' receives it.
                            treeNodeDroppedOn.Parent.Nodes.Add(objsn.Clone)
                        Catch ex1 As Exception
                            treeNodeDroppedOn.Nodes.Add(objsn.Clone)
                        End Try
                        treeNodeDroppedOn.Expand()
                    Catch ex As Exception
                        Debug.Print(ex.ToString)
                    End Try
                Next
            ElseIf treeNodeDroppedOn.TreeView.Name = "tvProducts" AndAlso draggedNode.TreeView Is tvcat1 Then
                'Remove assignments
                Dim lstNotDeleted As New List(Of TreeNode)

                ' A selected manufacturer root has no parent, so reading Parent.Name throws and
                ' the node lands in lstNotDeleted; only product children can be removed this way.
                For Each objsn As TreeNode In tvcat1.SelectedNodes
                    Dim oldproductID As Integer
                    Dim oldcatID As Integer
                    oldproductID = CInt(objsn.Name)
                    Try
                        oldcatID = CInt(objsn.Parent.Name)
                        ' A failed delete goes to debug output, and the node stays in the tree
                        ' below.
                        Me.svcProduct.DeleteAllProductManufacturerByProductIDandManufacturerID(oldproductID, oldcatID)
                    Catch ex As Exception
                        Debug.Print(ex.ToString)
                        lstNotDeleted.Add(objsn)
                    End Try
                Next
                'manages item deletion
                Dim lstItemsToDelete As New List(Of TreeNode)
                ' The deleted part of the selection is copied first, so the removal loop does not
                ' enumerate the selection while nodes leave the tree.
                For Each objsn As TreeNode In tvcat1.SelectedNodes
                    If Not lstNotDeleted.Contains(objsn) Then
                        lstItemsToDelete.Add(objsn)
                    End If
                Next
                For Each objsn As TreeNode In lstItemsToDelete
                    ' The node detaches itself from whatever parent holds it, so product children
                    ' under a manufacturer are removed too.
                    objsn.Remove()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Five localized options are added in a fixed order, and the first three take free text while
    ''' the last two take a list choice. GetProductTree and the selection handler compare against
    ''' these same keys.
    ''' </summary>
    Sub PopulateSearchCriteria()

        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        Me.cmbSearchBy.SelectedIndex = 0

    End Sub


    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        ' Changing the criterion clears the typed text and any yellow highlight from a failed
        ' search.
        Me.txtSearchBy.Text = ""
        Me.cmbSearchCriteria.BackColor = Color.White
        txtSearchBy.BackColor = Color.White

        If Me.cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            ' The category list is rebuilt on each selection and holds active categories, with the
            ' category Id as each item's value.
            Me.cmbSearchCriteria.Items.Clear()
            Me.cmbSearchCriteria.Text = ""
            Me.cmbSearchCriteria.Visible = True
            Me.txtSearchBy.Visible = False
            Dim lst As List(Of Category) = svcCategory.GetDataOrderByActiveOnly
            For Each objData As Category In lst
                Dim DisplayName As New Object
                ' A category with a parent is labelled with it, for example "Shirts (Clothing)",
                ' and a category with an empty parent name shows just its own name.
                If objData.ParentCategoryName = "" Then
                    DisplayName = objData.Name
                Else
                    DisplayName = objData.Name + " (" + objData.ParentCategoryName + ")"
                End If
                Me.cmbSearchCriteria.Items.Add(New ComboBoxItem(CStr(DisplayName), CStr(objData.Id)))
            Next
            Me.cmbSearchCriteria.ValueMember = "Value"
            Me.cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            Me.cmbSearchCriteria.Items.Clear()
            Me.cmbSearchCriteria.Text = ""
            Me.cmbSearchCriteria.Visible = True
            Me.txtSearchBy.Visible = False
            ' Manufacturers come from the same active-only lookup that builds the tree.
            Dim lst As List(Of Manufacturer) = svcLookup.GetManufacturerActiveOnly
            For Each objData As Manufacturer In lst
                Dim DisplayName As New Object
                DisplayName = objData.Name
                Me.cmbSearchCriteria.Items.Add(New ComboBoxItem(CStr(DisplayName), CStr(objData.Id)))
            Next
            Me.cmbSearchCriteria.ValueMember = "Value"
            Me.cmbSearchCriteria.DisplayMember = "Display"
        End If

    End Sub
    Private Sub btnLoadProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadProducts.Click
        Me.GetProductTree()
    End Sub
    Private Sub tvcat1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvcat1.NodeMouseClick

        ' For a product child, the manufacturer Id goes into lblNode and the product Id into
        ' lblPID, while a root click throws on its missing parent and leaves both labels
        ' unchanged.
        Dim LoadId As Integer = CInt(e.Node.Name)
        Try
            Dim ParentID As Integer = CInt(e.Node.Parent.Name)
            Me.lblNode.Text = CStr(ParentID)
            Me.lblPID.Text = CStr(LoadId)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub numDispOrder_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDispOrder.Leave

    End Sub

    Private Sub chkLoadExistingAssignments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        If chkLoadExistingAssignments.Checked = True Then
            ' Checking the box asks for confirmation before reloading all assignments, and only
            ' Yes rebuilds the tree; No or Cancel leave the box checked with the tree as it was.
            Dim rslt As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap2", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3", ""), MessageBoxButtons.YesNoCancel)

            If rslt = System.Windows.Forms.DialogResult.Yes Then
                SetTreeview()
            End If
        Else
            ' Unchecking rebuilds the tree at once with manufacturers only.
            SetTreeview()
        End If
    End Sub
End Class
