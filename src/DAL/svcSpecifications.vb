Namespace DAL
    ''' <summary>
    ''' Specification attributes (e.g. Material), their options (e.g. Cotton) and the mapping of products to
    ''' options (Product_SpecificationAttribute_Mapping).
    ''' </summary>
    Public Class svcSpecifications

        ''' <summary>
        ''' Converts a loosely typed grid or sheet value to Boolean through Db.ConvertTo and then
        ''' CBool. The insert path and the update path both coerce AllowFiltering and
        ''' ShowOnProductPage through it, so the two paths treat the flags the same way.
        ''' </summary>
        Private Shared Function Bool(value As Object) As Boolean
            Return CBool(Db.ConvertTo(value, GetType(Boolean)))
        End Function

#Region "Bulk deletes (Utilities page)"
        ''' <summary>
        ''' Each of these three deletes empties one whole table and touches no other. Clearing
        ''' attributes leaves their options and product mappings in place unless the other two
        ''' methods are also called.
        ''' </summary>
        Public Sub DeleteAllSpecificationAttributes()
            Db.Execute("DELETE FROM SpecificationAttribute")
        End Sub

        Public Sub DeleteAllSpecificationAttributeOptions()
            Db.Execute("DELETE FROM SpecificationAttributeOption")
        End Sub

        Public Sub DeleteAllProduct_SpecificationAttribute_Mapping()
            Db.Execute("DELETE FROM Product_SpecificationAttribute_Mapping")
        End Sub
#End Region

