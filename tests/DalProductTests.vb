Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports quaneRex.DAL

''' <summary>
''' Data layer (svcProduct and the views) against the SQL Server stand-in. Each test makes its own
''' products (Sku and name carry a fresh suffix) and removes what it made.
''' </summary>
<Collection("Program")>
Public Class DalProductTests
    ''' <summary>
    ''' Ten GUID characters per instance keep every Sku and name unique to the test that made it.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    Private ReadOnly svc As New svcProduct

    ''' <summary>
    ''' Inserts a published product priced 9.99 and returns the Id that InsertProductQuery gives
    ''' back.
    ''' </summary>
    Private Function NewProduct(name As String, sku As String) As Integer
        Dim p As New Product
        p.Name = name : p.Sku = sku : p.Price = 9.99D : p.Published = True
        p.CreatedOnUtc = Date.UtcNow : p.UpdatedOnUtc = Date.UtcNow
        Return svc.InsertProductQuery(p)
    End Function

    ''' <summary>
    ''' Deletes rows outright by Id, whatever flags the service has set on them.
    ''' </summary>
    Private Shared Sub RemoveProducts(ParamArray ids As Integer())
        For Each id In ids
            Sql("DELETE FROM Product WHERE Id = @p0", id)
        Next
    End Sub

    <Fact>
    Public Sub ProductIsFoundBySkuAndNameUpdatedCountedAndDeleted()
        Dim sku = "DAL2-" & tag
        ' The count is read before the insert and must rise by exactly one. The shared "Program"
        ' collection keeps xUnit from running its tests in parallel, so no other test of it
        ' inserts in between.
        Dim before = svc.CountAllProducts()
        Dim id = NewProduct("Dal2 Widget " & tag, sku)
        Try
            Assert.Equal(before + 1, svc.CountAllProducts())
            Assert.Equal(id, svc.GetDataOrderBySku(False, sku, False).Single().Id)
            Assert.Equal(id, svc.GetProductDataBySku(sku).Single().Id)
            ' The search text is the end of the name in upper case, so the match is on a part of
            ' the name and ignores case.
            Assert.Equal(id, svc.GetDataOrderByProductNameContains(False, "widget " & tag.ToUpper(), False).Single().Id)

            Dim loaded = svc.GetProductDataById(id).Single()
            loaded.Price = 12.5D
            ' Only Price was changed, and the Sku must survive the update.
            svc.UpdateProductQueryByID(loaded, id.ToString())
            Dim updated = svc.GetProductDataByProductID(id.ToString()).Single()
            Assert.Equal(12.5D, updated.Price)
            Assert.Equal(sku, updated.Sku)

            ' After this delete the product is found only when the first flag is True. That flag
            ' therefore selects deleted products, and the row is still in the table until
            ' RemoveProducts removes it.
            svc.DeleteProductByProductID(id.ToString())
            Assert.Empty(svc.GetDataOrderBySku(False, sku, False))
            Assert.Equal(id, svc.GetDataOrderBySku(True, sku, False).Single().Id)
        Finally
            RemoveProducts(id)
        End Try
    End Sub

    <Fact>
    Public Sub PicturesMappedToProductComeFromImageViewInDisplayOrder()
        Dim id = NewProduct("Dal2 Pictured " & tag, "DAL2P-" & tag)
        Dim picIds As New List(Of Integer)
        Try
            ' Order 2 is inserted first and order 1 second, so picIds(0) has order 2 and picIds(1)
            ' order 1. Each picture's first byte is its order, for example {1, 7} for order 1.
            For Each order In {2, 1}
                Dim pic As New Picture
                pic.PictureBinary = New Byte() {CByte(order), 7} : pic.MimeType = "image/png" : pic.SeoFilename = "dal2-" & order & tag
                picIds.Add(svc.InsertPicture(pic))
                Dim map As New Product_Picture_Mapping
                map.ProductId = id : map.PictureId = picIds.Last() : map.DisplayOrder = order
                svc.InsertProductPicture(map)
            Next

            ' The view returns pictures by display order, not by insertion, hence picIds(1) first
            ' with bytes {1, 7}.
            Dim images = New vwProductImages().GetAllvwProductImagesByProductID(id.ToString())
            Assert.Equal({picIds(1), picIds(0)}, images.Select(Function(i) i.PictureID).ToArray())
            Assert.Equal(New Byte() {1, 7}, images(0).PictureBinary)
            Assert.Equal(id, images(0).ProductID)
            ' The NoBinary variant gives the same rows without their bytes.
            Assert.Null(New vwProductImages().GetAllvwProductImagesByProductIDNoBinary(id)(0).PictureBinary)
            ' FirstOne gives the picture of lowest display order, which is picIds(1).
            Assert.Equal(picIds(1), svc.GetAllProductPictureDataByProductIDFirstOne(id).Single().Id)
        Finally
            ' Mappings are removed before the pictures and product they point at.
            Sql("DELETE FROM Product_Picture_Mapping WHERE ProductId = @p0", id)
            For Each pid In picIds
                Sql("DELETE FROM Picture WHERE Id = @p0", pid)
            Next
            RemoveProducts(id)
        End Try
    End Sub

    <Fact>
    Public Sub TierPriceAddedIsFoundByProductAndQuantityAndSetsHasTierPrices()
        Dim id = NewProduct("Dal2 Tiered " & tag, "DAL2T-" & tag)
        Try
            ' This is False before any tier price exists.
            Assert.False(svc.DetermineIfProductHasTierPrice(id.ToString()))
            Dim tp As New TierPrice
            tp.ProductId = id : tp.Quantity = 10 : tp.Price = 15D
            ' Adding the tier price and setting HasTierPrices are separate calls; the flag is read
            ' back from the product below.
            svc.AddTierPrice(tp)
            svc.UpdateHasTierPrices(True, id)

            ' Quantity is matched exactly: "10" finds the row and "11" finds none.
            Dim found = svc.GetTierPricesByProductIdAndQuantity(id, "10", 0).Single()
            Assert.Equal(15D, found.Price)
            Assert.Null(found.CustomerRoleId)
            Assert.Empty(svc.GetTierPricesByProductIdAndQuantity(id, "11", 0))
            Assert.True(svc.DetermineIfProductHasTierPrice(id.ToString()))
            Assert.True(svc.GetProductDataById(id).Single().HasTierPrices)
        Finally
            Sql("DELETE FROM TierPrice WHERE ProductId = @p0", id)
            RemoveProducts(id)
        End Try
    End Sub

    <Fact>
    Public Sub RelatedProductIsFoundByParentAndChildAndDeleted()
        Dim main = NewProduct("Dal2 Main " & tag, "DAL2M-" & tag)
        Dim other = NewProduct("Dal2 Other " & tag, "DAL2O-" & tag)
        Try
            Dim r As New RelatedProduct
            r.ProductId1 = main : r.ProductId2 = other : r.DisplayOrder = 2
            svc.InsertRelatedProduct(r)

            ' The link has a direction: main to other counts 1, and other to main counts 0.
            Assert.Equal(1, svc.GetRelatedProductDataByParentAndChild(main, other))
            Assert.Equal(0, svc.GetRelatedProductDataByParentAndChild(other, main))
            ' FillByProductID1 joins in the second product's name.
            Assert.Equal("Dal2 Other " & tag, svc.FillByProductID1(main).Single().Product2Name)
            Assert.Single(svc.FillByProductID2(other))

            svc.DeleteQueryByProduct1andProduct2(main, other)
            Assert.Equal(0, svc.GetRelatedProductDataByParentAndChild(main, other))
        Finally
            ' This removes the link by ProductId1 even when the delete call above never ran.
            Sql("DELETE FROM RelatedProduct WHERE ProductId1 = @p0", main)
            RemoveProducts(main, other)
        End Try
    End Sub

    <Fact>
    Public Sub ExportViewReturnsRowsFromToOnly()
        ' Three products are made, and only the third gets category mappings.
        Dim ids = {NewProduct("Dal2 Export A " & tag, "DAL2E1-" & tag), NewProduct("Dal2 Export B " & tag, "DAL2E2-" & tag), NewProduct("Dal2 Export C " & tag, "DAL2E3-" & tag)}
        Try
            ' Categories 77 and 78 at display orders 1 and 2; the export's CategoryList joins them
            ' as "77;78".
            Sql("INSERT INTO Product_Category_Mapping (ProductId, CategoryId, IsFeaturedProduct, DisplayOrder) VALUES (@p0, 77, 0, 1)", ids(2))
            Sql("INSERT INTO Product_Category_Mapping (ProductId, CategoryId, IsFeaturedProduct, DisplayOrder) VALUES (@p0, 78, 0, 2)", ids(2))
            Dim view As New vwExcelExport
            ' GetTotalRecs counts the exported rows. GetProductsForExport takes a 1-based
            ' inclusive range, so 1 to total gives every row.
            Dim total = view.GetTotalRecs()
            Dim all = view.GetProductsForExport(False, 1, total)
            Assert.Equal(total, all.Count)

            ' The range total - 1 to total gives the last two rows, which must be B and C, the
            ' newest products. The test relies on new products coming last in the export.
            Dim page = view.GetProductsForExport(False, total - 1, total)
            Assert.Equal({"DAL2E2-" & tag, "DAL2E3-" & tag}, page.Select(Function(p) p.Sku).ToArray())
            Assert.Equal("77;78", page(1).CategoryList)
            ' A range past the end gives no rows.
            Assert.Empty(view.GetProductsForExport(False, total + 1, total + 5))
        Finally
            Sql("DELETE FROM Product_Category_Mapping WHERE ProductId = @p0", ids(2))
            RemoveProducts(ids)
        End Try
    End Sub
End Class
