Imports quaneRex.DAL
Imports quaneRex.DAL.svcCategory

Namespace BAL
    ''' <summary>Category lists and edits for the screens (trees, combos, the categories screen).</summary>
    Public Class Categories

        Private Function Query(where As String, ParamArray args As Object()) As List(Of Category)
            Return Db.Query(Of Category)(Nop_Category.SelectCategories & where, args)
        End Function

        ''' <summary>Published, not deleted categories by name, with the parent's name ("" at top level).</summary>
        Public Function GetDataOrderByActiveOnly() As List(Of Category)
            Return Query("WHERE c.Published = 1 AND c.Deleted = 0 ORDER BY c.Name, c.Id")
        End Function

        ''' <summary>Top-level categories (not deleted) by name; the screens add the children level by level.</summary>
        Public Function GetDataOrderByName() As List(Of Category)
            Return Query("WHERE c.ParentCategoryId = 0 AND c.Deleted = 0 ORDER BY c.Name, c.Id")
        End Function

        ''' <summary>Children (not deleted) of the category by name.</summary>
        Public Function GetDataOrderByParentID(parentCategoryId As Object) As List(Of Category)
            Return Query("WHERE c.ParentCategoryId = @p0 AND c.Deleted = 0 ORDER BY c.Name, c.Id", Db.ToInt(parentCategoryId))
        End Function

        ''' <summary>Children (not deleted) of the category that are mapped to the store, by name.</summary>
        Public Function GetMappedDataOrderByParentID(parentCategoryId As Object, storeId As Object) As List(Of Category)
            Return Query("WHERE c.ParentCategoryId = @p0 AND c.Deleted = 0 AND c.Id IN (SELECT EntityId FROM StoreMapping WHERE EntityName = 'Category' AND StoreId = @p1) " &
                         "ORDER BY c.Name, c.Id", Db.ToInt(parentCategoryId), Db.ToInt(storeId))
        End Function

        Public Function GetDataOrderByCatID(id As Object) As List(Of Category)
            Return Query("WHERE c.Id = @p0", Db.ToInt(id))
        End Function

        ''' <summary>Every category not deleted.</summary>
        Public Function GetData() As List(Of Category)
            Return Query("WHERE c.Deleted = 0 ORDER BY c.Id")
        End Function

        Public Function GetDataByCatIDForUpdate(id As Object) As Category
            Return Query("WHERE c.Id = @p0", Db.ToInt(id)).FirstOrDefault()
        End Function

        ''' <summary>Writes the fields the categories screen edits to the row with the category's Id.</summary>
        Public Sub UpdateCategory(c As Category)
            With c
                Db.Execute("UPDATE Category SET Name = @p0, Description = @p1, CategoryTemplateId = @p2, MetaKeywords = @p3, MetaDescription = @p4, MetaTitle = @p5, " &
                           "ParentCategoryId = @p6, PictureId = @p7, PageSize = @p8, AllowCustomersToSelectPageSize = @p9, PageSizeOptions = @p10, PriceRanges = @p11, " &
                           "ShowOnHomePage = @p12, IncludeInTopMenu = @p13, Published = @p14, Deleted = @p15, DisplayOrder = @p16, UpdatedOnUtc = @p17 WHERE Id = @p18",
                           .Name, .Description, .CategoryTemplateId, .MetaKeywords, .MetaDescription, .MetaTitle, .ParentCategoryId, .PictureId, .PageSize,
                           .AllowCustomersToSelectPageSize, .PageSizeOptions, .PriceRanges, .ShowOnHomePage, .IncludeInTopMenu, .Published, .Deleted, .DisplayOrder,
                           Coerce.SqlDate(.UpdatedOnUtc), .Id)
            End With
        End Sub

        ''' <summary>
        ''' Inserts a category from the screen's values (numbers may come as text) and gives it its URL slug
        ''' (from seName, or from the name when seName is empty). Returns the new id.
        ''' </summary>
        Public Function InsertCategory(name As Object, showOnHomePage As Boolean, description As Object, categoryTemplateId As Object,
                                       metaKeywords As Object, metaDescription As Object, metaTitle As Object, seName As Object,
                                       parentCategoryId As Object, pictureId As Object, pageSize As Object, priceRanges As Object,
                                       published As Boolean, deleted As Boolean, displayOrder As Object,
                                       createdOnUtc As Date, updatedOnUtc As Date) As Int32
            Dim c As New Category
            c.Name = Coerce.Text(name)
            c.ShowOnHomePage = showOnHomePage
            c.Description = Coerce.Text(description)
            c.CategoryTemplateId = Db.ToInt(categoryTemplateId)
            c.MetaKeywords = Coerce.Text(metaKeywords)
            c.MetaDescription = Coerce.Text(metaDescription)
            c.MetaTitle = Coerce.Text(metaTitle)
            c.ParentCategoryId = Db.ToInt(parentCategoryId)
            c.PictureId = Db.ToInt(pictureId)
            c.PageSize = Db.ToInt(pageSize)
            c.PriceRanges = Coerce.Text(priceRanges)
            c.Published = published
            c.Deleted = deleted
            c.DisplayOrder = Db.ToInt(displayOrder)
            c.CreatedOnUtc = createdOnUtc
            c.UpdatedOnUtc = updatedOnUtc
            c.Id = New Nop_Category().InsertCategory(c)
            Call New UrlRecord().InsertOrUpdateUrlRecord(c.Id, 0, "Category", c.Name, seName, False)
            Return c.Id
        End Function

        ''' <summary>Deletes the direct children of the category.</summary>
        Public Sub DeleteByParentCategoryID(parentCategoryId As Object)
            Db.Execute("DELETE FROM Category WHERE ParentCategoryId = @p0", Db.ToInt(parentCategoryId))
        End Sub

        Public Sub DeleteByCategoryID(id As Object)
            Db.Execute("DELETE FROM Category WHERE Id = @p0", Db.ToInt(id))
        End Sub
    End Class
End Namespace
