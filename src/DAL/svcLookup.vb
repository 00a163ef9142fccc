Namespace DAL
    ''' <summary>Settings and the small lists (templates, tax categories, vendors, ...) the screens offer.</summary>
    Public Class svcLookup

        ''' <summary>Settings of that name for the store; throws when the database can't be reached (the startup check relies on it).</summary>
        Public Function GetSettingsByName(name As Object, storeId As Object) As List(Of Setting)
            Return Db.Query(Of Setting)("SELECT Id, Name, [Value], StoreId FROM Setting WHERE Name = @p0 AND StoreId = @p1 ORDER BY Id",
                                        Coerce.Text(name), Db.ToInt(storeId))
        End Function

        Public Function GetSettingsAll() As List(Of Setting)
            Return Db.Query(Of Setting)("SELECT Id, Name, [Value], StoreId FROM Setting ORDER BY Name, Id")
        End Function

        ''' <summary>Writes the setting's value to the row with that id.</summary>
        Public Sub UpdateSettings(setting As Setting, id As Integer)
            Db.Execute("UPDATE Setting SET [Value] = @p0 WHERE Id = @p1", Coerce.Text(setting.Value), id)
        End Sub

        Public Function GetTaxCategory() As List(Of TaxCategory)
            Return Db.Query(Of TaxCategory)("SELECT Id, Name FROM TaxCategory ORDER BY DisplayOrder, Name")
        End Function

        ''' <summary>Published, not deleted manufacturers by name.</summary>
        Public Function GetManufacturerActiveOnly() As List(Of Manufacturer)
            Return Db.Query(Of Manufacturer)("SELECT * FROM Manufacturer WHERE Published = 1 AND Deleted = 0 ORDER BY Name, Id")
        End Function

        ''' <summary>Every manufacturer not deleted, by name.</summary>
        Public Function GetManufacturerAll() As List(Of Manufacturer)
            Return Db.Query(Of Manufacturer)("SELECT * FROM Manufacturer WHERE Deleted = 0 ORDER BY Name, Id")
        End Function

        Public Function GetManufacturerTemplateAll() As List(Of ManufacturerTemplate)
            Return Db.Query(Of ManufacturerTemplate)("SELECT Id, Name FROM ManufacturerTemplate ORDER BY DisplayOrder, Id")
        End Function

        ''' <summary>Declared as IList so callers can take it as List(Of ProductTemplate) or List(Of Lookup); the object is a List(Of ProductTemplate).</summary>
        Public Function GetProductTemplateAll() As IList(Of ProductTemplate)
            Return Db.Query(Of ProductTemplate)("SELECT Id, Name FROM ProductTemplate ORDER BY DisplayOrder, Id")
        End Function

        ''' <summary>Declared as IList for the same reason as GetProductTemplateAll.</summary>
        Public Function GetDeliveryDatesAll() As IList(Of DeliveryDate)
            Return Db.Query(Of DeliveryDate)("SELECT Id, Name FROM DeliveryDate ORDER BY DisplayOrder, Id")
        End Function

        Public Function GetWarehouseAll() As List(Of Warehouse)
            Return Db.Query(Of Warehouse)("SELECT Id, Name, AddressId FROM Warehouse ORDER BY Name, Id")
        End Function

        Public Function GetVendorAll() As List(Of Vendor)
            Return Db.Query(Of Vendor)("SELECT Id, Name FROM Vendor ORDER BY Name, Id")
        End Function

        Public Function GetMeasureWeights() As List(Of MeasureWeight)
            Return Db.Query(Of MeasureWeight)("SELECT Id, Name FROM MeasureWeight ORDER BY DisplayOrder, Id")
        End Function
    End Class
End Namespace
