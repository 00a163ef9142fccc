Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports quaneRex
Imports quaneRex.DAL

''' <summary>
''' Data layer (attributes, specifications, the program's attribute groups and grid layouts, and
''' the two table scripts) against the SQL Server stand-in. Names carry a fresh suffix; each test removes
''' the rows it made.
''' </summary>
<Collection("Program")>
Public Class DalAttributeTests
    ''' <summary>
    ''' Ten hex characters of a new GUID are appended to every name the tests make. xUnit builds a
    ''' new instance for each test, so each test has its own suffix and its rows cannot be confused
    ''' with another run's.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    Private ReadOnly attrs As New svcAttributes
    Private ReadOnly groups As New svcQuaneRexAttributes

    ''' <summary>The shipped script's text (copied to the test output with the program).</summary>
    Private Shared Function Script(name As String) As String
        ' The script is read from the folder the tests run in, so the named file must be copied to
        ' the output beside the test assembly. A missing file makes ReadAllText throw.
        Return File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name))
    End Function

    ''' <summary>
    ''' Maps the product to the attribute named attributeName, then adds one value per name with
    ''' DisplayOrder equal to its position, so "S", "M" get orders 0 and 1. The values take map.Id
    ''' as their key, so the mapping insert must leave its new Id in map. The attribute Id from
    ''' LoadAttributes is kept in map.ProductAttributeId for RemoveMapping.
    ''' </summary>
    Private Function NewMapping(productId As Integer, attributeName As String, ParamArray values As String()) As Product_ProductAttribute_Mapping
        Dim map As New Product_ProductAttribute_Mapping
        map.ProductId = productId : map.ProductAttributeId = attrs.LoadAttributes(attributeName, "") : map.AttributeControlTypeId = 1
        attrs.InsertProduct_ProductAttribute_Mapping(map)
        For i = 0 To values.Length - 1
            Dim v As New ProductAttributeValue
            v.ProductAttributeMappingId = map.Id : v.Name = values(i) : v.DisplayOrder = i
            attrs.InsertProductAttributeValue(v)
        Next
        Return map
    End Function

    ''' <summary>
    ''' Deletes in the reverse of NewMapping's order (values, then the mapping, then the attribute),
    ''' so no row is left pointing at one already removed.
    ''' </summary>
    Private Shared Sub RemoveMapping(map As Product_ProductAttribute_Mapping)
        Sql("DELETE FROM ProductAttributeValue WHERE ProductAttributeMappingId = @p0", map.Id)
        Sql("DELETE FROM Product_ProductAttribute_Mapping WHERE Id = @p0", map.Id)
        Sql("DELETE FROM ProductAttribute WHERE Id = @p0", map.ProductAttributeId)
    End Sub

    <Fact>
    Public Sub DetermineIfNoTablesMakesTheGroupTablesOnceAndTestIfNoTablesReportsThem()
        ' The two link tables are dropped before detail and header, so no table goes while another
        ' still refers to it.
        For Each t In {"QuaneRexAttrDetail_PVAV_Mapping", "QuaneRexAttrHeader_ProductVariant_Mapping", "QuaneRexAttrDetail", "QuaneRexAttrHeader"}
            Sql("DROP TABLE IF EXISTS " & t)
        Next
        ' TestIfNoTables counts the group tables that exist: 0 after the drops, 4 once
        ' DetermineIfNoTables has made them.
        Assert.Equal(0, groups.TestIfNoTables())
        Call New clsCommon().DetermineIfNoTables()
        Assert.Equal(4, groups.TestIfNoTables())
        ' This header row marks the tables just made. If a later call or the script dropped and
        ' remade them, the row would be gone and the count read below would be 0.
        Dim header As New QuaneRexAttrHeader
        header.GroupName = "Dal3 " & tag : header.crdate = Now
        groups.InsertNewAttrHeader(header)
        ' Neither a second call nor the script itself remakes tables that exist.
        Call New clsCommon().DetermineIfNoTables()
        Sql(Script("QuaneRexAttributeTables.txt"))
        Assert.Equal(1, groups.GetAllAttrHeaderById(header.Id).Count)
        groups.DeleteAttrHeader(header.Id)
    End Sub

    <Fact>
    Public Sub GroupWithTwoDetailsMappedToProductValuesIsReadBackByHeaderId()
        Call New clsCommon().DetermineIfNoTables()
        ' Random.Next(9999) gives 0 to 9998, so the id lies in 970000 to 979998. No Product row is
        ' made for it; it only keys the mappings.
        Dim productId = 970000 + New Random().Next(9999)
        ' No values are passed here; the loop below adds one value per detail.
        Dim map = NewMapping(productId, "Dal3 Size " & tag)
        Dim header As New QuaneRexAttrHeader
        header.ProductAttributeId = map.ProductAttributeId : header.GroupName = "Dal3 sizes " & tag : header.crdate = Now
        ' InsertNewAttrHeader returns the new header's Id, which keys the details and the variant
        ' mapping below.
        Dim headerId = groups.InsertNewAttrHeader(header)
        Try
            For Each name In {"S", "M"}
                Dim d As New QuaneRexAttrDetail
                ' Only "S" is pre-selected. Both details carry the same price adjustment, so the
                ' read-back can check it on whichever row comes first.
                d.fkQuaneRexAttrHeaderId = headerId : d.Name = name : d.PriceAdjustment = 1.5D : d.IsPreSelected = (name = "S")
                groups.InsertNewAttrDetail(d)
                Dim v As New ProductAttributeValue
                v.ProductAttributeMappingId = map.Id : v.Name = d.Name : v.PriceAdjustment = d.PriceAdjustment
                Dim link As New QuaneRexAttrDetail_PVAV_Mapping
                ' InsertProductAttributeValue returns the value's new Id, and the link ties it to
                ' the detail, whose Id the detail insert must have filled in.
                link.fkQuaneRexAttrDetailId = d.Id : link.fkPVAVId = attrs.InsertProductAttributeValue(v)
                groups.InsertNewAttrDetail_PVAV_Mapping(link)
            Next
            Dim applied As New QuaneRexAttrHeader_ProductVariant_Mapping
            applied.fkQuaneRexAttrHeaderId = headerId : applied.fkProductVariantId = productId
            groups.InsertNewAttrHeader_ProductVariant_Mapping(applied)

            ' Names are sorted before comparing, so the order in which details come back is not
            ' part of the check.
            Dim details = groups.GetAllAttrDetailByHeaderId(headerId.ToString())
            Assert.Equal({"M", "S"}, details.Select(Function(d) d.Name).OrderBy(Function(n) n).ToArray())
            Assert.Equal(1.5D, details(0).PriceAdjustment)
            Assert.True(details.Single(Function(d) d.Name = "S").IsPreSelected)
            Assert.Equal(headerId, groups.GetAllAttrHeadersByPVId(productId).Single().Id)
            Assert.Equal(map.ProductAttributeId, groups.GetAllAttrHeaderById(headerId).Single().ProductAttributeId.Value)
            ' The product has exactly one attribute mapping, so Single holds; its values are the
            ' two added in the loop.
            Dim values = attrs.Get_PVAVMapByProductId(productId).Single().ProductAttributeValues
            For Each d In details
                ' The link is read straight from its table, and each detail's linked value must
                ' carry the detail's own name.
                Dim valueId = CInt(Sql("SELECT fkPVAVId FROM QuaneRexAttrDetail_PVAV_Mapping WHERE fkQuaneRexAttrDetailId = @p0", d.Id))
                Assert.Equal(d.Name, values.Single(Function(v) v.Id = valueId).Name)
            Next
        Finally
            ' Each detail's link rows go before the detail, and the variant mapping before its
            ' header. The attribute mapping and its values go last.
            For Each d In groups.GetAllAttrDetailByHeaderId(headerId)
                groups.DeleteAttrDetailPVAVMapping_By_QuaneRexAttrDetailId(d.Id)
                groups.DeleteAttrDetail(d.Id)
            Next
            groups.DeleteAttrHeaderProductVariantMapping_By_QuaneRexAttrHeaderId(headerId)
            groups.DeleteAttrHeader(headerId)
            RemoveMapping(map)
        End Try
    End Sub

    <Fact>
    Public Sub BulkEditLayoutIsSavedReadByScreenAndNameAndDeleted()
        ' The script runs on every opening of the screen: it must leave one default layout however often it runs.
        Sql(Script("BulkEditTable.txt"))
        Dim svc As New svcBulkEdit
        ' Counts the default layout's rows after one run of the script. After a second run the
        ' count must be unchanged and above zero.
        Dim defaults = svc.GetBulkEditByScreenNameLayoutName("BulkEditProducts", "default").Count
        Sql(Script("BulkEditTable.txt"))
        Assert.True(defaults > 0)
        Assert.Equal(defaults, svc.GetBulkEditByScreenNameLayoutName("BulkEditProducts", "default").Count)

        ' A screen name of its own keeps these layout rows apart from every other run's.
        Dim screen = "Dal3Screen" & tag
        Dim common As New clsCommon
        ' InsertUpdateColumnToBulkEditTable returns a positive value when it adds a column and 0
        ' when the column exists and is updated. The third call changes Sku to hidden at index 3.
        Assert.True(common.InsertUpdateColumnToBulkEditTable(screen, "mine", "Sku", True, 2) > 0)
        Assert.True(common.InsertUpdateColumnToBulkEditTable(screen, "mine", "Name", True, 1) > 0)
        Assert.Equal(0, common.InsertUpdateColumnToBulkEditTable(screen, "mine", "Sku", False, 3))

        ' The layout is asked for as "MINE" though saved as "mine", so the layout name matches
        ' regardless of case. Columns come back by index: Name (1) before Sku (3).
        Dim layout = svc.GetBulkEditByScreenNameLayoutName(screen, "MINE")
        Assert.Equal({"Name", "Sku"}, layout.Select(Function(c) c.CoName).ToArray())
        Assert.False(layout(1).CoIsVisible)
        Assert.Equal(3, layout(1).CoIndex)
        ' The new screen has exactly one layout name.
        Assert.Equal({"mine"}, svc.GetBulkEditLayoutsByScreenName(screen).ToArray())

        svc.DeleteByScreenNameLayoutName(screen, "mine")
        Assert.Empty(svc.GetBulkEditByScreenNameLayoutName(screen, "mine"))
    End Sub

    <Fact>
    Public Sub SpecificationOptionIsFoundByAttributeAndName()
        Dim specs As New svcSpecifications
        Dim attributeName = "Dal3 Material " & tag
        ' LoadSpecificationDetails makes the attribute and its option when they are missing and
        ' returns the option's Id. A second call with the same names must return that same Id and
        ' add no duplicate.
        Dim optionId = specs.LoadSpecificationDetails(attributeName, "Cotton", 1)
        Dim attributeId = specs.GetSpecAttributeByName(attributeName).Single().Id
        Try
            ' The option is found by "COTTON", so option names match regardless of case; here the
            ' attribute Id is passed as text.
            Assert.Equal(optionId, specs.GetSpecificationAttributeOption(attributeId.ToString(), "COTTON").Single().Id)
            Assert.Equal(optionId, specs.LoadSpecificationDetails(attributeName, "Cotton", 1))
            ' A name with no option gives an empty result rather than an error.
            Assert.Empty(specs.GetSpecificationAttributeOptionByAttrIdAttrName(attributeId, "Wool"))
        Finally
            ' Options go first, then the attribute they belong to.
            Sql("DELETE FROM SpecificationAttributeOption WHERE SpecificationAttributeId = @p0", attributeId)
            Sql("DELETE FROM SpecificationAttribute WHERE Id = @p0", attributeId)
        End Try
    End Sub

    <Fact>
    Public Sub AttributeCombinationStockIsUpdated()
        Dim p As New Product
        p.Name = "Dal3 tee " & tag : p.Sku = "DAL3-" & tag : p.CreatedOnUtc = Date.UtcNow : p.UpdatedOnUtc = Date.UtcNow
        Dim productId = New svcProduct().InsertProductQuery(p)
        ' FindProductAttributeCombinationExact takes the product object itself, so its Id is set
        ' from the insert's result.
        p.Id = productId
        ' Two values, S and M, at display orders 0 and 1.
        Dim map = NewMapping(productId, "Dal3 Size " & tag, "S", "M")
        Try
            ' As the stock screen does: combinations of the product's attributes, XML of the chosen value, insert, then edit.
            Dim attributeName = attrs.Get_PVAVMapBySKU(p.Sku).Single().AttributeName
            ' The attribute name is read back through the product's Sku. The combinations come one
            ' per value in display order, S then M.
            Dim combos = attrs.Get_AttrCombinations(p.Sku, attributeName)
            Assert.Equal({"S", "M"}, combos.Select(Function(c) c.AttrValueName1).ToArray())
            Dim m = combos(1)
            ' A ProductAttribute carries the mapping Id (PVAVMapId1) into AddProductAttribute,
            ' which builds the attributes XML naming the M value from an empty start.
            Dim mapping As New ProductAttribute
            mapping.Id = m.PVAVMapId1
            Dim xml = attrs.AddProductAttribute("", mapping, m.AttrValueId1)

            Dim combination As New ProductAttributeCombination
            combination.ProductId = m.PID : combination.AttributesXml = xml : combination.StockQuantity = 0
            ' The insert returns the new combination's Id; stock starts at 0.
            Dim comboId = attrs.InsertToProductAttributeCombination(combination)
            ' Among the positional arguments, the text "7" becomes StockQuantity 7, "DAL3-M"
            ' becomes the Sku, and a True allows out-of-stock orders, as the checks below show.
            attrs.UpdateProductAttributeCombinationById(comboId, xml, True, "7", "DAL3-M", Nothing, "", 12.5D, True)

            ' The combination is found only by exactly this XML.
            Dim found = attrs.FindProductAttributeCombinationExact(p, xml).Single()
            Assert.Equal(comboId, found.Id)
            Assert.Equal(7, found.StockQuantity)
            Assert.Equal("DAL3-M", found.Sku)
            Assert.True(found.AllowOutOfStockOrders)
            ' The XML for the S value finds nothing, since only the M combination exists.
            mapping.Id = combos(0).PVAVMapId1
            Assert.Empty(attrs.FindProductAttributeCombinationExact(p, attrs.AddProductAttribute("", mapping, combos(0).AttrValueId1)))
        Finally
            ' Combinations are removed first, then the attribute mapping with its values and
            ' attribute, then the product they all refer to.
            Sql("DELETE FROM ProductAttributeCombination WHERE ProductId = @p0", productId)
            RemoveMapping(map)
            Sql("DELETE FROM Product WHERE Id = @p0", productId)
        End Try
    End Sub
End Class
