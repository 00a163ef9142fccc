' Runs a window for mapping manufacturers to stores by drag and drop between two trees: tvStores
' lists stores, and tvman lists active manufacturers. On load, both trees are filled from the
' lookup and store services. Mouse-down handlers record in lblSourceTree which tree a drag started
' in, and the drop handler uses that to refuse drops onto the same tree. Dropping manufacturers on
' a store inserts mappings and sets each manufacturer's limited-to-stores flag. Dropping store
' children back on the manufacturer tree deletes those mappings, and the flag is cleared only once
' no mapping is left.
Imports QuaneRex.DAL

Public Class frmManufacturerStoreMapping
    Inherits frmCommon
    Dim clsconn As New clsConnStrings
    Dim clsCom As New clsCommon
    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Store_Categories As New QuaneRex.BAL.StoreCategories
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim svcLookup As New QuaneRex.DAL.svcLookup
    ''' <summary>
    ''' Used for every store read and every mapping insert, delete and flag update on this form.
    ''' </summary>
    Dim svcStore As New QuaneRex.DAL.svcStores.svcStores
    Dim vwProductManufacturerMap As New QuaneRex.DAL.vwProductManufacturerMap
    Dim svcCategory As New QuaneRex.BAL.Categories

    Private Sub noP_MaintProductStoreMapping_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes the FormsCollection registration made in the Load handler.
        FormsCollection.Forms.Remove(Me)
    End Sub

    Private Sub ProductStore_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        ' The loading window stays up while both trees are built and is closed once they are done.
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Products and Stores"
        frmLoading.lblStatus.Refresh()
        FormsCollection.Forms.Add(Me)
        Call SetTreeview()
        Call SetCatTreeview()
        frmLoading.Close()
    End Sub
    Sub SetTreeview()


        Me.tvStores.Nodes.Clear()
        Dim lcStores As List(Of Store)
        Dim lcStore As Store

        lcStores = svcStore.GetStores

        For Each lcStore In lcStores
            Dim tmpNode As New TreeNode
            tmpNode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            tmpNode.Text = String.Empty
            ' For example, store "North" with Id 5 shows as "North (Id=5)  ".
            tmpNode.Text = lcStore.Name & " (Id=" & lcStore.Id & ")  "
            ' Name carries the numeric Id as text; the drop and click handlers turn it back into
            ' an Integer with CType.
            tmpNode.Name = lcStore.Id

            Me.tvStores.Nodes.Add(tmpNode)
            Dim tmpnodeindex As Integer = tvStores.Nodes.Count - 1
            Dim tmpnewnode As TreeNode = tvStores.Nodes(tmpnodeindex)



        Next


    End Sub

    Sub SetCatTreeview()


        Me.tvman.Nodes.Clear()
        Dim lcCats As List(Of Manufacturer)
        Dim lcCat As Manufacturer

        ' Only active manufacturers are offered as drag sources.
        lcCats = svcLookup.GetManufacturerActiveOnly

        For Each lcCat In lcCats
            Dim tmpNode As New TreeNode
            tmpNode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            tmpNode.Text = String.Empty
            tmpNode.Text = lcCat.Name & " (Id=" & lcCat.Id & ")   "
            ' As with store nodes, the Id is kept in Name so that dropped nodes can be parsed back
            ' into manufacturer Ids.
            tmpNode.Name = lcCat.Id

            Me.tvman.Nodes.Add(tmpNode)

        Next

    End Sub
 
  
    Sub SetStoreMappings(ByVal tmpFunction As String, ByVal tmpcatID As Integer, ByVal tmpStoreId As Integer)
        ' Any value other than "add" or "remove" does nothing. Both branches use the entity name
        ' "Manufacturer", so a delete matches only what an insert wrote.
        If tmpFunction = "add" Then
            Dim tmp_Store_Map As New StoreMapping
            tmp_Store_Map.EntityId = tmpcatID
            tmp_Store_Map.StoreId = tmpStoreId
            tmp_Store_Map.EntityName = "Manufacturer"
            svcStore.InsertStoreMap(tmp_Store_Map)
        ElseIf tmpFunction = "remove" Then
            svcStore.DeleteStoreMapByStoreIdEntityId(tmpStoreId, tmpcatID, "Manufacturer")
        End If
    End Sub

    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvStores.ItemDrag, tvman.ItemDrag
        ' The node travels as a TreeNode data object, which is the format DragDrop checks for
        ' before acting.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvStores.DragEnter, tvman.DragEnter 'this sub defines what type of draged item is allowed to drop here.
        ' Every drag over either tree is shown as a Move; whether the drop is acted on is decided
        ' in DragDrop.
        e.Effect = DragDropEffects.Move
    End Sub

    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvStores.DragDrop, tvman.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then

            ' Drag coordinates are in screen space, so they are converted to the tree's client
            ' space before hit-testing.
            Dim pt As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim dropNode As TreeNode = DirectCast(sender, TreeView).GetNodeAt(pt)
            Dim draggedNode As TreeNode = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            If dropNode Is Nothing Then
                MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel"))
                Exit Sub

            ElseIf LCase(dropNode.TreeView.Name) = LCase(Me.lblSourceTree.Text) Then
                MsgBox("You cannot drag and drop elements from the tree onto itself")
                Exit Sub


            ElseIf LCase(dropNode.TreeView.Name) = "tvstores" Then

                ' The store is resolved for each selected node. A drop on a manufacturer child
                ' uses its parent store; a drop on a store node has no Parent, so the Parent
                ' access throws and the catch falls back to the node's own Name.
                For Each selnode As TreeNode In tvman.SelectedNodes
                    Dim lcCatID As Integer = CType(selnode.Name, Integer)
                    Dim lcStoreID As Integer
                    Try
                        lcStoreID = CType(dropNode.Parent.Name, Integer)
                    Catch ex As Exception

                        lcStoreID = CType(dropNode.Name, Integer)

                    End Try

                    Try

                      
                        Call SetStoreMappings("add", lcCatID, lcStoreID)
                        ' Once a store mapping exists, the manufacturer is flagged as limited to
                        ' stores.
                        svcStore.UpdateLimitedToStoresFlagByEntityName("Manufacturer", lcCatID, True)

                        Try
                            selnode.ForeColor = Color.Black
                            selnode.BackColor = Color.White
                        Catch ex As Exception

                        End Try

                        Try
                            ' The clone goes under the same store chosen above: under the parent
                            ' when a child was hit, otherwise under the dropped-on store node.
                            dropNode.Parent.Nodes.Add(selnode.Clone())
                        Catch ex As Exception

                            dropNode.Nodes.Add(selnode.Clone())
                        End Try


                        dropNode.Expand()
                    Catch ex As Exception

                    End Try
                Next
            ElseIf LCase(dropNode.TreeView.Name) = "tvman" Then

                For Each selnode As TreeNode In tvStores.SelectedNodes
                    ' A selected store node (top level) is no mapping and stays.
                    If selnode.Parent Is Nothing Then Continue For
                    Dim lcCatID As Integer = CType(selnode.Name, Integer)
                    ' Each other selected node is a manufacturer child: its Name is the
                    ' manufacturer Id and its Parent's Name is the store Id.
                    Dim lcStoreID As Integer = CType(selnode.Parent.Name, Integer)
                    Try
                        Call SetStoreMappings("remove", lcCatID, lcStoreID)
                        ' The flag is cleared only when the manufacturer has no mapping left for
                        ' any store.
                        If Not svcStore.HasStoreMapping(lcCatID, "Manufacturer") Then
                            svcStore.UpdateLimitedToStoresFlagByEntityName("Manufacturer", lcCatID, False)
                        End If

                    Catch ex As Exception

                    End Try

                Next
                ' Nodes are collected first so that none is removed while SelectedNodes is being
                ' enumerated. Top-level store nodes are skipped, as in the loop above.
                Dim nodes As New List(Of TreeNode)
                For Each lcnode As TreeNode In Me.tvStores.SelectedNodes
                    If lcnode.Parent IsNot Nothing Then nodes.Add(lcnode)
                Next
                For Each node As TreeNode In nodes
                    node.Remove() ' from its parent: Mono's Nodes.Remove skips a node that is not top level
                Next
            End If

        End If
    End Sub

    Private Sub tvstore_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvStores.NodeMouseClick

        ' Example: clicking manufacturer child "12" under store "3" gives catId 12 and storeId 0,
        ' while clicking store "3" gives catId 3 and storeId 3.
        Dim catId As Integer = CType(e.Node.Name, Integer)
        Dim storeId As Integer = 0
        Dim parentNode As String = ""
        Try


            ' A top-level store node has no Parent, so this throws and parentNode stays "".
            parentNode = e.Node.Parent.Name


        Catch ex As Exception

        End Try


        If parentNode = "" Then
            storeId = CType(e.Node.Name, Integer)
        End If

        lblNode.Text = storeId
        lblPID.Text = catId

        ' Existing mappings load only for a top-level store node, and only while the checkbox is
        ' ticked. The MouseDown handler has already made the node under the pointer the
        ' SelectedNode.
        If chkLoadExistingAssignments.Checked And parentNode = "" Then
            Dim selectednode As TreeNode = tvStores.SelectedNode
            GetCategoriesForSelectedStore(selectednode, CType(lblNode.Text, Integer))


        End If

    End Sub

    Sub GetCategoriesForSelectedStore(ByVal storeNode As TreeNode, ByVal StoreID As Integer)
        ' Clearing first means repeated clicks replace the children instead of duplicating them.
        storeNode.Nodes.Clear()
        Dim lcStoreCats As List(Of Manufacturer) = svcStore.GetManufacturersForStore(StoreID)
        Dim lcStoreCat As Manufacturer
        For Each lcStoreCat In lcStoreCats
            Dim tmpNode As New TreeNode
            tmpNode.NodeFont = New Font("Arial", 8, FontStyle.Regular)
            tmpNode.Text = String.Empty
            tmpNode.Text = lcStoreCat.Name & " (Id=" & lcStoreCat.Id & ")   "
            tmpNode.Name = lcStoreCat.Id

            storeNode.Nodes.Add(tmpNode)
        Next

    End Sub

    Private Sub tvstores_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvStores.MouseDown
        lblSourceTree.Text = "tvStores"

        Dim pt As Point = New Point(e.X, e.Y)
        Dim node As TreeNode = tvStores.GetNodeAt(pt)
        tvStores.SelectedNode = node
        Dim parentNode As String = ""
        Try

            ' When the click hits a top-level node or empty space, this throws and parentNode
            ' stays "".
            parentNode = node.Parent.Name
        Catch ex As Exception

        End Try

        If parentNode = "" Then
            tvStores.SelectedNode = node
        End If



    End Sub
    Private Sub tvcat1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvman.MouseDown
        ' Marks tvman as the drag source for the same-tree check in DragDrop.
        lblSourceTree.Text = "tvman"


    End Sub


    Private Sub chkLoadExistingAssignments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadExistingAssignments.CheckedChanged
        If chkLoadExistingAssignments.Checked = True Then
            ' Answering Yes rebuilds the store tree, which drops any children loaded earlier; No
            ' or Cancel leaves the tree as it is. Unticking always rebuilds it.
            If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "StoreManMap1"), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "CatMap3"), MessageBoxButtons.YesNoCancel) = Windows.Forms.DialogResult.Yes Then
                Call SetTreeview()
            End If
        Else
            Call SetTreeview()
        End If
    End Sub

End Class
