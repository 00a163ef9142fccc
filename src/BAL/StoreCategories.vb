Imports quaneRex.DAL
Imports quaneRex.DAL.svcCategory

Namespace BAL
    ''' <summary>Categories as seen from one store.</summary>
    Public Class StoreCategories

        ''' <summary>Top-level categories (not deleted) mapped to the store, by name.</summary>
        Public Function GetCategoriesForStoreTopLevelOnly(storeId As Object) As List(Of Category)
            Return Db.Query(Of Category)(Nop_Category.SelectCategories &
                                        "WHERE c.ParentCategoryId = 0 AND c.Deleted = 0 AND c.Id IN (SELECT EntityId FROM StoreMapping WHERE EntityName = 'Category' AND StoreId = @p0) " &
                                        "ORDER BY c.Name, c.Id", Db.ToInt(storeId))
        End Function
    End Class
End Namespace
