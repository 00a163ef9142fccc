Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection
Imports quaneRex
Imports Telerik.WinControls.UI

''' <summary>
''' Jobs J10-J19 (shared/jobs.md): the product screens, each opened from the main window's menu link (frmMDI shown
''' with a Premier trial licence, English) and run through its own controls. Each test makes its own rows (names
''' carry a fresh tag) and removes them. Message boxes are answered with their first button (OK / Yes) by a timer.
''' </summary>
<Collection("Program")>
Public Class ProductScreenJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters from a new GUID; xUnit makes a new instance per test, so each test's
    ''' rows carry a tag of their own, and Dispose and the tag searches find only those.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' The language database beside the exe; New keeps its bytes and Dispose writes them back, so
    ''' changes a screen makes to it do not reach the next test.
    ''' </summary>
    Private ReadOnly sdf As String = Path.Combine(Application.StartupPath, "app_data", "quaneRexLanguage.sdf")
    Private ReadOnly lic As String = Path.Combine(Application.StartupPath, "QuaneRex.lic")
    ''' <summary>
    ''' Path to original bytes, filled in New before either file is rewritten and replayed in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Byte())
    ''' <summary>
    ''' Built and shown once per test in New; Open clicks its links and finds the screen it hosts.
    ''' </summary>
    Private ReadOnly mdi As frmMDI
    ''' <summary>The picture file this test drops (see DropPicture).</summary>
    Private ReadOnly picture As String = Path.Combine(Path.GetTempPath(), "pic-" & tag & ".jpg")

    ''' <summary>
    ''' ReadAllBytes throws if the language database or licence file is missing, so both must exist
    ''' beside the exe before any test starts.
    ''' </summary>
    Public Sub New()
        For Each f In {sdf, lic}
            saved(f) = File.ReadAllBytes(f)
        Next
        Dim enc As New RijnDaelEncrypter.HashCaller
        ' Three encrypted Key|Value lines, the layout LicenceTests reads back through clsLicMgr;
        ' they are written before frmMDI is created and shown.
        File.WriteAllLines(lic, {enc.strEncrypt("Language") & "|" & enc.strEncrypt("1"), enc.strEncrypt("ProductNo") & "|" & enc.strEncrypt("NOPPR-EN63A-XRT16-A83VR-8ONQT"), enc.strEncrypt("nopCVersion") & "|" & enc.strEncrypt("3.90")})
        mdi = New frmMDI
        ' Under the runner the logo beside the exe is not found; its message is answered.
        Answering(Sub() mdi.Show())
    End Sub

    ''' <summary>
    ''' Runs after every test, pass or fail; the window is disposed before the rows and files it
    ''' used are removed and restored.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mdi.Hide()
        mdi.Dispose()
        ' Pictures go first because they are reached only through Product_Picture_Mapping, which
        ' the next statement deletes; every mapping and slug query needs the Product rows, so
        ' Product is deleted last.
        Sql("DELETE FROM Picture WHERE Id IN (SELECT PictureId FROM Product_Picture_Mapping WHERE ProductId IN (SELECT Id FROM Product WHERE Sku LIKE @p0))", "%" & tag & "%")
        Sql("DELETE FROM Product_Picture_Mapping WHERE ProductId IN (SELECT Id FROM Product WHERE Sku LIKE @p0)", "%" & tag & "%")
        Sql("DELETE FROM Product_Category_Mapping WHERE ProductId IN (SELECT Id FROM Product WHERE Sku LIKE @p0)", "%" & tag & "%")
        Sql("DELETE FROM UrlRecord WHERE EntityName = 'Product' AND EntityId IN (SELECT Id FROM Product WHERE Sku LIKE @p0)", "%" & tag & "%")
        ' Name is matched too, so a product saved with the tag only in its name is removed as
        ' well.
        Sql("DELETE FROM Product WHERE Sku LIKE @p0 OR Name LIKE @p0", "%" & tag & "%")
        For Each f In saved
            File.WriteAllBytes(f.Key, f.Value)
        Next
        ' File.Delete raises no error when the picture was never written.
        File.Delete(picture)
    End Sub

#Region "Helpers"
    ''' <summary>The first control of that name (a menu link may stand on two pages of the main window).</summary>
    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        ' Controls.Find searches all descendants; First throws when no control has the name and
        ' CType throws when its type differs, so a renamed or retyped control fails the test at
        ' once.
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Clicks the main window's menu link as the mouse does and returns the screen it shows.</summary>
    Private Function Open(Of T As Form)(link As String) As T
        ' OnClick is protected on Control, so reflection calls it on the link to raise Click as a
        ' mouse click would; Control has no public click method.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of Control)(mdi, link), {EventArgs.Empty})
        ' Pending window messages are handled before the hosted screen is looked up.
        Application.DoEvents()
        ' The screen must be the only child of type T in the right panel; with T as Form any
        ' hosted form counts, so Single throws if none or two are there.
        Return Find(Of SplitContainer)(mdi, "SplitContainer1").Panel2.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>A product of this test (Sku carries the tag), as Quick Entry would save it; returns its Id.</summary>
    Private Function NewProduct(name As String) As Integer
        ' The batch's last SELECT returns this insert's Id as int. With tag ab12cd34,
        ' NewProduct("Map") gives Name "Map ab12cd34" and Sku "SKU-Map-ab12cd34", so both
        ' Dispose's Sku filter and a search by tag find it.
        Return CInt(Sql("INSERT INTO Product (Name, Sku, Price, ProductTypeId, VisibleIndividually, Published, Deleted, CreatedOnUtc, UpdatedOnUtc) " &
                        "VALUES (@p0, @p1, 1, 5, 1, 1, 0, @p2, @p2); SELECT CAST(SCOPE_IDENTITY() AS int)", name & " " & tag, "SKU-" & name & "-" & tag, Date.UtcNow))
    End Function

    ''' <summary>Drops this test's picture file (a new small JPEG) on the control, as a file dragged from the desktop; returns the file.</summary>
    Private Function DropPicture(target As Control) As String
        ' FileDrop data is an array of paths; here it holds exactly one.
        Dim files As New DataObject(DataFormats.FileDrop, New String() {Jpeg(picture)})
        ' The drop point is (0, 0) and both allowed and chosen effects are Copy; the handler
        ' reached through OnDragDrop receives these arguments as from a real drop.
        Raise(target, "OnDragDrop", New DragEventArgs(files, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Return picture
    End Function

    ''' <summary>The DataGridView that shows a RadGridView stand-in.</summary>
    Private Shared Function Dgv(grid As RadGridView) As DataGridView
        ' The RadGridView must have exactly one DataGridView child; Single throws otherwise.
        Return grid.Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>Clicks the node with the mouse (selecting it, in a multi-select tree).</summary>
    Private Shared Sub ClickNode(node As TreeNode)
        ' EnsureVisible scrolls and expands the tree so Bounds lie in view; the click lands two
        ' pixels inside the node's top-left corner.
        node.EnsureVisible()
        Dim tv = node.TreeView, p As New Point(node.Bounds.X + 2, node.Bounds.Y + 2)
        Raise(tv, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        ' Both press and release are raised, so a handler on either sees a whole click.
        Raise(tv, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

    ''' <summary>Drops the dragged node (as ItemDrag hands it to DoDragDrop) onto the target node.</summary>
    Private Shared Sub DropOn(dragged As TreeNode, target As TreeNode)
        target.EnsureVisible()
        ' DragEventArgs carries screen coordinates, so the node's client point is converted,
        ' unlike in ClickNode.
        Dim p = target.TreeView.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The data object wraps the TreeNode itself, which a handler gets back by asking for the
        ' TreeNode type.
        Raise(target.TreeView, "OnDragDrop", New DragEventArgs(New DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    ''' <summary>The node of the tree (at the top or under parent) whose Name is the id.</summary>
    Private Shared Function NodeOf(nodes As TreeNodeCollection, id As Integer) As TreeNode
        ' Only the given collection's own nodes are searched, not deeper levels; nodes must be
        ' named with the decimal Id, and First throws when none matches.
        Return nodes.Cast(Of TreeNode)().First(Function(n) n.Name = id.ToString())
    End Function

    ''' <summary>
    ''' Runs a mapping screen (trees tvcat1 and tvProducts): the product found by the tag is selected and dropped on
    ''' the target's node, then its copy under the target is selected and dropped back; count gives the mapping rows.
    ''' </summary>
    Private Sub MapAndUnmap(link As String, targetId As Integer, count As Func(Of Integer, Integer), Optional made As Action(Of Integer) = Nothing)
        ' The optional made callback gets the new product's Id before the screen opens, so any
        ' extra rows it adds exist when products load.
        Dim p = NewProduct("Map")
        If made IsNot Nothing Then made(p)
        Dim f = Open(Of Form)(link)
        ' The tag filter limits tvProducts to this test's rows.
        Find(Of TextBox)(f, "txtSearchBy").Text = tag
        Find(Of Button)(f, "btnLoadProducts").PerformClick()
        Dim tvProducts = Find(Of TreeView)(f, "tvProducts"), tvTarget = Find(Of TreeView)(f, "tvcat1")
        ' Both nodes are looked up at the top level, so the target must be a top-level node of
        ' tvcat1.
        Dim productNode = NodeOf(tvProducts.Nodes, p), targetNode = NodeOf(tvTarget.Nodes, targetId)
        ClickNode(productNode)
        DropOn(productNode, targetNode)
        ' count receives the product Id and must find exactly one mapping row after the drop.
        Assert.Equal(1, count(p))
        ' The drop must have added a child under the target named with the product's Id; NodeOf
        ' throws if it did not.
        Dim copy = NodeOf(targetNode.Nodes, p)
        ClickNode(copy)
        ' Dropping that copy back on the product node must remove the mapping row and the copy
        ' node.
        DropOn(copy, productNode)
        Assert.Equal(0, count(p))
        Assert.DoesNotContain(copy, targetNode.Nodes.Cast(Of TreeNode)())
    End Sub
#End Region

    <Fact>
    Public Sub J10_QuickEntrySavesEditsMapsAndDeletesAProductAndKeepsTheTrialLimit()
        ' The category is removed in Finally even when an assert fails; the product's mapping rows
        ' are left to Dispose.
        Dim catId = CInt(Sql("INSERT INTO Category (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Shoes " & tag))
        Try
            Dim f = Open(Of noP_MaintProductsQuickEntry)("lblProductQuickEntry")
            Find(Of Button)(f, "btnProductClear").PerformClick()
            Find(Of TextBox)(f, "NameTextBox1").Text = "Test Widget " & tag
            Find(Of TextBox)(f, "SKUTextBox").Text = "TW-" & tag
            Find(Of TextBox)(f, "PriceTextBox").Text = "9.99"
            ' The first Submit inserts the product; the query below fails if no row has the SKU.
            Find(Of Button)(f, "btnProductSubmit").PerformClick()
            Dim id = CInt(Sql("SELECT Id FROM Product WHERE Sku = @p0", "TW-" & tag))
            Assert.Equal(9.99D, CDec(Sql("SELECT Price FROM Product WHERE Id = @p0", id)))
            ' The slug is the name lower-cased with spaces turned to hyphens, e.g. "Test Widget
            ' ab12cd34" becomes "test-widget-ab12cd34", stored for LanguageId 0.
            Assert.Equal("test-widget-" & tag, Sql("SELECT Slug FROM UrlRecord WHERE EntityName = 'Product' AND EntityId = @p0 AND LanguageId = 0", id))

            ' Search finds it and loads it; the edited price is saved on the same product.
            Find(Of Button)(f, "btnProductClear").PerformClick()
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            ' The search by tag finds one product and loads it, putting its Id in hdnProductID.
            Assert.Equal(id.ToString(), Find(Of Control)(f, "hdnProductID").Text)
            Assert.Equal("Test Widget " & tag, Find(Of TextBox)(f, "NameTextBox1").Text)
            Assert.Equal("test-widget-" & tag, Find(Of TextBox)(f, "txtSEOName").Text)
            Find(Of TextBox)(f, "PriceTextBox").Text = "12.50"
            ' With an Id loaded, Submit updates: one row keeps the SKU, the price is 12.50 and no
            ' slug for another language appears.
            Find(Of Button)(f, "btnProductSubmit").PerformClick()
            Assert.Equal(12.5D, CDec(Sql("SELECT Price FROM Product WHERE Id = @p0", id)))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Product WHERE Sku = @p0", "TW-" & tag)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM UrlRecord WHERE EntityName = 'Product' AND EntityId = @p0 AND LanguageId <> 0", id)))

            ' A save that fails shows its error instead of the confirmation.
            Find(Of TextBox)(f, "txtOverrideGiftCardAmt").Text = "abc"
            ' A non-numeric gift card amount makes the save fail, and the label shows the message,
            ' which contains the bad text.
            Find(Of Button)(f, "btnProductSubmit").PerformClick()
            Assert.Contains("abc", Find(Of Control)(f, "lblConfirmProduct").Text)
            ' Reset to a number so later saves are not refused.
            Find(Of TextBox)(f, "txtOverrideGiftCardAmt").Text = "0"

            ' Ticking the category on the Categories tab maps the product.
            Dim pg = Find(Of RadPageView)(f, "pg")
            ' The category list is on the pgCat tab, so that page is selected before listCat is
            ' used.
            pg.SelectedPage = pg.Pages("pgCat")
            Dim list = Find(Of CheckedListBox)(f, "listCat")
            ' List items end with "(Id=n)"; FindIndex gives -1 when absent and SetItemChecked then
            ' throws. Ticking alone must write the mapping, with no Submit.
            list.SetItemChecked(list.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToList().FindIndex(Function(s) s.EndsWith("(Id=" & catId & ")")), True)
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Product_Category_Mapping WHERE ProductId = @p0 AND CategoryId = @p1", id, catId)))

            ' Delete marks the product deleted and removes its slug.
            Find(Of Button)(f, "btnproductdelete").PerformClick()
            ' Delete only sets the Deleted flag; the row remains, so Dispose still finds it by
            ' SKU.
            Assert.True(CBool(Sql("SELECT Deleted FROM Product WHERE Id = @p0", id)))
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM UrlRecord WHERE EntityName = 'Product' AND EntityId = @p0 AND LanguageId = 0", id)))

            ' Unlicensed (trial) with 100 products or more: a warning, and nothing is inserted.
            Dim fill = 100 - CInt(Sql("SELECT COUNT(*) FROM Product"))
            For i = 1 To fill
                ' Fill rows carry the tag in Name and Sku, so Dispose removes them.
                Sql("INSERT INTO Product (Name, Sku, CreatedOnUtc, UpdatedOnUtc) VALUES (@p0, @p0, @p1, @p1)", "fill-" & tag & "-" & i, Date.UtcNow)
            Next
            Find(Of Button)(f, "btnProductClear").PerformClick()
            Find(Of TextBox)(f, "NameTextBox1").Text = "Over Limit " & tag
            ' Exactly one message box must appear, and no product with that name may be inserted.
            Dim boxes = Answering(Sub() Find(Of Button)(f, "btnProductSubmit").PerformClick())
            Assert.Equal(1, boxes.Count)
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Product WHERE Name = @p0", "Over Limit " & tag)))
        Finally
            Sql("DELETE FROM Category WHERE Id = @p0", catId)
        End Try
    End Sub

    ''' <summary>J10: a product mapped to a subcategory loads with that category ticked, and loading it writes no mapping.</summary>
    <Fact>
    Public Sub J10_QuickEntryLoadsASubcategoryMappingWithoutWritingIt()
        ' A top category and one child under it, both removed by one statement in Finally.
        Dim top = CInt(Sql("INSERT INTO Category (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Top " & tag))
        Dim child = CInt(Sql("INSERT INTO Category (Name, ParentCategoryId) VALUES (@p0, @p1); SELECT CAST(SCOPE_IDENTITY() AS int)", "Sub " & tag, top))
        Try
            Dim p = NewProduct("Sub")
            ' The product is mapped only to the child category.
            Sql("INSERT INTO Product_Category_Mapping (ProductId, CategoryId, IsFeaturedProduct, DisplayOrder) VALUES (@p0, @p1, 0, 1)", p, child)
            Dim f = Open(Of noP_MaintProductsQuickEntry)("lblProductQuickEntry")
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            Dim pg = Find(Of RadPageView)(f, "pg")
            pg.SelectedPage = pg.Pages("pgCat")
            Dim list = Find(Of CheckedListBox)(f, "listCat")
            ' The child's item must be ticked after loading, and the count staying at one shows
            ' loading wrote no mapping.
            Assert.True(list.GetItemChecked(list.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToList().FindIndex(Function(s) s.EndsWith("(Id=" & child & ")"))))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Product_Category_Mapping WHERE ProductId = @p0", p)))
        Finally
            Sql("DELETE FROM Category WHERE Id IN (@p0, @p1)", top, child)
        End Try
    End Sub

    ''' <summary>J10: a picture file dropped on Quick Entry's Pictures tab is stored as the file's bytes and mapped to the loaded product.</summary>
    <Fact>
    Public Sub J10_QuickEntryDroppedPictureIsStoredAsTheFile()
        ' The product is loaded by the tag search before the drop, so the picture has a product to
        ' be mapped to.
        Dim p = NewProduct("QPic")
        Dim f = Open(Of noP_MaintProductsQuickEntry)("lblProductQuickEntry")
        Find(Of TextBox)(f, "txtSearchBy").Text = tag
        Find(Of Button)(f, "btnGetProducts").PerformClick()
        Assert.Equal(p.ToString(), Find(Of Control)(f, "hdnProductID").Text)
        Dim jpg = DropPicture(Find(Of TextBox)(f, "txtAddproductImage"))
        ' The stored bytes must equal the dropped file's bytes exactly.
        Assert.Equal(File.ReadAllBytes(jpg), CType(Sql("SELECT p.PictureBinary FROM Picture p JOIN Product_Picture_Mapping m ON m.PictureId = p.Id WHERE m.ProductId = @p0", p), Byte()))
    End Sub

    <Fact>
    Public Sub J11_BulkEditSavesAnEditedPriceOnRowChangeAndSavesAndDeletesALayout()
        Dim a = NewProduct("Bulk A"), b = NewProduct("Bulk B")
        Dim layout = "mine-" & tag
        Try
            Dim f = Open(Of frmBulkEdit)("lblProductBulkEdit")
            ' On a screen's first opening the layout box shows its control name (no caption row yet): the user picks "default".
            Dim dd = Find(Of RadDropDownList)(f, "ddGridLayout")
            ' The entry whose text is "default" is picked by its index among the item texts.
            dd.SelectedIndex = dd.Items.Select(Function(i) i.Text).ToList().IndexOf("default")
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            Dim grid = Dgv(Find(Of RadGridView)(f, "gvProducts"))
            ' The tag search must find exactly products A and B; the grid's blank new row is not
            ' counted.
            Assert.Equal(2, grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Id").Value) = a)
            Assert.True(grid.Columns("Price").Visible)
            ' A's price is edited, then the current cell moves to B's row; leaving A's row must
            ' save the price.
            row.Cells("Price").Value = "12.50"
            grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("Id").Value) = b).Cells("Price")
            Assert.Equal(12.5D, CDec(Sql("SELECT Price FROM Product WHERE Id = @p0", a)))

            ' The layout name is typed into the drop-down's text; Save must write a row for the
            ' Price column.
            dd.Text = layout
            Answering(Sub() Find(Of Button)(f, "btnSaveLayout").PerformClick())
            Assert.True(CInt(Sql("SELECT COUNT(*) FROM QuaneRexBulkEdit WHERE LayoutName = @p0 AND CoName = 'Price'", layout)) = 1)
            ' The name is typed again so Delete acts on this layout, whatever Save left in the
            ' box.
            dd.Text = layout
            Answering(Sub() Find(Of Button)(f, "btnDelete").PerformClick())
            Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM QuaneRexBulkEdit WHERE LayoutName = @p0", layout)))
        Finally
            ' Removes the layout rows if Delete did not.
            Sql("DELETE FROM QuaneRexBulkEdit WHERE LayoutName = @p0", layout)
        End Try
    End Sub

    <Fact>
    Public Sub J12_DroppedPictureIsAddedToTheProductItsAltTextSavedAndRemoved()
        Dim p = NewProduct("Pic")
        Dim f = Open(Of noP_MaintImages)("lblProductsDragandDropImages")
        ' A picture dropped before a product is picked gets the message and is added nowhere.
        For Each box In {"drImages", "txtDragDrop"}
            ' Each drop target, tried before any product is picked, must show exactly this one
            ' message.
            Assert.Equal({"Please select a product first"}, Answering(Sub() DropPicture(Find(Of Control)(f, box))))
        Next
        Find(Of TextBox)(f, "txtSearchBy").Text = tag
        Find(Of Button)(f, "btnLoadProducts").PerformClick()
        ' Loading by tag must select this product's row in dgProducts.
        Assert.Equal(p, CInt(Find(Of DataGridView)(f, "dgProducts").SelectedRows(0).Cells("ID").Value))
        Dim dr = Find(Of Microsoft.VisualBasic.PowerPacks.DataRepeater)(f, "drImages")
        Dim jpg = DropPicture(dr)
        ' The drop must map one picture to the product, stored as image/jpeg with the file's
        ' bytes, and show one repeater item.
        Dim pictureId = CInt(Sql("SELECT PictureId FROM Product_Picture_Mapping WHERE ProductId = @p0", p))
        Assert.Equal("image/jpeg", Sql("SELECT MimeType FROM Picture WHERE Id = @p0", pictureId))
        Assert.Equal(File.ReadAllBytes(jpg), CType(Sql("SELECT PictureBinary FROM Picture WHERE Id = @p0", pictureId), Byte()))
        Assert.Equal(1, dr.ItemCount)

        ' The binding navigator is found among all descendants as a ToolStrip; its Save writes the
        ' current item's alt text.
        Dim bar = f.Controls.Find("imgBindingNavigator", True).OfType(Of ToolStrip)().Single()
        CType(dr.CurrentItem.Controls("txtImageAlt"), TextBox).Text = "alt " & tag
        bar.Items("SaveToolStripButton").PerformClick()
        Assert.Equal("alt " & tag, Sql("SELECT AltAttribute FROM Picture WHERE Id = @p0", pictureId))

        ' The navigator's delete must remove both the mapping and the Picture row.
        bar.Items("BindingNavigatorDeleteItem").PerformClick()
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Product_Picture_Mapping WHERE ProductId = @p0", p)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Picture WHERE Id = @p0", pictureId)))
    End Sub

    <Fact>
    Public Sub J13_ProductDroppedOnACategoryIsMappedAndDroppedBackUnmapped()
        Dim cat = CInt(Sql("INSERT INTO Category (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Cat " & tag))
        Try
            ' The new category is top-level, so MapAndUnmap finds its node at the top of tvcat1.
            MapAndUnmap("lblproductCategoryMapping", cat, Function(p) CInt(Sql("SELECT COUNT(*) FROM Product_Category_Mapping WHERE ProductId = @p0 AND CategoryId = @p1", p, cat)))
        Finally
            Sql("DELETE FROM Category WHERE Id = @p0", cat)
        End Try
    End Sub

    <Fact>
    Public Sub J14_ProductDroppedOnAManufacturerIsMappedAndDroppedBackUnmapped()
        Dim man = CInt(Sql("INSERT INTO Manufacturer (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Man " & tag))
        Try
            MapAndUnmap("lblproductmanufactmapping", man, Function(p) CInt(Sql("SELECT COUNT(*) FROM Product_Manufacturer_Mapping WHERE ProductId = @p0 AND ManufacturerId = @p1", p, man)))
        Finally
            ' Mapping rows are deleted before the manufacturer they point to.
            Sql("DELETE FROM Product_Manufacturer_Mapping WHERE ManufacturerId = @p0", man)
            Sql("DELETE FROM Manufacturer WHERE Id = @p0", man)
        End Try
    End Sub

    <Fact>
    Public Sub J15_ProductDroppedOnAStoreIsLimitedToItAndDroppedBackFreed()
        Dim store = CInt(Sql("INSERT INTO Store (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Store " & tag))
        Dim other = CInt(Sql("INSERT INTO Store (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Other " & tag))
        Try
            ' The count is the mapping rows, and only while the product is flagged LimitedToStores.
            MapAndUnmap("lblProductStoreMapping", store, Function(p) If(CBool(Sql("SELECT LimitedToStores FROM Product WHERE Id = @p0", p)),
                CInt(Sql("SELECT COUNT(*) FROM StoreMapping WHERE EntityName = 'Product' AND EntityId = @p0 AND StoreId = @p1", p, store)), 0))

            ' A product still mapped to another store stays limited to stores when dropped back from this one.
            Dim kept = 0
            ' The callback maps the product to the other store before the screen opens and keeps
            ' its Id; after the drop back the flag must still be set.
            MapAndUnmap("lblProductStoreMapping", store, Function(p) CInt(Sql("SELECT COUNT(*) FROM StoreMapping WHERE EntityName = 'Product' AND EntityId = @p0 AND StoreId = @p1", p, store)),
                        Sub(p)
                            kept = p
                            Sql("INSERT INTO StoreMapping (EntityId, EntityName, StoreId) VALUES (@p0, 'Product', @p1)", p, other)
                        End Sub)
            Assert.True(CBool(Sql("SELECT LimitedToStores FROM Product WHERE Id = @p0", kept)))

            ' A store node picked and dropped on the products is no mapping: it stays where it is.
            Dim f = Open(Of Form)("lblProductStoreMapping")
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnLoadProducts").PerformClick()
            Dim tvStores = Find(Of TreeView)(f, "tvcat1"), storeNode = NodeOf(tvStores.Nodes, store)
            ClickNode(storeNode)
            ' The store node is dropped on the first product node; it must remain at the top of
            ' tvcat1.
            DropOn(storeNode, Find(Of TreeView)(f, "tvProducts").Nodes(0))
            Assert.Contains(storeNode, tvStores.Nodes.Cast(Of TreeNode)())
        Finally
            ' StoreMapping rows go before the two stores they point to.
            Sql("DELETE FROM StoreMapping WHERE StoreId IN (@p0, @p1)", store, other)
            Sql("DELETE FROM Store WHERE Id IN (@p0, @p1)", store, other)
        End Try
    End Sub

    ''' <summary>
    ''' J16 and J17: the product dragged from the list onto a master product makes the pair, a product dropped on
    ''' itself is refused with a message, and the pair dragged back from under the master is removed.
    ''' </summary>
    Private Sub PairAndUnpair(link As String, count As Func(Of Integer, Integer, Integer))
        ' Both products carry the tag; tvMap is filtered by the master's full name and tvProducts
        ' by the tag, so it lists both.
        Dim master = NewProduct("Master"), other = NewProduct("Other")
        Dim f = Open(Of Form)(link)
        Find(Of TextBox)(f, "txtSearchBy").Text = "Master " & tag
        Find(Of Button)(f, "btnFilterRel").PerformClick()
        Find(Of TextBox)(f, "txtSearchByProd").Text = tag
        Find(Of Button)(f, "btnFilterProd").PerformClick()
        Dim tvMap = Find(Of TreeView)(f, "tvMap"), tvProducts = Find(Of TreeView)(f, "tvProducts")
        Dim masterNode = NodeOf(tvMap.Nodes, master)
        ' No ClickNode: the dragged node in the data object alone must make the pair.
        DropOn(NodeOf(tvProducts.Nodes, other), masterNode)
        Assert.Equal(1, count(master, other))
        ' Dropping the master on itself must show one message and make no self pair.
        Dim boxes = Answering(Sub() DropOn(NodeOf(tvProducts.Nodes, master), masterNode))
        Assert.Equal(1, boxes.Count)
        Assert.Equal(0, count(master, master))
        ' The pair's node under the master is dropped on the first product node, which must remove
        ' the pair.
        DropOn(NodeOf(masterNode.Nodes, other), tvProducts.Nodes(0))
        Assert.Equal(0, count(master, other))
    End Sub

    <Fact>
    Public Sub J16_RelatedProductPairIsMadeAndRemovedAndSelfRefused()
        Try
            PairAndUnpair("lblProductsEditRelatedproducts", Function(a, b) CInt(Sql("SELECT COUNT(*) FROM RelatedProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", a, b)))
        Finally
            ' Runs before Dispose removes the products, clearing pairs left by a failed assert.
            Sql("DELETE FROM RelatedProduct WHERE ProductId1 IN (SELECT Id FROM Product WHERE Sku LIKE @p0)", "%" & tag & "%")
        End Try
    End Sub

    <Fact>
    Public Sub J17_CrossSellPairIsMadeAndRemovedAndSelfRefused()
        Try
            PairAndUnpair("lblProductCrossSells", Function(a, b) CInt(Sql("SELECT COUNT(*) FROM CrossSellProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", a, b)))
        Finally
            ' Runs before Dispose removes the products, clearing pairs left by a failed assert.
            Sql("DELETE FROM CrossSellProduct WHERE ProductId1 IN (SELECT Id FROM Product WHERE Sku LIKE @p0)", "%" & tag & "%")
        End Try
    End Sub

    <Fact>
    Public Sub J18_GroupTypedInTheGridIsSavedAndItsValuesApplyToAProduct()
        Dim p = NewProduct("Attr")
        Dim attr = CInt(Sql("INSERT INTO ProductAttribute (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Size " & tag))
        Try
            Dim f = Open(Of frmVariants)("lblProductsEditVariants")
            Dim grid = Dgv(Find(Of RadGridView)(f, "gvProducts2"))
            ' A group entered in the new-row line: name typed, attribute picked, then the line is left.
            grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("GroupName")
            grid.BeginEdit(True)
            grid.EditingControl.Text = "Size " & tag
            grid.CurrentRow.Cells("AttributeName").Value = attr
            grid.EndEdit()
            ' The current cell moves to row 0 unless the edited line is already row 0; the hidden
            ' label must then hold the picked attribute's Id.
            If grid.CurrentRow IsNot grid.Rows(0) Then grid.CurrentCell = grid.Rows(0).Cells("GroupName")
            Assert.Equal(attr.ToString(), Find(Of Control)(f, "lblhdnSelectedAttributeIdForNewRow").Text)
            ' CInt fails here if the group header was not saved.
            Dim header = CInt(Sql("SELECT Id FROM QuaneRexAttrHeader WHERE GroupName = @p0 AND ProductAttributeId = @p1", "Size " & tag, attr))

            ' The group is expanded (its +/- cell clicked) and S, M, L typed into its new-value line (marked *), each left.
            Dim plus = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is Nothing)
            ' A function, re-run each time, because expanding the group and adding values insert
            ' rows and shift indexes.
            Dim groupRow = Function() grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) TypeOf r.Tag Is GridViewRowInfo AndAlso CStr(CType(r.Tag, GridViewRowInfo).Cells("GroupName").Value) = "Size " & tag)
            Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(plus.Index, groupRow().Index))
            For Each v In {"S", "M", "L"}
                ' The k-th value line sits k+1 rows below the group (S at +1, M at +2, L at +3);
                ' each must show * in the +/- cell before it is filled.
                Dim line = grid.Rows(groupRow().Index + 1 + Array.IndexOf({"S", "M", "L"}, v))
                Assert.EndsWith("*", CStr(line.Cells(plus.Index).Value))
                ' The value goes in the line's first visible cell of a tagged column.
                grid.CurrentCell = line.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible AndAlso c.OwningColumn.Tag IsNot Nothing)
                grid.BeginEdit(True)
                grid.EditingControl.Text = v
                grid.EndEdit()
                ' Moving back to the group row leaves the line, which must save the value.
                grid.CurrentCell = groupRow().Cells("GroupName")
            Next
            Assert.Equal(3, CInt(Sql("SELECT COUNT(*) FROM QuaneRexAttrDetail WHERE fkQuaneRexAttrHeaderId = @p0 AND Name IN ('S', 'M', 'L')", header)))

            ' The group is clicked with the mouse (xdotool): the press starts a drag that the release ends, and the group's
            ' attribute is kept for a drop. Then the group is dragged with the mouse onto the product found by its SKU.
            Dim at = grid.GetCellDisplayRectangle(grid.Columns("GroupName").Index, groupRow().Index, False)
            Dim pt = grid.PointToScreen(New Point(at.X + 5, at.Y + 5))
            Process.Start("xdotool", $"mousemove {pt.X} {pt.Y} click 1").WaitForExit()
            ' Polls up to 5 seconds, handling messages, until the press and release put the
            ' attribute's Id in the label.
            Dim until = Now.AddSeconds(5)
            While Find(Of Control)(f, "lblProductAttributeId").Text <> attr.ToString() AndAlso Now < until
                Application.DoEvents()
            End While
            Assert.Equal(attr.ToString(), Find(Of Control)(f, "lblProductAttributeId").Text)
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            Dim products = Dgv(Find(Of RadGridView)(f, "gvProducts"))
            Dim row = products.Rows.Cast(Of DataGridViewRow)().First(Function(r) TypeOf r.Tag Is GridViewRowInfo AndAlso CInt(CType(r.Tag, GridViewRowInfo).Cells("Id").Value) = p)
            products.CurrentCell = row.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible AndAlso c.OwningColumn.Tag IsNot Nothing)
            ' Five pixels inside the product's first tagged cell.
            Dim drop = products.PointToScreen(products.GetCellDisplayRectangle(products.CurrentCell.ColumnIndex, row.Index, False).Location + New Size(5, 5))
            ' Press, move 20 pixels down to start the drag, move onto the product, nudge 2 pixels
            ' so a move arrives over it, release. It is not waited on, so the loop below keeps
            ' handling the mouse messages as they come.
            Process.Start("xdotool", $"mousemove {pt.X} {pt.Y} mousedown 1 sleep 0.3 mousemove {pt.X} {pt.Y + 20} sleep 0.3 mousemove {drop.X} {drop.Y} sleep 0.3 mousemove {drop.X + 2} {drop.Y} sleep 0.3 mouseup 1")
            until = Now.AddSeconds(10)
            ' Polls up to 10 seconds for the product's attribute mapping row.
            While CInt(Sql("SELECT COUNT(*) FROM Product_ProductAttribute_Mapping WHERE ProductId = @p0 AND ProductAttributeId = @p1", p, attr)) = 0 AndAlso Now < until
                Application.DoEvents()
            End While
            Dim mapping = CInt(Sql("SELECT Id FROM Product_ProductAttribute_Mapping WHERE ProductId = @p0 AND ProductAttributeId = @p1", p, attr))
            ' The group's three values must be copied to the product's mapping.
            Assert.Equal(3, CInt(Sql("SELECT COUNT(*) FROM ProductAttributeValue WHERE ProductAttributeMappingId = @p0 AND Name IN ('S', 'M', 'L')", mapping)))
        Finally
            ' Rows are deleted children first, down to the ProductAttribute itself.
            Sql("DELETE FROM QuaneRexAttrDetail_PVAV_Mapping WHERE fkQuaneRexAttrDetailId IN (SELECT d.Id FROM QuaneRexAttrDetail d JOIN QuaneRexAttrHeader h ON h.Id = d.fkQuaneRexAttrHeaderId WHERE h.ProductAttributeId = @p0)", attr)
            Sql("DELETE FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE fkQuaneRexAttrHeaderId IN (SELECT Id FROM QuaneRexAttrHeader WHERE ProductAttributeId = @p0)", attr)
            Sql("DELETE FROM QuaneRexAttrDetail WHERE fkQuaneRexAttrHeaderId IN (SELECT Id FROM QuaneRexAttrHeader WHERE ProductAttributeId = @p0)", attr)
            Sql("DELETE FROM QuaneRexAttrHeader WHERE ProductAttributeId = @p0", attr)
            Sql("DELETE FROM ProductAttributeValue WHERE ProductAttributeMappingId IN (SELECT Id FROM Product_ProductAttribute_Mapping WHERE ProductAttributeId = @p0)", attr)
            Sql("DELETE FROM Product_ProductAttribute_Mapping WHERE ProductAttributeId = @p0", attr)
            Sql("DELETE FROM ProductAttribute WHERE Id = @p0", attr)
        End Try
    End Sub

    <Fact>
    Public Sub J19_StockTypedForACombinationIsSaved()
        Dim p = NewProduct("Stock")
        Dim attr = CInt(Sql("INSERT INTO ProductAttribute (Name) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Size " & tag))
        Try
            ' Mapping and three values are inserted directly; M's value Id is kept to check the
            ' combination.
            Dim mapping = CInt(Sql("INSERT INTO Product_ProductAttribute_Mapping (ProductId, ProductAttributeId) VALUES (@p0, @p1); SELECT CAST(SCOPE_IDENTITY() AS int)", p, attr))
            Dim valueM = 0
            For Each v In {"S", "M", "L"}
                Dim id = CInt(Sql("INSERT INTO ProductAttributeValue (ProductAttributeMappingId, Name) VALUES (@p0, @p1); SELECT CAST(SCOPE_IDENTITY() AS int)", mapping, v))
                If v = "M" Then valueM = id
            Next
            Dim f = Open(Of frmProductAttrStock)("lblProductsAttrStock")
            Find(Of TextBox)(f, "txtSearchBy").Text = tag
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            ' The product's row is expanded (its +/- cell clicked) and its SKU row made current.
            Dim products = Dgv(Find(Of RadGridView)(f, "gvProducts"))
            Dim row = products.Rows.Cast(Of DataGridViewRow)().First(Function(r) TypeOf r.Tag Is GridViewRowInfo AndAlso CInt(CType(r.Tag, GridViewRowInfo).Cells("Id").Value) = p)
            Dim plus = products.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is Nothing)
            ' Clicking the +/- cell expands the product row; the row just below is its SKU row,
            ' and making one of its cells current must list the three values in gvAttr.
            Raise(products, "OnCellClick", New DataGridViewCellEventArgs(plus.Index, row.Index))
            Dim child = products.Rows(row.Index + 1)
            products.CurrentCell = child.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible AndAlso c.OwningColumn.Tag IsNot Nothing)

            Dim attrs = Dgv(Find(Of RadGridView)(f, "gvAttr"))
            Assert.Equal(3, attrs.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Dim m = attrs.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("AttrValueName1").Value) = "M")
            ' Typing 7 into M's Stock cell and ending the edit must save a combination with 7 in
            ' stock whose AttributesXml holds M's value Id.
            attrs.CurrentCell = m.Cells("Stock")
            attrs.BeginEdit(True)
            attrs.EditingControl.Text = "7"
            attrs.EndEdit()
            Assert.Equal(7, CInt(Sql("SELECT StockQuantity FROM ProductAttributeCombination WHERE ProductId = @p0", p)))
            Assert.Contains(valueM.ToString(), CStr(Sql("SELECT AttributesXml FROM ProductAttributeCombination WHERE ProductId = @p0", p)))
        Finally
            ' Combinations go first, then values, mapping and the attribute.
            Sql("DELETE FROM ProductAttributeCombination WHERE ProductId = @p0", p)
            Sql("DELETE FROM ProductAttributeValue WHERE ProductAttributeMappingId IN (SELECT Id FROM Product_ProductAttribute_Mapping WHERE ProductAttributeId = @p0)", attr)
            Sql("DELETE FROM Product_ProductAttribute_Mapping WHERE ProductAttributeId = @p0", attr)
            Sql("DELETE FROM ProductAttribute WHERE Id = @p0", attr)
        End Try
    End Sub
End Class
