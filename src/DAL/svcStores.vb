Namespace DAL.svcStores
    ''' <summary>Stores and the StoreMapping rows that limit categories, manufacturers and products to stores.</summary>
    Public Class svcStores

        Public Function GetStores() As List(Of Store)
            ' Returns every store, including stores with no mappings, ordered by DisplayOrder,
            ' then Name, then Id.
            Return Db.Query(Of Store)("SELECT * FROM Store ORDER BY DisplayOrder, Name, Id")
        End Function

        Public Function GetStoreById(id As Object) As Store
            Return Db.First(Of Store)("SELECT * FROM Store WHERE Id = @p0", Db.ToInt(id))
        End Function

        Public Function InsertStore(store As Store) As Integer
            ' The new id is returned but not written back to store.Id, unlike the specification
            ' inserts. Only Url is passed through Coerce.Text; every other field is bound as the
            ' object holds it.
            With store
                Return Db.Insert("INSERT INTO Store (Name, Url, SslEnabled, SecureUrl, Hosts, DefaultLanguageId, DisplayOrder, CompanyName, CompanyAddress, CompanyPhoneNumber, CompanyVat) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                                 .Name, Coerce.Text(.Url), .SslEnabled, .SecureUrl, .Hosts, .DefaultLanguageId, .DisplayOrder, .CompanyName, .CompanyAddress, .CompanyPhoneNumber, .CompanyVat)
            End With
        End Function

        ''' <summary>Writes the fields the stores screen edits to the row with the store's Id.</summary>
        Public Sub UpdateStore(store As Store)
            With store
                ' DefaultLanguageId is not in the SET list, so editing a store never changes its
                ' language. The Id is bound last, as @p10.
                Db.Execute("UPDATE Store SET Name = @p0, Url = @p1, SslEnabled = @p2, SecureUrl = @p3, Hosts = @p4, DisplayOrder = @p5, " &
                           "CompanyName = @p6, CompanyAddress = @p7, CompanyPhoneNumber = @p8, CompanyVat = @p9 WHERE Id = @p10",
                           .Name, Coerce.Text(.Url), .SslEnabled, .SecureUrl, .Hosts, .DisplayOrder, .CompanyName, .CompanyAddress, .CompanyPhoneNumber, .CompanyVat, .Id)
            End With
        End Sub

        ''' <summary>Deletes the store and its mappings.</summary>
        Public Sub DeleteStore(id As Integer)
            ' Mappings are deleted before the store, so no StoreMapping row is left pointing at
            ' the removed store Id.
            Db.Execute("DELETE FROM StoreMapping WHERE StoreId = @p0", id)
            Db.Execute("DELETE FROM Store WHERE Id = @p0", id)
        End Sub

        Public Function InsertStoreMap(map As StoreMapping) As Integer
            ' There is no duplicate check, so inserting the same store, entity and name twice
            ' gives two rows. DeleteStoreMapByStoreIdEntityId removes both.
            Return Db.Insert("INSERT INTO StoreMapping (EntityId, EntityName, StoreId) VALUES (@p0, @p1, @p2)", map.EntityId, map.EntityName, map.StoreId)
        End Function

        Public Sub DeleteStoreMapByStoreIdEntityId(storeId As Object, entityId As Object, entityName As Object)
            Db.Execute("DELETE FROM StoreMapping WHERE StoreId = @p0 AND EntityId = @p1 AND EntityName = @p2",
                       Db.ToInt(storeId), Db.ToInt(entityId), Coerce.Text(entityName))
        End Sub

        ''' <summary>
        ''' Removes the entity's rows for every store. The LimitedToStores flag is not touched; that
        ''' is set separately through UpdateLimitedToStoresFlagByEntityName.
        ''' </summary>
        Public Sub DeleteEntityInAllStores(entityId As Object, entityName As Object)
            Db.Execute("DELETE FROM StoreMapping WHERE EntityId = @p0 AND EntityName = @p1", Db.ToInt(entityId), Coerce.Text(entityName))
        End Sub

        ''' <summary>Whether the Category, Manufacturer or Product with that id is still mapped to any store.</summary>
        Public Function HasStoreMapping(entityId As Object, entityName As Object) As Boolean
            ' Any count above zero gives True; a count of zero gives False.
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM StoreMapping WHERE EntityId = @p0 AND EntityName = @p1", Db.ToInt(entityId), Coerce.Text(entityName))) > 0
        End Function

        ''' <summary>Sets LimitedToStores of the Category, Manufacturer or Product with that id.</summary>
        Public Sub UpdateLimitedToStoresFlagByEntityName(entityName As Object, entityId As Object, limitedToStores As Boolean)
            Dim table As String
            ' Matching ignores case through ToLowerInvariant, so "PRODUCT" and "product" both
            ' select the Product table.
            Select Case Coerce.Text(entityName).ToLowerInvariant()
                Case "category" : table = "Category"
                Case "manufacturer" : table = "Manufacturer"
                Case "product" : table = "Product"
                ' Any other entity name throws before any SQL runs, so no row is updated.
                Case Else : Throw New ArgumentException("No LimitedToStores flag for entity " & Coerce.Text(entityName), NameOf(entityName))
            End Select
            ' A table name cannot be a parameter, so it is concatenated. Only the three fixed
            ' names chosen above can reach this string.
            Db.Execute("UPDATE " & table & " SET LimitedToStores = @p0 WHERE Id = @p1", limitedToStores, Db.ToInt(entityId))
        End Sub

        ''' <summary>Products (not deleted) mapped to the store, by name.</summary>
        Public Function GetProductsForStore(storeId As Object) As List(Of Product)
            ' The join pins EntityName to 'Product', so a manufacturer or category with the same
            ' id does not match. Products with Deleted set are left out even when they are mapped.
            Return Db.Query(Of Product)("SELECT p.* FROM Product p INNER JOIN StoreMapping sm ON sm.EntityId = p.Id AND sm.EntityName = 'Product' " &
                                        "WHERE sm.StoreId = @p0 AND p.Deleted = 0 ORDER BY p.Name, p.Id", Db.ToInt(storeId))
        End Function

        ''' <summary>Manufacturers (not deleted) mapped to the store, by name.</summary>
        Public Function GetManufacturersForStore(storeId As Object) As List(Of Manufacturer)
            ' Same pattern as GetProductsForStore, applied to Manufacturer rows. Ties in name are
            ' broken by Id.
            Return Db.Query(Of Manufacturer)("SELECT m.* FROM Manufacturer m INNER JOIN StoreMapping sm ON sm.EntityId = m.Id AND sm.EntityName = 'Manufacturer' " &
                                             "WHERE sm.StoreId = @p0 AND m.Deleted = 0 ORDER BY m.Name, m.Id", Db.ToInt(storeId))
        End Function
    End Class
End Namespace
