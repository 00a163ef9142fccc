' Rows of the attribute, specification, attribute-group and bulk-edit tables read and written by
' svcAttributes, svcSpecifications, svcQuaneRexAttributes and svcBulkEdit, and the small classes their
' screens bind to. Property names are the column names (Db.Query maps by name).
Namespace DAL

    Public Class ProductAttribute
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
    End Class

    Public Class Product_ProductAttribute_Mapping
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property ProductAttributeId As Integer
        Public Property TextPrompt As String
        Public Property IsRequired As Boolean
        ''' <summary>1 drop-down, 2 radio buttons, 3 checkboxes, 4 text box, 10 multi-line, 20 date, 30 file, 40 colour squares.</summary>
        Public Property AttributeControlTypeId As Integer
        Public Property DisplayOrder As Integer
        Public Property ValidationMinLength As Integer?
        Public Property ValidationMaxLength As Integer?
        Public Property ValidationFileAllowedExtensions As String
        Public Property ValidationFileMaximumSize As Integer?
        Public Property DefaultValue As String
        ''' <summary>Filled only by svcAttributes.Get_PVAVMapByProductId.</summary>
        Public Property ProductAttributeValues As ICollection(Of ProductAttributeValue) = New List(Of ProductAttributeValue)
    End Class

    Public Class ProductAttributeValue
        Public Property Id As Integer
        Public Property ProductAttributeMappingId As Integer
        Public Property AttributeValueTypeId As Integer
        Public Property AssociatedProductId As Integer
        Public Property Name As String
        Public Property ColorSquaresRgb As String
        Public Property PriceAdjustment As Decimal
        Public Property WeightAdjustment As Decimal
        Public Property Cost As Decimal
        Public Property Quantity As Integer
        Public Property IsPreSelected As Boolean
        Public Property DisplayOrder As Integer
        Public Property PictureId As Integer
    End Class

    ''' <summary>AttributesXml holds the chosen mapping/value ids in the store's format (see svcAttributes.AddProductAttribute).</summary>
    Public Class ProductAttributeCombination
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property AttributesXml As String
        Public Property StockQuantity As Integer
        Public Property AllowOutOfStockOrders As Boolean
        Public Property Sku As String
        Public Property ManufacturerPartNumber As String
        Public Property Gtin As String
        Public Property OverriddenPrice As Decimal?
    End Class

    Public Class SpecificationAttribute
        Public Property Id As Integer
        Public Property Name As String
        Public Property DisplayOrder As Integer
    End Class

    Public Class SpecificationAttributeOption
        Public Property Id As Integer
        Public Property SpecificationAttributeId As Integer
        Public Property Name As String
        Public Property DisplayOrder As Integer
    End Class

    Public Class Product_SpecificationAttribute_Mapping
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property AttributeTypeId As Integer
        Public Property SpecificationAttributeOptionId As Integer
        Public Property CustomValue As String
        Public Property AllowFiltering As Boolean
        Public Property ShowOnProductPage As Boolean
        Public Property DisplayOrder As Integer
    End Class

    ''' <summary>An attribute group of the program's own (table QuaneRexAttrHeader).</summary>
    Public Class QuaneRexAttrHeader
        Public Property Id As Integer
        Public Property ProductAttributeId As Integer?
        Public Property GroupName As String
        Public Property crdate As Date
    End Class

    ''' <summary>One value of a group (table QuaneRexAttrDetail).</summary>
    Public Class QuaneRexAttrDetail
        Public Property Id As Integer
        Public Property fkQuaneRexAttrHeaderId As Integer
        Public Property Name As String
        Public Property PriceAdjustment As Decimal
        Public Property WeightAdjustment As Decimal
        Public Property ColorSquaresRgb As String
        Public Property IsPreSelected As Boolean
        Public Property DisplayOrder As Integer
    End Class

    ''' <summary>Links a group value to the ProductAttributeValue made from it.</summary>
    Public Class QuaneRexAttrDetail_PVAV_Mapping
        Public Property Id As Integer
        Public Property fkQuaneRexAttrDetailId As Integer
        Public Property fkPVAVId As Integer
    End Class

    ''' <summary>Links a group to a product it was applied to.</summary>
    Public Class QuaneRexAttrHeader_ProductVariant_Mapping
        Public Property Id As Integer
        Public Property fkQuaneRexAttrHeaderId As Integer?
        Public Property fkProductVariantId As Integer
    End Class

    ''' <summary>One column of a saved grid layout (table QuaneRexBulkEdit).</summary>
    Public Class QuaneRexBulkEdit
        Public Property Id As Integer
        Public Property ScreenName As String
        Public Property LayoutName As String
        Public Property CoName As String
        Public Property CoIsVisible As Boolean
        Public Property CoIndex As Integer
    End Class

    ''' <summary>
    ''' A specification row of the quick-entry grid. The order of the properties is the grid's column
    ''' order: the screen hides columns 0, 1 and 3 and shows 2 (attribute) and 4 (value).
    ''' </summary>
    Public Class clsProdSpec
        Public Property ProductId As Integer
        Public Property SpecificationAttributeId As Integer
        Public Property SpecificationAttributeName As String = ""
        ''' <summary>0 when the product has no value for the attribute.</summary>
        Public Property SpecificationAttributeOptionId As Integer
        Public Property SpecificationAttributeOptionName As String = ""
    End Class

    ''' <summary>An attribute mapped to a product (Id is the mapping's).</summary>
    Public Class clsPVAVMap
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property ProductAttributeId As Integer
        Public Property AttributeName As String
    End Class

    ''' <summary>
    ''' One combination of attribute values of a product. Slot n (1 to 8) holds the nth attribute: its
    ''' id (0 when the slot is unused), mapping id, name, and the chosen value's id and name.
    ''' </summary>
    Public Class clsAttrCombination
        Public Property Sku As String
        Public Property PID As Integer
        Public Property AttrId1 As Integer
        Public Property PVAVMapId1 As Integer
        Public Property AttrName1 As String
        Public Property AttrValueId1 As Integer
        Public Property AttrValueName1 As String
        Public Property AttrId2 As Integer
        Public Property PVAVMapId2 As Integer
        Public Property AttrName2 As String
        Public Property AttrValueId2 As Integer
        Public Property AttrValueName2 As String
        Public Property AttrId3 As Integer
        Public Property PVAVMapId3 As Integer
        Public Property AttrName3 As String
        Public Property AttrValueId3 As Integer
        Public Property AttrValueName3 As String
        Public Property AttrId4 As Integer
        Public Property PVAVMapId4 As Integer
        Public Property AttrName4 As String
        Public Property AttrValueId4 As Integer
        Public Property AttrValueName4 As String
        Public Property AttrId5 As Integer
        Public Property PVAVMapId5 As Integer
        Public Property AttrName5 As String
        Public Property AttrValueId5 As Integer
        Public Property AttrValueName5 As String
        Public Property AttrId6 As Integer
        Public Property PVAVMapId6 As Integer
        Public Property AttrName6 As String
        Public Property AttrValueId6 As Integer
        Public Property AttrValueName6 As String
        Public Property AttrId7 As Integer
        Public Property PVAVMapId7 As Integer
        Public Property AttrName7 As String
        Public Property AttrValueId7 As Integer
        Public Property AttrValueName7 As String
        Public Property AttrId8 As Integer
        Public Property PVAVMapId8 As Integer
        Public Property AttrName8 As String
        Public Property AttrValueId8 As Integer
        Public Property AttrValueName8 As String
    End Class

    ''' <summary>Holder of clsRentalPeriodLength, which the quick-entry screen reaches through Imports QuaneRex.DAL.clsGlobal.</summary>
    Public Class clsGlobal
        ''' <summary>An entry of the rental period list (Days, Weeks, ...).</summary>
        Public Class clsRentalPeriodLength
            Public Property LengthId As Integer
            Public Property LengthName As String
        End Class
    End Class
End Namespace
