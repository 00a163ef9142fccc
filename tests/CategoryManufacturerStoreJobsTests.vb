Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection
Imports quaneRex

''' <summary>
''' Jobs J20, J22, J23, J25 and J26 (categories, manufacturers, stores and their store mappings) through the
''' program's own screens, as frmMDI opens them. Each test makes its own rows (names carry a fresh tag) and
''' removes them. Message boxes are answered with their first button (Yes / OK) by a timer.
''' </summary>
<Collection("Program")>
Public Class CategoryManufacturerStoreJobsTests
    ''' <summary>
    ''' Eight hex characters of a new GUID. xUnit builds a fresh instance of the class for each
    ''' test, so each test gets its own tag, and the names it writes (such as "Shoes 3f9a0c1b")
    ''' match only its own rows. The "N" format is lowercase, so a slug made from such a name stays
    ''' "shoes-3f9a0c1b". Being in the "Program" collection keeps these tests from running in
    ''' parallel with the other tests in it.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)

    ''' <summary>
    ''' Searches nested containers too. Single throws when no control, or more than one, has the
    ''' name, so a renamed control fails at the lookup. The result is Object, so callers reach Text
    ''' and PerformClick by late binding and assign it to typed variables by implicit conversion,
    ''' which needs Option Strict Off.
    ''' </summary>
    Private Shared Function Ctl(f As Form, name As String) As Object
        Return f.Controls.Find(name, True).Single()
    End Function

    ''' <summary>
    ''' Matches the node's Name (its key), not its Text, at any depth. First throws when nothing
    ''' matches. The tests pass record ids here, so they rely on nodes keyed by id.
    ''' </summary>
    Private Shared Function NodeByName(tv As TreeView, name As String) As TreeNode
        Return tv.Nodes.Find(name, True).First()
    End Function

    Private Shared Sub ClickNode(tv As TreeView, node As TreeNode)
        ' Two pixels inside the node's bounds, so a hit test at this point lands on the node and
        ' not on its edge. Down, up and then NodeMouseClick follow the order of a real click. In a
        ' multi-select tree, a plain click on a node that is already selected narrows the
        ' selection only at mouse up, which is why the up is needed.
        Dim p As New Point(node.Bounds.X + 2, node.Bounds.Y + 2)
        Raise(tv, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Raise(tv, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Raise(tv, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, p.X, p.Y))
    End Sub

    ''' <summary>Drops the dragged node (as ItemDrag hands it to DoDragDrop) onto the target node.</summary>
    Private Shared Sub DropOn(dragged As TreeNode, target As TreeNode)
        ' DragEventArgs carry screen coordinates, so the target's client point is converted first.
        ' The data object wraps the TreeNode itself. Both the allowed and the current effect are
        ' Move, with no keys held (key state 0).
        Dim p = target.TreeView.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        Raise(target.TreeView, "OnDragDrop", New DragEventArgs(New DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    ''' <summary>Clicks the button; a message box it shows is answered and fails the test.</summary>
    Private Shared Sub Click(f As Form, name As String)
        Assert.Empty(Answering(Sub() Ctl(f, name).PerformClick()))
    End Sub

    <Fact>
    Public Sub J20_CategoriesAreAddedRenamedSavedAndDeletedWithChildrenAndMappings()
        ' Both templates are made before the form is shown, so they already exist when it loads.
        ' SCOPE_IDENTITY returns a decimal, hence the CInt.
        Dim t1 = CInt(Sql("INSERT INTO CategoryTemplate (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "Grid " & tag))
        Dim t2 = CInt(Sql("INSERT INTO CategoryTemplate (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "Lines " & tag))
        Dim f As New noP_Categories
        ' Declared outside the Try so that Finally can remove whatever the test created, even when
        ' an assertion fails partway.
        Dim id As Integer = 0, childId As Integer = 0
        Try
            f.Show()
            ' Show raises Load at once but posts Shown as a message. DoEvents lets that message
            ' run before the test touches the controls.
            Application.DoEvents()
            Dim tv As TreeView = Ctl(f, "tvCat")

            ' Clear All / Add, a name, Save: a top-level category with its slug.
            Click(f, "RadButton1")
            Ctl(f, "NameTextBox").Text = "Shoes " & tag
            ' "0" is the parent id of a top-level category, and the query below finds the new row
            ' by that same value.
            Ctl(f, "ParentCategoryIdTextBox").Text = "0"
            Click(f, "btnSave")
            Assert.Equal("Record Was Added Sucessfully", Ctl(f, "lblConfirm").Text)
            id = CInt(Sql("SELECT Id FROM Category WHERE Name = @p0 AND ParentCategoryId = 0", "Shoes " & tag))
            ' The slug is the name lowercased, with the space turned into a hyphen: "Shoes
            ' 3f9a0c1b" gives "shoes-3f9a0c1b".
            Assert.Equal("shoes-" & tag, Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Category' AND EntityId = @p0", id))
            ' With two templates, the first is a new category's.
            Assert.Equal(t1, CInt(Sql("SELECT CategoryTemplateId FROM Category WHERE Id = @p0", id)))

            ' Right click on it, Add Subcategory: a child with its slug; renamed in the tree.
            ClickNode(tv, NodeByName(tv, id.ToString()))
            ' The context menu belongs to the node, so it is read after the click that selects
            ' that node. First throws if no item reads "Add Subcategory".
            Dim menu = NodeByName(tv, id.ToString()).ContextMenuStrip
            Raise(menu, "OnItemClicked", New ToolStripItemClickedEventArgs(menu.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Add Subcategory")))
            ' The parent had no other children, so the new child has the highest identity under it
            ' and MAX(Id) finds it.
            childId = CInt(Sql("SELECT MAX(Id) FROM Category WHERE ParentCategoryId = @p0", id))
            ' Only the prefix is checked, so any suffix after "new-category" passes.
            Assert.StartsWith("new-category", CStr(Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Category' AND EntityId = @p0", childId)))
            Dim childNode = NodeByName(tv, childId.ToString())
            ' The edited label keeps the tree's " (ID=n) " suffix, and the stored name must come
            ' out without it and trimmed: "Boots 3f9a0c1b (ID=57) " is saved as "Boots 3f9a0c1b".
            Raise(tv, "OnAfterLabelEdit", New NodeLabelEditEventArgs(childNode, "Boots " & tag & " (ID=" & childId & ") "))
            Assert.Equal("Boots " & tag, Sql("SELECT Name FROM Category WHERE Id = @p0", childId))

            ' The parent renamed and saved (its slug, loaded with it, is kept); a product mapped to it.
            ClickNode(tv, NodeByName(tv, id.ToString()))
            Ctl(f, "NameTextBox").Text = "Sneakers " & tag
            Click(f, "btnSave")
            Assert.Equal("Changes Were Saved Sucessfully", Ctl(f, "lblConfirm").Text)
            Assert.Equal("Sneakers " & tag, Sql("SELECT Name FROM Category WHERE Id = @p0", id))
            Assert.Equal("shoes-" & tag, Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Category' AND EntityId = @p0", id))
            ' Inserted directly, so the delete below has a mapping of its own to remove.
            Sql("INSERT INTO Product_Category_Mapping (ProductId, CategoryId, IsFeaturedProduct, DisplayOrder) VALUES (0, @p0, 0, 1)", id)

            ' Delete, confirmed: the category, its child and its mappings are gone.
            ClickNode(tv, NodeByName(tv, id.ToString()))
            ' Answering is used instead of Click because the delete asks for confirmation. Exactly
            ' one box means only the confirmation was shown, and it was answered Yes.
            Dim boxes = Answering(Sub() Ctl(f, "btnDelete").PerformClick())
            Assert.Equal(1, boxes.Count)
            ' The child is counted too, because deleting the parent must take its subcategory with
            ' it.
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Category WHERE Id IN (@p0, @p1)", id, childId)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Product_Category_Mapping WHERE CategoryId = @p0", id)))
            Assert.Empty(tv.Nodes.Find(id.ToString(), True))
        Finally
            ' Runs after success as well, where rows that are already deleted match nothing. Slugs
            ' and mappings go before their categories, and the templates go last, after the
            ' categories that used them.
            f.Close()
            Sql("DELETE FROM Product_Category_Mapping WHERE CategoryId = @p0", id)
            Sql("DELETE FROM UrlRecord WHERE EntityName = 'Category' AND EntityId IN (@p0, @p1)", id, childId)
            Sql("DELETE FROM Category WHERE Id = @p0 OR ParentCategoryId = @p0", id)
            Sql("DELETE FROM CategoryTemplate WHERE Id IN (@p0, @p1)", t1, t2)
        End Try
    End Sub

    <Fact>
    Public Sub J22_CategoryDroppedOnStoreIsMappedWithItsChildrenAndDroppedBackUnmapped()
        ' These rows are made straight in the database, with the child under the category, so one
        ' drop should map both.
        Dim storeId = CInt(Sql("INSERT INTO Store (Name, Url) VALUES (@p0, ''); SELECT SCOPE_IDENTITY()", "J22 store " & tag))
        Dim catId = CInt(Sql("INSERT INTO Category (Name, ParentCategoryId) VALUES (@p0, 0); SELECT SCOPE_IDENTITY()", "J22 cat " & tag))
        Dim childId = CInt(Sql("INSERT INTO Category (Name, ParentCategoryId) VALUES (@p0, @p1); SELECT SCOPE_IDENTITY()", "J22 child " & tag, catId))
        Dim f As New frmCategoryStoreMapping
        Try
            f.Show()
            Application.DoEvents()
            Dim tvStores As TreeView = Ctl(f, "tvStores"), tvCat As TreeView = Ctl(f, "tvcat1")
            Dim catNode = NodeByName(tvCat, catId.ToString()), storeNode = NodeByName(tvStores, storeId.ToString())
            ' Selected first, as a real drag starts with a click on the node.
            ClickNode(tvCat, catNode)
            ' No message box may appear during the drop.
            Assert.Empty(Answering(Sub() DropOn(catNode, storeNode)))
            ' Two rows: the dropped category and its child each get a mapping to this store.
            Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM StoreMapping WHERE EntityName = 'Category' AND StoreId = @p0 AND EntityId IN (@p1, @p2)", storeId, catId, childId)))
            Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM Category WHERE LimitedToStores = 1 AND Id IN (@p0, @p1)", catId, childId)))

            ' Looks only among the store node's direct children (searchAllChildren False), and
            ' Single demands exactly one match.
            Dim mapped = storeNode.Nodes.Find(catId.ToString(), False).Single()
            ClickNode(tvStores, mapped)
            Assert.Empty(Answering(Sub() DropOn(mapped, NodeByName(tvCat, catId.ToString()))))
            ' Counts every mapping of the store, for any entity, so nothing may be left behind.
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM StoreMapping WHERE StoreId = @p0", storeId)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Category WHERE LimitedToStores = 1 AND Id IN (@p0, @p1)", catId, childId)))
            ' storeNode is the object found before the drops. This passes only if the mapped node
            ' was taken out of that very node, not merely left off a rebuilt tree.
            Assert.Empty(storeNode.Nodes)
        Finally
            f.Close()
            Sql("DELETE FROM StoreMapping WHERE StoreId = @p0", storeId)
            Sql("DELETE FROM Category WHERE Id IN (@p0, @p1)", catId, childId)
            Sql("DELETE FROM Store WHERE Id = @p0", storeId)
        End Try
    End Sub

    <Fact>
    Public Sub J25_ManufacturerDroppedOnStoreIsMappedAndDroppedBackUnmapped()
        Dim storeId = CInt(Sql("INSERT INTO Store (Name, Url) VALUES (@p0, ''); SELECT SCOPE_IDENTITY()", "J25 store " & tag))
        Dim manId = CInt(Sql("INSERT INTO Manufacturer (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "J25 man " & tag))
        Dim f As New frmManufacturerStoreMapping
        Try
            f.Show()
            Application.DoEvents()
            Dim tvStores As TreeView = Ctl(f, "tvStores"), tvMan As TreeView = Ctl(f, "tvman")
            Dim manNode = NodeByName(tvMan, manId.ToString()), storeNode = NodeByName(tvStores, storeId.ToString())
            ClickNode(tvMan, manNode)
            Assert.Empty(Answering(Sub() DropOn(manNode, storeNode)))
            ' The single mapping of this store must name the manufacturer, and the manufacturer
            ' must become limited to stores.
            Assert.Equal(manId, CInt(Sql("SELECT EntityId FROM StoreMapping WHERE EntityName = 'Manufacturer' AND StoreId = @p0", storeId)))
            Assert.True(CBool(Sql("SELECT LimitedToStores FROM Manufacturer WHERE Id = @p0", manId)))

            Dim mapped = storeNode.Nodes.Find(manId.ToString(), False).Single()
            ClickNode(tvStores, mapped)
            ' Dropped back onto the same manufacturer node it came from.
            Assert.Empty(Answering(Sub() DropOn(mapped, manNode)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM StoreMapping WHERE StoreId = @p0", storeId)))
            Assert.False(CBool(Sql("SELECT LimitedToStores FROM Manufacturer WHERE Id = @p0", manId)))
            Assert.Empty(storeNode.Nodes)

            ' A store node picked and dropped on the manufacturers is no mapping: it stays where it is.
            ClickNode(tvStores, storeNode)
            ' Only the store node is selected, so the drop carries no manufacturer. No box may
            ' appear, and the node must still be a top-level node of the store tree.
            Assert.Empty(Answering(Sub() DropOn(storeNode, manNode)))
            Assert.Contains(storeNode, tvStores.Nodes.Cast(Of TreeNode)())
        Finally
            f.Close()
            Sql("DELETE FROM StoreMapping WHERE StoreId = @p0", storeId)
            Sql("DELETE FROM Manufacturer WHERE Id = @p0", manId)
            Sql("DELETE FROM Store WHERE Id = @p0", storeId)
        End Try
    End Sub

    <Fact>
    Public Sub J23_ManufacturerIsAddedWithItsSlugEditedAndANonNumericOrderGetsTheMessage()
        Dim mdi As New frmMDI
        Dim savedCode = mdi.LanguageCode
        ' Set before the maintenance form is made. Finally restores the saved value before mdi is
        ' disposed, so later tests see the value they started with.
        mdi.LanguageCode = "1"
        Dim f As New frmMaintManufacturers
        Dim id As Integer = 0
        Try
            f.Show()
            Application.DoEvents()
            Click(f, "RadButton1")
            Ctl(f, "NameTextBox").Text = "Acme " & tag
            Click(f, "btnSave")
            Assert.Equal("Record Was Added Sucessfully", Ctl(f, "lblConfirm").Text)
            id = CInt(Sql("SELECT Id FROM Manufacturer WHERE Name = @p0", "Acme " & tag))
            ' "Acme 3f9a0c1b" gives "acme-3f9a0c1b", by the same rule as the category slugs.
            Assert.Equal("acme-" & tag, Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Manufacturer' AND EntityId = @p0", id))

            Dim tv As TreeView = Ctl(f, "tvMan")
            ClickNode(tv, NodeByName(tv, id.ToString()))
            Ctl(f, "DescriptionTextBox").Text = "Tools"
            ' Display order 3 is saved here, and the failed save at the end must leave it at 3.
            Ctl(f, "DisplayOrderTextBox").Text = "3"
            Click(f, "btnSave")
            Assert.Equal("Changes Were Saved Sucessfully", Ctl(f, "lblConfirm").Text)
            Assert.Equal("Tools", Sql("SELECT Description FROM Manufacturer WHERE Id = @p0", id))

            ' A slug the store gave it is loaded when it is picked, so a save keeps it.
            Sql("UPDATE UrlRecord SET Slug = @p0 WHERE EntityName = 'Manufacturer' AND EntityId = @p1", "acme-tools-" & tag, id)
            ' Picking the node again reloads the record, and with it the slug changed above,
            ' before the save.
            ClickNode(tv, NodeByName(tv, id.ToString()))
            Click(f, "btnSave")
            Assert.Equal("acme-tools-" & tag, Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Manufacturer' AND EntityId = @p0", id))

            Ctl(f, "DisplayOrderTextBox").Text = "abc"
            Ctl(f, "DescriptionTextBox").Text = "Not saved"
            ' Called without Click because exactly this one message is expected. The asserts after
            ' it show that the save wrote nothing: Description and DisplayOrder keep their earlier
            ' values.
            Assert.Equal({"Please enter numbers only in the ID and display order fields."}, Answering(Sub() Ctl(f, "btnSave").PerformClick()))
            Assert.Equal("Tools", Sql("SELECT Description FROM Manufacturer WHERE Id = @p0", id))
            Assert.Equal(3, CInt(Sql("SELECT DisplayOrder FROM Manufacturer WHERE Id = @p0", id)))
        Finally
            f.Close()
            mdi.LanguageCode = savedCode
            mdi.Dispose()
            ' The slug row created by the add is removed along with the manufacturer.
            Sql("DELETE FROM UrlRecord WHERE EntityName = 'Manufacturer' AND EntityId = @p0", id)
            Sql("DELETE FROM Manufacturer WHERE Id = @p0", id)
        End Try
    End Sub

    <Fact>
    Public Sub J26_StoreIsAddedUpdatedAndDeleted()
        Dim f As New frmMaintStores
        Dim id As Integer = 0
        Try
            f.Show()
            Application.DoEvents()
            Click(f, "RadButton1")
            Ctl(f, "NameTextBox").Text = "Store B " & tag
            Ctl(f, "UrlTextBox").Text = "http://b.example/"
            Click(f, "btnSave")
            Assert.Equal("Record Was Added Sucessfully", Ctl(f, "lblConfirm").Text)
            ' Looked up by its tagged name, which only this run uses.
            id = CInt(Sql("SELECT Id FROM Store WHERE Name = @p0", "Store B " & tag))

            Dim tv As TreeView = Ctl(f, "tvstore")
            ClickNode(tv, NodeByName(tv, id.ToString()))
            ' The store was picked from the tree first, so this save updates the existing row
            ' instead of adding a new one.
            Ctl(f, "txtCompanyName").Text = "B Ltd"
            Click(f, "btnSave")
            Assert.Equal("Changes Were Saved Sucessfully", Ctl(f, "lblConfirm").Text)
            Assert.Equal("B Ltd", Sql("SELECT CompanyName FROM Store WHERE Id = @p0", id))

            ClickNode(tv, NodeByName(tv, id.ToString()))
            ' Click fails on any message box, so the store delete must go ahead without a
            ' confirmation, unlike the category delete.
            Click(f, "btnDelete")
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Store WHERE Id = @p0", id)))
            ' Searched through all levels: the deleted store's node must be gone.
            Assert.Empty(tv.Nodes.Find(id.ToString(), True))
        Finally
            f.Close()
            ' Removes the store when a step failed before its delete; after a successful run it
            ' matches nothing.
            Sql("DELETE FROM Store WHERE Id = @p0", id)
        End Try
    End Sub
End Class
