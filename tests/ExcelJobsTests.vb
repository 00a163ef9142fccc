Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection
Imports quaneRex
Imports VM.xPort

''' <summary>
''' The Excel jobs J21, J24, J27-J33 through the program's own import and export screens, on
''' workbooks the test makes (sheets and columns as the screens read them; written by DS2XL, the program's
''' own export). Language 1 on the built language database; no licence file (trial).
''' Each test makes its own rows (names carry a fresh tag) and removes them.
''' </summary>
<Collection("Program")>
Public Class ExcelJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Eight GUID characters go into every Sku and name these tests make. Dispose deletes by LIKE
    ''' '%tag%', so every row carrying the tag is removed.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Files for Dispose to delete: workbooks, the picture file and MassUpdate.txt.
    ''' </summary>
    Private ReadOnly made As New List(Of String)
    ''' <summary>An empty folder of the test's own, where its save dialogs open and save (see Boxes.SaveIn).</summary>
    Private ReadOnly saveDir As String = Path.Combine(Path.GetTempPath(), "jobs13-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The language database file. Its bytes are kept at construction and written back in Dispose,
    ''' undoing whatever the screens change in it.
    ''' </summary>
    Private ReadOnly sdf As String = Path.Combine(Application.StartupPath, "app_data", "quaneRexLanguage.sdf")
    Private ReadOnly savedSdf As Byte()
    ''' <summary>
    ''' The licence file is kept, then deleted in the constructor so each screen opens without a
    ''' licence; Dispose writes it back.
    ''' </summary>
    Private ReadOnly lic As String = Path.Combine(Application.StartupPath, "QuaneRex.lic")
    Private ReadOnly savedLic As Byte()
    ''' <summary>
    ''' Field initialisers run before the constructor body, so savedCode and savedLicensed hold the
    ''' values from before the constructor changes them.
    ''' </summary>
    Private ReadOnly mdi As New frmMDI
    Private ReadOnly savedCode As String = mdi.LanguageCode
    Private ReadOnly savedLicensed As Boolean = mdi.isLicensed

    Public Sub New()
        ' Both files must exist when a test starts, since ReadAllBytes throws on a missing file.
        savedSdf = File.ReadAllBytes(sdf)
        savedLic = File.ReadAllBytes(lic)
        File.Delete(lic)
        ' Language 1 and no licence apply to every screen the test opens.
        mdi.LanguageCode = "1"
        mdi.isLicensed = False
        ' The product import writes this log beside the program, and J27 reads it.
        made.Add(Path.Combine(Application.StartupPath, "MassUpdate.txt"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Undoes the constructor's changes, then removes the files, the save folder and every row
        ' whose key column contains tag.
        mdi.LanguageCode = savedCode
        mdi.isLicensed = savedLicensed
        mdi.Dispose()
        File.WriteAllBytes(sdf, savedSdf)
        File.WriteAllBytes(lic, savedLic)
        For Each f In made
            If File.Exists(f) Then File.Delete(f)
        Next
        If Directory.Exists(saveDir) Then Directory.Delete(saveDir, True)
        Dim pattern = "%" & tag & "%"
        ' The Ids of products whose Sku contains tag, used by the deletes that follow.
        Dim ids = "(SELECT Id FROM (SELECT Id FROM Product WHERE Sku LIKE @p0) x)"
        ' Rows that point at products go first, while the products can still be found by Sku. Then
        ' come the products, attributes, specification options before their specifications, url
        ' records, pictures, categories, manufacturers and languages.
        For Each s In {"DELETE FROM TierPrice WHERE ProductId IN " & ids,
                       "DELETE FROM RelatedProduct WHERE ProductId1 IN " & ids,
                       "DELETE FROM LocalizedProperty WHERE LocaleKeyGroup = 'Product' AND EntityId IN " & ids,
                       "DELETE FROM ProductAttributeValue WHERE ProductAttributeMappingId IN (SELECT Id FROM (SELECT m.Id FROM Product_ProductAttribute_Mapping m JOIN Product p ON p.Id = m.ProductId WHERE p.Sku LIKE @p0) x)",
                       "DELETE FROM Product_ProductAttribute_Mapping WHERE ProductId IN " & ids,
                       "DELETE FROM Product_SpecificationAttribute_Mapping WHERE ProductId IN " & ids,
                       "DELETE FROM Product_Manufacturer_Mapping WHERE ProductId IN " & ids,
                       "DELETE FROM UrlRecord WHERE EntityName = 'Product' AND EntityId IN " & ids,
                       "DELETE FROM StoreMapping WHERE EntityName = 'Product' AND EntityId IN " & ids,
                       "DELETE FROM Product WHERE Sku LIKE @p0",
                       "DELETE FROM ProductAttribute WHERE Name LIKE @p0",
                       "DELETE FROM SpecificationAttributeOption WHERE Name LIKE @p0",
                       "DELETE FROM SpecificationAttribute WHERE Name LIKE @p0",
                       "DELETE FROM UrlRecord WHERE EntityName IN ('Category', 'Manufacturer') AND Slug LIKE @p0",
                       "DELETE FROM Picture WHERE SeoFilename LIKE @p0",
                       "DELETE FROM Category WHERE Name LIKE @p0",
                       "DELETE FROM Manufacturer WHERE Name LIKE @p0",
                       "DELETE FROM Language WHERE Name LIKE @p0"}
            Sql(s, pattern)
        Next
    End Sub

#Region "Helpers"
    Private Function NewProduct(sku As String, name As String) As Integer
        ' Inserts a minimal product with price 1. The CAST turns SCOPE_IDENTITY's decimal into an
        ' int.
        Return CInt(Sql("INSERT INTO Product (Name, Sku, Price) VALUES (@p0, @p1, 1); SELECT CAST(SCOPE_IDENTITY() AS int)", name, sku))
    End Function

    ''' <summary>A workbook of one sheet (the table's name) written by the program's exporter; rows as given, Nothing = empty cell.</summary>
    Private Function Workbook(sheet As String, columns As String(), ParamArray rows As Object()()) As String
        ' Columns added by name alone hold text, and Nothing becomes DBNull so the cell stays
        ' empty.
        Dim t As New DataTable(sheet)
        For Each c In columns
            t.Columns.Add(c)
        Next
        For Each r In rows
            t.Rows.Add(r.Select(Function(v) If(v Is Nothing, DBNull.Value, v)).ToArray())
        Next
        ' Each workbook gets a unique name in the temp folder and is recorded in made.
        Dim file = Path.Combine(Path.GetTempPath(), "jobs13-" & sheet & "-" & Guid.NewGuid().ToString("N") & ".xlsx")
        made.Add(file)
        ' The program's own exporter writes the file, so its sheets match what the screens read.
        Call New DS2XL().Export(t, file, xpOutputFormat.XLSX, True, True)
        Return file
    End Function

    ''' <summary>The same as an Excel 97-2003 .xls (nothing in the program writes .xls; NPOI does, for the test only).</summary>
    Private Function XlsWorkbook(sheet As String, columns As String(), ParamArray rows As Object()()) As String
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim ws = book.CreateSheet(sheet)
        ' Row 0 is the header from columns, and r from 1 to rows.Length writes rows(r - 1), so n
        ' rows give n + 1 sheet rows. No cell is made for Nothing, and every other value is
        ' written as text.
        For r = 0 To rows.Length
            Dim values = If(r = 0, columns.Cast(Of Object)().ToArray(), rows(r - 1))
            Dim row = ws.CreateRow(r)
            For c = 0 To values.Length - 1
                If values(c) IsNot Nothing Then row.CreateCell(c).SetCellValue(CStr(values(c)))
            Next
        Next
        Dim file = Path.Combine(Path.GetTempPath(), "jobs13-" & sheet & "-" & Guid.NewGuid().ToString("N") & ".xls")
        made.Add(file)
        Using s As New FileStream(file, FileMode.Create)
            book.Write(s)
        End Using
        Return file
    End Function

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        ' Searches all nested controls and takes the first match. A missing name throws and fails
        ' the test.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Opens the tab of frmImportXLSNew, as the user does before using its buttons.</summary>
    Private Shared Sub OpenPage(f As Form, page As String)
        Dim pages = Find(Of Telerik.WinControls.UI.RadPageView)(f, "RadPageView1")
        pages.SelectedPage = pages.Pages(page)
    End Sub

    Private Shared Function Lines(lv As ListView) As String
        ' Item texts are trimmed at the end and joined with line feeds, so Assert.Contains on the
        ' result checks for a substring of the log.
        Return String.Join(vbLf, lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.TrimEnd()))
    End Function

    ''' <summary>Clicks the button and pumps messages until the screen's import thread (demoThread) has ended; it posts its lines back through Invoke.</summary>
    Private Shared Sub RunImport(f As Form, button As String)
        ' demoThread is read after the click, once the screen has started it; if it is Nothing the
        ' wait is skipped. DoEvents lets the worker's Invoke calls, which wait for this thread,
        ' run; without it the worker would never end. A load still running after 120 seconds fails
        ' the test.
        Find(Of Button)(f, button).PerformClick()
        Dim worker = CType(f.GetType().GetField("demoThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Threading.Thread)
        Dim sw = Stopwatch.StartNew()
        Do While worker IsNot Nothing AndAlso worker.IsAlive
            Assert.True(sw.Elapsed.TotalSeconds < 120, "import still running")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Handles the messages posted just before the thread ended.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' While alive, answers the modal boxes that the screen opens on this thread: a message box gets No where
    ''' offered, else OK, and its text is kept; a save dialog gets the file name SaveAs and Save.
    ''' </summary>
    Private Class Boxes
        Implements IDisposable
        ''' <summary>
        ''' The text of every message box answered. Tests expect this list empty where no box should
        ''' appear.
        ''' </summary>
        Public ReadOnly Texts As New List(Of String)
        Private SaveAs As String
        Private Dialog As FileDialog
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, and the modal loops of message boxes and
        ''' dialogs dispatch its ticks, so Answer runs while a box is open.
        ''' </summary>
        Private WithEvents Timer As New Timer With {.Interval = 150}

        Public Sub New()
            Timer.Start()
        End Sub

        ''' <summary>
        ''' The dialog will save as file, opening in its folder: Mono's file dialog deadlocks when it is closed while it
        ''' makes thumbnails of the pictures in the folder it shows (the runner's folder holds the program's logo).
        ''' </summary>
        Public Sub SaveIn(d As FileDialog, file As String)
            Dialog = d
            SaveAs = file
            d.InitialDirectory = Directory.CreateDirectory(Path.GetDirectoryName(file)).FullName
        End Sub

        ''' <summary>
        ''' The open forms are copied to a list first, since clicking a button closes a form while
        ''' the loop runs.
        ''' </summary>
        Private Sub Answer(sender As Object, e As EventArgs) Handles Timer.Tick
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                ' Message boxes are recognised by type name, and their text and buttons are read
                ' from non-public fields; button slots that are Nothing are skipped.
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                    Texts.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
                    Dim buttons = CType(f.GetType().GetField("buttons", flags).GetValue(f), Button()).Where(Function(b) b IsNot Nothing).ToList()
                    Dim pick = buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.No)
                    If pick Is Nothing Then pick = buttons.First()
                    pick.PerformClick()
                ElseIf Dialog IsNot Nothing AndAlso f Is GetType(CommonDialog).GetField("form", flags).GetValue(Dialog) AndAlso f.Visible Then
                    ' The save dialog is matched through its non-public form field. The file name
                    ' is typed into its name box and its save button clicked.
                    CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(Dialog), ComboBox).Text = SaveAs
                    CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(Dialog), Button).PerformClick()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops answering boxes once the screen's work is done.
            Timer.Stop()
            Timer.Dispose()
        End Sub
    End Class

    ''' <summary>The Products sheet as the program's export writes it (every column the import reads but AllowedQuantities).</summary>
    Private Function ProductSheet(ParamArray items As DAL.vwExcelExport()) As String
        ' Export rows become a table through the program's converter, then a workbook.
        Return ProductSheet(New clsConvertToDataTable().vwExcelExportToDataTable(items.ToList()))
    End Function

    ''' <summary>The same from the export's table (its columns hold text).</summary>
    Private Function ProductSheet(t As DataTable) As String
        ' DBNull is turned back into Nothing, which Workbook writes as an empty cell.
        Return Workbook(t.TableName, t.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray(),
                        t.Rows.Cast(Of DataRow)().Select(Function(r) r.ItemArray.Select(Function(v) If(v Is DBNull.Value, Nothing, v)).ToArray()).ToArray())
    End Function

    Private Shared Function SaveDialog(f As Form) As SaveFileDialog
        ' The screen's save dialog is read by reflection as a non-public instance property, so
        ' SaveIn can set its folder and file.
        Return CType(f.GetType().GetProperty("SaveFileDialog1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), SaveFileDialog)
    End Function
#End Region

    ''' <summary>J27: preview, a test run that changes nothing, insert then update by Sku, a row without Sku reported; the trial cap stays.</summary>
    <Fact>
    Public Sub J27_ProductImportInsertsThenUpdatesBySku()
        Dim sku = "J13X-" & tag
        ' Each call writes a new two-row workbook at price p: the named product, and a row with an
        ' empty Sku.
        Dim sheet = Function(p As Decimal) ProductSheet(
            New DAL.vwExcelExport With {.Sku = sku, .Name = "Shirt " & tag, .Price = p, .Published = True},
            New DAL.vwExcelExport With {.Sku = "", .Name = "NoSku " & tag, .Published = True})
        ' Returns Nothing while no product has the Sku.
        Dim price = Function() Sql("SELECT Price FROM Product WHERE Sku = @p0", sku)
        Using f As New frmImportXLSNew, boxes As New Boxes
            f.Show()
            Dim lv = Find(Of ListView)(f, "ListView1")
            Find(Of TextBox)(f, "txtImport").Text = sheet(19.99D)
            Find(Of Button)(f, "btnPreview").PerformClick()
            ' The preview shows both rows, including the one without a Sku.
            Assert.Equal(2, Find(Of Telerik.WinControls.UI.RadGridView)(f, "radGridPreview").Rows.Count)

            OpenPage(f, "pgLoadProducts")
            ' The test-run box starts checked, so the first load saves nothing.
            Assert.True(Find(Of CheckBox)(f, "chkRunTest").Checked)
            RunImport(f, "btnProductImport")
            Assert.Contains("TEST RUN: nothing is saved.", Lines(lv))
            Assert.Null(price())

            ' A real run inserts one product and reports the empty-Sku row by its name.
            Find(Of CheckBox)(f, "chkRunTest").Checked = False
            RunImport(f, "btnProductImport")
            Assert.Contains("Inserted: 1", Lines(lv))
            Assert.Contains("No SKU for product NoSku " & tag, Lines(lv))
            Assert.Equal(19.99D, CDec(price()))

            ' The same Sku at 21 is updated in place: still one row, with the update count logged
            ' in MassUpdate.txt.
            Find(Of TextBox)(f, "txtImport").Text = sheet(21D)
            RunImport(f, "btnProductImport")
            Assert.Contains("Updated: 1", Lines(lv))
            Assert.Equal(21D, CDec(price()))
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Product WHERE Sku = @p0", sku)))
            Assert.Contains("Updated: 1", File.ReadAllText(Path.Combine(Application.StartupPath, "MassUpdate.txt")))

            ' A row whose available date is no date is reported, and the next row is still imported.
            Dim dated = New clsConvertToDataTable().vwExcelExportToDataTable({New DAL.vwExcelExport With {.Sku = "J13D-" & tag, .Name = "Dated " & tag, .Published = True},
                                                                              New DAL.vwExcelExport With {.Sku = "J13N-" & tag, .Name = "Next " & tag, .Published = True}}.ToList())
            ' Text that is no date goes in the first row. That row is reported by its Sku and not
            ' saved, while the second row is saved.
            dated.Rows(0)("AvailableStartDateTimeUtc") = "someday"
            Find(Of TextBox)(f, "txtImport").Text = ProductSheet(dated)
            RunImport(f, "btnProductImport")
            Assert.Contains("J13D-" & tag, Lines(lv))
            Assert.Null(Sql("SELECT Id FROM Product WHERE Sku = @p0", "J13D-" & tag))
            Assert.NotNull(Sql("SELECT Id FROM Product WHERE Sku = @p0", "J13N-" & tag))

            ' No licence: 100 products at most.
            Dim count = CInt(Sql("SELECT COUNT(*) FROM Product"))
            ' The count covers every product, other tests' included. Adding 99 - count brings the
            ' total to 99 and returns False, while 100 - count brings it to 100 and returns True;
            ' with 40 products, for example, 59 is allowed and 60 is not.
            Assert.False(f.DetermineIfSaveToExceedLicense(99 - count))
            Assert.True(f.DetermineIfSaveToExceedLicense(100 - count))
            ' No message box appeared during any of these loads.
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    ''' <summary>J27: a row's ParentGroupedSku names the parent inserted above it, and every manufacturer of its ManufacturerList is mapped.</summary>
    <Fact>
    Public Sub J27_ProductImportFindsTheParentBySkuAndMapsEveryManufacturer()
        Dim parent = "J13P-" & tag, child = "J13C-" & tag
        ' Inserts a published manufacturer named with tag and returns its Id.
        Dim man = Function(name As String) CInt(Sql("INSERT INTO Manufacturer (Name, ManufacturerTemplateId, Published, Deleted, DisplayOrder, CreatedOnUtc, UpdatedOnUtc) " &
                                                    "VALUES (@p0, 1, 1, 0, 1, GETUTCDATE(), GETUTCDATE()); SELECT CAST(SCOPE_IDENTITY() AS int)", name & " " & tag))
        Dim m1 = man("Maker1"), m2 = man("Maker2")
        ' The parent row comes first. The child names the parent by Sku and lists both
        ' manufacturer Ids joined by ";".
        Dim file = ProductSheet(
            New DAL.vwExcelExport With {.Sku = parent, .Name = "Set " & tag, .Published = True},
            New DAL.vwExcelExport With {.Sku = child, .Name = "Part " & tag, .Published = True, .ParentGroupedSku = parent, .ManufacturerList = m1 & ";" & m2, .ProcessManufacturers = True})
        Using f As New frmImportXLSNew, boxes As New Boxes
            f.Show()
            Find(Of TextBox)(f, "txtImport").Text = file
            OpenPage(f, "pgLoadProducts")
            Find(Of CheckBox)(f, "chkRunTest").Checked = False
            RunImport(f, "btnProductImport")
        End Using
        ' Checked after the screen is closed: the child's ParentGroupedProductId must equal the
        ' parent's Id.
        Dim childId = Sql("SELECT Id FROM Product WHERE Sku = @p0", child)
        Assert.Equal(CInt(Sql("SELECT Id FROM Product WHERE Sku = @p0", parent)), CInt(Sql("SELECT ParentGroupedProductId FROM Product WHERE Sku = @p0", child)))
        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM Product_Manufacturer_Mapping WHERE ProductId = @p0 AND ManufacturerId IN (@p1, @p2)", childId, m1, m2)))
    End Sub

    ''' <summary>J28: the three attribute tabs (shown without a licence, hidden for the free edition): attribute Color, mapped to the product, value Red.</summary>
    <Fact>
    Public Sub J28_AttributeSheetsMapAValueToTheProduct()
        Dim sku = "J13A-" & tag, color = "Color " & tag
        Dim pid = NewProduct(sku, "Attr " & tag)
        Using f As New frmImportXLSNew, boxes As New Boxes
            f.Show()
            Dim pages = Find(Of Telerik.WinControls.UI.RadPageView)(f, "RadPageView1")
            ' Without a licence the attribute tabs are visible.
            Assert.Equal(Telerik.WinControls.ElementVisibility.Visible, pages.Pages("pgLoadAttributes").Item.Visibility)
            Dim txt = Find(Of TextBox)(f, "txtImport")

            ' Three loads run in order, each building on the one before: the attribute, then its
            ' mapping to the product, then the value.
            txt.Text = Workbook("ProductAttributes", {"ProcessThis", "AttributeName", "Description"}, {"True", color, "colour"})
            OpenPage(f, "pgLoadAttributes")
            Find(Of CheckBox)(f, "chkAttr1").Checked = False
            RunImport(f, "btnAttr1Load")
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM ProductAttribute WHERE Name = @p0", color)))

            ' hdnProductSku, hdnSku and hdnAttr carry the product's Sku and the attribute's name,
            ' which key the mapping row.
            txt.Text = Workbook("ProductVariantToAttributeMap", {"ProcessThis", "Product", "Attribute", "TextPrompt", "IsRequired", "AttributeControlTypeID", "DisplayOrder", "hdnProductSku", "hdnSku", "hdnAttr", "DefaultValue"},
                                {"True", "Attr " & tag, color, "Pick a colour", "True", "1", "1", sku, sku, color, Nothing})
            OpenPage(f, "pgAttrProducts")
            Find(Of CheckBox)(f, "chkAttr2").Checked = False
            RunImport(f, "btnAttr2Load")

            ' The sheet name is written exactly as the screen reads it.
            txt.Text = Workbook("ProductVaraintAttributeDetails", {"ProcessThis", "ProductNameAttribute", "AttributeName", "PriceAdjustment", "WeightAdjustment", "IsPreSelected", "DisplayOrder", "hdnSku", "hdnAttr", "ColorSquaresRgb", "AttributeValueTypeId", "Cost", "AssociatedProductId", "Qty", "ProcessImages", "ImagePath", "ImageName"},
                                {"True", "Attr " & tag, "Red", "1.5", "0", "0", "1", sku, color, Nothing, "0", "0", "0", "0", "False", Nothing, Nothing})
            OpenPage(f, "pgAttrDetails")
            Find(Of CheckBox)(f, "chkAttr3").Checked = False
            RunImport(f, "btnAttr3Load")
            ' The value is found through the mapping and the attribute, so it belongs to this
            ' product and this attribute.
            Assert.Equal("Red", Sql("SELECT v.Name FROM ProductAttributeValue v JOIN Product_ProductAttribute_Mapping m ON m.Id = v.ProductAttributeMappingId " &
                                    "JOIN ProductAttribute a ON a.Id = m.ProductAttributeId WHERE m.ProductId = @p0 AND a.Name = @p1", pid, color))
            Assert.Empty(boxes.Texts)
        End Using

        ' Writes a licence file of entries encrypted with the program's encrypter. With that file
        ' present, the same screen collapses the attribute and specification product tabs; Dispose
        ' writes the saved licence back.
        Dim enc As New RijnDaelEncrypter.HashCaller
        File.WriteAllText(lic, enc.strEncrypt("") & vbCrLf & enc.strEncrypt("ProductNo") & "|" & enc.strEncrypt("NOPFR-EN34B-NNS78-M23IU-9IDD1") & vbCrLf)
        Using f As New frmImportXLSNew
            f.Show()
            Dim pages = Find(Of Telerik.WinControls.UI.RadPageView)(f, "RadPageView1")
            Assert.Equal(Telerik.WinControls.ElementVisibility.Collapsed, pages.Pages("pgLoadAttributes").Item.Visibility)
            Assert.Equal(Telerik.WinControls.ElementVisibility.Collapsed, pages.Pages("pgSpecProducts").Item.Visibility)
        End Using
    End Sub

    ''' <summary>J29: the three specification tabs: Material with option Cotton, mapped to the product.</summary>
    <Fact>
    Public Sub J29_SpecificationSheetsMapAnOptionToTheProduct()
        Dim sku = "J13S-" & tag, material = "Material " & tag, cotton = "Cotton " & tag
        Dim pid = NewProduct(sku, "Spec " & tag)
        Using f As New frmImportXLSNew, boxes As New Boxes
            f.Show()
            Dim txt = Find(Of TextBox)(f, "txtImport")
            ' Three loads in order: the specification, its option, then its mapping to the
            ' product. The option row names its specification, and the mapping row names both plus
            ' the product's Sku.
            txt.Text = Workbook("Specifications", {"ProcessThis", "Name", "DisplayOrder"}, {"True", material, "1"})
            OpenPage(f, "pgSpecifications")
            Find(Of CheckBox)(f, "chkspec1load").Checked = False
            RunImport(f, "btnspec1Load")
            txt.Text = Workbook("SpecificationDetails", {"ProcessThis", "Specification", "Name", "DisplayOrder", "hdnSpecName", "hdnSpecDetail"}, {"True", material, cotton, "1", material, cotton})
            OpenPage(f, "pgSpecDetails")
            Find(Of CheckBox)(f, "chkspec2").Checked = False
            RunImport(f, "btnspec2load")
            txt.Text = Workbook("ProductToSpecificationMap", {"ProcessThis", "Specification", "ProductName", "DisplayOrder", "AllowFiltering", "ShowOnProductPage", "hdnSpecName", "hdnSpecDetail", "hdnSku", "CustomValue", "AttributeTypeId"},
                                {"True", material, "Spec " & tag, "1", "True", "True", material, cotton, sku, Nothing, "0"})
            OpenPage(f, "pgSpecProducts")
            Find(Of CheckBox)(f, "chkspec3").Checked = False
            RunImport(f, "btnspec3load")
            ' The mapped option is found through its specification, so it is this test's Cotton of
            ' this test's Material.
            Assert.Equal(cotton, Sql("SELECT o.Name FROM Product_SpecificationAttribute_Mapping m JOIN SpecificationAttributeOption o ON o.Id = m.SpecificationAttributeOptionId " &
                                     "JOIN SpecificationAttribute s ON s.Id = o.SpecificationAttributeId WHERE m.ProductId = @p0 AND s.Name = @p1", pid, material))
            Assert.Empty(boxes.Texts)
        End Using
    End Sub

    ''' <summary>J21: a category row Apparel | Shirts;picture;2 (in an .xls) makes Apparel and its child Shirts (order 2, the picture file's bytes stored); a rerun adds none.</summary>
    <Fact>
    Public Sub J21_CategorySheetMakesParentAndChildOnce()
        Dim apparel = "Apparel " & tag, shirts = "Shirts " & tag
        ' ProcessThis followed by Level1 to Level15 gives sixteen columns, and row(15) has the
        ' same sixteen cells.
        Dim cols = {"ProcessThis"}.Concat(Enumerable.Range(1, 15).Select(Function(i) "Level" & i)).ToArray()
        Dim row(15) As Object
        Dim jpg = Jpeg(Path.Combine(Path.GetTempPath(), "cat-" & tag & ".jpg"))
        made.Add(jpg)
        ' Level1 is the parent. Level2 holds the child's name, picture path and display order,
        ' separated by ";".
        row(0) = "True" : row(1) = apparel : row(2) = shirts & ";" & jpg & ";2"
        Dim file = XlsWorkbook("Categories", cols, row)
        ' The rerun's sheet adds a row with an empty ProcessThis cell, which is skipped.
        Dim unmarked(15) As Object
        unmarked(1) = "Unmarked " & tag
        Using f As New noP_frmImportCategories, boxes As New Boxes
            f.Show()
            Find(Of TextBox)(f, "txtImport").Text = file
            Find(Of Button)(f, "btnPreview").PerformClick()
            ' The preview lists the single sheet row; the grid's new-row line is not counted.
            Assert.Equal(1, Find(Of DataGridView)(f, "gv1").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            Find(Of CheckBox)(f, "chkAttr1").Checked = False
            RunImport(f, "btnLoad")
            ' The rerun sheet repeats the same row, so Apparel and Shirts must not be made twice.
            Find(Of TextBox)(f, "txtImport").Text = XlsWorkbook("Categories", cols, row, unmarked)
            RunImport(f, "btnLoad")
            Assert.Contains("Finished: ", Lines(Find(Of ListView)(f, "ListView1")))
            Assert.Empty(boxes.Texts)
        End Using
        ' Checked after closing: Apparel at the top level, Shirts under it at order 2, exactly two
        ' categories, and none for the unmarked row.
        Dim parentId = CInt(Sql("SELECT Id FROM Category WHERE Name = @p0 AND ParentCategoryId = 0", apparel))
        Assert.Equal(2, CInt(Sql("SELECT DisplayOrder FROM Category WHERE Name = @p0 AND ParentCategoryId = @p1", shirts, parentId)))
        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM Category WHERE Name IN (@p0, @p1)", apparel, shirts)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Category WHERE Name = @p0", "Unmarked " & tag)))
        ' The child's picture holds the file's bytes unchanged.
        Assert.Equal(IO.File.ReadAllBytes(jpg), CType(Sql("SELECT p.PictureBinary FROM Picture p JOIN Category c ON c.PictureId = p.Id WHERE c.Name = @p0", shirts), Byte()))
    End Sub

    ''' <summary>J24: "Generate Template Using My Data" exports the manufacturers; the edited sheet re-imports: Acme updated, Newco added.</summary>
    <Fact>
    Public Sub J24_ManufacturerTemplateExportsAndReimports()
        Dim acme = "Acme " & tag, newco = "Newco " & tag
        ' Acme exists before the export, with the description 'old'.
        Sql("INSERT INTO Manufacturer (Name, Description, ManufacturerTemplateId, PageSize, AllowCustomersToSelectPageSize, Published, Deleted, DisplayOrder, CreatedOnUtc, UpdatedOnUtc) " &
            "VALUES (@p0, 'old', 1, 4, 1, 1, 0, 1, GETUTCDATE(), GETUTCDATE())", acme)
        Dim file = Path.Combine(saveDir, "man.xlsx")
        Using f As New noP_frmImportManufacturers, boxes As New Boxes
            f.Show()
            ' The dialog is pointed at the test's empty folder and file before the click that
            ' opens it.
            boxes.SaveIn(SaveDialog(f), file)
            Find(Of Button)(f, "btnGenerate").PerformClick()
            Assert.Contains("Export completed.", boxes.Texts)

            ' The user edits the exported sheet: a new description for Acme, one new row.
            Dim conn As New VM.xPort.ExcelClient.ExcelConnection("Data Source=" & file & ";Format=xlsx;HDR=True;")
            conn.Open()
            Dim t As New DataTable("QuaneRexManufacturers")
            ' Reads back the exported sheet QuaneRexManufacturers, as the user would open it to
            ' edit.
            Call New VM.xPort.ExcelClient.ExcelDataAdapter(New VM.xPort.ExcelClient.ExcelCommand("QuaneRexManufacturers", conn)).Fill(t)
            conn.Close()
            Dim mine = t.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("Name")) = acme)
            mine("Description") = "new"
            ' Copies of Acme's row keep its other cells, ProcessThis included. The copies differ
            ' only in Name, and the nameless one also in Description.
            Dim added = t.Rows.Add(mine.ItemArray)
            added("Name") = newco
            ' A marked row with an empty Name is skipped.
            Dim nameless = t.Rows.Add(mine.ItemArray)
            nameless("Name") = DBNull.Value
            nameless("Description") = "nameless " & tag
            ' Every other manufacturer's row is deleted, so only the three rows are imported.
            ' AcceptChanges drops the deleted rows before the export.
            For Each r In t.Rows.Cast(Of DataRow)().Where(Function(x) x IsNot mine AndAlso x IsNot added AndAlso x IsNot nameless).ToList()
                r.Delete()
            Next
            t.AcceptChanges()
            ' The edited sheet is written over the exported file.
            Call New DS2XL().Export(t, file, xpOutputFormat.XLSX, True, True)

            Find(Of TextBox)(f, "txtImport").Text = file
            Find(Of CheckBox)(f, "chkMans").Checked = False
            RunImport(f, "btnLoad")
        End Using
        ' Acme is updated by name, Newco is added once, and the nameless row is not saved.
        Assert.Equal("new", Sql("SELECT Description FROM Manufacturer WHERE Name = @p0", acme))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Manufacturer WHERE Name = @p0", newco)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Manufacturer WHERE Description = @p0", "nameless " & tag)))
    End Sub

    ''' <summary>J30: a Languages row gives the product its name in another language.</summary>
    <Fact>
    Public Sub J30_LanguageSheetAddsLocalizedName()
        Dim sku = "J13L-" & tag
        Dim pid = NewProduct(sku, "Shirt " & tag)
        ' A language row of the test's own; its Id goes in the sheet's LanguageId column.
        Dim lang = CInt(Sql("INSERT INTO Language (Name, LanguageCulture) VALUES (@p0, 'fr-FR'); SELECT CAST(SCOPE_IDENTITY() AS int)", "Francais " & tag))
        Dim file = Workbook("Languages", {"ProcessThis", "LanguageId", "SKU", "ProductName", "ProductShortDescription", "ProductFullDescription", "MetaKeyWords", "MetaDescription", "MetaTitle", "SearchEngineName", "VariantName", "VariantDescription"},
                            {"True", lang.ToString(), sku, "Chemise", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing})
        Using f As New noP_frmImportLanguages, boxes As New Boxes
            f.Show()
            Find(Of TextBox)(f, "txtImport").Text = file
            Find(Of CheckBox)(f, "chkAttr1").Checked = False
            RunImport(f, "btnLoad")
            Assert.Empty(boxes.Texts)
        End Using
        ' The name is stored as a localized property of the product under the key Name for that
        ' language.
        Assert.Equal("Chemise", Sql("SELECT LocaleValue FROM LocalizedProperty WHERE EntityId = @p0 AND LanguageId = @p1 AND LocaleKeyGroup = 'Product' AND LocaleKey = 'Name'", pid, lang))
    End Sub

    ''' <summary>J31: quantity 10 at 15 adds a tier price and sets HasTierPrices; a rerun at 14 updates it, no duplicate.</summary>
    <Fact>
    Public Sub J31_TierPriceIsAddedThenUpdated()
        Dim pid = NewProduct("J13T-" & tag, "Tier " & tag)
        Dim cols = {"ProcessThis", "ProductId", "Sku", "ProductName", "CustomerRoleId", "CustomerRoleName", "Quantity", "Price"}
        Using f As New noP_frmImportTierPrices, boxes As New Boxes
            f.Show()
            Find(Of CheckBox)(f, "chkTiers").Checked = False
            ' The second row, with an empty ProcessThis cell, is skipped.
            Find(Of TextBox)(f, "txtImport").Text = Workbook("QuaneRexTierPrices", cols, {"True", pid.ToString(), "J13T-" & tag, Nothing, Nothing, Nothing, "10", "15"},
                                                             {Nothing, pid.ToString(), "J13T-" & tag, Nothing, Nothing, Nothing, "20", "12"})
            RunImport(f, "btnLoad")
            ' Quantity 10 at 15 is saved, and the product is flagged as having tier prices.
            Assert.Equal(15D, CDec(Sql("SELECT Price FROM TierPrice WHERE ProductId = @p0 AND Quantity = 10", pid)))
            Assert.True(CBool(Sql("SELECT HasTierPrices FROM Product WHERE Id = @p0", pid)))
            ' A rerun with the same product and quantity at 14 updates the existing row.
            Find(Of TextBox)(f, "txtImport").Text = Workbook("QuaneRexTierPrices", cols, {"True", pid.ToString(), "J13T-" & tag, Nothing, Nothing, Nothing, "10", "14"})
            RunImport(f, "btnLoad")
            Assert.Empty(boxes.Texts)
        End Using
        ' Still one tier price: the skipped row at quantity 20 made none, and the rerun added no
        ' duplicate.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM TierPrice WHERE ProductId = @p0", pid)))
        Assert.Equal(14D, CDec(Sql("SELECT Price FROM TierPrice WHERE ProductId = @p0", pid)))
    End Sub

    ''' <summary>J32: SKU-X with related TW-1 makes a RelatedProduct (order 2); an unknown parent is reported.</summary>
    <Fact>
    Public Sub J32_RelatedProductsAreLinkedAndBadParentReported()
        Dim parent = NewProduct("J13P-" & tag, "Parent " & tag)
        Dim child = NewProduct("J13C-" & tag, "Child " & tag)
        ' ProcessThis, ParentProductSku, then SKU1 to SKU20 give twenty-two columns; good and bad
        ' have twenty-two cells each.
        Dim cols = {"ProcessThis", "ParentProductSku"}.Concat(Enumerable.Range(1, 20).Select(Function(i) "SKU" & i)).ToArray()
        Dim good(21) As Object, bad(21) As Object
        good(0) = "True" : good(1) = "J13P-" & tag : good(2) = "J13C-" & tag
        ' No product has this parent Sku, so the row is reported and nothing is linked.
        bad(0) = "True" : bad(1) = "J13NONE-" & tag : bad(2) = "J13C-" & tag
        Using f As New noP_frmImportRelatedProducts, boxes As New Boxes
            f.Show()
            Find(Of TextBox)(f, "txtImport").Text = Workbook("RelatedProducts", cols, good, bad)
            Find(Of CheckBox)(f, "chkAttr1").Checked = False
            RunImport(f, "btnLoad")
            Assert.Contains("Parent Product Not Valid, cannot find Sku J13NONE-" & tag, Lines(Find(Of ListView)(f, "ListView1")))
            Assert.Empty(boxes.Texts)
        End Using
        ' The screen saved the link from parent to child with DisplayOrder 2.
        Assert.Equal(2, CInt(Sql("SELECT DisplayOrder FROM RelatedProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", parent, child)))
    End Sub

    ''' <summary>J21, J24 and J27-J32: a file that is no workbook ends each import's load with the screen's message.</summary>
    <Fact>
    Public Sub J21toJ32ImportOfAFileThatIsNoWorkbookShowsTheMessage()
        Dim file = Path.Combine(Path.GetTempPath(), "jobs13-" & tag & ".xlsx")
        made.Add(file)
        ' Plain text under an .xlsx name, so each load fails when it opens the file.
        IO.File.WriteAllText(file, "not a workbook")
        ' Each screen gets a fresh Boxes, so Texts starts empty and must end with exactly one
        ' message for its load.
        Dim screens As Form() = {New noP_frmImportCategories, New noP_frmImportManufacturers, New noP_frmImportLanguages, New noP_frmImportRelatedProducts, New noP_frmImportTierPrices}
        For Each screen In screens
            Using boxes As New Boxes
                screen.Show()
                Find(Of TextBox)(screen, "txtImport").Text = file
                RunImport(screen, "btnLoad")
                Assert.Single(boxes.Texts)
            End Using
            ' The screen is disposed after its Boxes, which closes it.
            screen.Dispose()
        Next
        Using f As New frmImportXLSNew, boxes As New Boxes
            f.Show()
            Find(Of TextBox)(f, "txtImport").Text = file
            ' Page and button pairs for the six loads of the import screen.
            Dim loads = {"pgLoadProducts", "btnProductImport", "pgLoadAttributes", "btnAttr1Load", "pgAttrProducts", "btnAttr2Load", "pgAttrDetails", "btnAttr3Load",
                         "pgSpecifications", "btnspec1Load", "pgSpecDetails", "btnspec2load", "pgSpecProducts", "btnspec3load"}
            ' Texts grows by one per load: it holds 1 after the pair at i = 0 and 7 after the pair
            ' at i = 12.
            For i = 0 To loads.Length - 1 Step 2
                OpenPage(f, loads(i))
                RunImport(f, loads(i + 1))
                Assert.Equal(i \ 2 + 1, boxes.Texts.Count)
            Next
        End Using
    End Sub

    ''' <summary>J33: rows 1 to 3 go to an .xlsx of three rows, "Export completed."; without a licence the range stops at 100.</summary>
    <Fact>
    Public Sub J33_ExportWritesTheChosenRows()
        ' Three products are made so the export has rows. The range 1 to 3 picks rows by position,
        ' and only the row count is checked.
        For i = 1 To 3
            NewProduct("J13E" & i & "-" & tag, "Export " & i & " " & tag)
        Next
        Dim file = Path.Combine(saveDir, "export.xlsx")
        Using f As New frmExportToExcel, boxes As New Boxes
            f.Show()
            Dim upTo = Find(Of Telerik.WinControls.UI.RadSpinEditor)(f, "txtTo")
            ' Without a licence the upper spin box stops at 100.
            Assert.Equal(100D, upTo.Maximum)
            Find(Of Telerik.WinControls.UI.RadSpinEditor)(f, "txtFrom").Value = 1
            upTo.Value = 3
            ' btnLoad loads the chosen range. RadButton1 then writes the file through the save
            ' dialog that Boxes answers.
            Find(Of Button)(f, "btnLoad").PerformClick()
            boxes.SaveIn(SaveDialog(f), file)
            Find(Of Button)(f, "RadButton1").PerformClick()
            Assert.Contains("Export completed.", boxes.Texts)
        End Using
        ' Reads the Products sheet back from the saved file; it must hold three rows.
        Dim conn As New VM.xPort.ExcelClient.ExcelConnection("Data Source=" & file & ";Format=xlsx;HDR=True;")
        conn.Open()
        Dim t As New DataTable
        Call New VM.xPort.ExcelClient.ExcelDataAdapter(New VM.xPort.ExcelClient.ExcelCommand("Products", conn)).Fill(t)
        conn.Close()
        Assert.Equal(3, t.Rows.Count)
    End Sub
End Class
