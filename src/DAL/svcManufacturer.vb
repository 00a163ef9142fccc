Namespace DAL
    ''' <summary>Manufacturers for the maintenance screen and the Excel import/export.</summary>
    Public Class svcManufacturer

        ''' <summary>
        ''' Shared by GetDataByManName and GetDataForExport, so the import lookup and the export map
        ''' the same fields into ManufacturerImport. The list has no Id, so those rows carry none,
        ''' and a change here changes both.
        ''' </summary>
        Private Const ExportColumns As String = "Name, Description, MetaDescription, MetaKeywords, MetaTitle, ManufacturerTemplateId, AllowCustomersToSelectPageSize, " &
                                                "PageSize, PageSizeOptions, PriceRanges, DisplayOrder, Deleted, Published, SubjectToAcl"

        Public Function GetDataByManID(id As Object) As List(Of Manufacturer)
            ' Returns a list, empty when no manufacturer has that Id. Rows marked deleted are
            ' included.
            Return Db.Query(Of Manufacturer)("SELECT * FROM Manufacturer WHERE Id = @p0", Db.ToInt(id))
        End Function

        Public Function GetDataByManIDForUpdate(id As Object) As Manufacturer
            ' Returns the same row as one object, for editing and then handing to
            ' UpdateManufacturer.
            Return Db.First(Of Manufacturer)("SELECT * FROM Manufacturer WHERE Id = @p0", Db.ToInt(id))
        End Function

        Public Function GetDataByManName(name As Object) As List(Of ManufacturerImport)
            ' Matches on Name only, so a manufacturer marked deleted by DeleteByManufacturerID
            ' still matches.
            Return Db.Query(Of ManufacturerImport)("SELECT " & ExportColumns & " FROM Manufacturer WHERE Name = @p0 ORDER BY Id", Coerce.Text(name))
        End Function

        Public Function GetDataByManNameForUpdate(name As Object) As Manufacturer
            ' When several manufacturers share the name, the lowest Id is returned.
            Return Db.First(Of Manufacturer)("SELECT * FROM Manufacturer WHERE Name = @p0 ORDER BY Id", Coerce.Text(name))
        End Function

        ''' <summary>Every manufacturer as an export row (ProcessThis True), by name.</summary>
        Public Function GetDataForExport() As List(Of ManufacturerImport)
            ' There is no Deleted filter, so deleted manufacturers are exported too, together with
            ' their Deleted flag.
            Return Db.Query(Of ManufacturerImport)("SELECT " & ExportColumns & " FROM Manufacturer ORDER BY Name, Id")
        End Function

        Public Function InsertManufacturer(m As Manufacturer) As Integer
            With m
                ' Argument i binds to @pi in column order, so a new column needs a name, a
                ' placeholder and an argument at the same place. The returned value is not stored
                ' on m.Id.
                Return Db.Insert("INSERT INTO Manufacturer (Name, Description, ManufacturerTemplateId, MetaKeywords, MetaDescription, MetaTitle, PictureId, PageSize, " &
                                 "AllowCustomersToSelectPageSize, PageSizeOptions, PriceRanges, SubjectToAcl, LimitedToStores, Published, Deleted, DisplayOrder, CreatedOnUtc, UpdatedOnUtc) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17)",
                                 .Name, .Description, .ManufacturerTemplateId, .MetaKeywords, .MetaDescription, .MetaTitle, .PictureId, .PageSize,
                                 .AllowCustomersToSelectPageSize, .PageSizeOptions, .PriceRanges, .SubjectToAcl, .LimitedToStores, .Published, .Deleted, .DisplayOrder,
                                 Coerce.SqlDate(.CreatedOnUtc), Coerce.SqlDate(.UpdatedOnUtc))
            End With
        End Function

        ''' <summary>Writes the fields the screens edit to the row with the manufacturer's Id.</summary>
        Public Sub UpdateManufacturer(m As Manufacturer)
            With m
                ' CreatedOnUtc and LimitedToStores are not written, so they keep their inserted
                ' values. .Id comes last because the WHERE uses @p16.
                Db.Execute("UPDATE Manufacturer SET Name = @p0, Description = @p1, ManufacturerTemplateId = @p2, MetaKeywords = @p3, MetaDescription = @p4, MetaTitle = @p5, " &
                           "PictureId = @p6, PageSize = @p7, AllowCustomersToSelectPageSize = @p8, PageSizeOptions = @p9, PriceRanges = @p10, SubjectToAcl = @p11, " &
                           "Published = @p12, Deleted = @p13, DisplayOrder = @p14, UpdatedOnUtc = @p15 WHERE Id = @p16",
                           .Name, .Description, .ManufacturerTemplateId, .MetaKeywords, .MetaDescription, .MetaTitle, .PictureId, .PageSize,
                           .AllowCustomersToSelectPageSize, .PageSizeOptions, .PriceRanges, .SubjectToAcl, .Published, .Deleted, .DisplayOrder,
                           Coerce.SqlDate(.UpdatedOnUtc), .Id)
            End With
        End Sub

        ''' <summary>Marks the manufacturer deleted, as the store does, so product mappings stay valid.</summary>
        Public Sub DeleteByManufacturerID(id As Object)
            ' The row stays, so lookups by name or Id still find it, while
            ' GetManufacturerActiveOnly and GetManufacturerAll drop it through Deleted = 0. The
            ' time goes in as Date.UtcNow directly, not through Coerce.SqlDate.
            Db.Execute("UPDATE Manufacturer SET Deleted = 1, UpdatedOnUtc = @p0 WHERE Id = @p1", Date.UtcNow, Db.ToInt(id))
        End Sub
    End Class
End Namespace
