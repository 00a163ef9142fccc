' Holds the constructor, disposal and form-level state for a form that reads product rows from the
' Products worksheet of an Excel workbook through an OLE DB select. The many tmp fields hold the
' values of one row while it is processed. The counters tally inserts, updates and exceptions for
' a mass update whose results file lives beside the executable. Data-layer, business-layer,
' licence and web-service objects are created once per form instance and shared by the form's
' other methods.
Imports System.ComponentModel
Imports System.IO
Imports QuaneRex.DAL
Imports System.Threading
Imports quaneRex.register.quanerex.com
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports System.Data.OleDb
Imports System.Linq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportXLSNew
    Inherits frmCommon

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' VB runs the field initializers below before this body, so every helper object already exists
    ''' when the designer controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form dispose itself even if disposing the designer components
        ' throws.
        Try
            ' Designer components are released only on an explicit Dispose call; when disposing is
            ' False, managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Starts empty.
    ''' </summary>
    Private gbltblManufacturers As New List(Of DAL.Manufacturer)

#Region "Variables for temp holding data"
    Private a As New clsCommon
    ''' <summary>
    ''' The trailing backslash lets an image file name be appended directly to this path.
    ''' </summary>
    Dim myImageDir As String = AppDomain.CurrentDomain.BaseDirectory + "WebSiteImages\"
    Dim tmpName As String = ""
    Dim tmpShortDescription As String = ""
    Dim tmpFullDescription As String = ""
    Dim tmpMetaKeywords As String = ""
    Dim tmpMetaDescription As String = ""
    Dim tmpMetaTitle As String = ""
    Dim tmpSKU As String = ""
    Dim tmpManufacturerPartNumber As String = ""
    Dim tmpDisableWishlistButton As Boolean = False
    ''' <summary>
    ''' Both timestamps take the local time once, when the form is created, not when a row is read.
    ''' </summary>
    Dim tmpCreatedOn As DateTime = Now
    Dim tmpUpdatedOn As DateTime = Now
    Dim tmpProductVariantID As Int32
    Dim strBld As New Text.StringBuilder()
    Dim tmpBackorders As Int32
    Dim tmpCategoryProcessInd As String
    Dim tmpManufacturerArray As System.Array
    Dim tmpManufacturerProcessInd As String
    Dim tmpProductDeleted As Boolean = False
    Dim tmpPictureId As Int32 = 0
    Dim tmpAvailableStartDateTimeUtc As String = ""
    Dim tmpAvailableEndDateTimeUtc As String = ""
    Dim tmpVariantDeleted As Boolean = False
    Dim tmpDisplayOrder As Int32 = 1
    Dim tmpProcessThis As String = ""
    Dim tmpSename As String = ""
    Dim tmpHasDiscountsApplied As Boolean
#End Region

