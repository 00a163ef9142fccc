Namespace DAL
    ''' <summary>
    ''' Product attributes (Color, Size, ...), their mapping to products (Product_ProductAttribute_Mapping),
    ''' the values under each mapping (ProductAttributeValue) and the stock of value combinations
    ''' (ProductAttributeCombination).
    ''' </summary>
    Public Class svcAttributes

        Private Const MappingColumns As String = "ProductId, ProductAttributeId, TextPrompt, IsRequired, AttributeControlTypeId, DisplayOrder, " &
                                                 "ValidationMinLength, ValidationMaxLength, ValidationFileAllowedExtensions, ValidationFileMaximumSize, DefaultValue"
        Private Const ValueColumns As String = "ProductAttributeMappingId, AttributeValueTypeId, AssociatedProductId, Name, ColorSquaresRgb, " &
                                               "PriceAdjustment, WeightAdjustment, Cost, Quantity, IsPreSelected, DisplayOrder, PictureId"

        ''' <summary>
        ''' Turns a grid or sheet cell passed as Object into Decimal by way of Db.ConvertTo.
        ''' </summary>
        Private Shared Function Dec(value As Object) As Decimal
            Return CDec(Db.ConvertTo(value, GetType(Decimal)))
        End Function

        ''' <summary>
        ''' Same conversion for Boolean cells such as IsRequired and IsPreSelected.
        ''' </summary>
        Private Shared Function Bool(value As Object) As Boolean
            Return CBool(Db.ConvertTo(value, GetType(Boolean)))
        End Function

        ''' <summary>A validation length or size: 0 and empty are stored as NULL (no limit).</summary>
        Private Shared Function Limit(value As Object) As Object
            ' CObj is needed: without it If would take the type Integer and turn Nothing into 0,
            ' so a blank limit would be stored as 0 instead of NULL. Example: "" gives 0 and then
            ' Nothing; 255 stays 255.
            Dim n = Db.ToInt(value)
            Return If(n = 0, Nothing, CObj(n))
        End Function

        ''' <summary>Id of the first product with that Sku, 0 if none.</summary>
        Private Shared Function ProductIdBySku(sku As Object) As Integer
            ' MIN(Id) makes duplicate Skus resolve to the lowest Id; MIN over no rows is NULL,
            ' which gives the 0 in the summary.
            Return Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM Product WHERE Sku = @p0", Coerce.Text(sku)))
        End Function

        ''' <summary>The product's mapping of the attribute with that name, or Nothing.</summary>
        Private Shared Function MappingByAttributeName(productId As Integer, attributeName As Object) As Product_ProductAttribute_Mapping
            ' ORDER BY m.Id makes the lowest-id mapping win when the product maps the attribute
            ' twice or two attributes share the name.
            Return Db.First(Of Product_ProductAttribute_Mapping)("SELECT m.* FROM Product_ProductAttribute_Mapping m JOIN ProductAttribute pa ON pa.Id = m.ProductAttributeId " &
                                                                 "WHERE m.ProductId = @p0 AND pa.Name = @p1 ORDER BY m.Id", productId, Coerce.Text(attributeName))
        End Function

