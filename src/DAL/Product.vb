' Product row (table Product) as read and written by svcProduct. Property names are the column names
' (Db.Query maps by name); money and sizes are Decimal, ids and counts Integer, flags Boolean, and the
' dates the forms test with .HasValue are Date?.
Namespace DAL

    ''' <summary>
    ''' Holds one row; since rows are matched to properties by name, renaming a property here stops
    ''' its column from being read or written through it.
    ''' </summary>
    Public Class Product
        ''' <summary>
        ''' Key that Product_Category_Mapping, Product_Manufacturer_Mapping, Product_Picture_Mapping
        ''' and TierPrice rows point to through ProductId; the export numbers its pages by this Id
        ''' in ascending order.
        ''' </summary>
        Public Property Id As Integer
        Public Property Name As String
        Public Property ShortDescription As String
        Public Property FullDescription As String
        Public Property AdminComment As String
        Public Property ProductTemplateId As Integer
        ''' <summary>5 simple, 10 grouped.</summary>
        Public Property ProductTypeId As Integer
        ''' <summary>
        ''' Id of the grouped parent product; the export looks this id up and writes the parent's
        ''' Sku to ParentGroupedSku.
        ''' </summary>
        Public Property ParentGroupedProductId As Integer
        Public Property VisibleIndividually As Boolean
        Public Property VendorId As Integer
        Public Property ShowOnHomePage As Boolean
        Public Property MetaKeywords As String
        Public Property MetaDescription As String
        Public Property MetaTitle As String
        Public Property AllowCustomerReviews As Boolean
        Public Property ApprovedRatingSum As Integer
        Public Property SubjectToAcl As Boolean
        Public Property LimitedToStores As Boolean
        ''' <summary>
        ''' The attribute imports find a product by Sku with MIN(Id), so when two products share a
        ''' Sku the one with the lower Id receives the attribute data.
        ''' </summary>
        Public Property Sku As String
        Public Property ManufacturerPartNumber As String
        Public Property Gtin As String
        Public Property IsGiftCard As Boolean
        Public Property GiftCardTypeId As Integer
        ''' <summary>
        ''' Nullable, so an unset amount (Nothing) stays distinct from an amount of 0.
        ''' </summary>
        Public Property OverriddenGiftCardAmount As Decimal?
        Public Property IsDownload As Boolean
        Public Property DownloadId As Integer
        Public Property UnlimitedDownloads As Boolean
        Public Property MaxNumberOfDownloads As Integer
        ''' <summary>
        ''' Nullable like the gift card amount: Nothing and 0 days are different values.
        ''' </summary>
        Public Property DownloadExpirationDays As Integer?
        Public Property DownloadActivationTypeId As Integer
        Public Property HasSampleDownload As Boolean
        Public Property SampleDownloadId As Integer
        Public Property HasUserAgreement As Boolean
        Public Property UserAgreementText As String
        Public Property IsRecurring As Boolean
        Public Property RecurringCycleLength As Integer
        Public Property RecurringCyclePeriodId As Integer
        Public Property RecurringTotalCycles As Integer
        Public Property IsRental As Boolean
        Public Property RentalPriceLength As Integer
        Public Property RentalPricePeriodId As Integer
        Public Property IsShipEnabled As Boolean
        Public Property IsFreeShipping As Boolean
        Public Property ShipSeparately As Boolean
        Public Property AdditionalShippingCharge As Decimal
        Public Property DeliveryDateId As Integer
        Public Property IsTaxExempt As Boolean
        Public Property TaxCategoryId As Integer
        ''' <summary>
        ''' The export reads this column under the alias IsService.
        ''' </summary>
        Public Property IsTelecommunicationsOrBroadcastingOrElectronicServices As Boolean
        Public Property ManageInventoryMethodId As Integer
        Public Property UseMultipleWarehouses As Boolean
        Public Property WarehouseId As Integer
        ''' <summary>
        ''' Stock of the product as a whole; stock per combination of attribute values is kept
        ''' separately in ProductAttributeCombination.StockQuantity.
        ''' </summary>
        Public Property StockQuantity As Integer
        Public Property DisplayStockAvailability As Boolean
        Public Property DisplayStockQuantity As Boolean
        Public Property MinStockQuantity As Integer
        Public Property LowStockActivityId As Integer
        Public Property NotifyAdminForQuantityBelow As Integer
        Public Property BackorderModeId As Integer
        Public Property OrderMinimumQuantity As Integer
        Public Property OrderMaximumQuantity As Integer
        Public Property AllowedQuantities As String
        Public Property AllowAddingOnlyExistingAttributeCombinations As Boolean
        Public Property NotReturnable As Boolean
        Public Property DisableBuyButton As Boolean
        Public Property DisableWishlistButton As Boolean
        Public Property AvailableForPreOrder As Boolean
        Public Property PreOrderAvailabilityStartDateTimeUtc As Date?
        Public Property CallForPrice As Boolean
        Public Property Price As Decimal
        Public Property OldPrice As Decimal
        Public Property ProductCost As Decimal
        Public Property CustomerEntersPrice As Boolean
        Public Property MinimumCustomerEnteredPrice As Decimal
        Public Property MaximumCustomerEnteredPrice As Decimal
        Public Property BasepriceEnabled As Boolean
        Public Property BasepriceAmount As Decimal
        Public Property BasepriceUnitId As Integer
        Public Property BasepriceBaseAmount As Decimal
        Public Property BasepriceBaseUnitId As Integer
        Public Property MarkAsNew As Boolean
        ''' <summary>
        ''' MarkAsNew is paired with this start and the end below; each may be Nothing independently
        ''' of the other.
        ''' </summary>
        Public Property MarkAsNewStartDateTimeUtc As Date?
        Public Property MarkAsNewEndDateTimeUtc As Date?
        ''' <summary>
        ''' A stored flag: nothing in this class derives it from the TierPrice rows, so it has to be
        ''' written alongside them.
        ''' </summary>
        Public Property HasTierPrices As Boolean
        Public Property HasDiscountsApplied As Boolean
        Public Property Weight As Decimal
        Public Property Length As Decimal
        Public Property Width As Decimal
        Public Property Height As Decimal
        Public Property AvailableStartDateTimeUtc As Date?
        Public Property AvailableEndDateTimeUtc As Date?
        Public Property DisplayOrder As Integer
        Public Property Published As Boolean
        ''' <summary>
        ''' Soft-delete flag: the export selects rows by this value and GetTotalRecs counts only
        ''' rows where it is False.
        ''' </summary>
        Public Property Deleted As Boolean
        ''' <summary>
        ''' Plain Date, not Date?, so an unset value reads as Date's default rather than Nothing.
        ''' </summary>
        Public Property CreatedOnUtc As Date
        Public Property UpdatedOnUtc As Date

        ''' <summary>Not a column: thumbnail (PNG bytes) that clsProduct fills for the product grids.</summary>
        Public Property Picture1 As Byte()

        ' Not columns: the related rows the bulk-edit grid lists as (hidden) columns. Never filled.
        Public Property Product_Category_Mapping As ICollection(Of Product_Category_Mapping) = New List(Of Product_Category_Mapping)
        ''' <summary>
        ''' Each of these collections starts as an empty list, so code that reads or binds it gets
        ''' zero items rather than Nothing.
        ''' </summary>
        Public Property Product_Manufacturer_Mapping As ICollection(Of Product_Manufacturer_Mapping) = New List(Of Product_Manufacturer_Mapping)
        Public Property Product_Picture_Mapping As ICollection(Of Product_Picture_Mapping) = New List(Of Product_Picture_Mapping)
        Public Property ProductReviews As ICollection(Of Object) = New List(Of Object)
        Public Property Product_SpecificationAttribute_Mapping As ICollection(Of Object) = New List(Of Object)
        Public Property ProductTags As ICollection(Of Object) = New List(Of Object)
    End Class
End Namespace
