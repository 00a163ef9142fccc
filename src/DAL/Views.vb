' The four views the screens read: each class is both the row type and, through its instance methods,
' the service that reads it (the forms create one and call it). Their SQL is inline joins of the store tables.
Namespace DAL

    ''' <summary>A product mapped to a category (Product_Category_Mapping joined to Product).</summary>
    Public Class vwProductCategoryMap
        ''' <summary>
        ''' Named ProductID by the AS alias in Sql below, so the column and this property share the
        ''' same name for mapping.
        ''' </summary>
        Public Property ProductID As Integer
        Public Property CategoryId As Integer
        Public Property Name As String
        Public Property Sku As String

        ''' <summary>
        ''' Shared SELECT for both lookups; it ends in a space so a WHERE clause can be appended
        ''' directly, and the inner join drops any mapping whose product row does not exist.
        ''' </summary>
        Private Const Sql As String = "SELECT m.ProductId AS ProductID, m.CategoryId, p.Name, p.Sku FROM Product_Category_Mapping m INNER JOIN Product p ON p.Id = m.ProductId "

        ''' <summary>
        ''' Products of one category: the argument goes through Db.ToInt, and order is the mapping's
        ''' DisplayOrder, then product Name, then mapping Id so ties keep a fixed order.
        ''' </summary>
        Public Function GetAllvwCategoryMapsByCatID(categoryId As Object) As List(Of vwProductCategoryMap)
            Return Db.Query(Of vwProductCategoryMap)(Sql & "WHERE m.CategoryId = @p0 ORDER BY m.DisplayOrder, p.Name, m.Id", Db.ToInt(categoryId))
        End Function

        ''' <summary>
        ''' Categories of one product; Name is not in the ORDER BY because every row shares the same
        ''' product name.
        ''' </summary>
        Public Function GetAllvwCategoryMapsByProductID(productId As Object) As List(Of vwProductCategoryMap)
            Return Db.Query(Of vwProductCategoryMap)(Sql & "WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function
    End Class

    ''' <summary>A product mapped to a manufacturer (Product_Manufacturer_Mapping joined to Product).</summary>
    Public Class vwProductManufacturerMap
        Public Property ProductID As Integer
        Public Property ManufacturerId As Integer
        Public Property Name As String
        Public Property Sku As String

        ''' <summary>
        ''' Same shape as vwProductCategoryMap's Sql, over manufacturer mappings; the trailing space
        ''' lets the WHERE follow.
        ''' </summary>
        Private Const Sql As String = "SELECT m.ProductId AS ProductID, m.ManufacturerId, p.Name, p.Sku FROM Product_Manufacturer_Mapping m INNER JOIN Product p ON p.Id = m.ProductId "

        ''' <summary>
        ''' Ordered as the category lookup: DisplayOrder, product Name, mapping Id.
        ''' </summary>
        Public Function GetAllvwManufacturerMapsByManufacturerID(manufacturerId As Object) As List(Of vwProductManufacturerMap)
            Return Db.Query(Of vwProductManufacturerMap)(Sql & "WHERE m.ManufacturerId = @p0 ORDER BY m.DisplayOrder, p.Name, m.Id", Db.ToInt(manufacturerId))
        End Function

        ''' <summary>
        ''' Manufacturers of one product, by DisplayOrder then mapping Id.
        ''' </summary>
        Public Function GetAllvwManufacturerMapsByProductID(productId As Object) As List(Of vwProductManufacturerMap)
            Return Db.Query(Of vwProductManufacturerMap)(Sql & "WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function
    End Class

    ''' <summary>A picture of a product (Product_Picture_Mapping joined to Picture), in display order; ProductPictureID is the mapping's Id.</summary>
    Public Class vwProductImages
        Public Property PictureID As Integer
        Public Property ProductID As Integer
        Public Property ProductPictureID As Integer
        Public Property DisplayOrder As Integer
        Public Property PictureBinary As Byte()
        Public Property AltAttribute As String
        Public Property TitleAttribute As String

        ''' <summary>
        ''' Builds the query around the binary fragment: it is either "pic.PictureBinary, " or
        ''' empty, and must end in a comma and space because it sits right before pic.AltAttribute
        ''' in the column list.
        ''' </summary>
        Private Function Images(binary As String, productId As Object) As List(Of vwProductImages)
            Return Db.Query(Of vwProductImages)("SELECT pic.Id AS PictureID, m.ProductId AS ProductID, m.Id AS ProductPictureID, m.DisplayOrder, " & binary &
                                                "pic.AltAttribute, pic.TitleAttribute FROM Product_Picture_Mapping m INNER JOIN Picture pic ON pic.Id = m.PictureId " &
                                                "WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function

        Public Function GetAllvwProductImagesByProductID(productId As Object) As List(Of vwProductImages)
            Return Images("pic.PictureBinary, ", productId)
        End Function

        ''' <summary>As GetAllvwProductImagesByProductID without the picture bytes (pictures kept on disk).</summary>
        Public Function GetAllvwProductImagesByProductIDNoBinary(productId As Object) As List(Of vwProductImages)
            ' With an empty fragment no PictureBinary column is selected, so that property of each
            ' row stays Nothing.
            Return Images("", productId)
        End Function
    End Class

    ''' <summary>
    ''' A product as a row of the export sheet "Products", which the product import reads back: the
    ''' properties in this order are the sheet's columns. Lists are ';'-separated ids; the Process… flags
    ''' are False so that re-importing the sheet leaves mappings and images as they are unless asked.
    ''' </summary>
    Public Class vwExcelExport
        ''' <summary>
        ''' True on every exported row; unlike the Process… flags below it defaults to processing.
        ''' </summary>
        Public Property ProcessThis As Boolean = True
        Public Property Name As String
        Public Property ShortDescription As String
        Public Property FullDescription As String
        Public Property ShowOnHomePage As Boolean
        Public Property MetaKeywords As String
        Public Property MetaDescription As String
        Public Property MetaTitle As String
        ''' <summary>
        ''' Starts as an empty string and is only replaced when the product has an active slug, so a
        ''' product without one exports "" rather than Nothing.
        ''' </summary>
        Public Property SeName As String = ""
        Public Property AdminComment As String
        Public Property AllowCustomerReviews As Boolean
        Public Property Published As Boolean
        Public Property Deleted As Boolean
        Public Property LimitedToStores As Boolean
        Public Property StoreList As String = ""
        Public Property HasTierPrices As Boolean
        Public Property Sku As String
        Public Property ProductTypeId As Integer
        Public Property ParentGroupedProductId As Integer
        ''' <summary>
        ''' Stays "" unless the parent lookup finds a product whose Id equals
        ''' ParentGroupedProductId.
        ''' </summary>
        Public Property ParentGroupedSku As String = ""
        Public Property VisibleIndividually As Boolean
        Public Property VendorId As Integer
        Public Property ProductTemplateId As Integer
        Public Property CategoryList As String = ""
        Public Property ProcessCategories As Boolean
        Public Property ProcessImages As Boolean
        ''' <summary>
        ''' ImagePath and ImageName are not set by GetProductsForExport, so they export as empty
        ''' strings.
        ''' </summary>
        Public Property ImagePath As String = ""
        Public Property ImageName As String = ""
        Public Property ManufacturerList As String = ""
        Public Property ProcessManufacturers As Boolean
        Public Property ManufacturerPartNumber As String
        Public Property IsGiftCard As Boolean
        Public Property GiftCardTypeId As Integer
        Public Property DisableWishListButton As Boolean
        Public Property IsDownload As Boolean
        Public Property DownloadId As Integer
        Public Property UnlimitedDownloads As Boolean
        Public Property MaxNumberOfDownloads As Integer
        Public Property DownloadExpirationDays As Integer?
        Public Property DownloadActivationTypeId As Integer
        Public Property HasSampleDownload As Boolean
        Public Property SampleDownloadId As Integer
        Public Property HasUserAgreement As Boolean
        Public Property UserAgreementText As String
        Public Property IsRecurring As Boolean
        Public Property RecurringCycleLength As Integer
        Public Property RecurringCyclePeriodId As Integer
        Public Property RecurringTotalCycles As Integer
        Public Property IsShipEnabled As Boolean
        Public Property IsFreeShipping As Boolean
        Public Property AdditionalShippingCharge As Decimal
        Public Property IsTaxExempt As Boolean
        Public Property TaxCategoryId As Integer
        Public Property ManageInventoryMethodId As Integer
        Public Property StockQuantity As Integer
        Public Property DisplayStockAvailability As Boolean
        Public Property DisplayStockQuantity As Boolean
        Public Property MinStockQuantity As Integer
        Public Property LowStockActivityId As Integer
        Public Property NotifyAdminForQuantityBelow As Integer
        Public Property BackorderModeId As Integer
        Public Property OrderMinimumQuantity As Integer
        Public Property OrderMaximumQuantity As Integer
        Public Property DisableBuyButton As Boolean
        Public Property AllowAddingOnlyExistingAttributeCombinations As Boolean
        Public Property GTIN As String
        Public Property AvailableForPreOrder As Boolean
        Public Property CallForPrice As Boolean
        Public Property Price As Decimal
        Public Property OldPrice As Decimal
        Public Property ProductCost As Decimal
        Public Property CustomerEntersPrice As Boolean
        Public Property MinimumCustomerEnteredPrice As Decimal
        Public Property MaximumCustomerEnteredPrice As Decimal
        Public Property Weight As Decimal
        Public Property Length As Decimal
        Public Property Width As Decimal
        Public Property Height As Decimal
        ''' <summary>
        ''' No Product column has this name; GetProductsForExport fills it with the product's first
        ''' picture mapping in DisplayOrder, then Id order.
        ''' </summary>
        Public Property PictureId As Integer
        Public Property IsRental As Boolean
        Public Property RentalPriceLength As Integer
        Public Property RentalPricePeriodId As Integer
        Public Property ShipSeparately As Boolean
        ''' <summary>
        ''' Filled from the export query's IsService alias of
        ''' IsTelecommunicationsOrBroadcastingOrElectronicServices.
        ''' </summary>
        Public Property IsService As Boolean
        Public Property UseMultipleWarehouses As Boolean
        Public Property BasepriceEnabled As Boolean
        Public Property BasepriceAmount As Decimal
        Public Property BasepriceUnitId As Integer
        Public Property BasepriceBaseAmount As Decimal
        Public Property BasepriceBaseUnitId As Integer
        Public Property MarkAsNew As Boolean
        Public Property OverriddenGiftCardAmount As Decimal?
        Public Property MarkAsNewStartDateTimeUtc As Date?
        Public Property MarkAsNewEndDateTimeUtc As Date?
        Public Property DisplayOrder As Integer
        Public Property WareHouseId As Integer
        Public Property DeliveryDateId As Integer
        Public Property PreOrderAvailabilityStartDateTimeUtc As Date?
        Public Property AvailableStartDateTimeUtc As Date?
        Public Property AvailableEndDateTimeUtc As Date?
        ''' <summary>
        ''' Not set by the export, so it is False on every exported row.
        ''' </summary>
        Public Property OverWriteImages As Boolean

        ''' <summary>
        ''' Products number fromRow to toRow (1-based, both included) in Id order, deleted or not as asked,
        ''' with their slug (language 0), store, category and manufacturer lists, parent Sku and first picture.
        ''' </summary>
        Public Function GetProductsForExport(deleted As Boolean, fromRow As Integer, toRow As Integer) As List(Of vwExcelExport)
            ' ROW_NUMBER runs over products of the requested Deleted state only, ordered by Id, so
            ' fromRow and toRow count within that state: fromRow 501 and toRow 1000 give the 501st
            ' to 1000th such product. The extra RowNum column matches no property and is ignored.
            Dim rows = Db.Table("SELECT * FROM (SELECT p.*, p.IsTelecommunicationsOrBroadcastingOrElectronicServices AS IsService, " &
                                "ROW_NUMBER() OVER (ORDER BY p.Id) AS RowNum FROM Product p WHERE p.Deleted = @p0) x " &
                                "WHERE x.RowNum BETWEEN @p1 AND @p2 ORDER BY x.RowNum", deleted, fromRow, toRow)
            Dim list As New List(Of vwExcelExport)
            ' An empty page returns early; Min and Max below would throw on an empty id list.
            If rows.Rows.Count = 0 Then Return list
            ' The page's ids are ascending, so one id range finds all of their related rows.
            Dim ids = rows.Rows.Cast(Of DataRow)().Select(Function(r) Db.ToInt(r("Id"))).ToList()
            ' Products of the other Deleted state can lie inside first..last (page ids 10 and 12
            ' with 11 deleted); their related rows are fetched too but never looked up, since
            ' lookups are by the page's ids.
            Dim first = ids.Min(), last = ids.Max()
            ' Ordered by Id, so taking Last() of a product's slugs picks the active slug with the
            ' highest Id.
            Dim slugs = ByFirstColumn("SELECT EntityId, Slug FROM UrlRecord WHERE EntityName = 'Product' AND LanguageId = 0 AND IsActive = 1 AND EntityId BETWEEN @p0 AND @p1 ORDER BY Id", first, last)
            ' Ordered by StoreId, so each StoreList is in ascending store order.
            Dim stores = ByFirstColumn("SELECT EntityId, StoreId FROM StoreMapping WHERE EntityName = 'Product' AND EntityId BETWEEN @p0 AND @p1 ORDER BY StoreId", first, last)
            ' Category, manufacturer and picture ids come in DisplayOrder, then Id order, which
            ' becomes their order in the ';' lists and makes the first picture the one with the
            ' lowest display order.
            Dim cats = ByFirstColumn("SELECT ProductId, CategoryId FROM Product_Category_Mapping WHERE ProductId BETWEEN @p0 AND @p1 ORDER BY DisplayOrder, Id", first, last)
            Dim mans = ByFirstColumn("SELECT ProductId, ManufacturerId FROM Product_Manufacturer_Mapping WHERE ProductId BETWEEN @p0 AND @p1 ORDER BY DisplayOrder, Id", first, last)
            Dim pics = ByFirstColumn("SELECT ProductId, PictureId FROM Product_Picture_Mapping WHERE ProductId BETWEEN @p0 AND @p1 ORDER BY DisplayOrder, Id", first, last)
            ' Parents need not lie in the page's id range, so they are selected through the
            ' subquery on ParentGroupedProductId and keyed by their own Id.
            Dim parents = ByFirstColumn("SELECT Id, Sku FROM Product WHERE Id IN (SELECT ParentGroupedProductId FROM Product WHERE Id BETWEEN @p0 AND @p1)", first, last)
            ' Only properties whose name is a column of the result are copied; DataTable column
            ' lookups fall back to a case-insensitive match, so GTIN and WareHouseId still find
            ' Gtin and WarehouseId. The rest keep their defaults or are set below.
            Dim props = GetType(vwExcelExport).GetProperties().Where(Function(p) rows.Columns.Contains(p.Name)).ToList()
            For Each r As DataRow In rows.Rows
                Dim item As New vwExcelExport
                For Each p In props
                    ' Each cell goes through Db.ConvertTo to the property's own type, e.g.
                    ' Decimal? for OverriddenGiftCardAmount.
                    p.SetValue(item, Db.ConvertTo(r(p.Name), p.PropertyType))
                Next
                Dim id = Db.ToInt(r("Id"))
                ' Contains is checked because Last() throws on an empty group; the other lookups
                ' return an empty sequence for a missing id, so String.Join gives "" and
                ' FirstOrDefault gives Nothing without a check.
                If slugs.Contains(id) Then item.SeName = slugs(id).Last()
                item.StoreList = String.Join(";", stores(id))
                item.CategoryList = String.Join(";", cats(id))
                item.ManufacturerList = String.Join(";", mans(id))
                item.PictureId = Db.ToInt(pics(id).FirstOrDefault())
                ' Keyed by ParentGroupedProductId, not the product's own id; First() cannot fail
                ' once Contains has passed.
                If parents.Contains(item.ParentGroupedProductId) Then item.ParentGroupedSku = parents(item.ParentGroupedProductId).First()
                list.Add(item)
            Next
            Return list
        End Function

        ''' <summary>Number of products that are not deleted (the rows the export pages through).</summary>
        Public Function GetTotalRecs() As Integer
            ' Counts only Deleted = 0 rows, so it matches the numbering GetProductsForExport uses
            ' when deleted is False.
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM Product WHERE Deleted = 0"))
        End Function

        ''' <summary>Second column's text by the first column's id, in the query's order.</summary>
        Private Shared Function ByFirstColumn(sql As String, ParamArray args As Object()) As ILookup(Of Integer, String)
            ' Column 0 is read as the integer key and column 1 as text through Coerce.Text;
            ' ToLookup keeps rows in query order within each key, which the ORDER BY clauses of
            ' the export queries depend on.
            Return Db.Table(sql, args).Rows.Cast(Of DataRow)().ToLookup(Function(r) Db.ToInt(r(0)), Function(r) Coerce.Text(r(1)))
        End Function
    End Class
End Namespace
