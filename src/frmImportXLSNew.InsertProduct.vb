' Turns one spreadsheet row, held in the tmp fields of this partial form class, into a stored
' product and an optional variant picture. InsertProduct copies the fields into a Product, saves
' it through svcProduct and writes a URL record for it. ProcessVariantImage reads an image from a
' local folder or through getImageByUrl and stores it either as a file named after a new picture
' id or as bytes in the database, leaving that id in gblVariantImageID. When chkRunTest is checked
' nothing is written: images are only checked for being readable and no product is created. Each
' outcome goes to objStreamWriter and the list view, and Label1 is set on the UI thread.
Option Strict Off
Imports Telerik.WinControls.UI
Imports QuaneRex.DAL
Imports QuaneRex.BAL

Partial Public Class frmImportXLSNew
    Inherits frmCommon

    ''' <summary>
    ''' Per-row values read by InsertProduct; nothing here resets them between rows, so each must be
    ''' assigned for the current row before the insert or the previous row's value carries over.
    ''' </summary>
    Private tmpShowOnHomePage As Boolean
    Private tmpAllowCustomerReviews As Boolean
    Private tmpPublished As Boolean
    Private tmpProductTemplateId As String
    Private tmpIsDownload As Boolean
    Private tmpDownloadID As Integer
    Private tmpUnlimitedDownloads As Boolean
    Private tmpMaxNumberOfDownloads As Integer
    Private tmpHasSampleDownload As Boolean
    Private tmpSampleDownloadID As Integer
    Private tmpIsShipEnabled As Boolean
    Private tmpIsFreeShipping As Boolean
    Private tmpAdditionalShippingCharge As Double
    Private tmpHasTierPrices As Boolean
    Private tmpIsTaxExempt As Boolean
    Private tmpTaxCategoryID As Integer
    Private tmpManageInventory As Integer
    Private tmpStockQuantity As Integer
    Private tmpMinStockQuantity As Integer
    Private tmpLowStockActivityID As Integer
    Private tmpNotifyAdminForQuantityBelow As Integer
    Private tmpOrderMinimumQuantity As Integer
    Private tmpOrderMaximumQuantity As Integer
    Private tmpDisableBuyButton As Boolean
    Private tmpPrice As Double
    Private tmpOldPrice As Double
    Private tmpWeight As Double
    Private tmpLength As Double
    Private tmpWidth As Double
    Private tmpHeight As Double
    Private tmpIsGiftcard As Boolean
    Private tmpDownloadActivationType As Integer
    Private tmpHasUserAgreement As Boolean
    Private tmpUserAgreementText As String
    Private tmpIsRecurriung As Boolean
    Private tmpCycleLength As Integer
    Private tmpCyclePeriod As Integer
    Private tmpTotalCycles As Integer
    Private tmpDisplayStockAvailability As Boolean
    Private tmpProductCost As Double
    Private tmpCustomerEntersPrice As Boolean
    Private tmpMinimumCustomerEnteredPrice As Double
    Private tmpMaximumCustomerEnteredPrice As Double
    ''' <summary>
    ''' Set only after a successful InsertProductQuery; a later failed insert leaves it holding the
    ''' earlier row's id.
    ''' </summary>
    Private tmpProductID As Integer
    Private tmpGiftCardType As Integer
    Private tmpDisplayStockQuantity As Boolean
    Private tmpCallForPrice As Boolean
    ''' <summary>
    ''' Folder for image names that are not URLs; the name is appended after a backslash.
    ''' </summary>
    Private tmpImagePath As String
    Private tmpImageNameArray As System.Array
    ''' <summary>
    ''' Picture id from the latest ProcessVariantImage call, read later when the variant is
    ''' inserted; 0 means no picture was stored.
    ''' </summary>
    Private gblVariantImageID As Integer
    Private tmpIsRental As Boolean
    Private tmpRentalPriceLength As Integer
    Private tmpRentalPricePeriodId As Integer
    Private tmpShipSeparately As Boolean
    Private tmpIsService As Boolean
    Private tmpUseMultipleWarehouses As Boolean
    Private tmpDownloadExpirationDays As Integer
    Private tmpAllowedQuantities As String
    Private tmpGTIN As String
    Private tmpPreOrderAvailabilityDt As Date
    Private tmpMarkAsNewStart As DateTime
    Private tmpMarkAsNewEnd As DateTime

    ''' <summary>
    ''' Locates, reads and stores one image for the current row, identified in every message by
    ''' tmpSKU; errors are logged and never passed on to the caller.
    ''' </summary>
    Public Sub ProcessVariantImage(ByVal imagename As String)
        Dim mFS As IO.FileStream = Nothing
        Dim mBytes() As Byte = Nothing
        Dim intX As Integer = 0

        Dim myImageFilename As String = ""
        ' Cleared first so a missing, unreadable or failed image leaves 0 rather than an earlier
        ' row's picture id.
        gblVariantImageID = 0
        ' Test run: only checks that a local image exists and can be read, and nothing is stored,
        ' so the id stays 0. A name containing http: leaves myImageFilename empty, so the length
        ' test below skips it without a message.
        If chkRunTest.Checked Then
            If imagename <> "" Then 'is not http  
                If InStr(imagename, "http:") <= 0 Then
                    myImageFilename = tmpImagePath & "\" & imagename
                End If

                If Len(myImageFilename.Trim) > 0 Then
                    If myImageFilename.ToString <> "" Then
                            ' A missing file is logged and ends the method; a read error is logged
                            ' and control falls through to the end, with the same result.
                            If IO.File.Exists(myImageFilename.Trim) Then
                                Try
                                    mFS = New IO.FileStream(myImageFilename, IO.FileMode.Open, IO.FileAccess.Read)
                                    ReDim mBytes(mFS.Length)
                                    mFS.Read(mBytes, 0, mFS.Length)
                                    mFS.Close()
                                Catch ex As Exception
                                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & myImageFilename & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & myImageFilename & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                                End Try
                            Else 'notfound
                                objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & myImageFilename & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & myImageFilename & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                Exit Sub
                            End If
                    End If
                End If
            End If
        Else
            myImageFilename = imagename
            ' A name containing http: is handed to getImageByUrl together with the text after its
            ' last slash (a name ending in /img/shoe.jpg gives shoe.jpg), and the path it returns
            ' is used from here on.
            If InStr(myImageFilename.ToString, "http:") > 0 Then
                Dim strImageName As String = myImageFilename.Trim
                Dim strShortFileName As String = Mid(myImageFilename.Trim, InStrRev(myImageFilename.Trim, "/") + 1)
                myImageFilename = (getImageByUrl(strImageName, strShortFileName))
            Else
                myImageFilename = tmpImagePath & "\" & imagename
            End If
            ' VB's And evaluates both sides, but File.Exists returns False for an empty path
            ' instead of throwing, so an empty result reaches the not-found branch.
            If Len(myImageFilename.Trim) > 0 And IO.File.Exists(myImageFilename.Trim) Then
                Try
                    mFS = New IO.FileStream(myImageFilename, IO.FileMode.Open, IO.FileAccess.Read)
                    ' ReDim takes the upper bound, so Length - 1 gives exactly Length bytes; a
                    ' 2048-byte file fills indexes 0 to 2047. Option Strict Off lets the Long
                    ' length pass as Read's Integer count.
                    ReDim mBytes(mFS.Length - 1)
                    mFS.Read(mBytes, 0, mFS.Length)
                    mFS.Close()
                Catch ex As Exception
                    objStreamWriter.WriteLine("Could not open variant image for SKU " & tmpSKU & " Name = " & myImageFilename & " error is " & ex.Message)
                    AddToListview("Could not open variant image for SKU " & tmpSKU & " Name = " & myImageFilename & " error is " & ex.Message)
                    Exit Sub
                End Try

                ' Id returned by InsertPicture; it also names the image file in the file-system
                ' branch.
                Dim kk As Integer = 0

                Try
                    ' File-system storage: the database row gets an empty byte array and the type
                    ' image/jpeg whatever the source format, and only the id it returns links that
                    ' row to the file written under myImageDir.
                    If gblMediaStoreInDb = False Then
                        Dim tmpByte(-1) As Byte
                        'file system
                        Try
                            Dim cPicture As New Picture
                            cPicture.PictureBinary = tmpByte
                            cPicture.MimeType = "image/jpeg"
                            cPicture.IsNew = False
                            kk = svcProduct.InsertPicture(cPicture)

                            ' The id is kept before the file is written and is cleared again if
                            ' the write fails; the error goes on to the outer Try, which logs it.
                            gblVariantImageID = kk
                            Dim strStatusMessage As String = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv125", "") & myImageDir & "\" & SetImageName(kk) & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU
                            ' The label may be touched from a thread other than the UI thread, so
                            ' SetText is run through Invoke when InvokeRequired is true; Invoke
                            ' waits until the UI thread has applied the text.
                            If Label1.InvokeRequired Then
                                Dim d As New SetTextCallback(AddressOf SetText)
                                Me.Invoke(d, New Object() {strStatusMessage})
                            Else
                                Label1.Text = strStatusMessage
                            End If

                            'Write to disk
                            Dim mSFW As New IO.FileStream(myImageDir & SetImageName(kk), IO.FileMode.Create, IO.FileAccess.Write)
                            ' The name comes from SetImageName(kk), so each picture id gets its
                            ' own file; FileMode.Create above replaces any file already of that
                            ' name.
                            mSFW.Write(mBytes, 0, mBytes.Length)
                            mSFW.Flush()
                            mSFW.Close()
                            strStatusMessage = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv117", "") & myImageDir & "\" & SetImageName(kk) & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU
                            objStreamWriter.WriteLine(strStatusMessage)
                            AddToListview(strStatusMessage)
                            'variant image will be added when the variant is inserted

                        Catch ex As Exception
                            gblVariantImageID = 0
                            Throw
                        End Try
                    Else
                        ' Database storage: the whole byte array goes into the picture row, the
                        ' MIME type comes from a.DetermineImageMimeType given the trimmed path,
                        ' and the returned id is kept for the variant.
                        Dim strStatusMessage As String
                        strStatusMessage = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv118", "") & tmpSKU
                        If Label1.InvokeRequired Then
                            Dim d As New SetTextCallback(AddressOf SetText)
                            Me.Invoke(d, New Object() {strStatusMessage})
                        Else
                            Label1.Text = strStatusMessage
                        End If

                        'store in the sql database
                        Dim cPicture As New Picture
                        cPicture.PictureBinary = mBytes
                        cPicture.MimeType = a.DetermineImageMimeType(myImageFilename.Trim)
                        cPicture.IsNew = False
                        kk = svcProduct.InsertPicture(cPicture)
                        gblVariantImageID = kk
                        strStatusMessage = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv126", "") & myImageFilename & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv124", "") & tmpSKU
                        objStreamWriter.WriteLine(strStatusMessage)
                        AddToListview(strStatusMessage)
                        'added when the variant is inserted
                    End If
                Catch ex As Exception

                    ' Failures from either storage branch end here, logged with the SKU and
                    ' tmpName; the exception goes no further, so the caller continues with
                    ' gblVariantImageID as it was left.
                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv27", "") & tmpSKU & " Name = " & tmpName & " error is " & ex.Message)
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv27", "") & tmpSKU & " Name = " & tmpName & " error is " & ex.Message)

                End Try
            Else
                ' Reached when the resolved path is empty or names no existing file, including a
                ' path returned by getImageByUrl where no file exists.
                objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv28", "") & myImageFilename.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv28", "") & myImageFilename.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a Product from the tmp fields, inserts it and returns the new id through
    ''' retProductID. In a test run it does nothing, so retProductID keeps the caller's value.
    ''' </summary>
    Public Sub InsertProduct(ByRef retProductID As Object)
        Dim svcProduct As New svcProduct
        Dim oProduct As Product

        If chkRunTest.Checked = False Then

            oProduct = New Product
            ' Several properties are set more than once and only the last assignment counts:
            ' Deleted ends as tmpVariantDeleted, CreatedOnUtc as the current UTC time,
            ' DisplayOrder as tmpDisplayOrder and DownloadExpirationDays as
            ' tmpDownloadExpirationDays.
            With oProduct
                .Name = tmpName
                .ShortDescription = tmpShortDescription
                .FullDescription = tmpFullDescription
                .ProductTemplateId = tmpProductTemplateId
                .ShowOnHomePage = tmpShowOnHomePage
                .MetaKeywords = tmpMetaKeywords
                .MetaDescription = tmpMetaDescription
                .MetaTitle = tmpMetaTitle
                .LimitedToStores = tmpLimitedToStores
                .AllowCustomerReviews = tmpAllowCustomerReviews
                .ApprovedRatingSum = 0
                .Published = tmpPublished
                .Deleted = False

                .CreatedOnUtc = tmpCreatedOn
                .UpdatedOnUtc = tmpUpdatedOn

                .Deleted = tmpProductDeleted

                .AdditionalShippingCharge = tmpAdditionalShippingCharge
                .AdminComment = tmpAdminComment
                ' Placeholder availability window, replaced inside the Try below by the row's own
                ' values; if that replacement throws, the insert is skipped, so the placeholders
                ' are never saved.
                .AvailableEndDateTimeUtc = DateAdd(DateInterval.Year, 100, Now)
                .AvailableStartDateTimeUtc = CDate("1/1/1900")

                .CallForPrice = tmpCallForPrice
                .CreatedOnUtc = Date.UtcNow
                .CustomerEntersPrice = tmpCustomerEntersPrice
                .DisableWishlistButton = tmpDisableWishlistButton
                .RecurringCycleLength = tmpCycleLength
                .RecurringCyclePeriodId = tmpCyclePeriod
                .Deleted = False
                .DisableBuyButton = tmpDisableBuyButton
                .DisplayOrder = 1

                .DisplayStockAvailability = tmpDisplayStockAvailability
                .DisplayStockQuantity = tmpDisplayStockQuantity
                .DownloadActivationTypeId = tmpDownloadActivationType
                .DownloadExpirationDays = 10000
                .DownloadId = tmpDownloadID
                .GiftCardTypeId = tmpGiftCardType
                .HasSampleDownload = tmpHasSampleDownload
                .HasUserAgreement = tmpHasUserAgreement
                .Height = tmpHeight
                .IsDownload = tmpIsDownload
                .IsFreeShipping = tmpIsFreeShipping
                .IsGiftCard = tmpIsGiftcard
                .IsRecurring = tmpIsRecurriung
                .IsShipEnabled = tmpIsShipEnabled
                .IsTaxExempt = tmpIsTaxExempt
                .Length = tmpLength
                .LowStockActivityId = tmpLowStockActivityID
                .ManageInventoryMethodId = tmpManageInventory
                .ManufacturerPartNumber = tmpManufacturerPartNumber
                .MaximumCustomerEnteredPrice = tmpMaximumCustomerEnteredPrice
                .MaxNumberOfDownloads = tmpMaxNumberOfDownloads
                .MinimumCustomerEnteredPrice = tmpMinimumCustomerEnteredPrice
                .MinStockQuantity = tmpMinStockQuantity
                .Name = tmpName
                .NotifyAdminForQuantityBelow = tmpNotifyAdminForQuantityBelow
                .OldPrice = tmpOldPrice
                .OrderMaximumQuantity = tmpOrderMaximumQuantity
                .OrderMinimumQuantity = tmpOrderMinimumQuantity
                .Price = tmpPrice
                .ProductCost = tmpProductCost
                .AllowAddingOnlyExistingAttributeCombinations = tmpAllowAddingOnlyExistingAttributeCombinations
                .AllowedQuantities = tmpAllowedQuantities
                .SampleDownloadId = tmpSampleDownloadID
                .Sku = tmpSKU
                .StockQuantity = tmpStockQuantity
                .TaxCategoryId = tmpTaxCategoryID
                .RecurringTotalCycles = tmpTotalCycles
                .UnlimitedDownloads = tmpUnlimitedDownloads
                .UpdatedOnUtc = tmpUpdatedOn
                .UserAgreementText = tmpUserAgreementText
                .Weight = tmpWeight
                .Width = tmpWidth

                .DownloadExpirationDays = tmpDownloadExpirationDays
                .Deleted = tmpVariantDeleted
                .DisplayOrder = tmpDisplayOrder
                .Gtin = tmpGTIN
                .AvailableForPreOrder = tmpAvailableForPreOrder
                .HasTierPrices = tmpHasTierPrices
                .HasDiscountsApplied = 0
                .ProductTypeId = tmpProductTypeId
                .ParentGroupedProductId = tmpParentGroupedProductId

                .WarehouseId = tmpWarehouseId

                .DeliveryDateId = tmpDeliveryDateId
                .PreOrderAvailabilityStartDateTimeUtc = tmpPreOrderAvailabilityDt

                .IsRental = tmpIsRental
                .RentalPriceLength = tmpRentalPriceLength
                .RentalPricePeriodId = tmpRentalPricePeriodId
                .ShipSeparately = tmpShipSeparately
                .IsTelecommunicationsOrBroadcastingOrElectronicServices = tmpIsService
                .UseMultipleWarehouses = tmpUseMultipleWarehouses

                .BasepriceEnabled = tmpBasepriceEnabled
                .BasepriceAmount = tmpBasepriceAmount
                .BasepriceUnitId = tmpBasepriceUnitId
                .BasepriceBaseAmount = tmpBasepriceBaseAmount

                .BasepriceBaseUnitId = tmpBasepriceBaseUnitId
                .MarkAsNew = tmpMarkAsNew
                .MarkAsNewEndDateTimeUtc = tmpMarkAsNewEnd
                .MarkAsNewStartDateTimeUtc = tmpMarkAsNewStart
                .OverriddenGiftCardAmount = tmpOverrideGiftCard
                .VisibleIndividually = tmpVisibleIndividually
                .VendorId = tmpVendorId


                Try
                    ' A date text that is no date fails here and is logged as the row's failure.
                    .AvailableStartDateTimeUtc = tmpAvailableStartDateTimeUtc
                    .AvailableEndDateTimeUtc = tmpAvailableEndDateTimeUtc
                    ' The id is passed back before the URL record is written, so if
                    ' InsertOrUpdateUrlRecord throws, the product already exists and the caller
                    ' has its id, yet the row is logged as failed and intTotInserts is not raised.
                    tmpProductID = svcProduct.InsertProductQuery(oProduct)
                    retProductID = tmpProductID
                    Dim objP As New UrlRecord
                    ' Writes the URL record for entity type Product using the new id, tmpName and
                    ' tmpSename.
                    objP.InsertOrUpdateUrlRecord(retProductID, 0, "Product", tmpName, tmpSename, False)

                    ' Counts only rows whose product and URL record were both written.
                    intTotInserts = intTotInserts + 1
                    Dim strStatusMessage As String = tmpSKU & " was Created"
                    ' With chkOnlyShowErrors checked, a success shows only on Label1 and not in
                    ' the log or list view; failures in the Catch below are always written to
                    ' both.
                    If chkOnlyShowErrors.Checked = False Then
                        objStreamWriter.WriteLine(strStatusMessage)
                        AddToListview(strStatusMessage)
                    End If
                    If Label1.InvokeRequired Then
                        Dim d As New SetTextCallback(AddressOf SetText)
                        Me.Invoke(d, New Object() {strStatusMessage})
                    Else
                        Label1.Text = strStatusMessage
                    End If
                Catch ex As Exception
                    ' Any failure from the date assignments, the insert or the URL record is
                    ' logged with the SKU and tmpName; the exception is not passed on, so the
                    ' caller sees only whether retProductID changed.
                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv29", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv29", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                End Try
            End With
        End If

    End Sub

End Class