#Region "Quick-entry grid"
        ''' <summary>
        ''' Counts mapping rows, not attributes, so a product mapped to two options of one attribute
        ''' counts 2.
        ''' </summary>
        Public Function CountSpecsForProduct(productId As Object) As Integer
            Return Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM Product_SpecificationAttribute_Mapping WHERE ProductId = @p0", Db.ToInt(productId)))
        End Function

        ''' <summary>Every specification attribute with no value (option id 0, option name "").</summary>
        Public Function GetSpecificationAttributesForGrid() As IList(Of clsProdSpec)
            ' Only the attribute columns are selected, so each clsProdSpec has ProductId and the
            ' option fields left unset. Id comes last in the ordering so attributes with equal
            ' DisplayOrder and Name keep a stable order.
            Return Db.Query(Of clsProdSpec)("SELECT Id AS SpecificationAttributeId, Name AS SpecificationAttributeName FROM SpecificationAttribute ORDER BY DisplayOrder, Name, Id")
        End Function

        ''' <summary>
        ''' The product's attribute/option pairs; with includeUnmapped (the screen passes True) followed by the
        ''' attributes it has no value for yet, so that they can be filled in.
        ''' </summary>
        Public Function GetProductSpecsByProductId(productId As Object, includeUnmapped As Boolean) As IList(Of clsProdSpec)
            ' Converted once and reused, both as the query parameter and as the ProductId given to
            ' the blank rows below.
            Dim id = Db.ToInt(productId)
            ' The inner joins drop any mapping whose option or attribute row no longer exists.
            ' Mapped rows are ordered first by the mapping's DisplayOrder, then by the
            ' attribute's.
            Dim specs = Db.Query(Of clsProdSpec)("SELECT m.ProductId, sa.Id AS SpecificationAttributeId, sa.Name AS SpecificationAttributeName, so.Id AS SpecificationAttributeOptionId, " &
                                                 "so.Name AS SpecificationAttributeOptionName FROM Product_SpecificationAttribute_Mapping m " &
                                                 "JOIN SpecificationAttributeOption so ON so.Id = m.SpecificationAttributeOptionId JOIN SpecificationAttribute sa ON sa.Id = so.SpecificationAttributeId " &
                                                 "WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, sa.DisplayOrder, sa.Name, m.Id", id)
            ' Unmapped attributes are appended after all mapped rows. For example, with A mapped
            ' to two options, B mapped, and grid attributes A, B and C, the result is A, A, B,
            ' then a blank C.
            If includeUnmapped Then
                For Each blank In GetSpecificationAttributesForGrid()
                    ' The match is on attribute id only, so an attribute with any mapped option is
                    ' never added again as a blank.
                    If specs.Any(Function(s) s.SpecificationAttributeId = blank.SpecificationAttributeId) Then Continue For
                    ' Blank rows carry the product id so the grid can save them against this
                    ' product; their option fields stay unset.
                    blank.ProductId = id
                    specs.Add(blank)
                Next
            End If
            Return specs
        End Function

        ''' <summary>
        ''' Removes every mapping row that matches both ids, including duplicates.
        ''' </summary>
        Public Sub DeleteProduct_SpecificationAttribute_MappingByProductIdSaoId(productId As Object, optionId As Object)
            Db.Execute("DELETE FROM Product_SpecificationAttribute_Mapping WHERE ProductId = @p0 AND SpecificationAttributeOptionId = @p1", Db.ToInt(productId), Db.ToInt(optionId))
        End Sub

        ''' <summary>Maps the product to the option; returns the mapping id.</summary>
        Public Function LoadSpecificationProductDetailMap(productId As Object, optionId As Object, displayOrder As Object, allowFiltering As Object,
                                                          showOnProductPage As Object, customValue As Object, attributeTypeId As Object) As Integer
            ' Every argument arrives as Object and is converted here: ids and the order go to
            ' integers, the flags go through Bool, and the custom value becomes text.
            Dim mapping As New Product_SpecificationAttribute_Mapping
            mapping.ProductId = Db.ToInt(productId)
            mapping.SpecificationAttributeOptionId = Db.ToInt(optionId)
            mapping.DisplayOrder = Db.ToInt(displayOrder)
            mapping.AllowFiltering = Bool(allowFiltering)
            mapping.ShowOnProductPage = Bool(showOnProductPage)
            mapping.CustomValue = Coerce.Text(customValue)
            mapping.AttributeTypeId = Db.ToInt(attributeTypeId)
            ' The insert writes the new Id onto this mapping object and returns it as the result.
            Return InsertProduct_SpecificationAttribute_Mapping(mapping)
        End Function
#End Region

#Region "Attributes, options and mappings"
        Public Function GetSpecAttributeByName(name As Object) As List(Of SpecificationAttribute)
            ' Matches the name exactly as Coerce.Text gives it, with no trimming. Several
            ' attributes may share a name; ORDER BY Id puts the oldest first, and
            ' LoadSpecifications takes that one.
            Return Db.Query(Of SpecificationAttribute)("SELECT Id, Name, DisplayOrder FROM SpecificationAttribute WHERE Name = @p0 ORDER BY Id", Coerce.Text(name))
        End Function

        ''' <summary>The options of that name of the attribute.</summary>
        Public Function GetSpecificationAttributeOption(attributeId As Object, name As Object) As List(Of SpecificationAttributeOption)
            ' Matches on both the attribute id and the name, so the same option name under two
            ' attributes gives two different options.
            Return Db.Query(Of SpecificationAttributeOption)("SELECT Id, SpecificationAttributeId, Name, DisplayOrder FROM SpecificationAttributeOption " &
                                                             "WHERE SpecificationAttributeId = @p0 AND Name = @p1 ORDER BY Id", Db.ToInt(attributeId), Coerce.Text(name))
        End Function

        Public Function GetSpecificationAttributeOptionByAttrIdAttrName(attributeId As Object, name As Object) As List(Of SpecificationAttributeOption)
            ' Runs the same query as GetSpecificationAttributeOption, so callers of either method
            ' get identical results.
            Return GetSpecificationAttributeOption(attributeId, name)
        End Function

        ''' <summary>Inserts the option, sets its Id and returns it.</summary>
        Public Function InsertSpecificationAttributeOption(specOption As SpecificationAttributeOption) As Integer
            ' The id from Db.Insert is stored on the option, so the caller's object holds the new
            ' key as well as receiving it as the return value.
            specOption.Id = Db.Insert("INSERT INTO SpecificationAttributeOption (SpecificationAttributeId, Name, DisplayOrder) VALUES (@p0, @p1, @p2)",
                                      specOption.SpecificationAttributeId, Coerce.Text(specOption.Name), specOption.DisplayOrder)
            Return specOption.Id
        End Function

        Public Function GetProductSpecificationMapping(productId As Object, optionId As Object) As List(Of Product_SpecificationAttribute_Mapping)
            ' Returns every mapping for the product and option pair, oldest first. The import
            ' takes the first one to decide between update and insert.
            Return Db.Query(Of Product_SpecificationAttribute_Mapping)("SELECT * FROM Product_SpecificationAttribute_Mapping WHERE ProductId = @p0 AND SpecificationAttributeOptionId = @p1 ORDER BY Id",
                                                                      Db.ToInt(productId), Db.ToInt(optionId))
        End Function

        ''' <summary>Inserts the mapping, sets its Id and returns it.</summary>
        Public Function InsertProduct_SpecificationAttribute_Mapping(mapping As Product_SpecificationAttribute_Mapping) As Integer
            With mapping
                ' The values bind to @p0 through @p6 in argument order, so this list must follow
                ' the column list. No conversion happens here; each field is written as the object
                ' holds it.
                .Id = Db.Insert("INSERT INTO Product_SpecificationAttribute_Mapping (ProductId, AttributeTypeId, SpecificationAttributeOptionId, CustomValue, AllowFiltering, " &
                                "ShowOnProductPage, DisplayOrder) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                .ProductId, .AttributeTypeId, .SpecificationAttributeOptionId, .CustomValue, .AllowFiltering, .ShowOnProductPage, .DisplayOrder)
                Return .Id
            End With
        End Function
#End Region

#Region "Imports (sheets Specifications, SpecificationDetails, ProductToSpecificationMap)"
        ''' <summary>The id of the attribute of that name, made if missing; 0 for a blank name.</summary>
        Public Function LoadSpecifications(name As Object, displayOrder As Object) As Integer
            ' A blank or whitespace-only name returns 0 before any lookup.
            ' LoadSpecificationDetails reads that 0 as a signal to skip the row.
            If Coerce.Text(name).Trim() = "" Then Return 0
            Dim found = GetSpecAttributeByName(name)
            ' An existing attribute is reused as it is, and displayOrder is ignored. Re-importing
            ' the same name therefore never changes that attribute's order.
            If found.Count > 0 Then Return found(0).Id
            ' displayOrder is used only when the attribute is created.
            Return Db.Insert("INSERT INTO SpecificationAttribute (Name, DisplayOrder) VALUES (@p0, @p1)", Coerce.Text(name), Db.ToInt(displayOrder))
        End Function

        ''' <summary>The id of the option of that name of the attribute of that name, each made if missing; 0 for a blank name.</summary>
        Public Function LoadSpecificationDetails(attributeName As Object, optionName As Object, displayOrder As Object) As Integer
            ' The same displayOrder goes to both the attribute and the option, so a newly made
            ' attribute and its first option share the sheet's order value.
            Dim attributeId = LoadSpecifications(attributeName, displayOrder)
            ' LoadSpecifications runs before the option name is checked. A blank option name
            ' therefore still creates a missing attribute, then returns 0.
            If attributeId = 0 OrElse Coerce.Text(optionName).Trim() = "" Then Return 0
            Dim found = GetSpecificationAttributeOption(attributeId, optionName)
            ' An existing option is reused, and its DisplayOrder is left unchanged.
            If found.Count > 0 Then Return found(0).Id
            Dim specOption As New SpecificationAttributeOption
            specOption.SpecificationAttributeId = attributeId
            specOption.Name = Coerce.Text(optionName)
            specOption.DisplayOrder = Db.ToInt(displayOrder)
            Return InsertSpecificationAttributeOption(specOption)
        End Function

        ''' <summary>
        ''' Maps the product with that Sku to the option (optionName) of the attribute (hiddenAttributeName,
        ''' else attributeName), writing the sheet's settings over a mapping that exists. Returns the mapping
        ''' id; 0 when the product is not found or a name is blank.
        ''' </summary>
        Public Function LoadSpecificationProductDetails(attributeName As Object, displayOrder As Object, sku As Object, optionName As Object, hiddenAttributeName As Object,
                                                        allowFiltering As Object, showOnProductPage As Object, customValue As Object, attributeTypeId As Object) As Integer
            ' MIN(Id) picks the lowest product id when several products share the Sku.
            Dim productId = Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM Product WHERE Sku = @p0", Coerce.Text(sku)))
            ' The product check runs before any attribute or option is created, so an unknown Sku
            ' leaves no new rows behind.
            If productId = 0 Then Return 0
            ' The hidden name is used only when it has non-blank text. A blank or whitespace-only
            ' hidden name falls back to attributeName.
            Dim optionId = LoadSpecificationDetails(If(Coerce.Text(hiddenAttributeName).Trim() = "", attributeName, hiddenAttributeName), optionName, displayOrder)
            If optionId = 0 Then Return 0
            ' Only the oldest matching mapping is considered; any further duplicates are left
            ' untouched.
            Dim existing = GetProductSpecificationMapping(productId, optionId).FirstOrDefault()
            If existing Is Nothing Then
                Return LoadSpecificationProductDetailMap(productId, optionId, displayOrder, allowFiltering, showOnProductPage, customValue, attributeTypeId)
            End If
            ' existing.Id is passed first because it is @p0, even though it appears last in the
            ' SQL. The ProductId and option of the mapping are not changed.
            Db.Execute("UPDATE Product_SpecificationAttribute_Mapping SET DisplayOrder = @p1, AllowFiltering = @p2, ShowOnProductPage = @p3, CustomValue = @p4, AttributeTypeId = @p5 WHERE Id = @p0",
                       existing.Id, Db.ToInt(displayOrder), Bool(allowFiltering), Bool(showOnProductPage), Coerce.Text(customValue), Db.ToInt(attributeTypeId))
            ' Both the update path and the insert path return a mapping id, so callers cannot tell
            ' them apart by the result.
            Return existing.Id
        End Function
#End Region
    End Class
End Namespace