#Region "Bulk deletes (Utilities page)"
        ''' <summary>
        ''' The three deletes have no WHERE. Values point at mappings and mappings at attributes, so
        ''' clearing values, then mappings, then attributes never leaves a row referring to a
        ''' removed one.
        ''' </summary>
        Public Sub DeleteAllProductAttributes()
            Db.Execute("DELETE FROM ProductAttribute")
        End Sub

        Public Sub DeleteAllProductAttributeValues()
            Db.Execute("DELETE FROM ProductAttributeValue")
        End Sub

        Public Sub DeleteAllProduct_ProductAttribute_Mapping()
            Db.Execute("DELETE FROM Product_ProductAttribute_Mapping")
        End Sub
#End Region

#Region "Attributes"
        ''' <summary>
        ''' All attributes by Name, then Id for equal names.
        ''' </summary>
        Public Function GetAttributes() As List(Of ProductAttribute)
            Return Db.Query(Of ProductAttribute)("SELECT Id, Name, Description FROM ProductAttribute ORDER BY Name, Id")
        End Function

        ''' <summary>
        ''' Returns a list of zero or one attribute.
        ''' </summary>
        Public Function GetAttributesById(id As Object) As List(Of ProductAttribute)
            Return Db.Query(Of ProductAttribute)("SELECT Id, Name, Description FROM ProductAttribute WHERE Id = @p0", Db.ToInt(id))
        End Function

        ''' <summary>Inserts the attribute, sets its Id and returns it.</summary>
        Public Function InsertAttribute(attribute As ProductAttribute) As Integer
            ' Only Name goes through Coerce.Text; Description is passed as it is.
            attribute.Id = Db.Insert("INSERT INTO ProductAttribute (Name, Description) VALUES (@p0, @p1)", Coerce.Text(attribute.Name), attribute.Description)
            Return attribute.Id
        End Function

        ''' <summary>Import: the id of the attribute of that name, made if missing; 0 for a blank name.</summary>
        Public Function LoadAttributes(name As Object, description As Object) As Integer
            ' Blank or whitespace-only names return 0 without touching the database.
            If Coerce.Text(name).Trim() = "" Then Return 0
            ' Lowest Id of an exact name match; no match gives 0 so the test below falls through
            ' to the insert.
            Dim found = Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM ProductAttribute WHERE Name = @p0", Coerce.Text(name)))
            If found > 0 Then Return found
            Dim attribute As New ProductAttribute
            attribute.Name = Coerce.Text(name)
            ' The description is only used for a new attribute; an existing one keeps its own.
            attribute.Description = Coerce.Text(description)
            Return InsertAttribute(attribute)
        End Function

        ''' <summary>The attributes mapped to the product.</summary>
        Public Function Get_ProductAttributeByProductVariantId(productId As Object) As List(Of ProductAttribute)
            ' An attribute mapped twice to the product comes back twice; order follows the
            ' mappings' DisplayOrder, then Id.
            Return Db.Query(Of ProductAttribute)("SELECT pa.Id, pa.Name, pa.Description FROM ProductAttribute pa JOIN Product_ProductAttribute_Mapping m ON m.ProductAttributeId = pa.Id " &
                                                 "WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, m.Id", Db.ToInt(productId))
        End Function
#End Region

