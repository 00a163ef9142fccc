' Updates one existing product from values staged in the form's shared tmp fields, and loads
' product attributes from the "ProductAttributes" sheet of the workbook named in txtImport.
' UpdateProduct copies dozens of tmp fields into a new Product and passes it to
' svcProduct.UpdateProductQueryByID, so those fields must be filled before each call. It reports
' through the shared intTotUpdates, strBld, objStreamWriter, the list view and Label1. LoadAttr1
' opens the workbook, recreates the results file and sends each flagged row to
' svcAttributes.LoadAttributes. The list-view helpers move their work onto the UI thread with
' Invoke, so worker threads can call them.
Imports VM.xPort.ExcelClient
Imports VM.xPort.Ds2xl
Imports System.IO
Imports System.Text

Partial Public Class frmImportXLSNew
    Inherits frmCommon

#Region "Declarations"

#End Region
#Region "Updates"

    ''' <summary>
    ''' retProductID selects the product for both the URL record call and UpdateProductQueryByID,
    ''' and it is not reassigned here. When chkRunTest is checked, nothing is written and only
    ''' intTotUpdates rises, so a test run reports the same count as a real one. UpdateProduct
    ''' writes to objStreamWriter without a null check, so a caller must open that writer first.
    ''' </summary>
    Public Sub UpdateProduct(ByRef retProductID As Object)

        ' A new service object is made on each call, so no service state carries over between
        ' products.
        Dim svcProduct As New QuaneRex.DAL.svcProduct

        If chkRunTest.Checked = False Then
            ' The URL record for the product is inserted or updated only when this is not a test
            ' run, the same as the product itself.
            svcUrlRec.InsertOrUpdateUrlRecord(retProductID, 0, "Product", tmpName, tmpSename, False)

            ' The product is built fresh rather than read back from the database, so every value
            ' sent comes from the staged tmp fields or from the constants set below.
            Dim newItem As New QuaneRex.DAL.Product

            newItem.Name = tmpName 'Name
            newItem.ShortDescription = tmpShortDescription 'ShortDescription
            newItem.FullDescription = tmpFullDescription 'FullDescription
            newItem.ProductTemplateId = tmpProductTemplateId 'ProductTemplateID
            newItem.ShowOnHomePage = tmpShowOnHomePage 'ShowOnHomePage
            newItem.MetaKeywords = tmpMetaKeywords 'MetaKeywords
            newItem.MetaDescription = tmpMetaDescription 'MetaDescription
            newItem.MetaTitle = tmpMetaTitle 'MetaTitle
            newItem.LimitedToStores = tmpLimitedToStores 'LimitedToStores

            newItem.AllowCustomerReviews = tmpAllowCustomerReviews 'AllowCustomerReviews
            ' The rating sum is always sent as zero, whatever the sheet holds.
            newItem.ApprovedRatingSum = 0 'ApprovedRatingSum
            newItem.Published = tmpPublished 'Published
            newItem.Deleted = False 'Deleted
            newItem.CreatedOnUtc = tmpCreatedOn 'CreatedOnUtc
            newItem.UpdatedOnUtc = tmpUpdatedOn 'UpdatedOnUtc
            newItem.Deleted = tmpProductDeleted 'Deleted

            newItem.AdditionalShippingCharge = tmpAdditionalShippingCharge 'AdditionalShippingCharge
            newItem.AdminComment = tmpAdminComment 'AdminComment
            newItem.AvailableEndDateTimeUtc = DateAdd(DateInterval.Year, 100, Now) 'AvailableEndDateTimeUtc
            newItem.AvailableStartDateTimeUtc = CDate("1/1/1900") 'AvailableStartDateTimeUtc

            newItem.CallForPrice = tmpCallForPrice 'CallForPrice
            newItem.CreatedOnUtc = Date.UtcNow 'CreatedOnUtc
            newItem.CustomerEntersPrice = tmpCustomerEntersPrice 'CustomerEntersPrice
            newItem.DisableWishlistButton = tmpDisableWishlistButton 'DisableWishlistButton
            newItem.RecurringCycleLength = tmpCycleLength 'RecurringCycleLength
            newItem.RecurringCyclePeriodId = tmpCyclePeriod 'RecurringCyclePeriod
            newItem.Deleted = tmpProductDeleted 'Deleted
            newItem.DisableBuyButton = tmpDisableBuyButton 'DisableBuyButton
            newItem.DisplayOrder = 1 'DisplayOrder
            newItem.DisplayStockAvailability = tmpDisplayStockAvailability 'DisplayStockAvailability
            newItem.DisplayStockQuantity = tmpDisplayStockQuantity 'DisplayStockQuantity
            newItem.DownloadActivationTypeId = tmpDownloadActivationType 'DownloadActivationTypeID
            newItem.DownloadExpirationDays = tmpDownloadExpirationDays 'DownloadExpirationDays
            newItem.DownloadId = tmpDownloadID 'DownloadID
            newItem.GiftCardTypeId = tmpGiftCardType 'GiftCardTypeID

            newItem.HasSampleDownload = tmpHasSampleDownload 'HasSampleDownload
            newItem.HasUserAgreement = tmpHasUserAgreement 'HasUserAgreement
            newItem.Height = tmpHeight 'Height
            newItem.IsDownload = tmpIsDownload 'IsDownload
            newItem.IsFreeShipping = tmpIsFreeShipping 'IsFreeShipping
            newItem.IsGiftCard = tmpIsGiftcard 'IsGiftCard
            newItem.IsRecurring = tmpIsRecurriung 'IsRecurring
            newItem.IsShipEnabled = tmpIsShipEnabled 'IsShipEnabled
            newItem.IsTaxExempt = tmpIsTaxExempt 'IsTaxExempt
            newItem.Length = tmpLength 'Length
            newItem.LowStockActivityId = tmpLowStockActivityID 'LowStockActivityID
            newItem.ManageInventoryMethodId = tmpManageInventory 'ManageInventoryMethodID
            newItem.ManufacturerPartNumber = tmpManufacturerPartNumber 'ManufacturerPartNumber
            newItem.MaximumCustomerEnteredPrice = tmpMaximumCustomerEnteredPrice 'MaximumCustomerEnteredPrice
            newItem.MaxNumberOfDownloads = tmpMaxNumberOfDownloads 'MaxNumberOfDownloads
            newItem.MinimumCustomerEnteredPrice = tmpMinimumCustomerEnteredPrice 'MinimumCustomerEnteredPrice
            newItem.MinStockQuantity = tmpMinStockQuantity 'MinStockQuantity
            newItem.Name = tmpName 'Name
            newItem.NotifyAdminForQuantityBelow = tmpNotifyAdminForQuantityBelow 'NotifyAdminForQuantityBelow
            newItem.OldPrice = tmpOldPrice 'OldPrice
            newItem.OrderMaximumQuantity = tmpOrderMaximumQuantity 'OrderMaximumQuantity
            newItem.OrderMinimumQuantity = tmpOrderMinimumQuantity 'OrderMinimumQuantity
            newItem.Price = tmpPrice 'Price
            newItem.ProductCost = tmpProductCost 'ProductCost
            newItem.AllowAddingOnlyExistingAttributeCombinations = tmpAllowAddingOnlyExistingAttributeCombinations 'AllowAddingOnlyExistingAttributeCombinations
            newItem.AllowedQuantities = tmpAllowedQuantities
            newItem.SampleDownloadId = tmpSampleDownloadID 'SampleDownloadID
            newItem.Sku = tmpSKU 'Sku
            newItem.StockQuantity = tmpStockQuantity 'StockQuantity
            newItem.TaxCategoryId = tmpTaxCategoryID 'TaxCategoryID
            newItem.RecurringTotalCycles = tmpTotalCycles 'TotalCycles
            newItem.UnlimitedDownloads = tmpUnlimitedDownloads 'UnlimitedDownloads
            newItem.UpdatedOnUtc = tmpUpdatedOn 'UpdatedOn
            newItem.UserAgreementText = tmpUserAgreementText 'UserAgreementText
            newItem.Weight = tmpWeight 'Weight
            newItem.Width = tmpWidth 'Width


            newItem.DownloadExpirationDays = tmpDownloadExpirationDays 'DownloadExpirationDays
            ' Several fields are assigned more than once, and the last assignment wins. Deleted
            ' ends as tmpVariantDeleted. DisplayOrder ends as tmpDisplayOrder. CreatedOnUtc ends
            ' as Now. The available start and end dates end as the two strings parsed in the Try
            ' below. Remove the right line when changing one of these.
            newItem.Deleted = tmpVariantDeleted 'Deleted
            newItem.DisplayOrder = tmpDisplayOrder 'DisplayOrder
            newItem.Gtin = tmpGTIN 'Gtin
            newItem.AvailableForPreOrder = tmpAvailableForPreOrder 'AvailableForPreOrder
            newItem.HasTierPrices = tmpHasTierPrices
            ' HasDiscountsApplied is always sent as False, whatever the sheet holds.
            newItem.HasDiscountsApplied = False 'HasDiscountsApplied
            newItem.ProductTypeId = tmpProductTypeId
            newItem.ParentGroupedProductId = tmpParentGroupedProductId
            newItem.WarehouseId = tmpWarehouseId
            newItem.DeliveryDateId = tmpDeliveryDateId
            newItem.PreOrderAvailabilityStartDateTimeUtc = tmpPreOrderAvailabilityDt
            newItem.IsRental = tmpIsRental
            newItem.RentalPriceLength = tmpRentalPriceLength
            newItem.RentalPricePeriodId = tmpRentalPricePeriodId
            newItem.ShipSeparately = tmpShipSeparately
            newItem.IsTelecommunicationsOrBroadcastingOrElectronicServices = tmpIsService
            newItem.UseMultipleWarehouses = tmpUseMultipleWarehouses

            newItem.BasepriceEnabled = tmpBasepriceEnabled
            newItem.BasepriceAmount = tmpBasepriceAmount
            newItem.BasepriceUnitId = tmpBasepriceUnitId
            newItem.BasepriceBaseAmount = tmpBasepriceBaseAmount
            newItem.BasepriceBaseUnitId = tmpBasepriceBaseUnitId

            newItem.MarkAsNew = tmpMarkAsNew
            newItem.MarkAsNewEndDateTimeUtc = tmpMarkAsNewEnd
            newItem.MarkAsNewStartDateTimeUtc = tmpMarkAsNewStart
            newItem.OverriddenGiftCardAmount = tmpOverrideGiftCard

            newItem.VisibleIndividually = tmpVisibleIndividually
            newItem.VendorId = tmpVendorId


            Try
                ' CDate throws if the string is not a date; the Catch below logs that as the row's
                ' failure. The String-to-template-id assignment above is still outside this Try.
                newItem.AvailableStartDateTimeUtc = CDate(tmpAvailableStartDateTimeUtc) 'AvailableStartDateTimeUtc
                newItem.AvailableEndDateTimeUtc = CDate(tmpAvailableEndDateTimeUtc) 'AvailableEndDateTimeUtc
                ' intTotUpdates rises only after UpdateProductQueryByID returns without an
                ' exception. A failed row is counted only through the messages in the Catch.
                svcProduct.UpdateProductQueryByID(newItem, retProductID)
                intTotUpdates += 1
                Dim strData As String = tmpSKU & " was Updated"
                ' When only errors are shown, success lines skip both the results file and the
                ' list view, but Label1 below still shows the latest SKU.
                If chkOnlyShowErrors.Checked = False Then
                    objStreamWriter.WriteLine(strData)
                    AddToListview(strData)
                End If

                ' UpdateProduct can run on a worker thread, so Label1 is set through the SetText
                ' delegate on the UI thread in that case, and directly otherwise.
                If Label1.InvokeRequired = True Then
                    Dim d As New SetTextCallback(AddressOf SetText)
                    Me.Invoke(d, New Object() {strData})
                Else
                    Label1.Text = strData
                End If
            Catch ex As Exception
                ' The text is compared exactly after lowercasing. It is the message .NET LINQ's
                ' Single-style operators raise when more than one record matches. This branch ends
                ' with the lv83 text and the name instead of ex.Message, and the same line goes to
                ' strBld, the results file and the list view.
                If LCase(ex.Message) = "sequence contains more than one element" Then
                    strBld.Append(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv83", "") & tmpName)
                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv83", "") & tmpName)
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv83", "") & tmpName)
                Else
                    ' Every other failure, including a CDate parse error, gets the same prefix
                    ' followed by the exception's own message. Errors are written whatever
                    ' chkOnlyShowErrors says.
                    strBld.Append(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv82", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)

                End If
            End Try

        Else
            ' A test run counts the row as updated without calling the service or logging
            ' anything.
            intTotUpdates += 1
        End If

    End Sub

#End Region


#Region "Preview Functionality"
    ''' <summary>
    ''' Left-pads f with zeros to seven characters and adds "_0.jpeg". For example, "42" has length
    ''' 2, so it gets five zeros: "0000042_0.jpeg". A value of seven or more characters is left as
    ''' it is ("1234567" gives "1234567_0.jpeg"). An empty string has length 0, falls to the Else
    ''' and gives "_0.jpeg". The function has no As clause, so it returns Object.
    ''' </summary>
    Public Function SetImageName(ByVal f As String)
        If Len(f) = 1 Then
            SetImageName = "000000" & f & "_0.jpeg"
        ElseIf Len(f) = 2 Then
            SetImageName = "00000" & f & "_0.jpeg"
        ElseIf Len(f) = 3 Then
            SetImageName = "0000" & f & "_0.jpeg"
        ElseIf Len(f) = 4 Then
            SetImageName = "000" & f & "_0.jpeg"
        ElseIf Len(f) = 5 Then
            SetImageName = "00" & f & "_0.jpeg"
        ElseIf Len(f) = 6 Then
            SetImageName = "0" & f & "_0.jpeg"
        Else
            SetImageName = f & "_0.jpeg"
        End If
    End Function


    ''' <summary>
    ''' Puts the chosen path into txtImport and enables the import button. LoadAttr1 reads that same
    ''' text box. Cancelling the dialog leaves both unchanged. No Filter is set, so a file of any
    ''' type can be picked, and a non-workbook file only fails later, when it is opened.
    ''' </summary>
    Private Sub btnProductBrowse_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim open1 As New OpenFileDialog()

        ' Set initial directory and filter values, if wanted.
        open1.InitialDirectory = "C:\"
        open1.AddExtension = True
        open1.CheckFileExists = True
        open1.CheckPathExists = True

        If (open1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            txtImport.Text = open1.FileName.ToString()
            btnProductImport.Enabled = True
        End If
    End Sub

    Private Sub btnPreviewBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shares txtImport with the product browse handler, so the last file picked by either one is
    ''' the file that gets read. The preview button is enabled only after a file is actually chosen.
    ''' </summary>
    Private Sub btnPreviewBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewBrowser.Click

        Dim open1 As New OpenFileDialog()

        ' Set initial directory and filter values, if wanted.
        open1.InitialDirectory = "C:\"
        open1.AddExtension = True
        open1.CheckFileExists = True
        open1.CheckPathExists = True

        If (open1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            txtImport.Text = open1.FileName.ToString()
            btnPreview.Enabled = True
        End If


    End Sub


    ''' <summary>
    ''' The string parameter exists only so the method matches SetTextCallback and can re-invoke
    ''' itself; its value is ignored. Me.Invoke runs the call synchronously on the UI thread, and
    ''' that call then takes the Else branch.
    ''' </summary>
    Public Sub ClearListViewAttr1(ByVal t As String)
        If ListView1.InvokeRequired = True Then
            Dim d As New SetTextCallback(AddressOf ClearListViewAttr1)
            Me.Invoke(d, New Object() {t})
        Else
            ListViewAttr1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The item built here is thrown away on the marshalled path. The re-entered call on the UI
    ''' thread builds its own item from t and adds that one.
    ''' </summary>
    Public Sub AddToListviewAttr1(ByVal t As String)
        ' This also accesses a form's controls from a 
        ' different thread, so it also calls 
        ' InvokeRequired and Invoke like the SetText method.

        Dim myListViewitem As New ListViewItem
        myListViewitem.Text = t


        If ListView1.InvokeRequired = True Then
            Dim d As New SetTextCallback(AddressOf AddToListviewAttr1)
            Me.Invoke(d, New Object() {t})
        Else
            ListViewAttr1.Items.Add(myListViewitem)
        End If

    End Sub

    Public Sub LoadAttr1()

        ' The path comes from whichever browse handler last set txtImport.
        Dim fileName As String = txtImport.Text
        Dim Extension As String = ""
        Try
            ' GetExtension gives the extension with its dot, so "book.xlsx" becomes "xlsx". Only
            ' an exception falls back to "xls". A name with no extension gives an empty string,
            ' and that empty string is passed on.
            Extension = Replace(System.IO.Path.GetExtension(fileName), ".", "")
        Catch ex As Exception
            Extension = "xls"
        End Try

        Dim excelConn As ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            excelConn = GetConnection(fileName, Extension, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid13", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try
        ' The list is cleared only after the connection opens, so a failed open leaves the
        ' previous results on screen.
        ClearListViewAttr1("")
        Dim cls As New clsCommon

        ' The sheet is read by the fixed name "ProductAttributes", so a workbook without that
        ' sheet fails at ExecuteReader below.
        Dim cmdExcel As New ExcelCommand("ProductAttributes", excelConn)
        Dim reader As ExcelDataReader
        Try
            reader = cmdExcel.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid13", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' This first pass only counts the data rows into tot. The reader moves forward only, so it
        ' is closed and the command is run again for the pass that does the work.
        Dim tot As Integer = 0
        If reader.HasRows = True Then
            While reader.Read
                tot += 1
            End While
        End If
        reader.Close()


        ' This second ExecuteReader is outside any Try, so a failure here goes back to the caller
        ' instead of showing the message box.
        Dim excelReader As ExcelDataReader = cmdExcel.ExecuteReader()
        Dim resultsFile As String = tmpResultsFile

        ' Deleting the old results file lets AppendText start an empty file. If the delete fails,
        ' the error is swallowed and the new lines are appended after the old contents.
        Try
            If System.IO.File.Exists(resultsFile) Then
                System.IO.File.Delete(resultsFile)
            End If
        Catch ex As Exception

        End Try


        ' objStreamWriter is a shared field that UpdateProduct also writes to. The Finally below
        ' closes it and sets it to Nothing.
        objStreamWriter = File.AppendText(resultsFile)

        ' With chkAttr1 checked, rows are only listed and LoadAttributes is never called. The lv34
        ' line goes first to both the list and the file to mark that mode.
        If chkAttr1.Checked = True Then
            AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv34", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv34", ""))
        End If


        ' Only these header lines reach the results file. The per-attribute lines below go to
        ' ListViewAttr1 alone.
        AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())


        Try
        ' intTotTotals counts every row read, including the row with an empty ProcessThis cell
        ' that stops the loop.
        While excelReader.Read()
            intTotTotals += 1
            ' The first empty ProcessThis cell ends the whole loop, so rows after a gap are never
            ' read. For example, if rows 1 to 3 are filled, row 4 has an empty ProcessThis and row
            ' 5 is filled, only rows 1 to 3 are handled.
            If IsDBNull(excelReader("ProcessThis")) = True Then
                Exit While
            End If

            ' The flag is compared to "true" without regard to case. Any other value skips the row
            ' with no message.
            tmpProcessThis = LoadTmpFields(excelReader, "ProcessThis", "DefaultToTrue")
            If LCase(tmpProcessThis) = "true" Then
                Dim AttributeName = LoadTmpFields(excelReader, "AttributeName", "replNulls")
                Dim strDescription = LoadTmpFields(excelReader, "Description", "replNulls")

                Dim svcAttr As New QuaneRex.DAL.svcAttributes

                If chkAttr1.Checked = True Then
                    AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv36", ""))
                Else
                    Dim RowOrder As Integer
                    Try
                        ' A result above zero is reported with lv37, and zero or less with lv38.
                        ' An exception is caught for that row only, so the loop goes on to the
                        ' next attribute.
                        RowOrder = svcAttr.LoadAttributes(AttributeName, strDescription)
                        If RowOrder > 0 Then
                            AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv35", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv37", ""))
                        Else
                            AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv38", "") & AttributeName)
                        End If

                    Catch ex As Exception
                        AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv38", "") & AttributeName & " - " & ex.Message)
                    End Try
                End If


            End If
        End While

        ' The completion line appears only when the loop ends normally. The Finally runs in every
        ' case.
        AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        Finally
            ' The reader and the shared writer are released even when a row throws outside the
            ' inner Try, so a later run can delete and recreate the results file.
            excelReader.Close()
            objStreamWriter.Close()
            objStreamWriter = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The parameter only satisfies SetTextCallback and is ignored. Off the UI thread, the method
    ''' re-invokes itself through Me.Invoke before it clears the list.
    ''' </summary>
    Public Sub ClearListViewAttr2(ByVal t As String)
        If ListViewAttr2.InvokeRequired = True Then
            Dim d As New SetTextCallback(AddressOf ClearListViewAttr2)
            Me.Invoke(d, New Object() {t})
        Else
            ListViewAttr2.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Works like AddToListviewAttr1 but for ListViewAttr2. When marshalled, the item built here is
    ''' discarded and the UI-thread call creates its own.
    ''' </summary>
    Public Sub AddToListviewAttr2(ByVal t As String)
        ' This also accesses a form's controls from a 
        ' different thread, so it also calls 
        ' InvokeRequired and Invoke like the SetText method.

        Dim myListViewitem As New ListViewItem
        myListViewitem.Text = t


        If ListViewAttr2.InvokeRequired = True Then
            Dim d As New SetTextCallback(AddressOf AddToListviewAttr2)
            Me.Invoke(d, New Object() {t})
        Else
            ListViewAttr2.Items.Add(myListViewitem)
        End If

    End Sub

#End Region
End Class
