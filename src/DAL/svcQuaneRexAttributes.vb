Namespace DAL
    ''' <summary>
    ''' The program's own attribute groups (tables of QuaneRexAttributeTables.txt): a header names a group
    ''' of values for one product attribute, its details are the values, and two link tables record the
    ''' products a group was applied to and the ProductAttributeValue made from each detail.
    ''' </summary>
    Public Class svcQuaneRexAttributes

        Private Shared ReadOnly Tables As String() = {"QuaneRexAttrHeader", "QuaneRexAttrDetail", "QuaneRexAttrDetail_PVAV_Mapping", "QuaneRexAttrHeader_ProductVariant_Mapping"}

        ''' <summary>The number of the four group tables when all exist, else 0 (clsCommon then runs the table script).</summary>
        Public Function TestIfNoTables() As Integer
            ' The array is passed as the whole argument list, so the four names bind to @p0 to
            ' @p3. DISTINCT counts a table name found in several schemas only once.
            Dim found = Db.ToInt(Db.Scalar("SELECT COUNT(DISTINCT TABLE_NAME) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME IN (@p0, @p1, @p2, @p3)", Tables))
            ' Any partial set counts as missing: finding 3 of the 4 tables returns 0, not 3.
            Return If(found = Tables.Length, found, 0)
        End Function

#Region "Headers"
        Private Shared Function Headers(where As String, ParamArray args As Object()) As List(Of QuaneRexAttrHeader)
            ' Only these four header columns are read. Rows are ordered by GroupName, then Id, so
            ' equal names keep insertion order.
            Return Db.Query(Of QuaneRexAttrHeader)("SELECT Id, ProductAttributeId, GroupName, crdate FROM QuaneRexAttrHeader WHERE " & where & " ORDER BY GroupName, Id", args)
        End Function

        Public Function GetAllAttrHeaders() As List(Of QuaneRexAttrHeader)
            ' "1 = 1" keeps the WHERE clause that Headers always emits valid when there is no
            ' filter.
            Return Headers("1 = 1")
        End Function

        ''' <summary>The groups applied to the product.</summary>
        Public Function GetAllAttrHeadersByPVId(productId As Object) As List(Of QuaneRexAttrHeader)
            ' fkProductVariantId is compared with a Product Id here, so the link table stores
            ' product Ids in that column.
            Return Headers("Id IN (SELECT fkQuaneRexAttrHeaderId FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE fkProductVariantId = @p0)", Db.ToInt(productId))
        End Function

        ''' <summary>The groups whose name contains the text.</summary>
        Public Function GetAllAttrHeadersByGroupName(text As Object) As List(Of QuaneRexAttrHeader)
            ' The text is wrapped in %, so "col" finds "Colour"; LIKE wildcards typed by the user
            ' still apply.
            Return Headers("GroupName LIKE @p0", "%" & Coerce.Text(text) & "%")
        End Function

        Public Function GetAllAttrHeaderById(id As Object) As List(Of QuaneRexAttrHeader)
            Return Headers("Id = @p0", Db.ToInt(id))
        End Function

        ''' <summary>Inserts the header, sets its Id and returns it.</summary>
        Public Function InsertNewAttrHeader(header As QuaneRexAttrHeader) As Integer
            ' The new Id is written back into the caller's header object, so it can be used right
            ' away as fkQuaneRexAttrHeaderId for details and links.
            header.Id = Db.Insert("INSERT INTO QuaneRexAttrHeader (ProductAttributeId, GroupName, crdate) VALUES (@p0, @p1, @p2)",
                                  header.ProductAttributeId, Coerce.Text(header.GroupName), Coerce.SqlDate(header.crdate))
            Return header.Id
        End Function

        Public Sub DeleteAttrHeader(id As Object)
            ' Only the header row is removed. Its details and product links, which refer to it by
            ' fkQuaneRexAttrHeaderId, are not touched here.
            Db.Execute("DELETE FROM QuaneRexAttrHeader WHERE Id = @p0", Db.ToInt(id))
        End Sub

        Public Sub DeleteAttrHeaderAll()
            Db.Execute("DELETE FROM QuaneRexAttrHeader")
        End Sub
#End Region

#Region "Details"
        Public Function GetAllAttrDetailByHeaderId(headerId As Object) As List(Of QuaneRexAttrDetail)
            ' Details come back in DisplayOrder, with ties broken by insertion order.
            Return Db.Query(Of QuaneRexAttrDetail)("SELECT * FROM QuaneRexAttrDetail WHERE fkQuaneRexAttrHeaderId = @p0 ORDER BY DisplayOrder, Id", Db.ToInt(headerId))
        End Function

        ''' <summary>Inserts the detail, sets its Id and returns it.</summary>
        Public Function InsertNewAttrDetail(detail As QuaneRexAttrDetail) As Integer
            With detail
                ' Like the header insert, this stores the new Id on the object, ready to be used
                ' as fkQuaneRexAttrDetailId in a PVAV link.
                .Id = Db.Insert("INSERT INTO QuaneRexAttrDetail (fkQuaneRexAttrHeaderId, Name, PriceAdjustment, WeightAdjustment, ColorSquaresRgb, IsPreSelected, DisplayOrder) " &
                                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                .fkQuaneRexAttrHeaderId, Coerce.Text(.Name), .PriceAdjustment, .WeightAdjustment, .ColorSquaresRgb, .IsPreSelected, .DisplayOrder)
                Return .Id
            End With
        End Function

        Public Sub DeleteAttrDetail(id As Object)
            ' The detail's PVAV links remain; DeleteAttrDetailPVAVMapping_By_QuaneRexAttrDetailId
            ' removes them.
            Db.Execute("DELETE FROM QuaneRexAttrDetail WHERE Id = @p0", Db.ToInt(id))
        End Sub

        Public Sub DeleteAttrDetailAll()
            Db.Execute("DELETE FROM QuaneRexAttrDetail")
        End Sub