#Region "variables for Massupdate "
    ''' <summary>
    ''' Holds whether images may be overwritten; starts False.
    ''' </summary>
    Dim tmpOverWriteImages As Boolean = False
    ''' <summary>
    ''' Counters start at zero.
    ''' </summary>
    Dim intTotInserts As Int32 = 0
    Dim intTotUpdates As Int32 = 0
    Dim intTotExcept As Int32 = 0
    Dim intTotTotals As Int32 = 0
    Dim intPartNotFound As Int32 = 0
    Dim intMaxErrors As Int32 = 50
    Dim clsConn As New clsConnStrings()
    ''' <summary>
    ''' Built from the startup folder, so the results file sits next to the executable.
    ''' </summary>
    Dim tmpResultsFile As String = Application.StartupPath & "\MassUpdate.txt"
    Dim isLicensed As Boolean = False
    Dim clsproduct As New clsProduct
    Private BAL_Categories As New QuaneRex.BAL.Categories
    Private BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings()
    Private lm As New clsLicMgr()
    Private we As New quaneRex.register.quanerex.com.svcSoapClient()
#End Region

#Region "New Temp Variables"

    Dim tmpAvailableForPreOrder As Boolean = False
    Dim tmpAdminComment As String = ""
    Dim tmpProductTypeId As Integer = 0
    Dim tmpParentGroupedProductId As Integer = 0
    Dim tmpParentGroupedSku As String = ""
    Dim tmpVisibleIndividually As Boolean = True
    Dim tmpVendorId As Integer = 0
    Dim tmpAllowAddingOnlyExistingAttributeCombinations As Boolean = False
    Dim tmpWarehouseId As Integer = 0
    Dim tmpDeliveryDateId As Integer = 0
    Dim tmpBasepriceEnabled As Boolean = False
    Dim tmpBasepriceAmount As Decimal = 0
    Dim tmpBasepriceUnitId As Integer = 0
    Dim tmpBasepriceBaseAmount As Decimal = 0
    Dim tmpBasepriceBaseUnitId As Integer = 0
    Dim tmpMarkAsNew As Boolean = False
    Dim tmpOverrideGiftCard As Decimal = 0

#End Region


    ''' <summary>
    ''' Returns at most 10000 rows from the Products worksheet. Rows with an empty or null Name are
    ''' skipped by Len(Name)&gt;0. ProcessThis must equal True or the text 'True with a leading
    ''' apostrophe, since the tripled quote in the SQL literal encodes one apostrophe. For example,
    ''' a row named Widget with ProcessThis set to False is left out, and so is a row with
    ''' ProcessThis True but a blank Name.
    ''' </summary>
    Dim selectQuery As String = " Select   top 10000 ProcessThis, Name,	Short" _
    + "Description, 	FullDescription,ShowOnHomePage,	 MetaKeywords, 	MetaDescription,Meta" _
    + "Title,	SeName, AllowCustomerReviews,ProductPublished,  ProductDeleted, Sku, GTIN, Produ" _
    + "ctTemplateId, VariantName, VariantDescription, ProcessCategories, CategoryList, Proc" _
    + "essImages, ImagePath, ImageName, OverWriteImages, ProcessManufacturers, Manufactu" _
    + "rerList, ProcessVariantImage, VariantImageName, ManufacturerPartNumber,  IsGiftCar" _
    + "d, DisableWishListButton, DisableBuyButton, GiftCardTypeId, IsDownload, DownloadId" _
    + ", UnlimitedDownloads, MaxNumberOfDownloads, DownloadExpirationDays, DownloadActiv" _
    + "ationTypeId ,  HasSampleDownload,	SampleDownloadId,	HasUserAgreement, UserAgreementTe" _
    + "xt, IsRecurring, RecurringCycleLength, RecurringCyclePeriodId, RecurringTotalCycl" _
    + "es,  IsShipEnabled, 	IsFreeShipping,  AdditionalShippingCharge,	IsTaxExempt,	TaxCat" _
    + "egoryId,	ManageInventoryMethodId, StockQuantity,	DisplayStockAvailability, DisplayS" _
    + "tockQuantity, MinStockQuantity	,  LowStockActivityId,	NotifyAdminForQuantityBelow," _
    + " BackOrderModeId, 	OrderMinimumQuantity,	OrderMaximumQuantity,	DisableBuyButton,	Cal" _
    + "lForPrice, Price,	OldPrice,	 ProductCost, CustomerEntersPrice,  MinimumCustomerEnter" _
    + "edPrice, MaximumCustomerEnteredPrice, Weight,	Length,	Width,	Height	, CreatedOnU" _
    + "tc,  UpdatedOnUtc, PictureId, AvailableStartDateTimeUtc, AvailableEndDateTimeUtc," _
    + "    VariantPublished, VariantDeleted, DisplayOrder, AvailableForPreOrder, AllowAddin" _
    + "gOnlyExistingAttributeCombinations from [Products$] where Len(Name)>0 and (ProcessT" _
    + "his = 'True' or ProcessThis = '''True')"

    ''' <summary>
    ''' These service objects are created with the form and shared by its methods.
    ''' </summary>
    Private svcProduct As New DAL.svcProduct
    Private svcUrlRec As New QuaneRex.BAL.UrlRecord
    Private svcStore As New svcStores.svcStores
End Class
