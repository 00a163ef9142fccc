Namespace DAL
    ''' <summary>
    ''' Products and what hangs on them: pictures, downloads, manufacturer mappings, related and cross-sell
    ''' products, tier prices, URL slugs, and the bulk deletes of the Utilities page. The searches' …NL…
    ''' variants are the ones used without a licence: the same filter, capped at UnlicensedLimit rows.
    ''' </summary>
    Public Class svcProduct

        ''' <summary>
        ''' Maximum row count of the capped ("NL") searches: when Products is called with capped
        ''' True it puts "TOP 100" into the SELECT, so for example a name search matching 250
        ''' products returns only the first 100 in the chosen order.
        ''' </summary>
        Private Const UnlicensedLimit As Integer = 100

        ''' <summary>The Product columns written by InsertProductQuery and UpdateProductQueryByID (every column but Id).</summary>
        Private Shared ReadOnly Columns As String() = {
            "Name", "ShortDescription", "FullDescription", "AdminComment", "ProductTemplateId", "ProductTypeId", "ParentGroupedProductId",
            "VisibleIndividually", "VendorId", "ShowOnHomePage", "MetaKeywords", "MetaDescription", "MetaTitle", "AllowCustomerReviews",
            "ApprovedRatingSum", "SubjectToAcl", "LimitedToStores", "Sku", "ManufacturerPartNumber", "Gtin", "IsGiftCard", "GiftCardTypeId",
            "OverriddenGiftCardAmount", "IsDownload", "DownloadId", "UnlimitedDownloads", "MaxNumberOfDownloads", "DownloadExpirationDays",
            "DownloadActivationTypeId", "HasSampleDownload", "SampleDownloadId", "HasUserAgreement", "UserAgreementText", "IsRecurring",
            "RecurringCycleLength", "RecurringCyclePeriodId", "RecurringTotalCycles", "IsRental", "RentalPriceLength", "RentalPricePeriodId",
            "IsShipEnabled", "IsFreeShipping", "ShipSeparately", "AdditionalShippingCharge", "DeliveryDateId", "IsTaxExempt", "TaxCategoryId",
            "IsTelecommunicationsOrBroadcastingOrElectronicServices", "ManageInventoryMethodId", "UseMultipleWarehouses", "WarehouseId",
            "StockQuantity", "DisplayStockAvailability", "DisplayStockQuantity", "MinStockQuantity", "LowStockActivityId",
            "NotifyAdminForQuantityBelow", "BackorderModeId", "OrderMinimumQuantity", "OrderMaximumQuantity", "AllowedQuantities",
            "AllowAddingOnlyExistingAttributeCombinations", "NotReturnable", "DisableBuyButton", "DisableWishlistButton", "AvailableForPreOrder",
            "PreOrderAvailabilityStartDateTimeUtc", "CallForPrice", "Price", "OldPrice", "ProductCost", "CustomerEntersPrice",
            "MinimumCustomerEnteredPrice", "MaximumCustomerEnteredPrice", "BasepriceEnabled", "BasepriceAmount", "BasepriceUnitId",
            "BasepriceBaseAmount", "BasepriceBaseUnitId", "MarkAsNew", "MarkAsNewStartDateTimeUtc", "MarkAsNewEndDateTimeUtc", "HasTierPrices",
            "HasDiscountsApplied", "Weight", "Length", "Width", "Height", "AvailableStartDateTimeUtc", "AvailableEndDateTimeUtc", "DisplayOrder",
            "Published", "Deleted", "CreatedOnUtc", "UpdatedOnUtc"}

        ''' <summary>NOT NULL columns of a store's Product table that the program never sets; a new product gets 0 in each.</summary>
        Private Const UnsetColumns As String = "NotApprovedRatingSum, ApprovedTotalReviews, NotApprovedTotalReviews, RequireOtherProducts, " &
                                               "AutomaticallyAddRequiredProducts, AllowBackInStockSubscriptions, ProductAvailabilityRangeId"

        Private Shared Function ColumnValues(p As Product) As List(Of Object)
            Dim values As New List(Of Object)
            For Each c In Columns
                Dim v = GetType(Product).GetProperty(c).GetValue(p)
                ' A Nullable(Of Date) that has a value is boxed as a plain Date, so it also passes
                ' through Coerce.SqlDate. A Nothing value is added unchanged.
                If TypeOf v Is Date Then v = Coerce.SqlDate(CDate(v))
                values.Add(v)
            Next
            Return values
        End Function

