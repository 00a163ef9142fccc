' Resets and loads the product quick-entry form. ClearProductFields sets every tab's controls and
' the matching tmp fields to blank or default values for a new product. GetProductData fetches the
' product whose ID is in hdnProductID and copies each field into the same controls and tmp fields.
' Both routines rebuild the fixed item lists of the low-stock, inventory, download-activation,
' backorder and gift-card combos before choosing a selection, so a combo's SelectedIndex is a
' position in that list. Both also rebind the tax-category combo from svcLookup. Each routine ends
' with the download tab's visibility matching chkIsDownload.
Partial Class noP_MaintProductsQuickEntry
    Inherits frmCommon

    Public Sub ClearProductFields()
        ' Unchecks every entry in listCat by index; with no items the loop body never runs.
        For i = 0 To listCat.Items.Count - 1
            Dim isCatchecked As System.Windows.Forms.CheckState
            isCatchecked = System.Windows.Forms.CheckState.Unchecked
            listCat.SetItemCheckState(i, isCatchecked)
        Next
        'clear the dfault product cats
        Dim cmbCatDefault = cmbTaxCategoryID
        ' Rebinds the tax categories on every clear; ValueMember "ID" and DisplayMember "Name"
        ' must name properties of the returned items for SelectedValue and the shown text to work.
        Dim allevents = svcLookup.GetTaxCategory()
        cmbCatDefault.DataSource = allevents
        cmbCatDefault.ValueMember = "ID"
        cmbCatDefault.DisplayMember = "Name"
        Dim low As ComboBox = cmbLowStockActivityID
        With low
            ' Clearing first keeps repeated calls from stacking duplicate entries; the Add order
            ' fixes the index meanings used below, so index 0 is "Nothing".
            .Items.Clear()

            .Items.Add("Nothing")
            .Items.Add("Disable Buy Button")
            .Items.Add("Unpublish")

        End With

        Dim manageInv As ComboBox = cmbManageInventory
        With manageInv
            .Items.Clear()
            .Items.Add("Don't track inventory for this product")
            .Items.Add("Track inventory for this product")
            .Items.Add("Track inventory for this variant by attributes")

        End With

        Dim downActType As ComboBox = cmbDownloadActivationType

        With downActType
            .Items.Clear()
            .Items.Add("When order is paid")
            .Items.Add("Manually")

        End With

        Dim backOrders As ComboBox = cmbBackorders

        With backOrders
            .Items.Clear()

            .Items.Add("No Backorders")
            .Items.Add("Allow quantity below 0")
            .Items.Add("Allow quantity below 0 and notify customer")

        End With

        Dim giftCardType As ComboBox = cmbGiftCardType

        With giftCardType
            .Items.Clear()

            .Items.Add("Virtual")
            .Items.Add("Physical")
        End With

        ' Both mark-as-new pickers start at the current UTC time, giving an empty start-to-end
        ' span.
        dtMarkAsNewEnd.Value = Date.UtcNow()
        dtMarkAsNewStart.Value = Date.UtcNow

        BindRentalPeriodType()
        BindProductTemplateBox()
        BindWarehouseBox()
        BindDeliveryDateBox()
        BindVendor()
        BindBasePrices()
        ' Base-price backing fields are zeroed here; the matching text boxes and checkbox are
        ' reset further down.
        tmpBasepriceAmount = 0
        tmpBasepriceBaseAmount = 0
        tmpBasepriceEnabled = False

        chkIsDownload.Checked = False
        ' The box was unchecked on the line above, so the hide branch is the one taken here.
        If chkIsDownload.Checked = True Then
            toggleDownloadTab("show")
        Else
            toggleDownloadTab("hide")
        End If

        tmplblConfirmPV = ""

        ' On the data-bound combo this selects the category whose ID is 0, if the list has one.
        cmbCatDefault.SelectedValue = 0

        chkIsService.Checked = False
        chkShipSeparately.Checked = False
        chkIsRental.Checked = False
        txtRentalPeriodLength.Value = 0
        chkUseMultipleWarehouses.Checked = False

        txtOverrideGiftCardAmt.Text = "0.00"
        txtSEOName.Text = ""
        ' VB converts the integer 0 to the text "0" here.
        lbl_hdnSeoId.Text = 0
        hdnProductID.Text = ""
        NameTextBox1.Text = ""

        ShortDescriptionTextBox.Text = "" 'desc1 tab

        fck1.HtmlContent = "" 'desc1 tab

        'PUBLISH1 tab
        tmpMetaTitleTextBox = ""
        tmpMetaDescriptionTextBox = ""
        tmpMetaKeywordsTextBox = ""
        MetaTitleTextBox.Text = ""
        MetaDescriptionTextBox.Text = ""
        MetaKeywordsTextBox.Text = ""
        txtAllowedQuantities.Text = ""
        txtParentProductid.Text = "0"
        chkLimitedToStores.Checked = False
        chkMarkAsNew.Checked = False
        chkPreOrder.Checked = False
        tmpSENameTextBox = ""
        tmpCreatedOnDateTimePicker = ""
        tmpUpdatedOnDateTimePicker = ""
        tmpAdminCommentTextBox1 = ""
        ProductPictureIDTextbox.Text = ""

        'display1 tab

        tmpProductTemplateId = 1
        ' The SKU and price-related boxes are later overwritten again, so only their final
        ' assignments in this routine remain on screen.
        SKUTextBox.Text = "" 'display1 tab

        txtGTIN.Text = ""
        ManufacturerPartNumberTextBox.Text = ""
        PriceTextBox.Text = "0.00"
        OldPriceTextBox.Text = "0.00"
        ProductCost.Text = "0.00"
        WeightTextBox.Text = "0.00"
        HeightTextBox.Text = "0.00"
        LengthTextBox.Text = "0.00"
        WidthTextBox.Text = "0.00"
        StockQuantityTextBox.Text = "1"
        dtPreOrder.SetToNullValue()

        'display 1 tab
        tmpPublishedCheckBox1 = True
        tmpchkACL = False
        tmpAllowCustomerReviewsCheckBox = True
        tmpShowOnHomePageCheckBox = False
        tmpDeletedCheckBox1 = False
        tmplblConfirmProduct = ""

        ' Index 0 picks the first entry of each rebuilt list: "Nothing", "Don't track inventory
        ' for this product", "When order is paid" and "Virtual".
        low.SelectedIndex = 0
        manageInv.SelectedIndex = 0
        downActType.SelectedIndex = 0
        giftCardType.SelectedIndex = 0

        ' The Double 0.0 is converted to text by VB, so the box shows "0", not "0.00".
        txtBasePrice.Text = 0.0
        txtBasePriceBaseAmount.Text = 0.0
        chkIsBasePriceEnabled.Checked = False
        NameTextBox1.Text = ""

        'display 2 SHIPPING
        tmpIsFreeShipping = False
        tmpNotReturnable = False
        tmpDisableBuyButton = False
        tmpCallForPrice = False

        ' This second reset pass blanks boxes that were given "0.00" earlier. For example,
        ' PriceTextBox gets "0.00" first and then "" here and again below, so the form ends with
        ' an empty price.
        ProductCost.Text = ""
        WidthTextBox.Text = ""
        WeightTextBox.Text = ""
        LengthTextBox.Text = ""
        tmpDisplayOrder = "1"
        tmpAdminCommentTextBox1 = ""
        HeightTextBox.Text = ""
        tmpPublished = True
        OldPriceTextBox.Text = ""
        PriceTextBox.Text = ""
        ManufacturerPartNumberTextBox.Text = ""
        SKUTextBox.Text = ""
        tmpDescription = ""
        ProductPictureIDTextbox.Text = "0"
        ' hdnProductID was blanked above, so tmpProductID ends up as an empty string.
        tmpProductID = hdnProductID.Text
        tmpProductVariantId = "0"
        'product Variant 

        tmpTaxCategoryID = "0"
        tmpBackOrders = "0"
        tmpDisplayStockQty = False
        tmpManageInventory = "0"
        tmpDisplayStockQty = False

        ' Replaces the "1" set earlier, so a cleared form shows a stock quantity of 10000.
        StockQuantityTextBox.Text = 10000
        tmpMinStockQuantity = 0
        ' The tmp values here use "0" or False for most ID and flag fields, the same defaults that
        ' the controls receive in the block below.
        tmpNotifyAdmin = "1"
        tmpOrderMininumQty = 1
        tmpOrderMaximumQty = 10000
        tmpLowStockActivityID = "0"
        tmpDownloadActivityType = "0"
        tmpIsDownload = False
        tmpDownloadID = "0" 'txtDownloadID
        tmpSampleDownloadID = "0" 'txtSampleDownloadID
        tmpMaxNumberOfDownloads = "0" 'txtMaxDownloads
        tmpHasSampleDownload = False 'txtHasSampleDownload
        tmpUmlimitedDownloads = False 'txtUlimitedDownloads
        tmpDownloadExpirationDays = 0
        tmpHasUserAgreement = False
        tmpUserAgreement = "" 'txtUserAgreement
        tmpGiftCardType = "0"
        tmpIsGiftCard = False
        tmpMaximumCustomerEnteredPrice = ""
        tmpMinimumCustomerEnteredPrice = ""
        tmpCustomerEntersPrice = False
        tmpTotalCycles = "0"
        tmpIsRecurring = False
        tmpCycleLength = "0"
        tmpCyclePeriod = "0"
        tmpAvailableEndDate = ""
        tmpAvailableStartDate = ""
        tmpDeleted = False
        tmpTaxCategoryID = "0"
        tmpIsShipEnabled = True
        tmpAddShippingCharge = "0"
        tmpIsTaxExempt = False
        tmpAvailableForPreOrder = False

        fck2.HtmlContent = ""

        cmbCatDefault.SelectedValue = 0

        ' backOrders gets its first selection only here, so after a clear all five rebuilt combos
        ' sit on their first entry.
        low.SelectedIndex = 0
        manageInv.SelectedIndex = 0
        downActType.SelectedIndex = 0
        backOrders.SelectedIndex = 0
        giftCardType.SelectedIndex = 0

        ' This last block resets the visible controls to match the tmp defaults above, so the
        ' backing fields and the screen agree after a clear.
        IsFreeShippingCheckBox.Checked = False
        NotReturnableCheckBox.Checked = False
        DisableBuyButtonCheckBox.Checked = False
        chkCallForPrice.Checked = False

        ProductCost.Text = ""
        WidthTextBox.Text = ""
        WeightTextBox.Text = ""
        LengthTextBox.Text = ""
        DisplayOrderTextBox.Text = "1"
        AdminCommentTextBox.Text = ""
        HeightTextBox.Text = ""
        PublishedCheckBox.Checked = True
        OldPriceTextBox.Text = ""
        PriceTextBox.Text = ""
        ManufacturerPartNumberTextBox.Text = ""
        SKUTextBox.Text = ""
        chkDisplayStockQuantity.Checked = False
        chkDisplayStockLevels.Checked = False
        StockQuantityTextBox.Text = 10000
        MinStockQuantityTextBox.Text = 0
        NotifyAdminForQuantityBelowTextBox.Text = ""
        OrderMinimumQuantityTextBox.Text = 1
        OrderMaximumQuantityTextBox.Text = 10000
        cmbLowStockActivityID.SelectedIndex = 0
        DownloadActivationTypeTextBox.Text = ""
        chkIsDownload.Checked = False
        lblhdnDownloadID.Text = "0"
        lblhdnSampleDownloadID.Text = "0"
        txtMaxDownloads.Text = "0"
        chkHasSampleDownload.Checked = False
        chkUnlimitedDownloads.Checked = False
        txtDownloadExpirationDays.Text = 0
        chkHasUserAgreement.Checked = False
        txtUserAgreement.Text = ""
        chkIsGiftCard.Checked = False
        txtMaximumCustomerEnteredPrice.Text = ""
        txtMinimumCustomerEnteredPrice.Text = ""
        chkCustomerEntersPrice.Checked = False
        txtTotalCycles.Text = ""
        chkIsRecurring.Checked = False
        txtCycleLength.Text = ""
        txtCyclePeriod.Text = ""
        txtAvailableEndDate.Text = ""
        txtAvailableStartDate.Text = ""
        DeletedCheckBox.Checked = False
        cmbTaxCategoryID.SelectedValue = ""
        IsShipEnabledCheckBox.Checked = True
        AdditionalShippingChargeTextBox.Text = ""
        IsTaxExemptCheckBox.Checked = False

        fck2.HtmlContent = "" 'tab marketing 

    End Sub
    ''' <summary>
    ''' Precondition: hdnProductID must already hold the product's ID. If the query returns no rows,
    ''' the loop never runs and the rebuilt combos are left empty with no selection. If it returns
    ''' several rows, the last one wins.
    ''' </summary>
    Public Sub GetProductData()

        ' The service receives the hidden ID text exactly as stored; every control update below
        ' happens inside the loop over the returned rows.
        Dim q = svcProduct.GetProductDataByProductID(hdnProductID.Text)
        Me.lblConfirmProduct.Text = ""
        ' Same list rebuild as in ClearProductFields; the stored IDs below are used directly as
        ' positions in these lists, so the Add order must match the ID values.
        Dim low As ComboBox = cmbLowStockActivityID
        With low
            .Items.Clear()

            .Items.Add("Nothing")
            .Items.Add("Disable Buy Button")
            .Items.Add("Unpublish")

        End With

        Dim manageInv As ComboBox = cmbManageInventory
        With manageInv
            .Items.Clear()
            .Items.Add("Don't track inventory for this product")
            .Items.Add("Track inventory for this product")
            .Items.Add("Track inventory for this variant by attributes")

        End With

        Dim downActType As ComboBox = cmbDownloadActivationType

        With downActType
            .Items.Clear()
            .Items.Add("When order is paid")
            .Items.Add("Manually")

        End With

        Dim backOrders As ComboBox = cmbBackorders

        With backOrders
            .Items.Clear()

            .Items.Add("No Backorders")
            .Items.Add("Allow quantity below 0")
            .Items.Add("Allow quantity below 0 and notify customer")

        End With

        Dim giftCardType As ComboBox = cmbGiftCardType

        With giftCardType
            .Items.Clear()

            .Items.Add("Virtual")
            .Items.Add("Physical")


        End With

        For Each item In q

            tmpAdminCommentTextBox1 = item.AdminComment


            tmpAllowCustomerReviewsCheckBox = item.AllowCustomerReviews

            tmpProductTemplateId = item.ProductTemplateId
            NameTextBox1.Text = item.Name
            ShortDescriptionTextBox.Text = item.ShortDescription
            tmpMetaDescriptionTextBox = item.MetaDescription
            tmpMetaKeywordsTextBox = item.MetaKeywords
            tmpMetaTitleTextBox = item.MetaTitle
            tmpDeletedCheckBox1 = item.Deleted
            tmpchkACL = item.SubjectToAcl
            tmpPublishedCheckBox1 = item.Published
            tmpShowOnHomePageCheckBox = item.ShowOnHomePage
            tmpBasepriceAmount = item.BasepriceAmount
            tmpBasepriceBaseAmount = item.BasepriceBaseAmount
            tmpBasepriceBaseUnitId = item.BasepriceBaseUnitId
            tmpBasepriceEnabled = item.BasepriceEnabled
            tmpBasepriceUnitId = item.BasepriceUnitId
            tmpCreatedOnDateTimePicker = item.CreatedOnUtc
            tmpUpdatedOnDateTimePicker = item.UpdatedOnUtc
            tmpRatingSumTextBox = item.ApprovedRatingSum

            ' Every returned picture overwrites the box in turn, so the last Id returned is kept.
            ' With no pictures the box shows "0".
            Dim p = svcProduct.GetAllProductPictureDataByProductIDFirstOne(hdnProductID.Text)

            If p.Count > 0 Then
                For Each pf In p
                    ProductPictureIDTextbox.Text = pf.Id


                Next
            Else
                ProductPictureIDTextbox.Text = "0"
            End If

            ' The editor is initialised before its HTML is assigned. gblFullDescription keeps the
            ' loaded description in a form-level field.
            initProductEditor()
            gblFullDescription = item.FullDescription
            fck1.HtmlContent = gblFullDescription


            chkShowOnHomePage.Checked = item.ShowOnHomePage 'tab seo
            chkAllowCustomerReviews.Checked = item.AllowCustomerReviews 'tab seo
            chkACL.Checked = item.SubjectToAcl 'tab seo
            chkMarkAsNew.Checked = item.MarkAsNew
            ' If the stored date cannot be assigned, the picker shows the current UTC time. This
            ' happens when the date is missing or falls outside the picker's MinDate/MaxDate
            ' range.
            Try
                dtMarkAsNewStart.Value = item.MarkAsNewStartDateTimeUtc

            Catch ex As Exception
                dtMarkAsNewStart.Value = Date.UtcNow

            End Try

            Try
                dtMarkAsNewEnd.Value = item.MarkAsNewEndDateTimeUtc

            Catch ex As Exception
                dtMarkAsNewEnd.Value = Date.UtcNow
            End Try
            Try
                ' If the stored override amount cannot be shown, the box falls back to "0.00".
                txtOverrideGiftCardAmt.Text = item.OverriddenGiftCardAmount

            Catch ex As Exception
                txtOverrideGiftCardAmt.Text = "0.00"
            End Try

            'fill tax category combo
            Dim cmbCatDefault = cmbTaxCategoryID
            ' The tax-category binding is refreshed for each returned row before its selection is
            ' set.
            Dim allevents = svcLookup.GetTaxCategory()
            cmbCatDefault.DataSource = allevents
            cmbCatDefault.ValueMember = "ID"
            cmbCatDefault.DisplayMember = "Name"

            ' The slug is looked up for entity "Product" in the chosen language, or in language 0
            ' when ddLanguage has no selected text. For example, language value 2 fetches the
            ' language-2 slug and stores 2 in lbl_hdnSeoId. Convert.ToInt32 throws if hdnProductID
            ' is not numeric.
            If ddLanguage.SelectedText <> "" Then
                txtSEOName.Text = svcProduct.GetSlugByEntID_EntName_Language(Convert.ToInt32(hdnProductID.Text), Convert.ToInt32(ddLanguage.SelectedValue), "Product")
                lbl_hdnSeoId.Text = ddLanguage.SelectedValue
            Else
                txtSEOName.Text = svcProduct.GetSlugByEntID_EntName_Language(Convert.ToInt32(hdnProductID.Text), Convert.ToInt32("0"), "Product")
                lbl_hdnSeoId.Text = "0"
            End If


            ' If selecting the stored tax category throws, the combo falls back to value 0.
            Try
                cmbCatDefault.SelectedValue = item.TaxCategoryId

            Catch ex As Exception
                cmbCatDefault.SelectedValue = 0
            End Try

            Try
                ' The stored ID is used as a position: LowStockActivityId 1 selects "Disable Buy
                ' Button". A value outside 0 to 2 makes SelectedIndex throw, and the catch selects
                ' "Nothing".
                low.SelectedIndex = item.LowStockActivityId

            Catch ex As Exception
                low.SelectedIndex = 0
            End Try

            Try
                ' ManageInventoryMethodId 2 selects "Track inventory for this variant by
                ' attributes". Out-of-range values fall back to the first entry.
                manageInv.SelectedIndex = item.ManageInventoryMethodId
            Catch ex As Exception
                manageInv.SelectedIndex = 0
            End Try

            Try
                ' ID 0 selects "When order is paid" and 1 selects "Manually"; anything else falls
                ' back to index 0.
                downActType.SelectedIndex = item.DownloadActivationTypeId
            Catch ex As Exception
                downActType.SelectedIndex = 0
            End Try
            Try
                ' BackorderModeId 2 selects "Allow quantity below 0 and notify customer".
                backOrders.SelectedIndex = item.BackorderModeId
            Catch ex As Exception
                backOrders.SelectedIndex = 0
            End Try

            Try
                ' GiftCardTypeId 0 selects Virtual and 1 selects Physical; other values fall back
                ' to Virtual.
                giftCardType.SelectedIndex = item.GiftCardTypeId
            Catch ex As Exception
                giftCardType.SelectedIndex = 0
            End Try


            Try
                ' The template is matched by value; if that throws, the first template in the list
                ' is chosen.
                cmbTemplate.SelectedValue = item.ProductTemplateId

            Catch ex As Exception
                cmbTemplate.SelectedIndex = 0

            End Try
            IsFreeShippingCheckBox.Checked = item.IsFreeShipping 'tab shipping
            NotReturnableCheckBox.Checked = item.NotReturnable 'tab shipping
            DisableBuyButtonCheckBox.Checked = item.DisableBuyButton 'tab shipping
            chkCallForPrice.Checked = item.CallForPrice 'tab shipping
            ' Numeric fields are turned into text by VB's implicit conversion, so their format
            ' follows the current culture.
            ProductCost.Text = item.ProductCost
            WidthTextBox.Text = item.Width
            WeightTextBox.Text = item.Weight
            LengthTextBox.Text = item.Length
            DisplayOrderTextBox.Text = item.DisplayOrder
            AdminCommentTextBox.Text = item.AdminComment
            HeightTextBox.Text = item.Height
            PublishedCheckBox.Checked = item.Published
            OldPriceTextBox.Text = item.OldPrice
            PriceTextBox.Text = item.Price
            ManufacturerPartNumberTextBox.Text = item.ManufacturerPartNumber
            SKUTextBox.Text = item.Sku
            'new fields 
            chkIsService.Checked = item.IsTelecommunicationsOrBroadcastingOrElectronicServices
            chkShipSeparately.Checked = item.ShipSeparately
            chkIsRental.Checked = item.IsRental
            ' NumericUpDown.Value takes a Decimal, so the stored length is converted with CDec.
            txtRentalPeriodLength.Value = CDec(item.RentalPriceLength)
            chkUseMultipleWarehouses.Checked = item.UseMultipleWarehouses
            ' The rental-period, warehouse, vendor and delivery-date combos are selected by value.
            ' This relies on their lists having been bound elsewhere before this routine runs.
            cmbRentalPeriodType.SelectedValue = item.RentalPricePeriodId
            chkDisplayStockQuantity.Checked = item.DisplayStockQuantity
            chkDisplayStockLevels.Checked = item.DisplayStockAvailability
            StockQuantityTextBox.Text = item.StockQuantity
            MinStockQuantityTextBox.Text = item.MinStockQuantity
            NotifyAdminForQuantityBelowTextBox.Text = item.NotifyAdminForQuantityBelow
            OrderMinimumQuantityTextBox.Text = item.OrderMinimumQuantity
            OrderMaximumQuantityTextBox.Text = item.OrderMaximumQuantity
            ' cmbLowStockActivityID is the control held in low, so this repeats the selection made
            ' above.
            cmbLowStockActivityID.SelectedIndex = item.LowStockActivityId
            ' The box receives the numeric activation type ID, not the label shown in the combo.
            DownloadActivationTypeTextBox.Text = item.DownloadActivationTypeId
            chkIsDownload.Checked = item.IsDownload
            lblhdnDownloadID.Text = item.DownloadId
            lblhdnSampleDownloadID.Text = item.SampleDownloadId
            txtMaxDownloads.Text = item.MaxNumberOfDownloads
            chkHasSampleDownload.Checked = item.HasSampleDownload
            chkUnlimitedDownloads.Checked = item.UnlimitedDownloads
            txtAllowedQuantities.Text = item.AllowedQuantities
            ' A null expiration shows 0 days rather than an empty box.
            If item.DownloadExpirationDays.HasValue Then
                txtDownloadExpirationDays.Text = item.DownloadExpirationDays
            Else
                txtDownloadExpirationDays.Text = 0
            End If

            chkHasUserAgreement.Checked = item.HasUserAgreement
            txtUserAgreement.Text = item.UserAgreementText
            chkIsGiftCard.Checked = item.IsGiftCard
            txtMaximumCustomerEnteredPrice.Text = item.MaximumCustomerEnteredPrice
            txtMinimumCustomerEnteredPrice.Text = item.MinimumCustomerEnteredPrice
            chkCustomerEntersPrice.Checked = item.CustomerEntersPrice
            txtTotalCycles.Text = item.RecurringTotalCycles
            chkIsRecurring.Checked = item.IsRecurring
            txtCycleLength.Text = item.RecurringCycleLength
            txtCyclePeriod.Text = item.RecurringCyclePeriodId
            ' The start and end dates are optional. When present they are shown as text through
            ' VB's date-to-string conversion; when null the box is left empty.
            If item.AvailableEndDateTimeUtc.HasValue Then
                txtAvailableEndDate.Text = item.AvailableEndDateTimeUtc
            Else
                txtAvailableEndDate.Text = ""
            End If
            If item.AvailableStartDateTimeUtc.HasValue Then
                txtAvailableStartDate.Text = item.AvailableStartDateTimeUtc
            Else
                txtAvailableStartDate.Text = ""
            End If


            chkPreOrder.Checked = item.AvailableForPreOrder
            DeletedCheckBox.Checked = item.Deleted
            cmbTaxCategoryID.SelectedValue = item.TaxCategoryId
            IsShipEnabledCheckBox.Checked = item.IsShipEnabled
            AdditionalShippingChargeTextBox.Text = item.AdditionalShippingCharge
            IsTaxExemptCheckBox.Checked = item.IsTaxExempt

            cmbWarehouse.SelectedValue = item.WarehouseId
            cmbVendor.SelectedValue = item.VendorId
            cmbDeliveryDate.SelectedValue = item.DeliveryDateId
            Try
                ' A pre-order start date that cannot be assigned is replaced by the current UTC
                ' time.
                dtPreOrder.Value = item.PreOrderAvailabilityStartDateTimeUtc

            Catch ex As Exception
                dtPreOrder.Value = Date.UtcNow

            End Try

            ' The base-price controls read the tmp fields that were filled from this same row at
            ' the top of the loop.
            chkIsBasePriceEnabled.Checked = tmpBasepriceEnabled

            txtBasePrice.Text = tmpBasepriceAmount
            txtBasePriceBaseAmount.Text = tmpBasepriceBaseAmount
            ddBasePriceUnit.SelectedValue = tmpBasepriceUnitId
            ddBasePriceBaseUnit.SelectedValue = tmpBasepriceBaseUnitId

            txtGTIN.Text = item.Gtin

            chkLimitedToStores.Checked = item.LimitedToStores
            ' Type 5 maps to index 0 and type 10 to index 1; any other type leaves
            ' cmbProductType's current selection unchanged.
            If item.ProductTypeId = 5 Then
                cmbProductType.SelectedIndex = 0
            ElseIf item.ProductTypeId = 10 Then
                cmbProductType.SelectedIndex = 1
            End If
            txtParentProductid.Text = item.ParentGroupedProductId
            chkShowIndividually.Checked = item.VisibleIndividually

            MetaDescriptionTextBox.Text = item.MetaDescription
            MetaKeywordsTextBox.Text = item.MetaKeywords
            MetaTitleTextBox.Text = item.MetaTitle


            ' The download tab is shown only when the loaded product is a download, matching the
            ' checkbox that was just set from IsDownload.
            If chkIsDownload.Checked = True Then
                toggleDownloadTab("show")
            Else
                toggleDownloadTab("hide")
            End If
            ' This is the last field copied from the row; nothing after it reads the loaded item.
            chkOnlyAddExistingAttrCombos.Checked = item.AllowAddingOnlyExistingAttributeCombinations
        Next

    End Sub
End Class
