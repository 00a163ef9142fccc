' Saves or deletes one product from the quick-entry form, depending on the action string passed
' in. ProductInsertUpdate first reads every control on pnlProducts into locals or class-level
' fields. It then replaces blank or non-numeric entries with fixed defaults and maps the
' product-type combo to a type number. With "InsertUpdate" and the first language selected, it
' fills a Product object and either inserts it (after a license check) or updates it by the ID in
' hdnProductID, then writes the URL record and shows the slug it returns; with any other language
' it writes seven localized properties instead, and with "Delete" it removes the product and its
' slug. hdnProductID is the state that links these paths: an insert writes the new ID there, so
' the next save of the same form becomes an update.
Imports Telerik.WinControls.UI
Imports System.Drawing.Imaging
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Partial Public Class noP_MaintProductsQuickEntry
    Inherits frmCommon

    ''' <summary>
    ''' Any action other than "InsertUpdate" or "Delete" still reads and normalizes every control
    ''' but writes nothing to the database. Each outcome reports itself through lblConfirmProduct,
    ''' and the license-refusal case also shows a message box.
    ''' </summary>
    Public Sub ProductInsertUpdate(ByVal action As String)
        ' svcp handles the product insert, update and delete; the tier-price lookup and slug
        ' deletion further down go through svcProduct instead, and the URL records through
        ' svcUrlRec or a new UrlRecord.
        Dim svcp As New QuaneRex.DAL.svcProduct

        '
        With pnlProducts
            '
            Dim tmpProductID As String = hdnProductID.Text
            Dim tmpName As String = NameTextBox1.Text
            Dim tmpShortDescription As String = ShortDescriptionTextBox.Text
            '
            'assign the html content of the html editor to Full Description
            Dim myhtml As String = ""
            ' An empty editor falls back to gblFullDescription, and the chosen text is written
            ' back to it. The global therefore keeps the last non-empty editor content this method
            ' saw, or whatever it held before. This is the value the first-language save stores,
            ' while the localized save further down reads fck1.HtmlContent directly and stores an
            ' empty string when the editor is blank.
            If fck1.HtmlContent = "" Then
                'If the html editor is blank then the French user cannot see it in English... so show the English full description
                myhtml = gblFullDescription
            Else
                'This is the normal operation of pulling the html code from the html editor
                myhtml = fck1.HtmlContent
            End If
            'set the global full description to the contents of the html editor
            gblFullDescription = myhtml

            'Now set the variables traditionally from the userform... as possible, set them from the global variables to get rid of the userform
            Dim tmpMetaTitle As String = MetaTitleTextBox.Text
            Dim tmpMetaDescription As String = MetaDescriptionTextBox.Text
            Dim tmpMetaKeywords As String = MetaKeywordsTextBox.Text
            ' These three values come from class-level fields rather than from controls on the
            ' panel.
            Dim tmpSEName As String = tmpSENameTextBox
            Dim tmpCreatedOn As String = tmpCreatedOnDateTimePicker
            Dim tmpUpdatedOn As String = tmpUpdatedOnDateTimePicker

            '-------------------------------------------------------------
            'Set up the Boolean Variables... leave the integer versions for now
            Dim tmpIsService As Boolean = chkIsService.Checked
            Dim tmpshipSeparately As Boolean = chkShipSeparately.Checked
            Dim tmpIsRental As Boolean = chkIsRental.Checked
            ' Value and SelectedValue are converted to Integer on assignment; a combo with nothing
            ' selected gives Nothing, which converts to 0.
            Dim tmpRentalPriceLength As Integer = txtRentalPeriodLength.Value
            Dim tmpRentalPricePeriodId As Integer = cmbRentalPeriodType.SelectedValue
            Dim tmpUseMultipleWarehouses As Boolean = chkUseMultipleWarehouses.Checked

            Dim tmpMarkAsNew As Boolean = chkMarkAsNew.Checked
            ' These locals hold the mark-as-new settings, but the Product below reads MarkAsNew
            ' and both dates straight from the controls, so the same values are saved either way.
            Dim tmpMarkAsNewStart As Date = dtMarkAsNewStart.Value
            Dim tmpMarkAsNewEnd As Date = dtMarkAsNewEnd.Value

            ' The text is converted to Decimal right here, before any of the IsNumeric defaults
            ' further down, so this box must hold a number when the method runs.
            Dim tmpOverriddenGiftCardAmount As Decimal = txtOverrideGiftCardAmt.Text

            ' tmpUpdatedOn becomes local time here. The Product receives it first, and
            ' UpdatedOnUtc is then assigned again from tmpUpdatedOnUtc; the later UTC value is the
            ' one sent to the database.
            tmpUpdatedOn = Now
            Dim tmpAdminComment As String = AdminCommentTextBox.Text
            Dim tmpPublished As Boolean = PublishedCheckBox.Checked
            Dim tmpSubjectToAcl As Boolean = chkACL.Checked
            Dim tmpAllowCustomerReviews As Boolean = chkAllowCustomerReviews.Checked
            Dim tmpShowOnHomePage As Boolean = chkShowOnHomePage.Checked
            ' A created date that does not parse, including an empty string, is replaced by the
            ' current UTC time, held as text in this string variable.
            If Not IsDate(tmpCreatedOn) Then
                tmpCreatedOn = Date.UtcNow
            End If
            Dim tmpSKU As String = SKUTextBox.Text

            ' tmpAdminNotes reads the same text box as tmpAdminComment. Both are assigned to
            ' AdminComment, and the later assignment is the one kept.
            Dim tmpAdminNotes As String = AdminCommentTextBox.Text

            ' These class-level fields hold the raw text until the IsNumeric checks below replace
            ' anything non-numeric with a default.
            tmpPrice = PriceTextBox.Text
            tmpOldPrice = OldPriceTextBox.Text
            tmpManufacturerPartNo = ManufacturerPartNumberTextBox.Text
            Dim tmpDisplayorder As String = DisplayOrderTextBox.Text
            tmpWeight = WeightTextBox.Text
            tmpWidth = WidthTextBox.Text
            tmpLength = LengthTextBox.Text
            tmpHeight = HeightTextBox.Text
            tmpPicture = ProductPictureIDTextbox.Text

            '
            Dim tmpAllowedQuantities As String = txtAllowedQuantities.Text
            Dim tmpIsShipEnabled As Boolean = IsShipEnabledCheckBox.Checked
            Dim tmpFreeShipping As Boolean = IsFreeShippingCheckBox.Checked
            Dim tmpNotReturnable As Boolean = NotReturnableCheckBox.Checked
            Dim tmpDisableBuyButton As Boolean = DisableBuyButtonCheckBox.Checked
            Dim tmpAvailableForPreOrder As Boolean = chkPreOrder.Checked
            Dim tmpAdditionalShippingCharge As String = AdditionalShippingChargeTextBox.Text
            ' Manage inventory, low-stock activity, gift card type, backorders and download
            ' activation store the combo's SelectedIndex, not a value. The position of an item in
            ' the list is therefore the id saved: the first item gives 0, and an empty selection
            ' gives -1.
            Dim tmpManageInventory As String = cmbManageInventory.SelectedIndex
            tmpStockQuantity = StockQuantityTextBox.Text
            Dim tmpMinStockQuantity As String = MinStockQuantityTextBox.Text
            Dim tmpLowStockActivityID As String = cmbLowStockActivityID.SelectedIndex
            ' Tax category, template, warehouse, vendor, delivery date and rental period use
            ' SelectedValue instead, so those combos must be bound with ids as values.
            Dim tmpTaxCategoryID As String = cmbTaxCategoryID.SelectedValue
            Dim tmpNotifyAdminForQuantityBelow As String = NotifyAdminForQuantityBelowTextBox.Text
            Dim tmpOrderMinimumQuantity As String = OrderMinimumQuantityTextBox.Text
            Dim tmpOrderMaximumQuantity As String = OrderMaximumQuantityTextBox.Text
            Dim tmpAvailableStartDate As String = txtAvailableStartDate.Text
            Dim tmpAvailableEndDate As String = txtAvailableEndDate.Text
            Dim tmpisTaxExempt As Boolean = IsTaxExemptCheckBox.Checked
            Dim tmpIsDeleted As Boolean = DeletedCheckBox.Checked
            Dim tmpIsGiftCard As Boolean = chkIsGiftCard.Checked
            tmpProductCost = ProductCost.Text
            Dim tmpIsRecurring As Boolean = chkIsRecurring.Checked
            Dim tmpRecurringCycleLength As String = txtCycleLength.Text
            Dim tmpRecurringCyclePeriod As String = txtCyclePeriod.Text
            Dim tmpRecurringTotalCycles As String = txtTotalCycles.Text
            Dim tmpGTIN As String = txtGTIN.Text
            Dim tmpHasTierPrices As Boolean
            ' Existing tier prices can only be looked up for a saved product; a new product (empty
            ' ID) always starts with HasTierPrices False.
            If tmpProductID <> "" Then
                tmpHasTierPrices = svcProduct.DetermineIfProductHasTierPrice(tmpProductID)
            Else : tmpHasTierPrices = False
            End If

            Dim tmpcustomerEntersPrice As Boolean = chkCustomerEntersPrice.Checked
            Dim tmpMinimumCustomerEnteredPrice As String = txtMinimumCustomerEnteredPrice.Text
            Dim tmpMaximumCustomerEnteredPrice As String = txtMaximumCustomerEnteredPrice.Text
            Dim tmpGiftCardTypeID As String = cmbGiftCardType.SelectedIndex
            Dim tmpBackordersID As String = cmbBackorders.SelectedIndex
            Dim tmpDisplayPrice As Boolean = chkCallForPrice.Checked
            Dim tmpDisplayStockQuantity As Boolean = chkDisplayStockQuantity.Checked
            Dim tmpIsDownload As Boolean = chkIsDownload.Checked
            Dim tmpUnlimitedDownloads As Boolean = chkUnlimitedDownloads.Checked
            Dim tmpHasSampleDownload As Boolean = chkHasSampleDownload.Checked
            Dim tmpDownloadID As String = lblhdnDownloadID.Text
            Dim tmpSampleDownloadID As String = lblhdnSampleDownloadID.Text
            Dim tmpMaxDownloads As String = txtMaxDownloads.Text
            Dim tmpDownloadExpirationDays As String = txtDownloadExpirationDays.Text
            Dim tmpHasUserAgreement As Boolean = chkHasUserAgreement.Checked
            Dim tmpUserAgreement As String = txtUserAgreement.Text

            '
            '---------------------------------------------
            '
            Dim tmpDownloadURL As String = txtDownloadURL.Text
            Dim tmpSampleDownloadURL As String = txtSampleDownloadURL.Text
            Dim tmpDownloadActivationType As String = cmbDownloadActivationType.SelectedIndex
            Dim tmpSampleDownloadCheck As Boolean = chkUseSampleDownloadURL.Checked
            Dim tmpDownloadURLCheck As Boolean = chkUseDownloadURL.Checked
            Dim tmpDisplayStockLevels As Boolean = chkDisplayStockLevels.Checked
            Dim tmpFileData() As Byte = {}
            ' The checkbox itself is held here, and its Checked state is read only when the
            ' Product is filled.
            Dim tmpLimitedToStores As CheckBox = chkLimitedToStores

            'Take the radcombobox values and convert to integers, if not the database won't accept an empty/blank combobox
            'Take BOOLEAN values
            Dim tmpWarehouseQuery As Integer = cmbWarehouse.SelectedValue
            Dim tmpVendorQuery As Integer = cmbVendor.SelectedValue
            Dim tmpDeliveryDateQuery As Integer = cmbDeliveryDate.SelectedValue

            ' The current UTC time is the default pre-order start, used whenever the control's
            ' value cannot be taken.
            Dim tmpPreOrderAvailability As Date = Date.UtcNow

            'This takes the value (if any) that is in the field
            'If a valid date is present then tmpPreOrderAvailability = value full field
            'Otherwise if invalid date is present then tmpPreOrderAvailability= default of System.DateTime.UtcNow 
            Try
                ' The control value is kept only when its text form contains a slash. In that case
                ' FormatDateTime turns it into a short-date string, which is converted back to
                ' Date with the time of day dropped. Text without a slash, or any conversion error
                ' caught below, leaves the current UTC time.
                If InStr(dtPreOrder.Value, "/") Then
                    'Make the string into a date and format it (just in case it did not come from the pop-up control)
                    tmpPreOrderAvailability = FormatDateTime(dtPreOrder.Value, DateFormat.ShortDate)
                Else
                    tmpPreOrderAvailability = Date.UtcNow
                End If
            Catch ex As Exception
                tmpPreOrderAvailability = Date.UtcNow
            End Try

            'If the user did select availability date AND checked chkAvailableForPreOrder, then the field txtAvailableForPreOrder has 
            'such a date/time. At this point we can take that value and move it to the database.

            Dim tmpCreatedUpdatedOn As DateTime = DateTime.Now
            ' tmpUpdatedOnUtc is the timestamp that finally lands in UpdatedOnUtc;
            ' tmpCreatedUpdatedOn just above is not passed on to the Product.
            Dim tmpUpdatedOnUtc As DateTime = DateTime.UtcNow

            '
            '---------------------------------------------
            '
            If IsNumeric(tmpStockQuantity) = False Then tmpStockQuantity = 10000
            ' Each blank or non-numeric entry is replaced by a fixed default, stored back as text
            ' in the string variables. An empty stock quantity becomes 10000 on the line above. An
            ' empty minimum stock, order minimum or order maximum becomes 1, so with both order
            ' boxes blank the product is saved with minimum and maximum both equal to 1.
            If IsNumeric(tmpMinStockQuantity) = False Then tmpMinStockQuantity = 1
            If IsNumeric(tmpOrderMinimumQuantity) = False Then tmpOrderMinimumQuantity = 1
            If IsNumeric(tmpOrderMaximumQuantity) = False Then tmpOrderMaximumQuantity = 1

            ' A blank additional shipping charge becomes 0.
            If IsNumeric(tmpAdditionalShippingCharge) = False Then tmpAdditionalShippingCharge = 0

            ' A blank low-quantity notification threshold becomes 0.
            If IsNumeric(tmpNotifyAdminForQuantityBelow) = False Then tmpNotifyAdminForQuantityBelow = 0
            If IsNumeric(tmpNotifyAdminForQuantityBelow) = False Then tmpNotifyAdminForQuantityBelow = 0

            ' Blank weight and dimensions default to 0, as zero values in the class-level fields.
            If IsNumeric(tmpWeight) = False Then tmpWeight = 0
            If IsNumeric(tmpWidth) = False Then tmpWidth = 0
            If IsNumeric(tmpLength) = False Then tmpLength = 0
            If IsNumeric(tmpHeight) = False Then tmpHeight = 0

            ' Display order defaults to 1. Picture, price and old price default to 0, so a product
            ' saved with an empty price box goes out with a price of 0.
            If IsNumeric(tmpDisplayorder) = False Then tmpDisplayorder = 1
            If IsNumeric(tmpPicture) = False Then tmpPicture = 0
            If IsNumeric(tmpPrice) = False Then tmpPrice = 0
            If IsNumeric(tmpOldPrice) = False Then tmpOldPrice = 0

            If IsNumeric(tmpProductCost) = False Then tmpProductCost = 0

            ' A blank expiration becomes 9999 days, and a blank download limit becomes 0.
            If IsNumeric(tmpDownloadExpirationDays) = False Then tmpDownloadExpirationDays = 9999
            If IsNumeric(tmpMaxDownloads) = False Then tmpMaxDownloads = 0

            ' Recurring cycle length and period default to 0, and total cycles default to 1.
            If IsNumeric(tmpRecurringCycleLength) = False Then tmpRecurringCycleLength = 0
            If IsNumeric(tmpRecurringCyclePeriod) = False Then tmpRecurringCyclePeriod = 0
            If IsNumeric(tmpRecurringTotalCycles) = False Then tmpRecurringTotalCycles = 1
            '
            '################################################################################
            'VIN-BARCODE
            '################################################################################
            '
            tmpOnlyAddExistingAttrCombos = chkOnlyAddExistingAttrCombos.Checked
            '
            'AVAILABLE START/END DATES
            If IsDate(tmpAvailableStartDate) = False Then tmpAvailableStartDate = CDate(FormatDateTime(DateAdd(DateInterval.Day, -1, Now), DateFormat.ShortDate))
            ' Like the start date on the line above, a missing or unparseable end date gets a
            ' default, here the same calendar day thirty years ahead. The start date becomes the
            ' day before the save. The short-date formatting cuts the time from both, so an empty
            ' pair leaves the product available from yesterday's date until thirty years from
            ' today's.
            If IsDate(tmpAvailableEndDate) = False Then tmpAvailableEndDate = CDate(FormatDateTime(DateAdd(DateInterval.Year, 30, Now), DateFormat.ShortDate))

            'CUSTOMER ENTERED PRICES
            If IsNumeric(tmpMinimumCustomerEnteredPrice) = False Then tmpMinimumCustomerEnteredPrice = 0
            ' Customer-entered minimum and maximum prices default to 0 when blank.
            If IsNumeric(tmpMaximumCustomerEnteredPrice) = False Then tmpMaximumCustomerEnteredPrice = 0
            '
            'PRODUCT TYPE & ASSOCIATED PRODUCTS
            tmpProductID = hdnProductID.Text
            ' The type number starts at 0 and is only changed by the combo mapping below.
            Dim tmpProducttypeid As Integer
            tmpProducttypeid = 0
            ' The parent id text is converted to Integer on assignment, with no IsNumeric
            ' fallback, so the box must hold a number.
            Dim tmpParentGroupedProductId As Integer = txtParentProductid.Text
            Dim tmpVisibleIndividually As Boolean = chkShowIndividually.Checked

            ' Combo index 0 maps to type number 5 and index 1 to 10. Any other index, including -1
            ' when nothing is selected, leaves the type number at 0.
            If cmbProductType.SelectedIndex = 0 Then
                tmpProducttypeid = 5 'product type = Simple
            ElseIf cmbProductType.SelectedIndex = 1 Then
                tmpProducttypeid = 10 'product type = Grouped (product variant)
            End If

            ' The base-price values go into class-level fields straight from the controls; unlike
            ' the fields above, they get no numeric default.
            tmpBasepriceEnabled = chkIsBasePriceEnabled.Checked
            tmpBasepriceAmount = txtBasePrice.Text
            tmpBasepriceBaseAmount = txtBasePriceBaseAmount.Text
            tmpBasepriceUnitId = ddBasePriceUnit.SelectedValue
            tmpBasepriceBaseUnitId = ddBasePriceBaseUnit.SelectedValue

            ' The template id is taken from SelectedValue as a string and converted when it is
            ' assigned to ProductTemplateId.
            Dim tmpTemplateId As String = cmbTemplate.SelectedValue

            '##################################################################################################
            '##################################################################################################
            'THIS IS THE END OF ALL VARIABLES AND THE END OF OVERALL CHECKING
            'Now start the actions, first look to see what Action is wanted
            '##################################################################################################
            '##################################################################################################
            '##################################################################################################
            '                     INSERTINSERTINSERTINSERTINSERTINSERTINSERTINSERTINSERTINSERT
            If action = "InsertUpdate" Then
                'PERFORM THE INSERT/UPDATE IF THIS IS THE DEFAULT LANGUAGE OPERATION PROCESS TOUSED
                '########################################################################
                '########################################################################
                'THIS IS THE DEFAULT LANGUAGE ACTION.... ADDED JUL 6 2011
                '########################################################################
                '########################################################################
                If ddLanguage.SelectedIndex = 0 Then


                    '###########################################################################################
                    'DEFAULT LANGUGE - NEW OPERATION, IF NO PRODUCT ID THEN ADD A NEW PRODUCT!!!
                    '###########################################################################################

                    Dim p As New QuaneRex.DAL.Product
                    ' Only the first entry of ddLanguage reaches this branch, which writes the
                    ' whole product row. Every property is filled before the insert-or-update
                    ' decision, so both branches send the same object.
                    p.Name = tmpName
                    p.ShortDescription = tmpShortDescription
                    p.FullDescription = myhtml
                    p.AdminComment = tmpAdminComment
                    p.ProductTemplateId = tmpTemplateId
                    p.ShowOnHomePage = tmpShowOnHomePage
                    p.MetaKeywords = tmpMetaKeywords
                    p.MetaDescription = tmpMetaDescription
                    p.MetaTitle = tmpMetaTitle
                    p.SubjectToAcl = tmpSubjectToAcl
                    p.AllowCustomerReviews = tmpAllowCustomerReviews
                    ' ApprovedRatingSum is set to 0 on every first-language save, on updates as
                    ' well as inserts.
                    p.ApprovedRatingSum = 0
                    p.BasepriceAmount = tmpBasepriceAmount
                    p.BasepriceBaseAmount = tmpBasepriceBaseAmount
                    p.BasepriceBaseUnitId = tmpBasepriceBaseUnitId
                    p.BasepriceEnabled = tmpBasepriceEnabled
                    p.BasepriceUnitId = tmpBasepriceUnitId
                    p.Published = tmpPublished
                    p.Deleted = tmpIsDeleted
                    ' CreatedOnUtc takes the form's created value when it parses, so an update
                    ' keeps the created date that was loaded into the form.
                    p.CreatedOnUtc = tmpCreatedOn
                    p.UpdatedOnUtc = tmpUpdatedOn
                    p.AdditionalShippingCharge = tmpAdditionalShippingCharge
                    ' This replaces the AdminComment assigned above; both come from
                    ' AdminCommentTextBox.
                    p.AdminComment = tmpAdminNotes
                    p.AvailableEndDateTimeUtc = tmpAvailableEndDate
                    p.AvailableStartDateTimeUtc = tmpAvailableStartDate

                    ' BackorderModeId receives the combo index captured earlier, so the order of
                    ' the items in cmbBackorders decides the stored mode.
                    p.BackorderModeId = tmpBackordersID
                    p.CallForPrice = tmpDisplayPrice
                    p.CustomerEntersPrice = tmpcustomerEntersPrice
                    p.RecurringCycleLength = tmpRecurringCycleLength
                    p.RecurringCyclePeriodId = tmpRecurringCyclePeriod
                    p.Deleted = tmpIsDeleted
                    p.NotReturnable = tmpNotReturnable
                    p.DisableBuyButton = tmpDisableBuyButton
                    p.DisplayOrder = tmpDisplayorder
                    p.DisplayStockAvailability = tmpDisplayStockLevels
                    p.DisplayStockQuantity = tmpDisplayStockQuantity
                    p.DownloadActivationTypeId = tmpDownloadActivationType
                    p.DownloadExpirationDays = tmpDownloadExpirationDays
                    p.DownloadId = tmpDownloadID
                    p.GiftCardTypeId = tmpGiftCardTypeID
                    p.HasSampleDownload = tmpHasSampleDownload
                    p.HasUserAgreement = tmpHasUserAgreement
                    p.MarkAsNew = chkMarkAsNew.Checked
                    ' The mark-as-new dates are read from the pickers here rather than from the
                    ' locals captured at the top.
                    p.MarkAsNewStartDateTimeUtc = dtMarkAsNewStart.Value
                    p.MarkAsNewEndDateTimeUtc = dtMarkAsNewEnd.Value
                    p.OverriddenGiftCardAmount = tmpOverriddenGiftCardAmount
                    p.HasTierPrices = tmpHasTierPrices
                    p.Height = tmpHeight
                    p.IsDownload = tmpIsDownload
                    p.IsFreeShipping = tmpFreeShipping
                    p.IsGiftCard = tmpIsGiftCard
                    p.IsRecurring = tmpIsRecurring
                    p.IsShipEnabled = tmpIsShipEnabled
                    p.IsTaxExempt = tmpisTaxExempt
                    p.Length = tmpLength
                    p.LowStockActivityId = tmpLowStockActivityID
                    p.ManageInventoryMethodId = tmpManageInventory
                    p.ManufacturerPartNumber = tmpManufacturerPartNo
                    p.MaximumCustomerEnteredPrice = tmpMaximumCustomerEnteredPrice
                    p.MaxNumberOfDownloads = tmpMaxDownloads
                    p.MinimumCustomerEnteredPrice = tmpMinimumCustomerEnteredPrice
                    p.MinStockQuantity = tmpMinStockQuantity
                    p.WarehouseId = tmpWarehouseQuery
                    p.DeliveryDateId = tmpDeliveryDateQuery
                    ' This is the date resolved by the slash check above, either the control's
                    ' date without its time or the current UTC time.
                    p.PreOrderAvailabilityStartDateTimeUtc = tmpPreOrderAvailability
                    p.VendorId = tmpVendorQuery

                    p.NotifyAdminForQuantityBelow = tmpNotifyAdminForQuantityBelow
                    p.OldPrice = tmpOldPrice

                    p.OrderMaximumQuantity = tmpOrderMaximumQuantity
                    p.OrderMinimumQuantity = tmpOrderMinimumQuantity
                    p.Price = tmpPrice
                    p.ProductCost = tmpProductCost
                    p.AllowedQuantities = tmpAllowedQuantities
                    p.Published = tmpPublished
                    p.SampleDownloadId = tmpSampleDownloadID
                    p.Sku = tmpSKU
                    p.StockQuantity = tmpStockQuantity
                    p.TaxCategoryId = tmpTaxCategoryID
                    p.RecurringTotalCycles = tmpRecurringTotalCycles
                    p.UnlimitedDownloads = tmpUnlimitedDownloads
                    ' Second assignment of UpdatedOnUtc; this UTC value replaces the local time
                    ' set a few lines earlier.
                    p.UpdatedOnUtc = tmpUpdatedOnUtc

                    p.UserAgreementText = tmpUserAgreement
                    p.Weight = tmpWeight
                    p.Width = tmpWidth
                    p.Gtin = tmpGtin

                    p.AvailableForPreOrder = tmpAvailableForPreOrder
                    ' LimitedToStores reads the checkbox's current state at this point.
                    p.LimitedToStores = tmpLimitedToStores.Checked

                    ' 5, 10 or 0, from the product-type mapping above.
                    p.ProductTypeId = tmpProducttypeid
                    p.ParentGroupedProductId = tmpParentGroupedProductId
                    p.VisibleIndividually = tmpVisibleIndividually
                    p.AllowAddingOnlyExistingAttributeCombinations = tmpOnlyAddExistingAttrCombos
                    p.IsTelecommunicationsOrBroadcastingOrElectronicServices = tmpIsService
                    p.ShipSeparately = tmpshipSeparately
                    p.IsRental = tmpIsRental
                    p.RentalPriceLength = tmpRentalPriceLength
                    p.RentalPricePeriodId = tmpRentalPricePeriodId
                    p.UseMultipleWarehouses = tmpUseMultipleWarehouses


                    'VIN-DET

                    If tmpProductID = "" Then
                        'PRODUCT APPEARS TO BE A NEW PRODUCT
                        Dim detectID As Integer = 0
                        ' When DetermineIfSaveToExceedLicense returns True, a warning built from
                        ' localized text is shown and ClearProductFields empties the form. The
                        ' method then leaves before any product or URL record is written.
                        If DetermineIfSaveToExceedLicense() = True Then 'If the license has been exceeded.... do not allow a save
                            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts1", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts2", ""), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Call ClearProductFields()
                            Exit Sub
                        Else
                            '######################################
                            'Insert a product into the database
                            '######################################
                            tmpProductID = CStr(svcp.InsertProductQuery(p))
                            ' InsertProductQuery returns the new ID. Writing it into hdnProductID
                            ' makes the next call with the same form take the update branch.
                            detectID = CInt(tmpProductID)
                            hdnProductID.Text = CInt(detectID)

                            lblConfirmProduct.Text = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System", "System", "ProdAdd", "")
                            ' The product name is the slug source for a new product, and the last
                            ' argument is False here but True in the update branch. The string
                            ' returned by InsertOrUpdateUrlRecord replaces what txtSEOName shows.
                            Dim tmp As String = New QuaneRex.BAL.UrlRecord().InsertOrUpdateUrlRecord(CInt(tmpProductID), Convert.ToInt32(lbl_hdnSeoId.Text), "Product", tmpName, "", False)
                            txtSEOName.Text = tmp

                            ' Inside the With block, .Controls refers to pnlProducts, so this
                            ' finds txtAddproductImage on that panel by name; renaming that
                            ' control breaks this line at run time rather than at compile time.
                            .Controls.Item("txtAddproductImage").Visible = False
                        End If
                    Else
                        ' Updates go straight through by ID; the license check applies only to new
                        ' products.
                        svcp.UpdateProductQueryByID(p, tmpProductID)
                        lblConfirmProduct.Text = "Product Updated Successfully"
                        Dim tmp As String = ""
                        ' When txtSEOName is blank, the product name is passed as the slug source
                        ' with an empty second string. Otherwise the box's text is passed in both
                        ' positions. Either way the returned slug replaces what the box shows.
                        If txtSEOName.Text = "" Then
                            tmp = svcUrlRec.InsertOrUpdateUrlRecord(CInt(tmpProductID), Convert.ToInt32(lbl_hdnSeoId.Text), "Product", tmpName, "", True)
                        Else
                            tmp = svcUrlRec.InsertOrUpdateUrlRecord(CInt(tmpProductID), Convert.ToInt32(lbl_hdnSeoId.Text), "Product", txtSEOName.Text, txtSEOName.Text, True)
                        End If
                        txtSEOName.Text = tmp
                    End If

                    '##################################################################
                    'NOT-DEFAULT LANGUAGE.... DO AN INSERT IF MISSING OR AN UPDATE
                    '##################################################################
                    '##################################################################
                    '##################################################################
                Else  'ELSE DO AN INSERT TO ADD TO AN EXISTING PRODUCT THAT A VALUE FOR THE NON-DEFAULT LANGUAGE
                    ' The language id comes from SelectedValue and the product id from
                    ' hdnProductID, both through CInt, so the product must already have a numeric
                    ' ID, that is, it must have been saved in the first language. A count of zero
                    ' for that language and product means no localized rows exist yet, and all
                    ' seven properties are inserted; otherwise all seven are updated. The check
                    ' covers the product as a whole, not each property.
                    If svcLanguage.GetLocalizedPropertiesForProductIDandLanguageID(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product").Count = 0 Then
                        'the product ID has no language information, begin inserting all the information
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "Name", NameTextBox1.Text)
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "ShortDescription", ShortDescriptionTextBox.Text)
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "FullDescription", fck1.HtmlContent)
                        ' The meta fields and SeName come from class-level fields, not from the
                        ' MetaTitleTextBox, MetaKeywordsTextBox and MetaDescriptionTextBox values
                        ' read at the top of the method.
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaTitle", tmpMetaTitleTextBox)
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaKeywords", tmpMetaKeywordsTextBox)
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaDescription", tmpMetaDescriptionTextBox)
                        svcLanguage.InsertLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "SeName", tmpSENameTextBox)
                        lblConfirmProduct.Text = "Language Added Successfully"
                    Else
                        'info exists from the product ID, update it
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "Name", NameTextBox1.Text)
                        ' This update path mirrors the inserts above property by property, with
                        ' the same sources for each value.
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "ShortDescription", ShortDescriptionTextBox.Text)
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "FullDescription", fck1.HtmlContent)
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaTitle", tmpMetaTitleTextBox)
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaKeywords", tmpMetaKeywordsTextBox)
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "MetaDescription", tmpMetaDescriptionTextBox)
                        svcLanguage.UpdateLocaleProperty(CInt(ddLanguage.SelectedValue), CInt(hdnProductID.Text), "Product", "SeName", tmpSENameTextBox)
                        lblConfirmProduct.Text = "Language Updated Successfully"
                    End If 'End If for checking if the product exists in the other language
                End If 'End if for checking whether its an insert in Eng or Not Eng
                '##################################################################################################
                '##################################################################################################
                '                     DELETEPRODUCTDELETEPRODUCTDELETEPRODUCTDELETEPRODUCTDELETEPRODUCTDELETEPRODUCT
            ElseIf action = "Delete" Then
                '##################################################################################################
                '##################################################################################################
                ' case 3 then Deletion, ProductID" shall stay blank since no specific product will be picked/lblhdnProductID.text will be ""
                ' make sure to weed out different cases here:
                ' 1) Any products in shopping cart should be removed from there first
                ' 2) Products previously ordered and are in the order system
                ' 3) Products not referenced anywhere should be readily deleted
                ' there is also t_ProductProductAttributeCombination linking table that need to be updated if products are to be removed if it is the actual master table
                ' for instance if you remove a category (main table), we should clean up the product linking table
                ' in our case child tables
                ' 4) Delete all instances from the Shopping Cart
                '
                If IsNumeric(tmpProductID) Then
                    ' A delete happens only when the ID is numeric; with an empty or non-numeric
                    ' ID, this branch does nothing and reports nothing.
                    svcp.DeleteProductByProductID(tmpProductID)

                    Try
                        ' Hiding the grid row is best effort; an exception here, for example when
                        ' the grid has no current row, is swallowed so that the delete is still
                        ' reported.
                        gvProducts.CurrentRow.IsVisible = False
                    Catch ex As Exception
                    End Try
                    ' After the product is removed, its slug is deleted by entity id and the name
                    ' "Product", with 0 passed as the language.
                    lblConfirmProduct.Text = "Product Deleted Successfully"
                    'delete slug
                    svcProduct.DeleteSlugByLang_EntId_EntName(tmpProductID, 0, "Product")
                End If
            End If
            '
        End With
    End Sub

End Class