#Region "Product searches"
        Private Shared Function Products(capped As Boolean, where As String, order As String, ParamArray args As Object()) As List(Of Product)
            Return Db.Query(Of Product)("SELECT " & If(capped, "TOP " & UnlicensedLimit & " ", "") & "* FROM Product WHERE " & where & " ORDER BY " & order & ", Id", args)
        End Function

        Private Shared Function ByName(capped As Boolean, deleted As Boolean, text As Object) As List(Of Product)
            ' The text is wrapped in % on both sides, so this is a contains match: "lamp" finds
            ' "Desk Lamp". Any %, _ or [ the user types still acts as a LIKE pattern.
            Return Products(capped, "Deleted = @p0 AND Name LIKE @p1", "Name", deleted, "%" & Coerce.Text(text) & "%")
        End Function

        Private Shared Function BySku(capped As Boolean, deleted As Boolean, text As Object) As List(Of Product)
            ' No % is added here, so this behaves as an exact Sku match unless the text itself
            ' holds wildcards; "AB%" finds every Sku starting with AB.
            Return Products(capped, "Deleted = @p0 AND Sku LIKE @p1", "Sku", deleted, Coerce.Text(text))
        End Function

        ''' <summary>Products whose price equals the number typed; text that is not a number finds none.</summary>
        Private Shared Function ByPrice(capped As Boolean, deleted As Boolean, text As Object) As List(Of Product)
            Dim price As Decimal
            ' Decimal.TryParse without a culture uses the current culture's number format. "12.50"
            ' looks for products priced 12.50, while "abc" returns an empty list without querying
            ' the database.
            If Not Decimal.TryParse(Coerce.Text(text).Trim(), price) Then Return New List(Of Product)
            Return Products(capped, "Deleted = @p0 AND Price = @p1", "Price", deleted, price)
        End Function

        Private Shared Function ByCategory(capped As Boolean, deleted As Boolean, categoryId As Object) As List(Of Product)
            ' The IN subquery returns each product once, even when it has several mapping rows for
            ' the same category.
            Return Products(capped, "Deleted = @p0 AND Id IN (SELECT ProductId FROM Product_Category_Mapping WHERE CategoryId = @p1)", "Name", deleted, Db.ToInt(categoryId))
        End Function

        Private Shared Function ByManufacturer(capped As Boolean, deleted As Boolean, manufacturerId As Object) As List(Of Product)
            Return Products(capped, "Deleted = @p0 AND Id IN (SELECT ProductId FROM Product_Manufacturer_Mapping WHERE ManufacturerId = @p1)", "Name", deleted, Db.ToInt(manufacturerId))
        End Function

        Private Shared Function WithoutImages(capped As Boolean, deleted As Boolean) As List(Of Product)
            ' Finds products that have no Product_Picture_Mapping row at all. A mapping that
            ' points at a deleted Picture row still counts as an image here.
            Return Products(capped, "Deleted = @p0 AND Id NOT IN (SELECT ProductId FROM Product_Picture_Mapping)", "Name", deleted)
        End Function

        ' completeProduct: rows are always read whole, so the flag changes nothing.
        Public Function GetDataOrderByProductNameContains(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            ' The uncapped variant: every matching row is returned. Its NL twin below passes True
            ' and stops at UnlicensedLimit.
            Return ByName(False, deleted, text)
        End Function

        Public Function GetDataOrderByProductNameNLContains(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            Return ByName(True, deleted, text)
        End Function

        Public Function GetDataOrderBySku(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            Return BySku(False, deleted, text)
        End Function

        Public Function GetDataOrderBySkuNL(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            Return BySku(True, deleted, text)
        End Function

        Public Function GetDataOrderByPrice(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            Return ByPrice(False, deleted, text)
        End Function

        Public Function GetDataOrderBypriceNL(deleted As Boolean, text As Object, completeProduct As Boolean) As List(Of Product)
            Return ByPrice(True, deleted, text)
        End Function

        Public Function GetDataByCategory(deleted As Boolean, categoryId As Object, completeProduct As Boolean) As List(Of Product)
            Return ByCategory(False, deleted, categoryId)
        End Function

        Public Function GetDataByCategoryNL(deleted As Boolean, categoryId As Object, completeProduct As Boolean) As List(Of Product)
            Return ByCategory(True, deleted, categoryId)
        End Function

        Public Function GetDataByManufacturer(deleted As Boolean, manufacturerId As Object, completeProduct As Boolean) As List(Of Product)
            Return ByManufacturer(False, deleted, manufacturerId)
        End Function

        Public Function GetDataByManufacturerNL(deleted As Boolean, manufacturerId As Object, completeProduct As Boolean) As List(Of Product)
            Return ByManufacturer(True, deleted, manufacturerId)
        End Function

        Public Function GetDataWithMissingImages(deleted As Boolean) As List(Of Product)
            Return WithoutImages(False, deleted)
        End Function

        Public Function GetDataWithMissingImagesNL(deleted As Boolean) As List(Of Product)
            Return WithoutImages(True, deleted)
        End Function

        Public Function GetProductDataByProductID(id As Object) As List(Of Product)
            ' Returns a list with the product of that Id, or an empty list when no row has it. The
            ' Name ordering only matters if the Id is not unique.
            Return Products(False, "Id = @p0", "Name", Db.ToInt(id))
        End Function

        Public Function GetProductDataById(id As Object) As List(Of Product)
            ' This is only a second name for the same lookup.
            Return GetProductDataByProductID(id)
        End Function

        ''' <summary>Every product with exactly this Sku (the imports' key), oldest first.</summary>
        Public Function GetProductDataBySku(sku As Object) As List(Of Product)
            ' Here "=" is used rather than LIKE, so % or _ in an imported Sku is matched
            ' literally.
            Return Db.Query(Of Product)("SELECT * FROM Product WHERE Sku = @p0 ORDER BY Id", Coerce.Text(sku))
        End Function

        ''' <summary>Id, Name, Sku and Price of the products that have attributes mapped (filter text is not used).</summary>
        Public Function GetProductNameandSkuOnlyWithAttributes(deleted As Boolean, text As Object) As List(Of Product)
            ' Only these four columns are read, so the other Product properties of the returned
            ' items are not filled from the row. UpdateProductQueryByID writes every column, so
            ' these items should not be passed to it.
            Return Db.Query(Of Product)("SELECT Id, Name, Sku, Price FROM Product WHERE Deleted = @p0 AND " &
                                        "Id IN (SELECT ProductId FROM Product_ProductAttribute_Mapping) ORDER BY Name, Id", deleted)
        End Function

        ''' <summary>Every product row, deleted ones included (the licence limits count these).</summary>
        Public Function CountAllProducts() As Integer
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM Product"))
        End Function
#End Region

#Region "Product rows"
        Public Function InsertProductQuery(p As Product) As Integer
            ' Builds one placeholder per column in Columns order; three columns would give "@p0,
            ' @p1, @p2".
            Dim params = String.Join(", ", Enumerable.Range(0, Columns.Length).Select(Function(i) "@p" & i))
            ' The seven literal zeros line up one-for-one with the seven names in UnsetColumns. A
            ' name added there needs another zero here, or the column and value counts no longer
            ' match.
            Return Db.Insert("INSERT INTO Product (" & String.Join(", ", Columns) & ", " & UnsetColumns & ") VALUES (" & params & ", 0, 0, 0, 0, 0, 0, 0)",
                             ColumnValues(p).ToArray())
        End Function

        ''' <summary>Writes every column of p (whether loaded or newly built) to the product with this id.</summary>
        Public Sub UpdateProductQueryByID(p As Product, id As Object)
            ' Builds a list such as "Name = @p0, ShortDescription = @p1, ...", with the same
            ' indices ColumnValues produces.
            Dim sets = String.Join(", ", Columns.Select(Function(c, i) c & " = @p" & i))
            Dim values = ColumnValues(p)
            ' The id is added after the column values, so its index is Columns.Length, which is
            ' exactly the placeholder the WHERE clause names.
            values.Add(Db.ToInt(id))
            Db.Execute("UPDATE Product SET " & sets & " WHERE Id = @p" & Columns.Length, values.ToArray())
        End Sub

        ''' <summary>Marks the product deleted, as the store does: orders and carts may still point at it.</summary>
        Public Sub DeleteProductByProductID(id As Object)
            ' This is a soft delete. Picture, manufacturer, tier price and related-product rows
            ' stay, and the product shows up again in searches called with deleted True.
            Db.Execute("UPDATE Product SET Deleted = 1, UpdatedOnUtc = @p0 WHERE Id = @p1", Date.UtcNow, Db.ToInt(id))
        End Sub

        Public Sub DeleteAllProducts()
            ' Removes every product row, deleted or not. The mapping, picture, tier price and
            ' manufacturer tables are emptied only by their own DeleteAll methods.
            Db.Execute("DELETE FROM Product")
        End Sub
#End Region

#Region "Pictures"
        ''' <summary>
        ''' This query ends in the WHERE condition so callers can append "AND ..." filters or an
        ''' ORDER BY. It returns Picture columns only, one row per mapping, so a picture mapped
        ''' twice to the product appears twice.
        ''' </summary>
        Private Const PictureOfProduct As String = "SELECT pic.* FROM Picture pic INNER JOIN Product_Picture_Mapping m ON m.PictureId = pic.Id WHERE m.ProductId = @p0"

        ''' <summary>The product's first picture by display order (0 or 1 item).</summary>
        Public Function GetAllProductPictureDataByProductIDFirstOne(productId As Object) As List(Of Picture)
            ' "SELECT " occurs only once in PictureOfProduct, at its start, so the Replace adds
            ' TOP 1 to the outer select only. Ties in DisplayOrder go to the mapping inserted
            ' first.
            Return Db.Query(Of Picture)(PictureOfProduct.Replace("SELECT ", "SELECT TOP 1 ") & " ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function

        Public Function GetAllProductPictureDataByProductID(productId As Object) As List(Of Picture)
            ' Same order as the first-picture lookup, so item 0 here is the picture that lookup
            ' returns.
            Return Db.Query(Of Picture)(PictureOfProduct & " ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function

        Public Function GetAllPictureDataByID(pictureId As Object) As List(Of Picture)
            Return Db.Query(Of Picture)("SELECT * FROM Picture WHERE Id = @p0", Db.ToInt(pictureId))
        End Function

        Public Function GetAllPictureDataByProductIDPictureID(productId As Object, pictureId As Object) As List(Of Picture)
            ' Returns an empty list when the picture exists but is not mapped to this product.
            Return Db.Query(Of Picture)(PictureOfProduct & " AND pic.Id = @p1 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId), Db.ToInt(pictureId))
        End Function

        ''' <summary>The product's pictures stored under this file name (without extension).</summary>
        Public Function GetAllPictureDataByProductIDPictureName(productId As Object, name As Object) As List(Of Picture)
            ' This is an exact SeoFilename match, limited to pictures mapped to this product.
            Return Db.Query(Of Picture)(PictureOfProduct & " AND pic.SeoFilename = @p1 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId), Coerce.Text(name))
        End Function

        Public Function GetAllPictureDataByPictureName(name As Object) As List(Of Picture)
            ' Unlike the product-scoped lookup, this searches every picture, mapped or not, oldest
            ' first.
            Return Db.Query(Of Picture)("SELECT * FROM Picture WHERE SeoFilename = @p0 ORDER BY Id", Coerce.Text(name))
        End Function

        ''' <summary>Inserts the picture; with pictures kept on disk the binary is empty.</summary>
        Public Function InsertPicture(pic As Picture) As Integer
            With pic
                ' If(x, y) replaces Nothing: a missing binary is stored as an empty byte array and
                ' a missing MimeType as "". SeoFilename, AltAttribute, TitleAttribute and IsNew
                ' are passed exactly as they are.
                Return Db.Insert("INSERT INTO Picture (PictureBinary, MimeType, SeoFilename, AltAttribute, TitleAttribute, IsNew) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 If(.PictureBinary, New Byte() {}), If(.MimeType, ""), .SeoFilename, .AltAttribute, .TitleAttribute, .IsNew)
            End With
        End Function

        Public Function InsertProductPicture(map As Product_Picture_Mapping) As Integer
            ' Nothing checks for an existing pair, so mapping the same picture twice creates two
            ' rows.
            Return Db.Insert("INSERT INTO Product_Picture_Mapping (ProductId, PictureId, DisplayOrder) VALUES (@p0, @p1, @p2)", map.ProductId, map.PictureId, map.DisplayOrder)
        End Function

        Public Sub UpdatePictureByID(pictureId As Object, alt As Object, title As Object)
            Db.Execute("UPDATE Picture SET AltAttribute = @p0, TitleAttribute = @p1 WHERE Id = @p2", Coerce.Text(alt), Coerce.Text(title), Db.ToInt(pictureId))
        End Sub

        Public Sub UpdateProductPictureDisplayOrder(displayOrder As Object, productPictureId As Object)
            ' productPictureId is the Id of the Product_Picture_Mapping row, not of the Picture.
            Db.Execute("UPDATE Product_Picture_Mapping SET DisplayOrder = @p0 WHERE Id = @p1", Db.ToInt(displayOrder), Db.ToInt(productPictureId))
        End Sub

        Public Sub DeleteAllPicturesByID(pictureId As Object)
            ' Only the Picture row is removed. Mapping rows that point at it remain until one of
            ' the mapping deletes below removes them.
            Db.Execute("DELETE FROM Picture WHERE Id = @p0", Db.ToInt(pictureId))
        End Sub

        Public Sub DeleteAllProductPicturesByProductIDandPictureID(productId As Object, pictureId As Object)
            ' Removes every mapping of this picture to this product, including duplicates. The
            ' Picture row itself stays.
            Db.Execute("DELETE FROM Product_Picture_Mapping WHERE ProductId = @p0 AND PictureId = @p1", Db.ToInt(productId), Db.ToInt(pictureId))
        End Sub

        Public Sub DeleteAllProductPicturesByProductPictureID(productPictureId As Object)
            ' Removes a single mapping row by its own Id, leaving any other mappings of the same
            ' pair.
            Db.Execute("DELETE FROM Product_Picture_Mapping WHERE Id = @p0", Db.ToInt(productPictureId))
        End Sub

        Public Sub DeleteAllPictures()
            ' This empties Picture only. Product_Picture_Mapping is cleared separately by
            ' DeleteAllProductPictures.
            Db.Execute("DELETE FROM Picture")
        End Sub

        Public Sub DeleteAllProductPictures()
            Db.Execute("DELETE FROM Product_Picture_Mapping")
        End Sub
#End Region

#Region "Downloads"
        Public Function GetAllDownloadByID(id As Object) As List(Of Download)
            Return Db.Query(Of Download)("SELECT * FROM Download WHERE Id = @p0", Db.ToInt(id))
        End Function

        Public Function InsertDownload(d As Download) As Integer
            With d
                ' DownloadGuid is always a fresh Guid, whatever d carries. A missing
                ' DownloadBinary is stored as an empty byte array.
                Return Db.Insert("INSERT INTO Download (DownloadGuid, UseDownloadUrl, DownloadUrl, DownloadBinary, ContentType, Filename, Extension, IsNew) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                 Guid.NewGuid().ToString(), .UseDownloadUrl, .DownloadUrl, If(.DownloadBinary, New Byte() {}), .ContentType, .Filename, .Extension, .IsNew)
            End With
        End Function

        Public Sub DeleteDownloadByID(id As Object)
            ' Product rows whose DownloadId or SampleDownloadId hold this Id are not changed here.
            Db.Execute("DELETE FROM Download WHERE Id = @p0", Db.ToInt(id))
        End Sub
#End Region

#Region "Manufacturers"
        Public Function GetAllManufacturer() As List(Of Manufacturer)
            Return Db.Query(Of Manufacturer)("SELECT * FROM Manufacturer ORDER BY Name, Id")
        End Function

        Public Function InsertProductManufacturer(map As Product_Manufacturer_Mapping) As Integer
            With map
                ' There is no duplicate check, so the same product and manufacturer pair can be
                ' inserted twice.
                Return Db.Insert("INSERT INTO Product_Manufacturer_Mapping (ProductId, ManufacturerId, IsFeaturedProduct, DisplayOrder) VALUES (@p0, @p1, @p2, @p3)",
                                 .ProductId, .ManufacturerId, .IsFeaturedProduct, .DisplayOrder)
            End With
        End Function

        Public Sub DeleteAllProductManufacturerByProductID(productId As Object)
            ' Unlinks every manufacturer from the product, which leaves it with no manufacturer
            ' mappings.
            Db.Execute("DELETE FROM Product_Manufacturer_Mapping WHERE ProductId = @p0", Db.ToInt(productId))
        End Sub

        Public Sub DeleteAllProductManufacturerByProductIDandManufacturerID(productId As Object, manufacturerId As Object)
            ' Removes every mapping of this pair, duplicates included.
            Db.Execute("DELETE FROM Product_Manufacturer_Mapping WHERE ProductId = @p0 AND ManufacturerId = @p1", Db.ToInt(productId), Db.ToInt(manufacturerId))
        End Sub

        Public Sub DeleteAllProductManufacturerMapping()
            Db.Execute("DELETE FROM Product_Manufacturer_Mapping")
        End Sub

        Public Sub DeleteAllManufacturer()
            ' Only Manufacturer rows are removed. Mappings are cleared by
            ' DeleteAllProductManufacturerMapping.
            Db.Execute("DELETE FROM Manufacturer")
        End Sub
#End Region

#Region "Related and cross-sell products"
        ''' <summary>
        ''' The LEFT JOINs keep a link whose product row is missing, with a null name. The trailing
        ''' space lets callers append "WHERE ..." directly.
        ''' </summary>
        Private Const RelatedSelect As String = "SELECT r.*, p1.Name AS Product1Name, p2.Name AS Product2Name FROM RelatedProduct r " &
                                                "LEFT JOIN Product p1 ON p1.Id = r.ProductId1 LEFT JOIN Product p2 ON p2.Id = r.ProductId2 "

        ''' <summary>The products related to this main product.</summary>
        Public Function FillByProductID1(productId As Object) As List(Of RelatedProduct)
            Return Db.Query(Of RelatedProduct)(RelatedSelect & "WHERE r.ProductId1 = @p0 ORDER BY r.DisplayOrder, r.Id", Db.ToInt(productId))
        End Function

        ''' <summary>The links in which this product is the related one.</summary>
        Public Function FillByProductID2(productId As Object) As List(Of RelatedProduct)
            Return Db.Query(Of RelatedProduct)(RelatedSelect & "WHERE r.ProductId2 = @p0 ORDER BY r.DisplayOrder, r.Id", Db.ToInt(productId))
        End Function

        Public Function InsertRelatedProduct(r As RelatedProduct) As Integer
            ' No check for an existing link, so repeated calls store duplicate rows.
            ' GetRelatedProductDataByParentAndChild then counts more than 1.
            Return Db.Insert("INSERT INTO RelatedProduct (ProductId1, ProductId2, DisplayOrder) VALUES (@p0, @p1, @p2)", r.ProductId1, r.ProductId2, r.DisplayOrder)
        End Function

        Public Sub DeleteQueryByProduct1andProduct2(productId1 As Object, productId2 As Object)
            ' The pair is directional: deleting (1, 2) leaves a (2, 1) link in place.
            Db.Execute("DELETE FROM RelatedProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", Db.ToInt(productId1), Db.ToInt(productId2))
        End Sub

        ''' <summary>Number of links from the main product to the related one (0: not related).</summary>
        Public Function GetRelatedProductDataByParentAndChild(productId1 As Object, productId2 As Object) As Integer
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM RelatedProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", Db.ToInt(productId1), Db.ToInt(productId2)))
        End Function

        ''' <summary>
        ''' Only the second product's name is joined, because the first product is always the one
        ''' being queried by FillByProductID1CrossSell. The trailing space is needed for the
        ''' appended WHERE.
        ''' </summary>
        Private Const CrossSellSelect As String = "SELECT c.*, p2.Name AS Product2Name FROM CrossSellProduct c LEFT JOIN Product p2 ON p2.Id = c.ProductId2 "

        Public Function FillByProductID1CrossSell(productId As Object) As List(Of CrossSellProduct)
            ' Cross-sell rows are ordered by Id alone, so they come back in insertion order.
            Return Db.Query(Of CrossSellProduct)(CrossSellSelect & "WHERE c.ProductId1 = @p0 ORDER BY c.Id", Db.ToInt(productId))
        End Function

        Public Function FillByProductID2CrossSell(productId As Object) As List(Of CrossSellProduct)
            Return Db.Query(Of CrossSellProduct)(CrossSellSelect & "WHERE c.ProductId2 = @p0 ORDER BY c.Id", Db.ToInt(productId))
        End Function

        Public Function InsertCrossSellProduct(c As CrossSellProduct) As Integer
            Return Db.Insert("INSERT INTO CrossSellProduct (ProductId1, ProductId2) VALUES (@p0, @p1)", c.ProductId1, c.ProductId2)
        End Function

        Public Sub DeleteQueryByProduct1andProduct2CrossSell(productId1 As Object, productId2 As Object)
            Db.Execute("DELETE FROM CrossSellProduct WHERE ProductId1 = @p0 AND ProductId2 = @p1", Db.ToInt(productId1), Db.ToInt(productId2))
        End Sub
#End Region

#Region "Tier prices"
        Public Function DetermineIfProductHasTierPrice(productId As Object) As Boolean
            ' Counts tier price rows of every store and role, so any single row makes this True.
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM TierPrice WHERE ProductId = @p0", Db.ToInt(productId))) > 0
        End Function

        ''' <summary>Every tier price with its product's Sku and name and its role's name, for the export sheet.</summary>
        Public Function GetTierPricesWithProductAndProductVariant() As List(Of TierPriceImport)
            ' The INNER JOIN drops tier prices whose product row is missing. The LEFT JOIN keeps
            ' tiers with no role, whose CustomerRoleName is then null.
            Return Db.Query(Of TierPriceImport)("SELECT t.ProductId, p.Sku, p.Name AS ProductName, t.CustomerRoleId, r.Name AS CustomerRoleName, t.Quantity, t.Price " &
                                                "FROM TierPrice t INNER JOIN Product p ON p.Id = t.ProductId LEFT JOIN CustomerRole r ON r.Id = t.CustomerRoleId " &
                                                "ORDER BY p.Sku, t.ProductId, t.Quantity, t.Id")
        End Function

        ''' <summary>Id of the customer role with this name; 0 when there is none.</summary>
        Public Function GetCustomerRoleIdByCustomerRoleName(name As Object) As Integer
            ' MIN(Id) picks the lowest Id when several roles share the name.
            Return Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM CustomerRole WHERE Name = @p0", Coerce.Text(name)))
        End Function

        ''' <summary>Tier prices of the product for this quantity and role; role 0 (or none) means the tiers for every role.</summary>
        Public Function GetTierPricesByProductIdAndQuantity(productId As Object, quantity As Object, customerRoleId As Object) As List(Of TierPrice)
            Dim roleId = Db.ToInt(customerRoleId)
            ' A role id of 0 means rows with no role at all. "CustomerRoleId = NULL" never matches
            ' in SQL, so that case needs its own IS NULL query. For example, role 0 finds the
            ' no-role tiers but not a tier of role 3.
            If roleId = 0 Then
                Return Db.Query(Of TierPrice)("SELECT * FROM TierPrice WHERE ProductId = @p0 AND Quantity = @p1 AND CustomerRoleId IS NULL ORDER BY Id",
                                              Db.ToInt(productId), Db.ToInt(quantity))
            End If
            Return Db.Query(Of TierPrice)("SELECT * FROM TierPrice WHERE ProductId = @p0 AND Quantity = @p1 AND CustomerRoleId = @p2 ORDER BY Id",
                                          Db.ToInt(productId), Db.ToInt(quantity), roleId)
        End Function

        Public Sub UpdateTierPrice(id As Object, price As Decimal)
            Db.Execute("UPDATE TierPrice SET Price = @p0 WHERE Id = @p1", price, Db.ToInt(id))
        End Sub

        Public Function AddTierPrice(t As TierPrice) As Integer
            With t
                ' Nothing checks for an existing tier with the same product, store, role and
                ' quantity. The product's HasTierPrices flag is not set here; UpdateHasTierPrices
                ' does that.
                Return Db.Insert("INSERT INTO TierPrice (ProductId, StoreId, CustomerRoleId, Quantity, Price) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                 .ProductId, .StoreId, .CustomerRoleId, .Quantity, .Price)
            End With
        End Function

        Public Sub UpdateHasTierPrices(hasTierPrices As Boolean, productId As Object)
            Db.Execute("UPDATE Product SET HasTierPrices = @p0 WHERE Id = @p1", hasTierPrices, Db.ToInt(productId))
        End Sub

        ''' <summary>Removes every tier price; no product has tier prices afterwards.</summary>
        Public Sub DeleteAllTierPrices()
            ' The tier rows are removed first, then the flags are cleared. Only products still
            ' flagged 1 are updated.
            Db.Execute("DELETE FROM TierPrice")
            Db.Execute("UPDATE Product SET HasTierPrices = 0 WHERE HasTierPrices = 1")
        End Sub
#End Region

#Region "URL slugs"
        ''' <summary>The active slug of the entity in that language; "" when it has none.</summary>
        Public Function GetSlugByEntID_EntName_Language(entityId As Object, languageId As Object, entityName As String) As String
            ' When several active slugs match, ORDER BY Id DESC returns the newest one.
            Return Coerce.Text(Db.Scalar("SELECT TOP 1 Slug FROM UrlRecord WHERE EntityId = @p0 AND LanguageId = @p1 AND EntityName = @p2 AND IsActive = 1 ORDER BY Id DESC",
                                         Db.ToInt(entityId), Db.ToInt(languageId), entityName))
        End Function

        ''' <summary>Deletes the entity's slugs in that language. The arguments come in the order (entityId, languageId, entityName).</summary>
        Public Sub DeleteSlugByLang_EntId_EntName(entityId As Object, languageId As Object, entityName As String)
            ' Active and inactive slugs are both removed.
            Db.Execute("DELETE FROM UrlRecord WHERE EntityId = @p0 AND LanguageId = @p1 AND EntityName = @p2", Db.ToInt(entityId), Db.ToInt(languageId), entityName)
        End Sub
#End Region
    End Class
End Namespace
