Namespace DAL.svcCategory
    ''' <summary>Category rows for the categories screen and the category import.</summary>
    Public Class Nop_Category

        ''' <summary>Categories with the parent's name; add WHERE/ORDER BY on alias c.</summary>
        Friend Const SelectCategories As String = "SELECT c.*, COALESCE(p.Name, '') AS ParentCategoryName FROM Category c LEFT JOIN Category p ON p.Id = c.ParentCategoryId "

        Public Function GetCategoryTemplateData() As List(Of CategoryTemplate)
            ' Templates are ordered by DisplayOrder, and Id settles equal display orders.
            Return Db.Query(Of CategoryTemplate)("SELECT Id, Name FROM CategoryTemplate ORDER BY DisplayOrder, Id")
        End Function

        Public Function GetDataByCatID(id As Object) As List(Of Category)
            ' Reuses SelectCategories, so each row also carries ParentCategoryName. The LEFT JOIN
            ' yields NULL when no parent row matches, and COALESCE turns that into an empty
            ' string. An empty list means no row has that Id.
            Return Db.Query(Of Category)(SelectCategories & "WHERE c.Id = @p0", Db.ToInt(id))
        End Function

        ''' <summary>Categories (not deleted) of that name under that parent (0: top level).</summary>
        Public Function GetDataByCatNameParentId(name As Object, parentCategoryId As Object) As List(Of Category)
            ' Deleted categories are skipped, so an empty list means no live category of that name
            ' exists under that parent. When several match, the lowest Id comes first.
            Return Db.Query(Of Category)(SelectCategories & "WHERE c.Name = @p0 AND c.ParentCategoryId = @p1 AND c.Deleted = 0 ORDER BY c.Id",
                                         Coerce.Text(name), Db.ToInt(parentCategoryId))
        End Function

        Public Function InsertCategory(c As Category) As Integer
            With c
                ' Argument i binds to @pi, so the arguments must follow the column list one to
                ' one, and a new column needs a name, a placeholder and an argument at the same
                ' place. ParentCategoryName is not stored, since it only comes from the join.
                ' Returns what Db.Insert returns without setting c.Id.
                Return Db.Insert("INSERT INTO Category (Name, Description, CategoryTemplateId, MetaKeywords, MetaDescription, MetaTitle, ParentCategoryId, PictureId, PageSize, " &
                                 "AllowCustomersToSelectPageSize, PageSizeOptions, PriceRanges, ShowOnHomePage, IncludeInTopMenu, SubjectToAcl, LimitedToStores, Published, Deleted, " &
                                 "DisplayOrder, CreatedOnUtc, UpdatedOnUtc) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20)",
                                 .Name, .Description, .CategoryTemplateId, .MetaKeywords, .MetaDescription, .MetaTitle, .ParentCategoryId, .PictureId, .PageSize,
                                 .AllowCustomersToSelectPageSize, .PageSizeOptions, .PriceRanges, .ShowOnHomePage, .IncludeInTopMenu, .SubjectToAcl, .LimitedToStores,
                                 .Published, .Deleted, .DisplayOrder, Coerce.SqlDate(.CreatedOnUtc), Coerce.SqlDate(.UpdatedOnUtc))
            End With
        End Function
    End Class
End Namespace