#Region "Product-attribute mappings"
        Private Shared Function Mappings(where As String, ParamArray args As Object()) As List(Of Product_ProductAttribute_Mapping)
            Return Db.Query(Of Product_ProductAttribute_Mapping)("SELECT * FROM Product_ProductAttribute_Mapping WHERE " & where & " ORDER BY DisplayOrder, Id", args)
        End Function

        ''' <summary>The product's mappings, each with its ProductAttributeValues.</summary>
        Public Function Get_PVAVMapByProductId(productId As Object) As List(Of Product_ProductAttribute_Mapping)
            Dim id = Db.ToInt(productId)
            Dim list = Mappings("ProductId = @p0", id)
            ' One query for all values of all the product's mappings instead of one per mapping.
            Dim values = Db.Query(Of ProductAttributeValue)("SELECT * FROM ProductAttributeValue WHERE ProductAttributeMappingId IN " &
                                                            "(SELECT Id FROM Product_ProductAttribute_Mapping WHERE ProductId = @p0) ORDER BY DisplayOrder, Id", id)
            For Each m In list
                ' Where keeps the query's DisplayOrder, Id order; a mapping without values gets an
                ' empty list, not Nothing.
                m.ProductAttributeValues = values.Where(Function(v) v.ProductAttributeMappingId = m.Id).ToList()
            Next
            Return list
        End Function

        Public Function Get_PVAVMapById(id As Object) As List(Of Product_ProductAttribute_Mapping)
            ' Zero or one mapping, without its values filled.
            Return Mappings("Id = @p0", Db.ToInt(id))
        End Function

        ''' <summary>Every product's mapping of the attribute.</summary>
        Public Function Get_PVAVMapByProductAttributeId(productAttributeId As Object) As List(Of Product_ProductAttribute_Mapping)
            Return Mappings("ProductAttributeId = @p0", Db.ToInt(productAttributeId))
        End Function

        Public Function Get_PVAVMapByProductIdandProductAttributeId(productId As Object, productAttributeId As Object) As List(Of Product_ProductAttribute_Mapping)
            ' More than one row is returned if the product maps the attribute more than once;
            ' callers here use the first.
            Return Mappings("ProductId = @p0 AND ProductAttributeId = @p1", Db.ToInt(productId), Db.ToInt(productAttributeId))
        End Function

        ''' <summary>Inserts the mapping, sets its Id and returns it.</summary>
        Public Function InsertProduct_ProductAttribute_Mapping(mapping As Product_ProductAttribute_Mapping) As Integer
            With mapping
                ' Limit stores the three validation numbers as NULL when they are 0; the other
                ' values go in as the object holds them.
                .Id = Db.Insert("INSERT INTO Product_ProductAttribute_Mapping (" & MappingColumns & ") VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                                .ProductId, .ProductAttributeId, .TextPrompt, .IsRequired, .AttributeControlTypeId, .DisplayOrder,
                                Limit(.ValidationMinLength), Limit(.ValidationMaxLength), .ValidationFileAllowedExtensions, Limit(.ValidationFileMaximumSize), .DefaultValue)
                Return .Id
            End With
        End Function

        ''' <summary>Writes the caller-managed columns of the mappings chosen by where (keys are @p9, @p10).</summary>
        Private Shared Sub UpdateMappings(where As String, textPrompt As Object, isRequired As Object, controlTypeId As Object, displayOrder As Object, minLength As Object,
                                          maxLength As Object, allowedExtensions As Object, maxFileSize As Object, defaultValue As Object, ParamArray keys As Object())
            ' The nine values fill @p0..@p8, so the where text's keys start at @p9: one key for
            ' the by-Id update, two (@p9, @p10) for the product-and-attribute update.
            Dim args As New List(Of Object) From {Coerce.Text(textPrompt), Bool(isRequired), Db.ToInt(controlTypeId), Db.ToInt(displayOrder),
                                                  Limit(minLength), Limit(maxLength), Coerce.Text(allowedExtensions), Limit(maxFileSize), Coerce.Text(defaultValue)}
            args.AddRange(keys)
            ' Every mapping the where clause matches is rewritten in all nine columns at once,
            ' blank cells included.
            Db.Execute("UPDATE Product_ProductAttribute_Mapping SET TextPrompt = @p0, IsRequired = @p1, AttributeControlTypeId = @p2, DisplayOrder = @p3, " &
                       "ValidationMinLength = @p4, ValidationMaxLength = @p5, ValidationFileAllowedExtensions = @p6, ValidationFileMaximumSize = @p7, DefaultValue = @p8 WHERE " & where,
                       args.ToArray())
        End Sub

        Public Sub UpdateProduct_ProductAttribute_MappingById(id As Object, textPrompt As Object, isRequired As Object, controlTypeId As Object, displayOrder As Object,
                                                              minLength As Object, maxLength As Object, allowedExtensions As Object, maxFileSize As Object, defaultValue As Object)
            UpdateMappings("Id = @p9", textPrompt, isRequired, controlTypeId, displayOrder, minLength, maxLength, allowedExtensions, maxFileSize, defaultValue, Db.ToInt(id))
        End Sub

        ''' <summary>Writes the product's mapping of the attribute.</summary>
        Public Sub UpdateProduct_ProductAttribute_Mapping(productId As Object, productAttributeId As Object, textPrompt As Object, isRequired As Object, controlTypeId As Object, displayOrder As Object,
                                                          minLength As Object, maxLength As Object, allowedExtensions As Object, maxFileSize As Object, defaultValue As Object)
            ' If the product maps the attribute more than once, all those mappings get the same
            ' values.
            UpdateMappings("ProductId = @p9 AND ProductAttributeId = @p10", textPrompt, isRequired, controlTypeId, displayOrder, minLength, maxLength, allowedExtensions, maxFileSize,
                           defaultValue, Db.ToInt(productId), Db.ToInt(productAttributeId))
        End Sub

        Public Sub DeleteProduct_ProductAttribute_MappingById(id As Object)
            ' Removes the mapping only; its ProductAttributeValue rows are removed by
            ' DeleteProductAttributeValuesByProductAttributeMappingId.
            Db.Execute("DELETE FROM Product_ProductAttribute_Mapping WHERE Id = @p0", Db.ToInt(id))
        End Sub
#End Region

#Region "Attribute values"
        ''' <summary>The values of the product's mapping of the attribute.</summary>
        Public Function GetProductAttributeValuesFromProductId_and_ProductAttributeId(productId As Object, productAttributeId As Object) As List(Of ProductAttributeValue)
            ' Values of every mapping of that product and attribute together, in value
            ' DisplayOrder, then Id.
            Return Db.Query(Of ProductAttributeValue)("SELECT v.* FROM ProductAttributeValue v JOIN Product_ProductAttribute_Mapping m ON m.Id = v.ProductAttributeMappingId " &
                                                      "WHERE m.ProductId = @p0 AND m.ProductAttributeId = @p1 ORDER BY v.DisplayOrder, v.Id", Db.ToInt(productId), Db.ToInt(productAttributeId))
        End Function

        Public Function Get_ProductAttributeValueByProductAttributeMappingId(mappingId As Object) As List(Of ProductAttributeValue)
            Return Db.Query(Of ProductAttributeValue)("SELECT * FROM ProductAttributeValue WHERE ProductAttributeMappingId = @p0 ORDER BY DisplayOrder, Id", Db.ToInt(mappingId))
        End Function

        ''' <summary>Inserts the value, sets its Id and returns it.</summary>
        Public Function InsertProductAttributeValue(value As ProductAttributeValue) As Integer
            With value
                ' Only Name is coerced; the other eleven values are bound as the object holds
                ' them.
                .Id = Db.Insert("INSERT INTO ProductAttributeValue (" & ValueColumns & ") VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                                .ProductAttributeMappingId, .AttributeValueTypeId, .AssociatedProductId, Coerce.Text(.Name), .ColorSquaresRgb,
                                .PriceAdjustment, .WeightAdjustment, .Cost, .Quantity, .IsPreSelected, .DisplayOrder, .PictureId)
                Return .Id
            End With
        End Function

        ''' <summary>Writes a value edited in the quick-entry grid (cells may be empty).</summary>
        Public Sub UpdateProductAttributeValue_Name_ById(id As Object, name As Object, colorSquaresRgb As Object, priceAdjustment As Object, weightAdjustment As Object,
                                                         quantity As Object, cost As Object, displayOrder As Object, isPreSelected As Object, associatedProductId As Object)
            ' The id binds to @p0 though it comes last in the SET text; the remaining arguments
            ' follow @p1..@p9 in order, quantity before cost. AttributeValueTypeId, PictureId and
            ' the mapping are left as they are.
            Db.Execute("UPDATE ProductAttributeValue SET Name = @p1, ColorSquaresRgb = @p2, PriceAdjustment = @p3, WeightAdjustment = @p4, Quantity = @p5, Cost = @p6, " &
                       "DisplayOrder = @p7, IsPreSelected = @p8, AssociatedProductId = @p9 WHERE Id = @p0",
                       Db.ToInt(id), Coerce.Text(name), Coerce.Text(colorSquaresRgb), Dec(priceAdjustment), Dec(weightAdjustment), Db.ToInt(quantity), Dec(cost),
                       Db.ToInt(displayOrder), Bool(isPreSelected), Db.ToInt(associatedProductId))
        End Sub

        Public Sub DeleteProductAttributeValuesById(id As Object)
            Db.Execute("DELETE FROM ProductAttributeValue WHERE Id = @p0", Db.ToInt(id))
        End Sub

        Public Sub DeleteProductAttributeValuesByProductAttributeMappingId(mappingId As Object)
            ' Clears every value under one mapping, e.g. before the mapping itself is deleted.
            Db.Execute("DELETE FROM ProductAttributeValue WHERE ProductAttributeMappingId = @p0", Db.ToInt(mappingId))
        End Sub

        ''' <summary>Deletes the values of that name on any of the product's mappings.</summary>
        Public Sub DeleteProductAttributeValuesByProductVariantIdandName(productId As Object, name As Object)
            ' The name matches across all the product's mappings, so a value "Large" under both
            ' Size and Fit is deleted from both.
            Db.Execute("DELETE FROM ProductAttributeValue WHERE Name = @p1 AND ProductAttributeMappingId IN (SELECT Id FROM Product_ProductAttribute_Mapping WHERE ProductId = @p0)",
                       Db.ToInt(productId), Coerce.Text(name))
        End Sub
#End Region

#Region "Imports (sheets ProductVariantToAttributeMap and ProductVaraintAttributeDetails)"
        ''' <summary>
        ''' Maps the attribute of that name to the product with that Sku, or updates the mapping that exists.
        ''' Returns the mapping id; 0 when the product or the attribute is not found. The four key arguments
        ''' (hidden sheet columns) are not needed to find the rows.
        ''' </summary>
        Public Function LoadAttributesToProducts(displayOrder As Object, isRequired As Object, productSku As Object, attributeName As Object, textPrompt As Object,
                                                 controlTypeId As Object, mappingKey As Object, optionKey As Object, attributeOptionKey As Object, valueKey As Object,
                                                 defaultValue As Object) As Integer
            Dim productId = ProductIdBySku(productSku)
            ' The attribute is found by exact name, lowest Id first, as in LoadAttributes, but is
            ' never created here.
            Dim attributeId = Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM ProductAttribute WHERE Name = @p0", Coerce.Text(attributeName)))
            ' Either lookup failing returns 0 and writes nothing; the caller cannot tell which one
            ' failed.
            If productId = 0 OrElse attributeId = 0 Then Return 0
            ' The first existing mapping in DisplayOrder, then Id order, is the one updated.
            Dim existing = Get_PVAVMapByProductIdandProductAttributeId(productId, attributeId).FirstOrDefault()
            If existing IsNot Nothing Then
                ' Updates five columns only; the validation columns of the existing mapping are
                ' left alone, unlike UpdateMappings which rewrites all nine.
                Db.Execute("UPDATE Product_ProductAttribute_Mapping SET TextPrompt = @p1, IsRequired = @p2, AttributeControlTypeId = @p3, DisplayOrder = @p4, DefaultValue = @p5 WHERE Id = @p0",
                           existing.Id, Coerce.Text(textPrompt), Bool(isRequired), Db.ToInt(controlTypeId), Db.ToInt(displayOrder), Coerce.Text(defaultValue))
                Return existing.Id
            End If
            ' A new mapping leaves its validation properties unset, so the insert writes their
            ' defaults, with any 0 limit stored as NULL by Limit.
            Dim mapping As New Product_ProductAttribute_Mapping
            mapping.ProductId = productId
            mapping.ProductAttributeId = attributeId
            mapping.TextPrompt = Coerce.Text(textPrompt)
            mapping.IsRequired = Bool(isRequired)
            mapping.AttributeControlTypeId = Db.ToInt(controlTypeId)
            mapping.DisplayOrder = Db.ToInt(displayOrder)
            mapping.DefaultValue = Coerce.Text(defaultValue)
            Return InsertProduct_ProductAttribute_Mapping(mapping)
        End Function

        ''' <summary>
        ''' Adds the value (valueName) to the product's (Sku) mapping of the attribute (attributeName, the
        ''' sheet's hidden hdnAttr column), or updates the value of that name that exists. Returns the value
        ''' id; 0 when the product has no mapping of that attribute.
        ''' </summary>
        Public Function LoadAttributesDetailsToProducts(displayOrder As Object, isPreSelected As Object, valueName As String, productSku As Object, attributeName As Object,
                                                        priceAdjustment As Object, weightAdjustment As Object, colorSquaresRgb As Object, cost As Object, quantity As Object,
                                                        pictureId As Integer, associatedProductId As Object, attributeValueTypeId As Object) As Integer
            ' No mapping for that product and attribute name means nothing is written and 0 is
            ' returned.
            Dim mapping = MappingByAttributeName(ProductIdBySku(productSku), attributeName)
            If mapping Is Nothing Then Return 0
            ' The value is filled completely before the insert-or-update choice, so both paths
            ' write the same data.
            Dim value As New ProductAttributeValue
            value.ProductAttributeMappingId = mapping.Id
            value.Name = Coerce.Text(valueName)
            value.DisplayOrder = Db.ToInt(displayOrder)
            value.IsPreSelected = Bool(isPreSelected)
            value.PriceAdjustment = Dec(priceAdjustment)
            value.WeightAdjustment = Dec(weightAdjustment)
            value.ColorSquaresRgb = Coerce.Text(colorSquaresRgb)
            value.Cost = Dec(cost)
            value.Quantity = Db.ToInt(quantity)
            value.PictureId = pictureId
            value.AssociatedProductId = Db.ToInt(associatedProductId)
            value.AttributeValueTypeId = Db.ToInt(attributeValueTypeId)
            ' An existing value is matched by exact Name within this mapping, lowest Id first; 0
            ' means none, and the insert then sets the new Id.
            value.Id = Db.ToInt(Db.Scalar("SELECT MIN(Id) FROM ProductAttributeValue WHERE ProductAttributeMappingId = @p0 AND Name = @p1", mapping.Id, value.Name))
            If value.Id = 0 Then Return InsertProductAttributeValue(value)
            With value
                ' Name and the mapping are the match keys, so they are not in the SET; every other
                ' column is overwritten with the sheet's values.
                Db.Execute("UPDATE ProductAttributeValue SET AttributeValueTypeId = @p1, AssociatedProductId = @p2, ColorSquaresRgb = @p3, PriceAdjustment = @p4, WeightAdjustment = @p5, " &
                           "Cost = @p6, Quantity = @p7, IsPreSelected = @p8, DisplayOrder = @p9, PictureId = @p10 WHERE Id = @p0",
                           .Id, .AttributeValueTypeId, .AssociatedProductId, .ColorSquaresRgb, .PriceAdjustment, .WeightAdjustment, .Cost, .Quantity, .IsPreSelected, .DisplayOrder, .PictureId)
            End With
            Return value.Id
        End Function
#End Region

#Region "Combinations and their stock"
        ''' <summary>One row per attribute mapped to the product with that Sku.</summary>
        Public Function Get_PVAVMapBySKU(sku As Object) As List(Of clsPVAVMap)
            ' The Sku resolves to one product id (lowest Id for a shared Sku), then its mappings
            ' are listed with the attribute's name joined in as AttributeName.
            Return Db.Query(Of clsPVAVMap)("SELECT m.Id, m.ProductId, m.ProductAttributeId, pa.Name AS AttributeName FROM Product_ProductAttribute_Mapping m " &
                                           "JOIN ProductAttribute pa ON pa.Id = m.ProductAttributeId WHERE m.ProductId = @p0 ORDER BY m.DisplayOrder, m.Id", ProductIdBySku(sku))
        End Function

        ''' <summary>
        ''' Every combination of the values of the named attributes of the product with that Sku, the first
        ''' attribute varying slowest; attribute n fills slot n. An attribute without values leaves its slot
        ''' unused (AttrId 0).
        ''' </summary>
        Public Function Get_AttrCombinations(sku As Object, ParamArray attributeNames As Object()) As List(Of clsAttrCombination)
            Dim productId = ProductIdBySku(sku)
            Dim slots As New List(Of Tuple(Of Integer, Product_ProductAttribute_Mapping, List(Of ProductAttributeValue)))
            ' At most eight names are used; any beyond the eighth are ignored. n is the name's
            ' 1-based position and stays so even when names before it are skipped.
            For n = 1 To Math.Min(attributeNames.Length, 8)
                Dim mapping = MappingByAttributeName(productId, attributeNames(n - 1))
                ' A name the product does not map is skipped, leaving its slot unused.
                If mapping Is Nothing Then Continue For
                Dim values = Get_ProductAttributeValueByProductAttributeMappingId(mapping.Id)
                ' Example: names Color, Size, Fit where Size has no values give slots 1 and 3.
                If values.Count > 0 Then slots.Add(Tuple.Create(n, mapping, values))
            Next
            Dim result As New List(Of clsAttrCombination)
            ' No slot with values gives an empty list rather than one empty combination.
            If slots.Count = 0 Then Return result
            ' Total is the product of the value counts, e.g. 3 colours and 2 fits give 6; the
            ' Integer multiplication throws OverflowException if the product exceeds
            ' Integer.MaxValue.
            Dim total = slots.Aggregate(1, Function(t, s) t * s.Item3.Count)
            For k = 0 To total - 1
                Dim combo As New clsAttrCombination
                combo.Sku = Coerce.Text(sku)
                combo.PID = productId
                ' k is split like a number with mixed digit bases, last slot first, so the last
                ' slot varies fastest. With Color (Red, Blue, Green) and Fit (S, M), k = 3 gives
                ' Fit 3 Mod 2 = 1 (M), rest 1, then Color 1 Mod 3 = 1 (Blue); k = 0..5 run Red S,
                ' Red M, Blue S, Blue M, Green S, Green M.
                Dim rest = k
                For i = slots.Count - 1 To 0 Step -1
                    Dim n = slots(i).Item1, mapping = slots(i).Item2, values = slots(i).Item3
                    Dim v = values(rest Mod values.Count)
                    rest \= values.Count
                    ' Properties are set late-bound by names built from n, so clsAttrCombination
                    ' needs AttrIdn, PVAVMapIdn, AttrNamen, AttrValueIdn and AttrValueNamen for
                    ' each slot number up to 8; a missing name fails only at run time.
                    CallByName(combo, "AttrId" & n, CallType.Let, mapping.ProductAttributeId)
                    CallByName(combo, "PVAVMapId" & n, CallType.Let, mapping.Id)
                    ' The slot's name is the caller's text, not the name stored in
                    ' ProductAttribute.
                    CallByName(combo, "AttrName" & n, CallType.Let, Coerce.Text(attributeNames(n - 1)))
                    CallByName(combo, "AttrValueId" & n, CallType.Let, v.Id)
                    CallByName(combo, "AttrValueName" & n, CallType.Let, v.Name)
                Next
                result.Add(combo)
            Next
            Return result
        End Function

        ''' <summary>The mapping id → value ids pairs of attributes XML, for comparing XML written in any order.</summary>
        Private Shared Function Pairs(attributesXml As String) As SortedSet(Of String)
            ' Each pair is "mappingId:value", e.g. ID="5" with Value 12 gives "5:12"; the
            ' SortedSet ignores element order and repeated values. Blank XML gives an empty set;
            ' malformed XML makes XElement.Parse throw.
            Dim result As New SortedSet(Of String)
            If String.IsNullOrWhiteSpace(attributesXml) Then Return result
            For Each a In XElement.Parse(attributesXml).Elements("ProductAttribute")
                For Each v In a.Elements("ProductAttributeValue")
                    result.Add(CStr(a.Attribute("ID")) & ":" & CStr(v.Element("Value")))
                Next
            Next
            Return result
        End Function

        ''' <summary>The product's combinations whose attributes XML names the same mappings and values.</summary>
        Public Function FindProductAttributeCombinationExact(product As Product, attributesXml As String) As List(Of ProductAttributeCombination)
            ' All combinations of the product are loaded and compared in memory; blank
            ' attributesXml matches combinations whose XML is blank or has no values.
            Dim wanted = Pairs(attributesXml)
            Return Db.Query(Of ProductAttributeCombination)("SELECT * FROM ProductAttributeCombination WHERE ProductId = @p0 ORDER BY Id", product.Id) _
                .Where(Function(c) Pairs(c.AttributesXml).SetEquals(wanted)).ToList()
        End Function

        ''' <summary>
        ''' Adds one chosen value of a mapping (attribute.Id is the mapping id) to attributes XML in the
        ''' store's format: &lt;Attributes&gt;&lt;ProductAttribute ID="mapping"&gt;&lt;ProductAttributeValue&gt;&lt;Value&gt;value&lt;/Value&gt;…
        ''' </summary>
        Public Function AddProductAttribute(attributesXml As String, attribute As ProductAttribute, value As Object) As String
            Dim root = If(String.IsNullOrWhiteSpace(attributesXml), New XElement("Attributes"), XElement.Parse(attributesXml))
            ' IDs are compared as text against attribute.Id.ToString(), so a second value of the
            ' same mapping joins the existing element instead of a new one.
            Dim element = root.Elements("ProductAttribute").FirstOrDefault(Function(e) CStr(e.Attribute("ID")) = attribute.Id.ToString())
            If element Is Nothing Then
                element = New XElement("ProductAttribute", New XAttribute("ID", attribute.Id))
                root.Add(element)
            End If
            ' No duplicate check: adding the same value twice gives two Value elements, which
            ' Pairs later counts once.
            element.Add(New XElement("ProductAttributeValue", New XElement("Value", Coerce.Text(value))))
            ' DisableFormatting keeps the string on one line without indentation whitespace.
            Return root.ToString(SaveOptions.DisableFormatting)
        End Function

        ''' <summary>Inserts the combination, sets its Id and returns it.</summary>
        Public Function InsertToProductAttributeCombination(combination As ProductAttributeCombination) As Integer
            With combination
                ' Eight parameters; NotifyAdminForQuantityBelow is written as 1 and PictureId as 0
                ' for every new combination.
                .Id = Db.Insert("INSERT INTO ProductAttributeCombination (ProductId, AttributesXml, StockQuantity, AllowOutOfStockOrders, Sku, ManufacturerPartNumber, Gtin, " &
                                "OverriddenPrice, NotifyAdminForQuantityBelow, PictureId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 1, 0)",
                                .ProductId, Coerce.Text(.AttributesXml), .StockQuantity, .AllowOutOfStockOrders, .Sku, .ManufacturerPartNumber, .Gtin, .OverriddenPrice)
                Return .Id
            End With
        End Function

        ''' <summary>Writes a combination row edited in the stock grid. The third argument (always True) is not stored.</summary>
        Public Sub UpdateProductAttributeCombinationById(id As Object, attributesXml As String, flag As Boolean, stockQuantity As Object, sku As Object,
                                                         manufacturerPartNumber As Object, gtin As Object, overriddenPrice As Decimal, allowOutOfStockOrders As Object)
            ' ProductId, NotifyAdminForQuantityBelow and PictureId are not changed;
            ' overriddenPrice is bound as given while the other cells are converted first.
            Db.Execute("UPDATE ProductAttributeCombination SET AttributesXml = @p1, StockQuantity = @p2, Sku = @p3, ManufacturerPartNumber = @p4, Gtin = @p5, " &
                       "OverriddenPrice = @p6, AllowOutOfStockOrders = @p7 WHERE Id = @p0",
                       Db.ToInt(id), Coerce.Text(attributesXml), Db.ToInt(stockQuantity), Coerce.Text(sku), Coerce.Text(manufacturerPartNumber), Coerce.Text(gtin),
                       overriddenPrice, Bool(allowOutOfStockOrders))
        End Sub
#End Region
    End Class
End Namespace
