Imports quaneRex.DAL

Namespace BAL
    ''' <summary>Product_Category_Mapping rows: which products are in which categories.</summary>
    Public Class Category_Mappings

        ''' <summary>
        ''' Both ids go through Db.ToInt, so a blank or missing id becomes 0 instead of failing.
        ''' Sorting by Id puts the lowest Id first, and that is the row
        ''' GetDataByProductIDandCategoryIDForUpdate returns when a pair is mapped more than once.
        ''' </summary>
        Public Function GetDataByProductIDCatID(productId As Object, categoryId As Object) As List(Of Product_Category_Mapping)
            Return Db.Query(Of Product_Category_Mapping)("SELECT * FROM Product_Category_Mapping WHERE ProductId = @p0 AND CategoryId = @p1 ORDER BY Id",
                                                         Db.ToInt(productId), Db.ToInt(categoryId))
        End Function

        Public Function GetDataByProductID(productId As Object) As List(Of Product_Category_Mapping)
            ' Id breaks ties between equal DisplayOrder values, so the order stays the same from
            ' one call to the next.
            Return Db.Query(Of Product_Category_Mapping)("SELECT * FROM Product_Category_Mapping WHERE ProductId = @p0 ORDER BY DisplayOrder, Id", Db.ToInt(productId))
        End Function

        ''' <summary>
        ''' Returns Nothing when the product is not in the category. The connection is closed on
        ''' return, so no row stays locked while the caller edits the object.
        ''' </summary>
        Public Function GetDataByProductIDandCategoryIDForUpdate(productId As Object, categoryId As Object) As Product_Category_Mapping
            Return GetDataByProductIDCatID(productId, categoryId).FirstOrDefault()
        End Function

        ''' <summary>
        ''' Returns the new row's Id (see Db.Insert). There is no check for an existing pair, so
        ''' calling this twice maps the product to the category twice.
        ''' </summary>
        Public Function InsertProductCategoryMap(productId As Object, categoryId As Object, isFeaturedProduct As Boolean, displayOrder As Object) As Integer
            Return Db.Insert("INSERT INTO Product_Category_Mapping (ProductId, CategoryId, IsFeaturedProduct, DisplayOrder) VALUES (@p0, @p1, @p2, @p3)",
                             Db.ToInt(productId), Db.ToInt(categoryId), isFeaturedProduct, Db.ToInt(displayOrder))
        End Function

        ''' <summary>Writes the mapping to the row with its Id.</summary>
        Public Sub UpdateProductCategortyMap(m As Product_Category_Mapping)
            ' Every column is overwritten from the object as it is, without Db.ToInt. When no row
            ' has m.Id, nothing changes and no error is raised.
            Db.Execute("UPDATE Product_Category_Mapping SET ProductId = @p0, CategoryId = @p1, IsFeaturedProduct = @p2, DisplayOrder = @p3 WHERE Id = @p4",
                       m.ProductId, m.CategoryId, m.IsFeaturedProduct, m.DisplayOrder, m.Id)
        End Sub

        Public Sub DeleteByProductIDCategoryID(productId As Object, categoryId As Object)
            Db.Execute("DELETE FROM Product_Category_Mapping WHERE ProductId = @p0 AND CategoryId = @p1", Db.ToInt(productId), Db.ToInt(categoryId))
        End Sub

        Public Sub DeleteByCategoryID(categoryId As Object)
            Db.Execute("DELETE FROM Product_Category_Mapping WHERE CategoryId = @p0", Db.ToInt(categoryId))
        End Sub

        Public Sub DeleteByProductID(productId As Object)
            Db.Execute("DELETE FROM Product_Category_Mapping WHERE ProductId = @p0", Db.ToInt(productId))
        End Sub
    End Class
End Namespace