#End Region

#Region "Links"
        Public Function InsertNewAttrDetail_PVAV_Mapping(mapping As QuaneRexAttrDetail_PVAV_Mapping) As Integer
            ' Links a detail to the ProductAttributeValue built from it and stores the new link Id
            ' on the mapping object.
            mapping.Id = Db.Insert("INSERT INTO QuaneRexAttrDetail_PVAV_Mapping (fkQuaneRexAttrDetailId, fkPVAVId) VALUES (@p0, @p1)", mapping.fkQuaneRexAttrDetailId, mapping.fkPVAVId)
            Return mapping.Id
        End Function

        Public Sub DeleteAttrDetailPVAVMapping_By_QuaneRexAttrDetailId(detailId As Object)
            Db.Execute("DELETE FROM QuaneRexAttrDetail_PVAV_Mapping WHERE fkQuaneRexAttrDetailId = @p0", Db.ToInt(detailId))
        End Sub

        Public Sub DeleteAttrDetailPVAVMapping_All()
            Db.Execute("DELETE FROM QuaneRexAttrDetail_PVAV_Mapping")
        End Sub

        Private Shared Function ProductLinks(where As String, value As Object) As List(Of QuaneRexAttrHeader_ProductVariant_Mapping)
            ' The column name is joined into the SQL text. It is only ever given one of the two
            ' fixed column names used by the public wrappers below.
            Return Db.Query(Of QuaneRexAttrHeader_ProductVariant_Mapping)("SELECT * FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE " & where & " = @p0 ORDER BY Id", Db.ToInt(value))
        End Function

        Public Function GetAllAttrHeader_ProductVariant_Mapping_ByfkQuaneRexAttrHeaderid(headerId As Object) As List(Of QuaneRexAttrHeader_ProductVariant_Mapping)
            Return ProductLinks("fkQuaneRexAttrHeaderId", headerId)
        End Function

        Public Function GetAllAttrHeader_ProductVariant_Mapping_ByfkProductVariantId(productId As Object) As List(Of QuaneRexAttrHeader_ProductVariant_Mapping)
            Return ProductLinks("fkProductVariantId", productId)
        End Function

        Public Function InsertNewAttrHeader_ProductVariant_Mapping(mapping As QuaneRexAttrHeader_ProductVariant_Mapping) As Integer
            ' Nothing checks for an existing link, so applying a group twice to a product records
            ' two rows.
            mapping.Id = Db.Insert("INSERT INTO QuaneRexAttrHeader_ProductVariant_Mapping (fkQuaneRexAttrHeaderId, fkProductVariantId) VALUES (@p0, @p1)",
                                   mapping.fkQuaneRexAttrHeaderId, mapping.fkProductVariantId)
            Return mapping.Id
        End Function

        Public Sub DeleteAttrHeaderProductVariantMapping_By_QuaneRexAttrHeaderId(headerId As Object)
            Db.Execute("DELETE FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE fkQuaneRexAttrHeaderId = @p0", Db.ToInt(headerId))
        End Sub

        Public Sub DeleteAttrHeaderProductVariantMapping_All()
            Db.Execute("DELETE FROM QuaneRexAttrHeader_ProductVariant_Mapping")
        End Sub

        ''' <summary>The products the group was applied to.</summary>
        Public Function GetAllProductsByAttributeHeaderId(headerId As Object) As List(Of Product)
            ' Product is read whole. A product linked twice to the group still appears once,
            ' because of the IN subquery.
            Return Db.Query(Of Product)("SELECT * FROM Product WHERE Id IN (SELECT fkProductVariantId FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE fkQuaneRexAttrHeaderId = @p0) ORDER BY Name, Id",
                                        Db.ToInt(headerId))
        End Function

        ''' <summary>Unlinks the product from the groups of that product attribute (after its mapping was removed).</summary>
        Public Sub DeleteQuaneRexTableEntries(productAttributeId As Object, productId As Object)
            ' @p1 appears before @p0 in the text, but the arguments stay in the order (attribute,
            ' product). For example, attribute 7 and product 42 delete product 42's links to every
            ' header whose ProductAttributeId is 7.
            Db.Execute("DELETE FROM QuaneRexAttrHeader_ProductVariant_Mapping WHERE fkProductVariantId = @p1 AND fkQuaneRexAttrHeaderId IN " &
                       "(SELECT Id FROM QuaneRexAttrHeader WHERE ProductAttributeId = @p0)", Db.ToInt(productAttributeId), Db.ToInt(productId))
        End Sub
#End Region
    End Class
End Namespace
