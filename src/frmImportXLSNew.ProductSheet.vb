' Imports the "Products" sheet of an Excel workbook into the product store, one row at a time.
' DoAddUpdate opens the workbook through GetConnection and reads the sheet twice with the same
' command: the first pass only counts rows for a licence warning, and the second loads each column
' into form-level tmp fields through LoadTmpFields. Each row is checked, and rows that pass go to
' ProductMainLogic and then to the category, image, manufacturer and store steps, all of which
' share the product id. Every message goes both to the list view and to the results file at
' tmpResultsFile, which ends with a summary of the counters.
Imports quaneRex.BAL
Imports quaneRex.DAL
Imports System.ServiceModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports Telerik.WinControls.UI
Imports VM.xPort.ExcelClient
Imports Telerik.WinControls.Interfaces
Imports Telerik.WinControls


Partial Public Class frmImportXLSNew
    Inherits quaneRex.frmCommon

    ''' <summary>
    ''' Runs the whole import from the path in txtImport and needs tmpResultsFile and intMaxErrors
    ''' to be set beforehand; errors from the per-row loop are rethrown to the caller after the file
    ''' and connection are closed.
    ''' </summary>
    Public Sub DoAddUpdate()

        ' Takes the licence state once from the main window, so the warning, the per-row caps and
        ' the closing note all use the same value for this run.
        isLicensed = frmMDI.isLicensed

        'clears the counters
        intTotExcept = 0
        intTotInserts = 0
        intTotTotals = 0
        intTotUpdates = 0

        Dim IsOk As Boolean

        Dim importfile As String = txtImport.Text

        Dim strExtension As String = ""

        Try
            ' GetExtension keeps the dot, so "products.xlsx" gives ".xlsx", and Replace turns it
            ' into "xlsx"; a name with no extension gives an empty string. Only a thrown exception
            ' falls back to "xls".
            strExtension = Replace(Path.GetExtension(importfile), ".", "")
        Catch ex As Exception
            strExtension = "xls"
        End Try

        Dim conn As ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            conn = GetConnection(importfile, strExtension, True)
        Catch ex As Exception
            ' The message joins a localised prefix with the exception text, so the user sees the
            ' underlying reason for the failure.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid7", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The on-screen list is emptied before the sheet is read, so a sheet that cannot be read
        ' still leaves an empty list.
        ClearListView("")

        IsOk = True
        Dim tmpProductID As String = ""
        Dim ErrString As String = ""
        Dim objCommon As New clsCommon

        ' The same command object serves both the counting pass and the import pass, and both read
        ' the sheet named "Products".
        Dim cmd As New ExcelCommand("Products", conn)

        Dim reader As ExcelDataReader
        Try
            ' This first reader is used only to count rows and is closed before the second reader
            ' is opened.
            reader = cmd.ExecuteReader()
        Catch e As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid7", "") & e.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        'doing a lil prallel map here since count will not work for reccord object
        Dim intRecCnt As Integer = 0

        ' Every row the reader returns is counted, including rows after a blank ProcessThis cell,
        ' so the count can be higher than the number of rows the import loop actually handles.
        If reader.HasRows Then
            Do While reader.Read
                intRecCnt = intRecCnt + 1
            Loop
        End If

        ' The counting reader has to be closed before ExecuteReader is called again on the same
        ' command and connection.
        reader.Close()

        'moved this .. why pull records aginst the reader if we dont have a valid license

        If chkRunTest.Checked = False Then

            'one last check for licensing
            If DetermineIfSaveToExceedLicense(intRecCnt) = True Then

                ' This is only a warning, and the import still goes ahead; the real stop happens
                ' per row in the loop. An unlicensed copy is warned against ImportNoLic, a
                ' licensed copy whose gblregno starts with "NOPFR" is warned against
                ' ImportFreeEdition, and any other licensed copy gets no message.
                If isLicensed = True Then

                    If Mid(gblregno, 1, 5) = "NOPFR" Then
                        MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid8", "") & svcProduct.CountAllProducts & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid9", "") & intRecCnt & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid10", "") & clsproduct.ImportFreeEdition & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid11", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid12", ""), MessageBoxButtons.OK)
                    End If

                Else
                    MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid8", "") & svcProduct.CountAllProducts & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid9", "") & intRecCnt & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid10", "") & clsproduct.ImportNoLic & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid11", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid12", ""), MessageBoxButtons.OK)
                End If

            End If

        End If

        ' Recreate and initialize the StreamWriter.
        Dim strTmpResultsFileNm As String = tmpResultsFile

        ' Deleting the file first means AppendText creates a new file, so the results file holds
        ' only this run.
        If File.Exists(strTmpResultsFileNm) Then
            File.Delete(strTmpResultsFileNm)
        End If

        objStreamWriter = File.AppendText(strTmpResultsFileNm)

        ' In test mode a header line marks both the list view and the file, so the results of a
        ' test run can be told apart from a real import.
        If chkRunTest.Checked = True Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If

        ' The start time is stamped here, and the end time is stamped after the summary, so the
        ' file records how long the run took.
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())

        Dim readerData As ExcelDataReader
        ' The second reader walks the sheet from its first row again.
        readerData = cmd.ExecuteReader

        ' This Try exists only to close the writer and the connection when any row throws; the
        ' exception is then rethrown unchanged.
        Try
        Do While readerData.Read

            ' The row counter goes up before any check, so skipped rows and the blank row that
            ' stops the loop are counted too. For example, three data rows followed by a blank
            ' ProcessThis cell give intTotTotals = 4.
            intTotTotals = intTotTotals + 1
            IsOk = True
            ErrString = ""

            'dont allow blank lines assume end of records if no processthis value is entered

            If IsDBNull(readerData("ProcessThis")) Then
                ' Exit Do ends the whole import, not just this row, so any rows below the first
                ' blank ProcessThis cell are never read.
                Exit Do
            End If

            'Determine if this record processsed flag checked
            tmpProcessThis = LoadTmpFields(readerData, "ProcessThis", "DefaultToTrue")

            ' Only the text "true" in any letter case imports the row. Values such as "false",
            ' "yes" or "1" skip it, although the row still counts toward intTotTotals and still
            ' updates the progress label.
            If LCase(tmpProcessThis) = "true" Then

                'load the tmp fields
                tmpName = LoadTmpFields(readerData, "Name", "replNulls")
                tmpShortDescription = LoadTmpFields(readerData, "ShortDescription", "replNulls")
                tmpFullDescription = LoadTmpFields(readerData, "FullDescription", "replNulls")
                tmpShowOnHomePage = LoadTmpFields(readerData, "ShowOnHomePage", "DefaultToFalse")
                tmpMetaKeywords = LoadTmpFields(readerData, "MetaKeywords", "replNulls")
                tmpMetaDescription = LoadTmpFields(readerData, "MetaDescription", "replNulls")
                tmpMetaTitle = LoadTmpFields(readerData, "MetaTitle", "replNulls")
                tmpSename = LoadTmpFields(readerData, "SeName", "replNulls")
                tmpAdminComment = LoadTmpFields(readerData, "AdminComment", "replNulls")
                tmpAllowCustomerReviews = LoadTmpFields(readerData, "AllowCustomerReviews", "DefaultToTrue")
                tmpPublished = LoadTmpFields(readerData, "Published", "DefaultToTrue")
                tmpProductDeleted = LoadTmpFields(readerData, "Deleted", "DefaultToTrue")
                tmpLimitedToStores = LoadTmpFields(readerData, "LimitedToStores", "DefaultToFalse")
                ' The store list is separated by semicolons, so "1;3" gives {"1","3"}. An empty
                ' cell gives a one-element array that holds an empty string, and the same holds
                ' for the category, image and manufacturer lists.
                tmpStoreArray = Split(LoadTmpFields(readerData, "StoreList", "replNulls"), ";")
                tmpHasTierPrices = LoadTmpFields(readerData, "HasTierPrices", "DefaultToFalse")
                tmpSKU = LoadTmpFields(readerData, "Sku", "replNulls")
                tmpProductTypeId = LoadTmpFields(readerData, "ProductTypeId", "replZero")
                tmpParentGroupedProductId = LoadTmpFields(readerData, "ParentGroupedProductId", "replZero")
                tmpParentGroupedSku = LoadTmpFields(readerData, "ParentGroupedSku", "replNulls")
                tmpVisibleIndividually = LoadTmpFields(readerData, "VisibleIndividually", "DefaultToTrue")
                tmpVendorId = LoadTmpFields(readerData, "VendorId", "replZero")

                ' A parent SKU is looked up only when no numeric parent id was given, so an id in
                ' the sheet always takes precedence over a SKU.
                If tmpParentGroupedProductId = 0 And Not Trim(tmpParentGroupedSku) = "" Then

                    Dim avail As List(Of DAL.Product) = svcProduct.GetProductDataBySku(tmpParentGroupedSku)

                    If avail.Count > 0 Then
                        ' When several products share the parent SKU, the loop leaves the Id of
                        ' the last one returned; if none is found, the id stays 0.
                        For Each p As DAL.Product In avail
                            tmpParentGroupedProductId = p.Id
                        Next
                    End If

                End If

                ' A blank template column falls back to template 1 through the "DefaultTo1" mode.
                tmpProductTemplateId = LoadTmpFields(readerData, "ProductTemplateId", "DefaultTo1")
                tmpCategoryArray = Split(LoadTmpFields(readerData, "CategoryList", "replNulls"), ";")
                tmpCategoryProcessInd = LoadTmpFields(readerData, "ProcessCategories", "DefaultToFalse")

                tmpImageProcessInd = LoadTmpFields(readerData, "ProcessImages", "DefaultToFalse")
                tmpImagePath = LoadTmpFields(readerData, "ImagePath", "replNulls")

                tmpAllowedQuantities = LoadTmpFields(readerData, "AllowedQuantities", "replNulls")

                If Not tmpImagePath.Trim = "" Then
                    ' One trailing slash or backslash is removed, so "C:\img\" becomes "C:\img";
                    ' only a single character is stripped, so "C:\img\\" becomes "C:\img\".
                    If Mid(tmpImagePath, Len(tmpImagePath), 1) = "\" Or Mid(tmpImagePath, Len(tmpImagePath), 1) = "/" Then
                        tmpImagePath = Mid(tmpImagePath, 1, Len(tmpImagePath) - 1)
                    End If
                End If

                ' The image names are kept in a form-level field, where ProcessImages reads them
                ' together with tmpImagePath.
                tmpImageNameArray = Split(LoadTmpFields(readerData, "ImageName", "replNulls"), ";")

                tmpManufacturerArray = Split(LoadTmpFields(readerData, "ManufacturerList", "replNulls"), ";")

                tmpManufacturerProcessInd = LoadTmpFields(readerData, "ProcessManufacturers", "DefaultToFalse")
                tmpManufacturerPartNumber = LoadTmpFields(readerData, "ManufacturerPartNumber", "replNulls")
                tmpIsGiftcard = LoadTmpFields(readerData, "IsGiftCard", "DefaultToFalse")
                tmpGiftCardType = LoadTmpFields(readerData, "GiftCardTypeId", "DefaultTo0")
                tmpDisableWishlistButton = LoadTmpFields(readerData, "DisableWishListButton", "DefaultToFalse")
                tmpIsDownload = LoadTmpFields(readerData, "IsDownload", "DefaultToFalse")
                tmpDownloadID = LoadTmpFields(readerData, "DownloadId", "replZero")
                tmpUnlimitedDownloads = LoadTmpFields(readerData, "UnlimitedDownloads", "DefaultToTrue")

                tmpMaxNumberOfDownloads = LoadTmpFields(readerData, "MaxNumberOfDownloads", "DefaultTo0")
                tmpDownloadExpirationDays = LoadTmpFields(readerData, "DownloadExpirationDays", "DefaultTo0")
                tmpDownloadActivationType = LoadTmpFields(readerData, "DownloadActivationTypeId", "DefaultTo0")
                tmpHasSampleDownload = LoadTmpFields(readerData, "HasSampleDownload", "DefaultToFalse")
                tmpSampleDownloadID = LoadTmpFields(readerData, "SampleDownloadId", "replZero")
                tmpHasUserAgreement = LoadTmpFields(readerData, "HasUserAgreement", "DefaultToFalse")
                tmpUserAgreementText = LoadTmpFields(readerData, "UserAgreementText", "replNulls")
                tmpIsRecurriung = LoadTmpFields(readerData, "IsRecurring", "DefaultToFalse")
                tmpCycleLength = LoadTmpFields(readerData, "RecurringCycleLength", "DefaultTo1")
                tmpCyclePeriod = LoadTmpFields(readerData, "RecurringCyclePeriodId", "DefaultTo0")
                tmpTotalCycles = LoadTmpFields(readerData, "RecurringTotalCycles", "DefaultTo1")
                tmpIsShipEnabled = LoadTmpFields(readerData, "IsShipEnabled", "DefaultToTrue")
                tmpIsFreeShipping = LoadTmpFields(readerData, "IsFreeShipping", "DefaultToFalse")
                tmpAdditionalShippingCharge = LoadTmpFields(readerData, "AdditionalShippingCharge", "replZero")
                tmpIsTaxExempt = LoadTmpFields(readerData, "IsTaxExempt", "DefaultToFalse")
                tmpTaxCategoryID = LoadTmpFields(readerData, "TaxCategoryId", "replZero")
                tmpManageInventory = LoadTmpFields(readerData, "ManageInventoryMethodId", "replZero")
                ' A blank stock quantity becomes 10000 through "DefaultTo10000", and
                ' OrderMaximumQuantity below uses the same default.
                tmpStockQuantity = LoadTmpFields(readerData, "StockQuantity", "DefaultTo10000")
                tmpDisplayStockAvailability = LoadTmpFields(readerData, "DisplayStockAvailability", "DefaultToFalse")
                tmpDisplayStockQuantity = LoadTmpFields(readerData, "DisplayStockQuantity", "DefaultToFalse")
                tmpMinStockQuantity = LoadTmpFields(readerData, "MinStockQuantity", "DefaultTo0")
                tmpLowStockActivityID = LoadTmpFields(readerData, "LowStockActivityId", "DefaultTo1")
                tmpNotifyAdminForQuantityBelow = LoadTmpFields(readerData, "NotifyAdminForQuantityBelow", "DefaultTo1")
                tmpBackorders = LoadTmpFields(readerData, "BackorderModeId", "DefaultTo0")
                tmpOrderMinimumQuantity = LoadTmpFields(readerData, "OrderMinimumQuantity", "DefaultTo1")
                tmpOrderMaximumQuantity = LoadTmpFields(readerData, "OrderMaximumQuantity", "DefaultTo10000")
                tmpDisableBuyButton = LoadTmpFields(readerData, "DisableBuyButton", "DefaultToFalse")
                tmpAllowAddingOnlyExistingAttributeCombinations = LoadTmpFields(readerData, "AllowAddingOnlyExistingAttributeCombinations", "DefaultToFalse")
                tmpGTIN = LoadTmpFields(readerData, "GTIN", "replNulls")
                tmpAvailableForPreOrder = LoadTmpFields(readerData, "AvailableForPreOrder", "DefaultToFalse")
                tmpCallForPrice = LoadTmpFields(readerData, "CallForPrice", "DefaultToFalse")

                Try
                    ' If loading the price throws and the raw value is not numeric, the row is
                    ' logged and marked failed. If it throws but the value is numeric, no error is
                    ' logged, and tmpPrice keeps whatever it held before this row.
                    tmpPrice = LoadTmpFields(readerData, "Price", "replNulls")
                Catch ex As Exception
                    If IsNumeric(LoadTmpFields(readerData, "Price", "replNulls")) = False Then
                        ' The error line is built as localised text, then the product name, then
                        ' more localised text, then the raw price as it appears in the sheet.
                        ErrString = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv94", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv76", "") & LoadTmpFields(readerData, "Price", "replNulls")
                        intTotExcept = intTotExcept + 1
                        objStreamWriter.WriteLine(ErrString)
                        AddToListview(ErrString)
                        IsOk = False
                    End If
                End Try

                tmpOldPrice = LoadTmpFields(readerData, "OldPrice", "DefaultTo0")

                tmpProductCost = LoadTmpFields(readerData, "ProductCost", "DefaultTo0")

                tmpCustomerEntersPrice = LoadTmpFields(readerData, "CustomerEntersPrice", "DefaultToFalse")
                tmpMinimumCustomerEnteredPrice = LoadTmpFields(readerData, "MinimumCustomerEnteredPrice", "DefaultTo0")
                tmpMaximumCustomerEnteredPrice = LoadTmpFields(readerData, "MaximumCustomerEnteredPrice", "DefaultTo0")
                tmpWeight = LoadTmpFields(readerData, "Weight", "DefaultTo0")
                tmpLength = LoadTmpFields(readerData, "Length", "DefaultTo0")
                tmpWidth = LoadTmpFields(readerData, "Width", "DefaultTo0")
                tmpHeight = LoadTmpFields(readerData, "Height", "DefaultTo0")
                tmpPictureId = LoadTmpFields(readerData, "PictureId", "DefaultTo0")
                tmpIsRental = LoadTmpFields(readerData, "IsRental", "DefaultToFalse")
                tmpRentalPriceLength = LoadTmpFields(readerData, "RentalPriceLength", "DefaultTo0")
                tmpRentalPricePeriodId = LoadTmpFields(readerData, "RentalPricePeriodId", "DefaultTo0")
                tmpShipSeparately = LoadTmpFields(readerData, "ShipSeparately", "DefaultToFalse")
                tmpIsService = LoadTmpFields(readerData, "IsService", "DefaultToFalse")
                tmpUseMultipleWarehouses = LoadTmpFields(readerData, "UseMultipleWarehouses", "DefaultToFalse")
                tmpBasepriceEnabled = LoadTmpFields(readerData, "BasepriceEnabled", "DefaultToFalse")
                tmpBasepriceAmount = LoadTmpFields(readerData, "BasepriceAmount", "DefaultTo0")
                tmpBasepriceUnitId = LoadTmpFields(readerData, "BasepriceUnitId", "DefaultTo0")
                tmpBasepriceBaseAmount = LoadTmpFields(readerData, "BasepriceBaseAmount", "DefaultTo0")
                tmpBasepriceBaseUnitId = LoadTmpFields(readerData, "BasepriceBaseUnitId", "DefaultTo0")
                tmpMarkAsNew = LoadTmpFields(readerData, "MarkAsNew", "DefaultToFalse")
                tmpOverrideGiftCard = LoadTmpFields(readerData, "OverriddenGiftCardAmount", "DefaultTo0")
                ' A null, empty or "{}" start date becomes today, and so does any value that fails
                ' to convert, because the assignment sits inside the Try. The end date and the
                ' pre-order date below follow the same pattern.
                If IsDBNull(readerData("MarkAsNewStartDateTimeUtc")) Then
                    tmpMarkAsNewStart = Today
                Else
                    Try
                        If readerData("MarkAsNewStartDateTimeUtc").ToString = "" Or readerData("MarkAsNewStartDateTimeUtc").ToString = "{}" Then
                            tmpMarkAsNewStart = Today
                        Else
                            tmpMarkAsNewStart = readerData("MarkAsNewStartDateTimeUtc")
                        End If
                    Catch ex As Exception
                        tmpMarkAsNewStart = Today
                    End Try
                End If

                If IsDBNull(readerData("MarkAsNewEndDateTimeUtc")) Then
                    tmpMarkAsNewEnd = Today
                Else
                    Try
                        If readerData("MarkAsNewEndDateTimeUtc").ToString = "" Or readerData("MarkAsNewEndDateTimeUtc").ToString = "{}" Then
                            tmpMarkAsNewEnd = Today
                        Else
                            tmpMarkAsNewEnd = readerData("MarkAsNewEndDateTimeUtc")
                        End If
                    Catch ex As Exception
                        tmpMarkAsNewEnd = Today
                    End Try
                End If
                tmpDisplayOrder = LoadTmpFields(readerData, "DisplayOrder", "DefaultTo1")
                tmpWarehouseId = LoadTmpFields(readerData, "WareHouseId", "DefaultTo0")
                tmpDeliveryDateId = LoadTmpFields(readerData, "DeliveryDateId", "DefaultTo0")
                If IsDBNull(readerData("PreOrderAvailabilityStartDateTimeUtc")) Then
                    tmpPreOrderAvailabilityDt = Today
                Else
                    Try
                        If readerData("PreOrderAvailabilityStartDateTimeUtc").ToString = "" Or readerData("PreOrderAvailabilityStartDateTimeUtc").ToString = "{}" Then
                            tmpPreOrderAvailabilityDt = Today
                        Else
                            tmpPreOrderAvailabilityDt = readerData("PreOrderAvailabilityStartDateTimeUtc")
                        End If
                    Catch ex As Exception
                        tmpPreOrderAvailabilityDt = Today
                    End Try

                End If
                ' Unlike the dates above, these two fields are not wrapped in a Try. A value that
                ' cannot be turned into a date ends the import with an exception.
                If IsDBNull(readerData("AvailableStartDateTimeUtc")) Then
                    tmpAvailableStartDateTimeUtc = Today
                ElseIf readerData("AvailableStartDateTimeUtc").ToString = "" Or readerData("AvailableStartDateTimeUtc").ToString = "{}" Then
                    tmpAvailableStartDateTimeUtc = Today
                Else
                    tmpAvailableStartDateTimeUtc = readerData("AvailableStartDateTimeUtc")
                End If
                If IsDBNull(readerData("AvailableEndDateTimeUtc")) Then
                    ' When no end date is given, the product stays available until today plus 30
                    ' years.
                    tmpAvailableEndDateTimeUtc = DateAdd("yyyy", 30, Today)
                ElseIf readerData("AvailableEndDateTimeUtc").ToString = "" Or readerData("AvailableEndDateTimeUtc").ToString = "{}" Then
                    tmpAvailableEndDateTimeUtc = DateAdd("yyyy", 30, Today)
                Else
                    tmpAvailableEndDateTimeUtc = readerData("AvailableEndDateTimeUtc")
                End If
                tmpOverWriteImages = LoadTmpFields(readerData, "OverWriteImages", "DefaultToFalse")

                ' A row with no SKU is an error, and the product name is added to the message so
                ' the user can find the row.
                If Len(objCommon.replNulls(tmpSKU)) = 0 Then
                    ErrString = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv95", "") & tmpName
                    intTotExcept = intTotExcept + 1
                    objStreamWriter.WriteLine(ErrString)
                    AddToListview(ErrString)
                    IsOk = False
                End If

                ' The name check runs even when the SKU check has already failed, so a row with
                ' neither value adds 2 to intTotExcept and writes two messages.
                If Len(objCommon.replNulls(tmpName)) = 0 Then
                    ErrString = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv120", "") & tmpSKU
                    intTotExcept = intTotExcept + 1
                    objStreamWriter.WriteLine(ErrString)
                    AddToListview(ErrString)
                    IsOk = False
                End If

                If IsOk = False Then
                    ' The error cap is checked only on failed rows, and ">=" means the run stops
                    ' on the row that reaches it; with intMaxErrors = 5, the fifth error ends the
                    ' loop. The summary is still written afterwards.
                    If intTotExcept >= intMaxErrors Then
                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv7", "") & intMaxErrors & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv8", ""))
                        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv7", "") & intMaxErrors & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv8", ""))
                        Exit Do
                    End If
                Else

                    ' The caps compare the number of products already in the store, from
                    ' CountAllProducts, and not the number of rows imported. They are checked
                    ' before every save, so once a cap is reached, updates to existing products
                    ' stop as well. A licensed copy whose gblregno does not start with "NOPFR" has
                    ' no cap.
                    If isLicensed = True Then

                        If Mid(gblregno, 1, 5) = "NOPFR" Then
                            If svcProduct.CountAllProducts() >= clsproduct.ImportFreeEdition Then
                                ' The cap message goes only to the list view and is not written to
                                ' the results file.
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv9", "") & svcProduct.CountAllProducts & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv10", "") & clsproduct.ImportFreeEdition & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv11", ""))
                                Exit Do
                            End If
                        End If

                    Else

                        If svcProduct.CountAllProducts() >= clsproduct.ImportNoLic Then
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv9", "") & svcProduct.CountAllProducts & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv78", "") & clsproduct.ImportNoLic & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv11", ""))
                            Exit Do
                        End If

                    End If

                    ' ProductMainLogic works from the tmp fields loaded above, so every field it
                    ' needs must be set before this call. The mapping steps that follow all use
                    ' tmpProductID as it stands after the call.
                    ProductMainLogic(tmpProductID)

                    ' A product id that is not numeric is replaced with "0", so the mapping steps
                    ' always receive a numeric string.
                    If IsNumeric(tmpProductID) = False Then
                        tmpProductID = 0
                    End If

                    'process category mappings
                    If LCase(tmpCategoryProcessInd.Trim) = "true" Then
                        ' The category mapping runs only when the ProcessCategories cell reads
                        ' "true"; images and manufacturers below follow the same rule with their
                        ' own flag columns.
                        ProcessCategoryMap(tmpCategoryArray, tmpProductID)
                    End If

                    If LCase(tmpImageProcessInd.Trim) = "true" Then
                        ProcessImages(tmpProductID)
                    End If

                    If LCase(tmpManufacturerProcessInd.Trim) = "true" Then
                        ProcessManufacturerMap(tmpManufacturerArray, tmpProductID)
                    End If

                    ' The store list is processed for every saved row, with no flag column, and
                    ' tmpLimitedToStores is passed along with it.
                    ProcessStoreList(tmpStoreArray, tmpProductID, tmpLimitedToStores)

                End If

            End If 'true process flag

            Dim strData As String = "Processing Line " & intTotTotals + 1
            'let them know processing is happening
            If Me.Label1.InvokeRequired Then
                ' When the method runs off the UI thread, the text is passed to SetText through
                ' Invoke, because the label may only be changed on the thread that created it.
                Dim d As New SetTextCallback(AddressOf SetText)
                Me.Invoke(d, New Object() {strData})
            Else
                Me.Label1.Text = strData
            End If

        Loop
        Catch ex As Exception
            ' Closing the writer first flushes the messages written so far into the results file,
            ' and the bare Throw keeps the original stack trace.
            objStreamWriter.Close()
            conn.Close()
            Throw
        End Try

        ' On the normal path the connection is closed here, before the summary is written.
        conn.Close()

        ' The same five counters are shown in the list view and then written to the file, in the
        ' same order, so the two summaries match line for line.
        AddToListview("---------------------------------------")
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv12", "") & intTotInserts)
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv13", "") & intTotUpdates)
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv14", "") & intTotExcept)
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv15", "") & intPartNotFound)
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv16", "") & intTotTotals)
        objStreamWriter.WriteLine("---------------------------------------")
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv12", "") & intTotInserts)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv13", "") & intTotUpdates)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv14", "") & intTotExcept)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv15", "") & intPartNotFound)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv16", "") & intTotTotals)

        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv17", "") & Now)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv17", "") & Now)

        ' The final label text joins the end-of-run text with intTotTotals + 1, the same offset
        ' used for the per-row progress text.
        Dim strData5 As String = "" & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv17", "") & intTotTotals + 1
        'let them know proccesing is happening
        If Me.Label1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {strData5})
        Else
            Me.Label1.Text = strData5
        End If

        ' The closing licence note repeats the cap that applied: ImportNoLic for an unlicensed
        ' copy and ImportFreeEdition for a gblregno that starts with "NOPFR". Any other licensed
        ' copy gets no note.
        If isLicensed = False Then
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv18", "") & clsproduct.ImportNoLic & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv19", ""))
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv18", "") & clsproduct.ImportNoLic & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv19", ""))

        ElseIf Mid(gblregno, 1, 5) = "NOPFR" Then
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv79", "") & clsproduct.ImportFreeEdition & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv19", ""))
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv79", "") & clsproduct.ImportFreeEdition & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv19", ""))

        End If

        ' Closing the writer flushes and releases the results file, so other code can open it once
        ' this method returns.
        objStreamWriter.Close()

        Try
        Catch ex As Exception
            ListView1.Items.Clear()
        End Try

    End Sub

End Class
