Partial Class noP_MaintProductsQuickEntry
    Inherits quaneRex.frmCommon

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim SKULabel As System.Windows.Forms.Label
        Dim GTINLabel As System.Windows.Forms.Label
        Dim ManufacturerPartNumberLabel As System.Windows.Forms.Label
        Dim PriceLabel As System.Windows.Forms.Label
        Dim OldPriceLabel As System.Windows.Forms.Label
        Dim ProductCostLabel As System.Windows.Forms.Label
        Dim TaxCategoryIDLabel As System.Windows.Forms.Label
        Dim WeightLabel As System.Windows.Forms.Label
        Dim LengthLabel As System.Windows.Forms.Label
        Dim WidthLabel As System.Windows.Forms.Label
        Dim HeightLabel As System.Windows.Forms.Label
        Dim DisplayOrderLabel As System.Windows.Forms.Label
        Dim TemplateLabel As System.Windows.Forms.Label
        Dim ProductTypeLabel As System.Windows.Forms.Label
        Dim ParentProductidLabel As System.Windows.Forms.Label
        Dim VendorLabel As System.Windows.Forms.Label
        Dim MetaTitleLabel As System.Windows.Forms.Label
        Dim MetaKeywordsLabel As System.Windows.Forms.Label
        Dim MetaDescriptionLabel As System.Windows.Forms.Label
        Dim ManageInventoryLabel As System.Windows.Forms.Label
        Dim StockQuantityLabel As System.Windows.Forms.Label
        Dim MinStockQuantityLabel As System.Windows.Forms.Label
        Dim LowStockActivityIDLabel As System.Windows.Forms.Label
        Dim NotifyAdminForQuantityBelowLabel As System.Windows.Forms.Label
        Dim BackordersLabel As System.Windows.Forms.Label
        Dim OrderMinimumQuantityLabel As System.Windows.Forms.Label
        Dim OrderMaximumQuantityLabel As System.Windows.Forms.Label
        Dim AllowedQuantitiesLabel As System.Windows.Forms.Label
        Dim WarehouseLabel As System.Windows.Forms.Label
        Dim DeliveryDateLabel As System.Windows.Forms.Label
        Dim AdditionalShippingChargeLabel As System.Windows.Forms.Label
        Dim AvailableStartDateLabel As System.Windows.Forms.Label
        Dim AvailableEndDateLabel As System.Windows.Forms.Label
        Dim PreOrderLabel As System.Windows.Forms.Label
        Dim BasePriceLabel As System.Windows.Forms.Label
        Dim BasePriceUnitLabel As System.Windows.Forms.Label
        Dim BasePriceBaseAmountLabel As System.Windows.Forms.Label
        Dim BasePriceBaseUnitLabel As System.Windows.Forms.Label
        Dim MinimumCustomerEnteredPriceLabel As System.Windows.Forms.Label
        Dim MaximumCustomerEnteredPriceLabel As System.Windows.Forms.Label
        Dim GiftCardTypeLabel As System.Windows.Forms.Label
        Dim CycleLengthLabel As System.Windows.Forms.Label
        Dim CyclePeriodLabel As System.Windows.Forms.Label
        Dim TotalCyclesLabel As System.Windows.Forms.Label
        Dim Label33DL As System.Windows.Forms.Label
        Dim DownloadFileLabel As System.Windows.Forms.Label
        Dim UploadedFileLabel As System.Windows.Forms.Label
        Dim DownloadURLLabel As System.Windows.Forms.Label
        Dim MaxDownloadsLabel As System.Windows.Forms.Label
        Dim DownloadExpirationDaysLabel As System.Windows.Forms.Label
        Dim DownloadActivationTypeLabel As System.Windows.Forms.Label
        Dim UserAgreementLabel As System.Windows.Forms.Label
        Dim SampleDownloadFileLabel As System.Windows.Forms.Label
        Dim UploadedSampleFileLabel As System.Windows.Forms.Label
        Dim SampleDownloadURLLabel As System.Windows.Forms.Label
        Me.RadSplitContainerHorizontal = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.btnGetProducts = New System.Windows.Forms.Button()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.cmbSearchCriteria = New System.Windows.Forms.ComboBox()
        Me.chkDeletedOnly = New System.Windows.Forms.CheckBox()
        Me.gvProducts = New Telerik.WinControls.UI.RadGridView()
        Me.pnlProducts = New Telerik.WinControls.UI.RadPanel()
        Me.lblConfirmProduct = New Telerik.WinControls.UI.RadLabel()
        Me.hdnProductID = New Telerik.WinControls.UI.RadLabel()
        Me.ProductPictureIDTextbox = New System.Windows.Forms.TextBox()
        Me.lbl_hdnSeoId = New System.Windows.Forms.Label()
        Me.ddLanguage = New Telerik.WinControls.UI.RadDropDownList()
        Me.NameLabel1 = New System.Windows.Forms.Label()
        Me.NameTextBox1 = New System.Windows.Forms.TextBox()
        Me.ShortDescriptionLabel = New System.Windows.Forms.Label()
        Me.ShortDescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.btnProductSubmit = New Telerik.WinControls.UI.RadButton()
        Me.btnProductClear = New Telerik.WinControls.UI.RadButton()
        Me.btnproductdelete = New Telerik.WinControls.UI.RadButton()
        Me.txtAddproductImage = New System.Windows.Forms.TextBox()
        Me.pg = New Telerik.WinControls.UI.RadPageView()
        Me.pgProduct = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgInventory = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgMisc = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgLongDesc = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgSpecs = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgAttr = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgCat = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgDownload = New Telerik.WinControls.UI.RadPageViewPage()
        Me.pgFile = New Telerik.WinControls.UI.RadPageViewPage()
        SKULabel = New System.Windows.Forms.Label()
        Me.SKUTextBox = New System.Windows.Forms.TextBox()
        GTINLabel = New System.Windows.Forms.Label()
        Me.txtGTIN = New System.Windows.Forms.TextBox()
        ManufacturerPartNumberLabel = New System.Windows.Forms.Label()
        Me.ManufacturerPartNumberTextBox = New System.Windows.Forms.TextBox()
        PriceLabel = New System.Windows.Forms.Label()
        Me.PriceTextBox = New System.Windows.Forms.TextBox()
        OldPriceLabel = New System.Windows.Forms.Label()
        Me.OldPriceTextBox = New System.Windows.Forms.TextBox()
        ProductCostLabel = New System.Windows.Forms.Label()
        Me.ProductCost = New System.Windows.Forms.TextBox()
        TaxCategoryIDLabel = New System.Windows.Forms.Label()
        Me.cmbTaxCategoryID = New System.Windows.Forms.ComboBox()
        WeightLabel = New System.Windows.Forms.Label()
        Me.WeightTextBox = New System.Windows.Forms.TextBox()
        LengthLabel = New System.Windows.Forms.Label()
        Me.LengthTextBox = New System.Windows.Forms.TextBox()
        WidthLabel = New System.Windows.Forms.Label()
        Me.WidthTextBox = New System.Windows.Forms.TextBox()
        HeightLabel = New System.Windows.Forms.Label()
        Me.HeightTextBox = New System.Windows.Forms.TextBox()
        DisplayOrderLabel = New System.Windows.Forms.Label()
        Me.DisplayOrderTextBox = New System.Windows.Forms.TextBox()
        TemplateLabel = New System.Windows.Forms.Label()
        Me.cmbTemplate = New System.Windows.Forms.ComboBox()
        ProductTypeLabel = New System.Windows.Forms.Label()
        Me.cmbProductType = New System.Windows.Forms.ComboBox()
        ParentProductidLabel = New System.Windows.Forms.Label()
        Me.txtParentProductid = New System.Windows.Forms.TextBox()
        VendorLabel = New System.Windows.Forms.Label()
        Me.cmbVendor = New System.Windows.Forms.ComboBox()
        Me.PublishedCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeletedCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkShowOnHomePage = New System.Windows.Forms.CheckBox()
        Me.chkAllowCustomerReviews = New System.Windows.Forms.CheckBox()
        Me.chkACL = New System.Windows.Forms.CheckBox()
        Me.chkShowIndividually = New System.Windows.Forms.CheckBox()
        Me.IsTaxExemptCheckBox = New System.Windows.Forms.CheckBox()
        Me.lblLimitedToStores = New System.Windows.Forms.Label()
        Me.chkLimitedToStores = New System.Windows.Forms.CheckBox()
        Me.lblSEOName = New System.Windows.Forms.Label()
        Me.txtSEOName = New System.Windows.Forms.TextBox()
        MetaTitleLabel = New System.Windows.Forms.Label()
        Me.MetaTitleTextBox = New System.Windows.Forms.TextBox()
        MetaKeywordsLabel = New System.Windows.Forms.Label()
        Me.MetaKeywordsTextBox = New System.Windows.Forms.TextBox()
        MetaDescriptionLabel = New System.Windows.Forms.Label()
        Me.MetaDescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.AdminCommentLabel1 = New System.Windows.Forms.Label()
        Me.AdminCommentTextBox = New System.Windows.Forms.TextBox()
        ManageInventoryLabel = New System.Windows.Forms.Label()
        Me.cmbManageInventory = New System.Windows.Forms.ComboBox()
        StockQuantityLabel = New System.Windows.Forms.Label()
        Me.StockQuantityTextBox = New System.Windows.Forms.TextBox()
        MinStockQuantityLabel = New System.Windows.Forms.Label()
        Me.MinStockQuantityTextBox = New System.Windows.Forms.TextBox()
        LowStockActivityIDLabel = New System.Windows.Forms.Label()
        Me.cmbLowStockActivityID = New System.Windows.Forms.ComboBox()
        NotifyAdminForQuantityBelowLabel = New System.Windows.Forms.Label()
        Me.NotifyAdminForQuantityBelowTextBox = New System.Windows.Forms.TextBox()
        BackordersLabel = New System.Windows.Forms.Label()
        Me.cmbBackorders = New System.Windows.Forms.ComboBox()
        OrderMinimumQuantityLabel = New System.Windows.Forms.Label()
        Me.OrderMinimumQuantityTextBox = New System.Windows.Forms.TextBox()
        OrderMaximumQuantityLabel = New System.Windows.Forms.Label()
        Me.OrderMaximumQuantityTextBox = New System.Windows.Forms.TextBox()
        AllowedQuantitiesLabel = New System.Windows.Forms.Label()
        Me.txtAllowedQuantities = New System.Windows.Forms.TextBox()
        WarehouseLabel = New System.Windows.Forms.Label()
        Me.cmbWarehouse = New System.Windows.Forms.ComboBox()
        DeliveryDateLabel = New System.Windows.Forms.Label()
        Me.cmbDeliveryDate = New System.Windows.Forms.ComboBox()
        AdditionalShippingChargeLabel = New System.Windows.Forms.Label()
        Me.AdditionalShippingChargeTextBox = New System.Windows.Forms.TextBox()
        AvailableStartDateLabel = New System.Windows.Forms.Label()
        Me.txtAvailableStartDate = New System.Windows.Forms.MaskedTextBox()
        AvailableEndDateLabel = New System.Windows.Forms.Label()
        Me.txtAvailableEndDate = New System.Windows.Forms.MaskedTextBox()
        PreOrderLabel = New System.Windows.Forms.Label()
        Me.dtPreOrder = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.chkDisplayStockLevels = New System.Windows.Forms.CheckBox()
        Me.chkDisplayStockQuantity = New System.Windows.Forms.CheckBox()
        Me.chkUseMultipleWarehouses = New System.Windows.Forms.CheckBox()
        Me.IsShipEnabledCheckBox = New System.Windows.Forms.CheckBox()
        Me.IsFreeShippingCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkShipSeparately = New System.Windows.Forms.CheckBox()
        Me.NotReturnableCheckBox = New System.Windows.Forms.CheckBox()
        Me.DisableBuyButtonCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkCallForPrice = New System.Windows.Forms.CheckBox()
        Me.chkPreOrder = New System.Windows.Forms.CheckBox()
        Me.chkOnlyAddExistingAttrCombos = New System.Windows.Forms.CheckBox()
        Me.chkIsBasePriceEnabled = New System.Windows.Forms.CheckBox()
        BasePriceLabel = New System.Windows.Forms.Label()
        Me.txtBasePrice = New System.Windows.Forms.TextBox()
        BasePriceUnitLabel = New System.Windows.Forms.Label()
        Me.ddBasePriceUnit = New System.Windows.Forms.ComboBox()
        BasePriceBaseAmountLabel = New System.Windows.Forms.Label()
        Me.txtBasePriceBaseAmount = New System.Windows.Forms.TextBox()
        BasePriceBaseUnitLabel = New System.Windows.Forms.Label()
        Me.ddBasePriceBaseUnit = New System.Windows.Forms.ComboBox()
        Me.chkCustomerEntersPrice = New System.Windows.Forms.CheckBox()
        MinimumCustomerEnteredPriceLabel = New System.Windows.Forms.Label()
        Me.txtMinimumCustomerEnteredPrice = New System.Windows.Forms.TextBox()
        MaximumCustomerEnteredPriceLabel = New System.Windows.Forms.Label()
        Me.txtMaximumCustomerEnteredPrice = New System.Windows.Forms.TextBox()
        Me.chkIsGiftCard = New System.Windows.Forms.CheckBox()
        GiftCardTypeLabel = New System.Windows.Forms.Label()
        Me.cmbGiftCardType = New System.Windows.Forms.ComboBox()
        Me.lblOverrideAmt = New System.Windows.Forms.Label()
        Me.txtOverrideGiftCardAmt = New System.Windows.Forms.TextBox()
        Me.chkMarkAsNew = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblMarkAsNewStart = New System.Windows.Forms.Label()
        Me.dtMarkAsNewStart = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.lblMarkAsNewEnd = New System.Windows.Forms.Label()
        Me.dtMarkAsNewEnd = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.chkIsRecurring = New System.Windows.Forms.CheckBox()
        CycleLengthLabel = New System.Windows.Forms.Label()
        Me.txtCycleLength = New System.Windows.Forms.TextBox()
        CyclePeriodLabel = New System.Windows.Forms.Label()
        Me.txtCyclePeriod = New System.Windows.Forms.TextBox()
        TotalCyclesLabel = New System.Windows.Forms.Label()
        Me.txtTotalCycles = New System.Windows.Forms.TextBox()
        Me.chkIsRental = New System.Windows.Forms.CheckBox()
        Me.lblRentalPeriodLength = New System.Windows.Forms.Label()
        Me.txtRentalPeriodLength = New Telerik.WinControls.UI.RadSpinEditor()
        Me.lblRentalPeriodType = New System.Windows.Forms.Label()
        Me.cmbRentalPeriodType = New System.Windows.Forms.ComboBox()
        Me.chkIsService = New System.Windows.Forms.CheckBox()
        Label33DL = New System.Windows.Forms.Label()
        Me.chkIsDownload = New System.Windows.Forms.CheckBox()
        DownloadFileLabel = New System.Windows.Forms.Label()
        Me.txtDownloadFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseDownload = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        UploadedFileLabel = New System.Windows.Forms.Label()
        Me.lblDownloadFile = New System.Windows.Forms.Label()
        Me.btnRemoveDownload = New System.Windows.Forms.Button()
        Me.lblhdnDownloadID = New System.Windows.Forms.Label()
        Me.chkUseDownloadURL = New System.Windows.Forms.CheckBox()
        DownloadURLLabel = New System.Windows.Forms.Label()
        Me.txtDownloadURL = New System.Windows.Forms.TextBox()
        Me.chkUnlimitedDownloads = New System.Windows.Forms.CheckBox()
        MaxDownloadsLabel = New System.Windows.Forms.Label()
        Me.txtMaxDownloads = New System.Windows.Forms.TextBox()
        DownloadExpirationDaysLabel = New System.Windows.Forms.Label()
        Me.txtDownloadExpirationDays = New System.Windows.Forms.TextBox()
        DownloadActivationTypeLabel = New System.Windows.Forms.Label()
        Me.cmbDownloadActivationType = New System.Windows.Forms.ComboBox()
        Me.DownloadActivationTypeTextBox = New System.Windows.Forms.TextBox()
        Me.chkHasUserAgreement = New System.Windows.Forms.CheckBox()
        UserAgreementLabel = New System.Windows.Forms.Label()
        Me.txtUserAgreement = New System.Windows.Forms.TextBox()
        Me.chkHasSampleDownload = New System.Windows.Forms.CheckBox()
        SampleDownloadFileLabel = New System.Windows.Forms.Label()
        Me.txtSampleDownloadFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseSampleDownload = New System.Windows.Forms.Button()
        Me.btnUploadSample = New System.Windows.Forms.Button()
        UploadedSampleFileLabel = New System.Windows.Forms.Label()
        Me.lblSampleDownloadFile = New System.Windows.Forms.Label()
        Me.btnRemoveSampleDownload = New System.Windows.Forms.Button()
        Me.lblhdnSampleDownloadID = New System.Windows.Forms.Label()
        Me.chkUseSampleDownloadURL = New System.Windows.Forms.CheckBox()
        SampleDownloadURLLabel = New System.Windows.Forms.Label()
        Me.txtSampleDownloadURL = New System.Windows.Forms.TextBox()
        Me.btnReloadLongDesc = New Telerik.WinControls.UI.RadButton()
        Me.gvspecs = New Telerik.WinControls.UI.RadGridView()
        Me.drSpec = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.lblSpec = New System.Windows.Forms.Label()
        Me.lblSpecValName = New System.Windows.Forms.Label()
        Me.lblspecId = New System.Windows.Forms.Label()
        Me.lblSpecValId = New System.Windows.Forms.Label()
        Me.txtSpecVal = New System.Windows.Forms.TextBox()
        Me.ddSpecVal = New System.Windows.Forms.ComboBox()
        Me.gvatt = New Telerik.WinControls.UI.RadGridView()
        Me.listCat = New System.Windows.Forms.CheckedListBox()
        Me.btnImgBrowse = New Telerik.WinControls.UI.RadButton()
        Me.btnDeletePicture = New Telerik.WinControls.UI.RadButton()
        Me.lcPic = New Telerik.WinControls.UI.RadListControl()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPicFolderMonitor = New Telerik.WinControls.UI.RadBrowseEditor()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPicFolderBackup = New Telerik.WinControls.UI.RadBrowseEditor()
        Me.btnStorePictures = New Telerik.WinControls.UI.RadButton()
        Me.btnPrint = New Telerik.WinControls.UI.RadButton()
        Me.conMenuImageDelete2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuitem2delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDownload = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileSampleDownload = New System.Windows.Forms.OpenFileDialog()
        Me.gvAttrMaster = New Telerik.WinControls.UI.MasterGridViewTemplate()
        CType(Me.gvAttrMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvspecs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvspecs.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvatt.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainerHorizontal.SuspendLayout()
        Me.SplitPanel1.SuspendLayout()
        Me.SplitPanel2.SuspendLayout()
        Me.pnlProducts.SuspendLayout()
        Me.pg.SuspendLayout()
        Me.pgProduct.SuspendLayout()
        Me.pgInventory.SuspendLayout()
        Me.pgMisc.SuspendLayout()
        Me.pgLongDesc.SuspendLayout()
        Me.pgSpecs.SuspendLayout()
        Me.pgAttr.SuspendLayout()
        Me.pgCat.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        Me.pgDownload.SuspendLayout()
        Me.pgFile.SuspendLayout()
        Me.conMenuImageDelete2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadSplitContainerHorizontal
        '
        Me.RadSplitContainerHorizontal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSplitContainerHorizontal.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainerHorizontal.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainerHorizontal.Location = New System.Drawing.Point(0, 0)
        Me.RadSplitContainerHorizontal.Name = "RadSplitContainerHorizontal"
        Me.RadSplitContainerHorizontal.Size = New System.Drawing.Size(1124, 720)
        Me.RadSplitContainerHorizontal.TabIndex = 0
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.Label5)
        Me.SplitPanel1.Controls.Add(Me.Label6)
        Me.SplitPanel1.Controls.Add(Me.cmbSearchBy)
        Me.SplitPanel1.Controls.Add(Me.btnGetProducts)
        Me.SplitPanel1.Controls.Add(Me.txtSearchBy)
        Me.SplitPanel1.Controls.Add(Me.cmbSearchCriteria)
        Me.SplitPanel1.Controls.Add(Me.chkDeletedOnly)
        Me.SplitPanel1.Controls.Add(Me.gvProducts)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        Me.SplitPanel1.Size = New System.Drawing.Size(340, 720)
        Me.SplitPanel1.TabIndex = 1
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.pnlProducts)
        Me.SplitPanel2.Location = New System.Drawing.Point(344, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        Me.SplitPanel2.Size = New System.Drawing.Size(780, 720)
        Me.SplitPanel2.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(330, 26)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Product Quick Entry"
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 18)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Search By "
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.Location = New System.Drawing.Point(80, 37)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbSearchBy.TabIndex = 5
        '
        'btnGetProducts
        '
        Me.btnGetProducts.Location = New System.Drawing.Point(207, 36)
        Me.btnGetProducts.Name = "btnGetProducts"
        Me.btnGetProducts.Size = New System.Drawing.Size(99, 23)
        Me.btnGetProducts.TabIndex = 6
        Me.btnGetProducts.Text = "Get Products"
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Location = New System.Drawing.Point(80, 64)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(226, 20)
        Me.txtSearchBy.TabIndex = 7
        '
        'cmbSearchCriteria
        '
        Me.cmbSearchCriteria.Location = New System.Drawing.Point(80, 64)
        Me.cmbSearchCriteria.Name = "cmbSearchCriteria"
        Me.cmbSearchCriteria.Size = New System.Drawing.Size(226, 21)
        Me.cmbSearchCriteria.TabIndex = 8
        '
        'chkDeletedOnly
        '
        Me.chkDeletedOnly.Location = New System.Drawing.Point(80, 90)
        Me.chkDeletedOnly.Name = "chkDeletedOnly"
        Me.chkDeletedOnly.Size = New System.Drawing.Size(180, 20)
        Me.chkDeletedOnly.TabIndex = 9
        Me.chkDeletedOnly.Text = "Deleted Products Only?"
        '
        'gvProducts
        '
        Me.gvProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvProducts.Location = New System.Drawing.Point(0, 114)
        Me.gvProducts.Name = "gvProducts"
        Me.gvProducts.Size = New System.Drawing.Size(340, 606)
        Me.gvProducts.TabIndex = 10
        Me.gvProducts.MasterTemplate.AllowAddNewRow = False
        Me.gvProducts.MasterTemplate.AllowDeleteRow = False
        Me.gvProducts.MasterTemplate.AllowEditRow = False
        Me.gvProducts.MasterTemplate.AutoGenerateColumns = False
        Me.gvProducts.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.FieldName = "Picture1"
        GridViewTextBoxColumn1.HeaderText = "Image"
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "Img"
        GridViewTextBoxColumn1.Width = 50
        GridViewTextBoxColumn2.FieldName = "Id"
        GridViewTextBoxColumn2.HeaderText = "Id"
        GridViewTextBoxColumn2.Name = "Id"
        GridViewTextBoxColumn2.Width = 50
        GridViewTextBoxColumn3.FieldName = "Name"
        GridViewTextBoxColumn3.HeaderText = "Name"
        GridViewTextBoxColumn3.Name = "Name"
        GridViewTextBoxColumn3.Width = 220
        Me.gvProducts.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3})
        Me.gvProducts.MasterTemplate.EnableGrouping = False
        Me.gvProducts.ReadOnly = True
        Me.gvProducts.ShowGroupPanel = False
        '
        'pnlProducts
        '
        Me.pnlProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProducts.Controls.Add(Me.lblConfirmProduct)
        Me.pnlProducts.Controls.Add(Me.hdnProductID)
        Me.pnlProducts.Controls.Add(Me.ProductPictureIDTextbox)
        Me.pnlProducts.Controls.Add(Me.lbl_hdnSeoId)
        Me.pnlProducts.Controls.Add(Me.ddLanguage)
        Me.pnlProducts.Controls.Add(Me.NameLabel1)
        Me.pnlProducts.Controls.Add(Me.NameTextBox1)
        Me.pnlProducts.Controls.Add(Me.ShortDescriptionLabel)
        Me.pnlProducts.Controls.Add(Me.ShortDescriptionTextBox)
        Me.pnlProducts.Controls.Add(Me.btnProductSubmit)
        Me.pnlProducts.Controls.Add(Me.btnProductClear)
        Me.pnlProducts.Controls.Add(Me.btnproductdelete)
        Me.pnlProducts.Controls.Add(Me.txtAddproductImage)
        Me.pnlProducts.Controls.Add(Me.pg)
        Me.pnlProducts.Location = New System.Drawing.Point(0, 0)
        Me.pnlProducts.Name = "pnlProducts"
        Me.pnlProducts.Size = New System.Drawing.Size(780, 720)
        Me.pnlProducts.TabIndex = 11
        '
        'lblConfirmProduct
        '
        Me.lblConfirmProduct.Location = New System.Drawing.Point(8, 8)
        Me.lblConfirmProduct.Name = "lblConfirmProduct"
        Me.lblConfirmProduct.Size = New System.Drawing.Size(450, 18)
        Me.lblConfirmProduct.TabIndex = 12
        Me.lblConfirmProduct.ForeColor = System.Drawing.Color.Green
        '
        'hdnProductID
        '
        Me.hdnProductID.Location = New System.Drawing.Point(470, 8)
        Me.hdnProductID.Name = "hdnProductID"
        Me.hdnProductID.Size = New System.Drawing.Size(60, 18)
        Me.hdnProductID.TabIndex = 13
        Me.hdnProductID.Visible = False
        '
        'ProductPictureIDTextbox
        '
        Me.ProductPictureIDTextbox.Location = New System.Drawing.Point(470, 8)
        Me.ProductPictureIDTextbox.Name = "ProductPictureIDTextbox"
        Me.ProductPictureIDTextbox.Size = New System.Drawing.Size(60, 20)
        Me.ProductPictureIDTextbox.TabIndex = 14
        Me.ProductPictureIDTextbox.Visible = False
        '
        'lbl_hdnSeoId
        '
        Me.lbl_hdnSeoId.Location = New System.Drawing.Point(470, 8)
        Me.lbl_hdnSeoId.Name = "lbl_hdnSeoId"
        Me.lbl_hdnSeoId.Size = New System.Drawing.Size(60, 18)
        Me.lbl_hdnSeoId.TabIndex = 15
        Me.lbl_hdnSeoId.Visible = False
        '
        'ddLanguage
        '
        Me.ddLanguage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddLanguage.Location = New System.Drawing.Point(560, 8)
        Me.ddLanguage.Name = "ddLanguage"
        Me.ddLanguage.Size = New System.Drawing.Size(150, 20)
        Me.ddLanguage.TabIndex = 16
        '
        'NameLabel1
        '
        Me.NameLabel1.Location = New System.Drawing.Point(8, 36)
        Me.NameLabel1.Name = "NameLabel1"
        Me.NameLabel1.Size = New System.Drawing.Size(120, 18)
        Me.NameLabel1.TabIndex = 17
        Me.NameLabel1.Text = "Name"
        '
        'NameTextBox1
        '
        Me.NameTextBox1.Location = New System.Drawing.Point(130, 34)
        Me.NameTextBox1.Name = "NameTextBox1"
        Me.NameTextBox1.Size = New System.Drawing.Size(440, 20)
        Me.NameTextBox1.TabIndex = 18
        '
        'ShortDescriptionLabel
        '
        Me.ShortDescriptionLabel.Location = New System.Drawing.Point(8, 62)
        Me.ShortDescriptionLabel.Name = "ShortDescriptionLabel"
        Me.ShortDescriptionLabel.Size = New System.Drawing.Size(120, 18)
        Me.ShortDescriptionLabel.TabIndex = 19
        Me.ShortDescriptionLabel.Text = "Short Description"
        '
        'ShortDescriptionTextBox
        '
        Me.ShortDescriptionTextBox.Location = New System.Drawing.Point(130, 60)
        Me.ShortDescriptionTextBox.Name = "ShortDescriptionTextBox"
        Me.ShortDescriptionTextBox.Size = New System.Drawing.Size(440, 60)
        Me.ShortDescriptionTextBox.TabIndex = 20
        Me.ShortDescriptionTextBox.Multiline = True
        Me.ShortDescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnProductSubmit
        '
        Me.btnProductSubmit.Location = New System.Drawing.Point(130, 128)
        Me.btnProductSubmit.Name = "btnProductSubmit"
        Me.btnProductSubmit.Size = New System.Drawing.Size(90, 24)
        Me.btnProductSubmit.TabIndex = 21
        Me.btnProductSubmit.Text = "Save"
        '
        'btnProductClear
        '
        Me.btnProductClear.Location = New System.Drawing.Point(226, 128)
        Me.btnProductClear.Name = "btnProductClear"
        Me.btnProductClear.Size = New System.Drawing.Size(90, 24)
        Me.btnProductClear.TabIndex = 22
        Me.btnProductClear.Text = "Clear"
        '
        'btnproductdelete
        '
        Me.btnproductdelete.Location = New System.Drawing.Point(322, 128)
        Me.btnproductdelete.Name = "btnproductdelete"
        Me.btnproductdelete.Size = New System.Drawing.Size(90, 24)
        Me.btnproductdelete.TabIndex = 23
        Me.btnproductdelete.Text = "Delete"
        '
        'txtAddproductImage
        '
        Me.txtAddproductImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddproductImage.Location = New System.Drawing.Point(586, 34)
        Me.txtAddproductImage.Name = "txtAddproductImage"
        Me.txtAddproductImage.Size = New System.Drawing.Size(184, 86)
        Me.txtAddproductImage.TabIndex = 24
        Me.txtAddproductImage.Text = "Drop product images here"
        Me.txtAddproductImage.AllowDrop = True
        Me.txtAddproductImage.Multiline = True
        Me.txtAddproductImage.ReadOnly = True
        '
        'pg
        '
        Me.pg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pg.Controls.Add(Me.pgProduct)
        Me.pg.Controls.Add(Me.pgInventory)
        Me.pg.Controls.Add(Me.pgMisc)
        Me.pg.Controls.Add(Me.pgLongDesc)
        Me.pg.Controls.Add(Me.pgSpecs)
        Me.pg.Controls.Add(Me.pgAttr)
        Me.pg.Controls.Add(Me.pgCat)
        Me.pg.Controls.Add(Me.RadPageViewPage1)
        Me.pg.Controls.Add(Me.pgDownload)
        Me.pg.Controls.Add(Me.pgFile)
        Me.pg.Location = New System.Drawing.Point(0, 160)
        Me.pg.Name = "pg"
        Me.pg.Size = New System.Drawing.Size(780, 560)
        Me.pg.TabIndex = 25
        Me.pg.SelectedPage = Me.pgProduct
        '
        'pgProduct
        '
        Me.pgProduct.Controls.Add(SKULabel)
        Me.pgProduct.Controls.Add(Me.SKUTextBox)
        Me.pgProduct.Controls.Add(GTINLabel)
        Me.pgProduct.Controls.Add(Me.txtGTIN)
        Me.pgProduct.Controls.Add(ManufacturerPartNumberLabel)
        Me.pgProduct.Controls.Add(Me.ManufacturerPartNumberTextBox)
        Me.pgProduct.Controls.Add(PriceLabel)
        Me.pgProduct.Controls.Add(Me.PriceTextBox)
        Me.pgProduct.Controls.Add(OldPriceLabel)
        Me.pgProduct.Controls.Add(Me.OldPriceTextBox)
        Me.pgProduct.Controls.Add(ProductCostLabel)
        Me.pgProduct.Controls.Add(Me.ProductCost)
        Me.pgProduct.Controls.Add(TaxCategoryIDLabel)
        Me.pgProduct.Controls.Add(Me.cmbTaxCategoryID)
        Me.pgProduct.Controls.Add(WeightLabel)
        Me.pgProduct.Controls.Add(Me.WeightTextBox)
        Me.pgProduct.Controls.Add(LengthLabel)
        Me.pgProduct.Controls.Add(Me.LengthTextBox)
        Me.pgProduct.Controls.Add(WidthLabel)
        Me.pgProduct.Controls.Add(Me.WidthTextBox)
        Me.pgProduct.Controls.Add(HeightLabel)
        Me.pgProduct.Controls.Add(Me.HeightTextBox)
        Me.pgProduct.Controls.Add(DisplayOrderLabel)
        Me.pgProduct.Controls.Add(Me.DisplayOrderTextBox)
        Me.pgProduct.Controls.Add(TemplateLabel)
        Me.pgProduct.Controls.Add(Me.cmbTemplate)
        Me.pgProduct.Controls.Add(ProductTypeLabel)
        Me.pgProduct.Controls.Add(Me.cmbProductType)
        Me.pgProduct.Controls.Add(ParentProductidLabel)
        Me.pgProduct.Controls.Add(Me.txtParentProductid)
        Me.pgProduct.Controls.Add(VendorLabel)
        Me.pgProduct.Controls.Add(Me.cmbVendor)
        Me.pgProduct.Controls.Add(Me.PublishedCheckBox)
        Me.pgProduct.Controls.Add(Me.DeletedCheckBox)
        Me.pgProduct.Controls.Add(Me.chkShowOnHomePage)
        Me.pgProduct.Controls.Add(Me.chkAllowCustomerReviews)
        Me.pgProduct.Controls.Add(Me.chkACL)
        Me.pgProduct.Controls.Add(Me.chkShowIndividually)
        Me.pgProduct.Controls.Add(Me.IsTaxExemptCheckBox)
        Me.pgProduct.Controls.Add(Me.lblLimitedToStores)
        Me.pgProduct.Controls.Add(Me.chkLimitedToStores)
        Me.pgProduct.Controls.Add(Me.lblSEOName)
        Me.pgProduct.Controls.Add(Me.txtSEOName)
        Me.pgProduct.Controls.Add(MetaTitleLabel)
        Me.pgProduct.Controls.Add(Me.MetaTitleTextBox)
        Me.pgProduct.Controls.Add(MetaKeywordsLabel)
        Me.pgProduct.Controls.Add(Me.MetaKeywordsTextBox)
        Me.pgProduct.Controls.Add(MetaDescriptionLabel)
        Me.pgProduct.Controls.Add(Me.MetaDescriptionTextBox)
        Me.pgProduct.Controls.Add(Me.AdminCommentLabel1)
        Me.pgProduct.Controls.Add(Me.AdminCommentTextBox)
        Me.pgProduct.Location = New System.Drawing.Point(10, 37)
        Me.pgProduct.Name = "pgProduct"
        Me.pgProduct.Size = New System.Drawing.Size(759, 512)
        Me.pgProduct.TabIndex = 26
        Me.pgProduct.Text = "Product Info"
        Me.pgProduct.AutoScroll = True
        '
        'pgInventory
        '
        Me.pgInventory.Controls.Add(ManageInventoryLabel)
        Me.pgInventory.Controls.Add(Me.cmbManageInventory)
        Me.pgInventory.Controls.Add(StockQuantityLabel)
        Me.pgInventory.Controls.Add(Me.StockQuantityTextBox)
        Me.pgInventory.Controls.Add(MinStockQuantityLabel)
        Me.pgInventory.Controls.Add(Me.MinStockQuantityTextBox)
        Me.pgInventory.Controls.Add(LowStockActivityIDLabel)
        Me.pgInventory.Controls.Add(Me.cmbLowStockActivityID)
        Me.pgInventory.Controls.Add(NotifyAdminForQuantityBelowLabel)
        Me.pgInventory.Controls.Add(Me.NotifyAdminForQuantityBelowTextBox)
        Me.pgInventory.Controls.Add(BackordersLabel)
        Me.pgInventory.Controls.Add(Me.cmbBackorders)
        Me.pgInventory.Controls.Add(OrderMinimumQuantityLabel)
        Me.pgInventory.Controls.Add(Me.OrderMinimumQuantityTextBox)
        Me.pgInventory.Controls.Add(OrderMaximumQuantityLabel)
        Me.pgInventory.Controls.Add(Me.OrderMaximumQuantityTextBox)
        Me.pgInventory.Controls.Add(AllowedQuantitiesLabel)
        Me.pgInventory.Controls.Add(Me.txtAllowedQuantities)
        Me.pgInventory.Controls.Add(WarehouseLabel)
        Me.pgInventory.Controls.Add(Me.cmbWarehouse)
        Me.pgInventory.Controls.Add(DeliveryDateLabel)
        Me.pgInventory.Controls.Add(Me.cmbDeliveryDate)
        Me.pgInventory.Controls.Add(AdditionalShippingChargeLabel)
        Me.pgInventory.Controls.Add(Me.AdditionalShippingChargeTextBox)
        Me.pgInventory.Controls.Add(AvailableStartDateLabel)
        Me.pgInventory.Controls.Add(Me.txtAvailableStartDate)
        Me.pgInventory.Controls.Add(AvailableEndDateLabel)
        Me.pgInventory.Controls.Add(Me.txtAvailableEndDate)
        Me.pgInventory.Controls.Add(PreOrderLabel)
        Me.pgInventory.Controls.Add(Me.dtPreOrder)
        Me.pgInventory.Controls.Add(Me.chkDisplayStockLevels)
        Me.pgInventory.Controls.Add(Me.chkDisplayStockQuantity)
        Me.pgInventory.Controls.Add(Me.chkUseMultipleWarehouses)
        Me.pgInventory.Controls.Add(Me.IsShipEnabledCheckBox)
        Me.pgInventory.Controls.Add(Me.IsFreeShippingCheckBox)
        Me.pgInventory.Controls.Add(Me.chkShipSeparately)
        Me.pgInventory.Controls.Add(Me.NotReturnableCheckBox)
        Me.pgInventory.Controls.Add(Me.DisableBuyButtonCheckBox)
        Me.pgInventory.Controls.Add(Me.chkCallForPrice)
        Me.pgInventory.Controls.Add(Me.chkPreOrder)
        Me.pgInventory.Controls.Add(Me.chkOnlyAddExistingAttrCombos)
        Me.pgInventory.Location = New System.Drawing.Point(10, 37)
        Me.pgInventory.Name = "pgInventory"
        Me.pgInventory.Size = New System.Drawing.Size(759, 512)
        Me.pgInventory.TabIndex = 27
        Me.pgInventory.Text = "Inventory / Shipping"
        Me.pgInventory.AutoScroll = True
        '
        'pgMisc
        '
        Me.pgMisc.Controls.Add(Me.chkIsBasePriceEnabled)
        Me.pgMisc.Controls.Add(BasePriceLabel)
        Me.pgMisc.Controls.Add(Me.txtBasePrice)
        Me.pgMisc.Controls.Add(BasePriceUnitLabel)
        Me.pgMisc.Controls.Add(Me.ddBasePriceUnit)
        Me.pgMisc.Controls.Add(BasePriceBaseAmountLabel)
        Me.pgMisc.Controls.Add(Me.txtBasePriceBaseAmount)
        Me.pgMisc.Controls.Add(BasePriceBaseUnitLabel)
        Me.pgMisc.Controls.Add(Me.ddBasePriceBaseUnit)
        Me.pgMisc.Controls.Add(Me.chkCustomerEntersPrice)
        Me.pgMisc.Controls.Add(MinimumCustomerEnteredPriceLabel)
        Me.pgMisc.Controls.Add(Me.txtMinimumCustomerEnteredPrice)
        Me.pgMisc.Controls.Add(MaximumCustomerEnteredPriceLabel)
        Me.pgMisc.Controls.Add(Me.txtMaximumCustomerEnteredPrice)
        Me.pgMisc.Controls.Add(Me.chkIsGiftCard)
        Me.pgMisc.Controls.Add(GiftCardTypeLabel)
        Me.pgMisc.Controls.Add(Me.cmbGiftCardType)
        Me.pgMisc.Controls.Add(Me.lblOverrideAmt)
        Me.pgMisc.Controls.Add(Me.txtOverrideGiftCardAmt)
        Me.pgMisc.Controls.Add(Me.chkMarkAsNew)
        Me.pgMisc.Controls.Add(Me.lblMarkAsNewStart)
        Me.pgMisc.Controls.Add(Me.dtMarkAsNewStart)
        Me.pgMisc.Controls.Add(Me.lblMarkAsNewEnd)
        Me.pgMisc.Controls.Add(Me.dtMarkAsNewEnd)
        Me.pgMisc.Controls.Add(Me.chkIsRecurring)
        Me.pgMisc.Controls.Add(CycleLengthLabel)
        Me.pgMisc.Controls.Add(Me.txtCycleLength)
        Me.pgMisc.Controls.Add(CyclePeriodLabel)
        Me.pgMisc.Controls.Add(Me.txtCyclePeriod)
        Me.pgMisc.Controls.Add(TotalCyclesLabel)
        Me.pgMisc.Controls.Add(Me.txtTotalCycles)
        Me.pgMisc.Controls.Add(Me.chkIsRental)
        Me.pgMisc.Controls.Add(Me.lblRentalPeriodLength)
        Me.pgMisc.Controls.Add(Me.txtRentalPeriodLength)
        Me.pgMisc.Controls.Add(Me.lblRentalPeriodType)
        Me.pgMisc.Controls.Add(Me.cmbRentalPeriodType)
        Me.pgMisc.Controls.Add(Me.chkIsService)
        Me.pgMisc.Location = New System.Drawing.Point(10, 37)
        Me.pgMisc.Name = "pgMisc"
        Me.pgMisc.Size = New System.Drawing.Size(759, 512)
        Me.pgMisc.TabIndex = 28
        Me.pgMisc.Text = "Prices / Special"
        Me.pgMisc.AutoScroll = True
        '
        'pgLongDesc
        '
        Me.pgLongDesc.Controls.Add(Me.btnReloadLongDesc)
        Me.pgLongDesc.Location = New System.Drawing.Point(10, 37)
        Me.pgLongDesc.Name = "pgLongDesc"
        Me.pgLongDesc.Size = New System.Drawing.Size(759, 512)
        Me.pgLongDesc.TabIndex = 29
        Me.pgLongDesc.Text = "Full Description"
        Me.pgLongDesc.AutoScroll = True
        '
        'pgSpecs
        '
        Me.pgSpecs.Controls.Add(Me.gvspecs)
        Me.pgSpecs.Controls.Add(Me.drSpec)
        Me.pgSpecs.Controls.Add(Me.txtSpecVal)
        Me.pgSpecs.Controls.Add(Me.ddSpecVal)
        Me.pgSpecs.Location = New System.Drawing.Point(10, 37)
        Me.pgSpecs.Name = "pgSpecs"
        Me.pgSpecs.Size = New System.Drawing.Size(759, 512)
        Me.pgSpecs.TabIndex = 30
        Me.pgSpecs.Text = "Specifications"
        Me.pgSpecs.AutoScroll = True
        '
        'pgAttr
        '
        Me.pgAttr.Controls.Add(Me.gvatt)
        Me.pgAttr.Location = New System.Drawing.Point(10, 37)
        Me.pgAttr.Name = "pgAttr"
        Me.pgAttr.Size = New System.Drawing.Size(759, 512)
        Me.pgAttr.TabIndex = 31
        Me.pgAttr.Text = "Attributes"
        Me.pgAttr.AutoScroll = True
        '
        'pgCat
        '
        Me.pgCat.Controls.Add(Me.listCat)
        Me.pgCat.Location = New System.Drawing.Point(10, 37)
        Me.pgCat.Name = "pgCat"
        Me.pgCat.Size = New System.Drawing.Size(759, 512)
        Me.pgCat.TabIndex = 32
        Me.pgCat.Text = "Categories"
        Me.pgCat.AutoScroll = True
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.btnImgBrowse)
        Me.RadPageViewPage1.Controls.Add(Me.btnDeletePicture)
        Me.RadPageViewPage1.Controls.Add(Me.lcPic)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(759, 512)
        Me.RadPageViewPage1.TabIndex = 33
        Me.RadPageViewPage1.Text = "Pictures"
        Me.RadPageViewPage1.AutoScroll = True
        '
        'pgDownload
        '
        Me.pgDownload.Controls.Add(Label33DL)
        Me.pgDownload.Controls.Add(Me.chkIsDownload)
        Me.pgDownload.Controls.Add(DownloadFileLabel)
        Me.pgDownload.Controls.Add(Me.txtDownloadFile)
        Me.pgDownload.Controls.Add(Me.btnBrowseDownload)
        Me.pgDownload.Controls.Add(Me.btnUpload)
        Me.pgDownload.Controls.Add(UploadedFileLabel)
        Me.pgDownload.Controls.Add(Me.lblDownloadFile)
        Me.pgDownload.Controls.Add(Me.btnRemoveDownload)
        Me.pgDownload.Controls.Add(Me.lblhdnDownloadID)
        Me.pgDownload.Controls.Add(Me.chkUseDownloadURL)
        Me.pgDownload.Controls.Add(DownloadURLLabel)
        Me.pgDownload.Controls.Add(Me.txtDownloadURL)
        Me.pgDownload.Controls.Add(Me.chkUnlimitedDownloads)
        Me.pgDownload.Controls.Add(MaxDownloadsLabel)
        Me.pgDownload.Controls.Add(Me.txtMaxDownloads)
        Me.pgDownload.Controls.Add(DownloadExpirationDaysLabel)
        Me.pgDownload.Controls.Add(Me.txtDownloadExpirationDays)
        Me.pgDownload.Controls.Add(DownloadActivationTypeLabel)
        Me.pgDownload.Controls.Add(Me.cmbDownloadActivationType)
        Me.pgDownload.Controls.Add(Me.DownloadActivationTypeTextBox)
        Me.pgDownload.Controls.Add(Me.chkHasUserAgreement)
        Me.pgDownload.Controls.Add(UserAgreementLabel)
        Me.pgDownload.Controls.Add(Me.txtUserAgreement)
        Me.pgDownload.Controls.Add(Me.chkHasSampleDownload)
        Me.pgDownload.Controls.Add(SampleDownloadFileLabel)
        Me.pgDownload.Controls.Add(Me.txtSampleDownloadFile)
        Me.pgDownload.Controls.Add(Me.btnBrowseSampleDownload)
        Me.pgDownload.Controls.Add(Me.btnUploadSample)
        Me.pgDownload.Controls.Add(UploadedSampleFileLabel)
        Me.pgDownload.Controls.Add(Me.lblSampleDownloadFile)
        Me.pgDownload.Controls.Add(Me.btnRemoveSampleDownload)
        Me.pgDownload.Controls.Add(Me.lblhdnSampleDownloadID)
        Me.pgDownload.Controls.Add(Me.chkUseSampleDownloadURL)
        Me.pgDownload.Controls.Add(SampleDownloadURLLabel)
        Me.pgDownload.Controls.Add(Me.txtSampleDownloadURL)
        Me.pgDownload.Location = New System.Drawing.Point(10, 37)
        Me.pgDownload.Name = "pgDownload"
        Me.pgDownload.Size = New System.Drawing.Size(759, 512)
        Me.pgDownload.TabIndex = 34
        Me.pgDownload.Text = "Downloads"
        Me.pgDownload.AutoScroll = True
        '
        'pgFile
        '
        Me.pgFile.Controls.Add(Me.RadLabel1)
        Me.pgFile.Controls.Add(Me.txtPicFolderMonitor)
        Me.pgFile.Controls.Add(Me.RadLabel2)
        Me.pgFile.Controls.Add(Me.txtPicFolderBackup)
        Me.pgFile.Controls.Add(Me.btnStorePictures)
        Me.pgFile.Controls.Add(Me.btnPrint)
        Me.pgFile.Location = New System.Drawing.Point(10, 37)
        Me.pgFile.Name = "pgFile"
        Me.pgFile.Size = New System.Drawing.Size(759, 512)
        Me.pgFile.TabIndex = 35
        Me.pgFile.Text = "Picture Folder"
        Me.pgFile.AutoScroll = True
        '
        'SKULabel
        '
        SKULabel.Location = New System.Drawing.Point(8, 14)
        SKULabel.Name = "SKULabel"
        SKULabel.Size = New System.Drawing.Size(150, 18)
        SKULabel.TabIndex = 36
        SKULabel.Text = "SKU"
        '
        'SKUTextBox
        '
        Me.SKUTextBox.Location = New System.Drawing.Point(163, 12)
        Me.SKUTextBox.Name = "SKUTextBox"
        Me.SKUTextBox.Size = New System.Drawing.Size(160, 20)
        Me.SKUTextBox.TabIndex = 37
        '
        'GTINLabel
        '
        GTINLabel.Location = New System.Drawing.Point(8, 40)
        GTINLabel.Name = "GTINLabel"
        GTINLabel.Size = New System.Drawing.Size(150, 18)
        GTINLabel.TabIndex = 38
        GTINLabel.Text = "GTIN"
        '
        'txtGTIN
        '
        Me.txtGTIN.Location = New System.Drawing.Point(163, 38)
        Me.txtGTIN.Name = "txtGTIN"
        Me.txtGTIN.Size = New System.Drawing.Size(160, 20)
        Me.txtGTIN.TabIndex = 39
        '
        'ManufacturerPartNumberLabel
        '
        ManufacturerPartNumberLabel.Location = New System.Drawing.Point(8, 66)
        ManufacturerPartNumberLabel.Name = "ManufacturerPartNumberLabel"
        ManufacturerPartNumberLabel.Size = New System.Drawing.Size(150, 18)
        ManufacturerPartNumberLabel.TabIndex = 40
        ManufacturerPartNumberLabel.Text = "Manufacturer Part No."
        '
        'ManufacturerPartNumberTextBox
        '
        Me.ManufacturerPartNumberTextBox.Location = New System.Drawing.Point(163, 64)
        Me.ManufacturerPartNumberTextBox.Name = "ManufacturerPartNumberTextBox"
        Me.ManufacturerPartNumberTextBox.Size = New System.Drawing.Size(160, 20)
        Me.ManufacturerPartNumberTextBox.TabIndex = 41
        '
        'PriceLabel
        '
        PriceLabel.Location = New System.Drawing.Point(8, 92)
        PriceLabel.Name = "PriceLabel"
        PriceLabel.Size = New System.Drawing.Size(150, 18)
        PriceLabel.TabIndex = 42
        PriceLabel.Text = "Price"
        '
        'PriceTextBox
        '
        Me.PriceTextBox.Location = New System.Drawing.Point(163, 90)
        Me.PriceTextBox.Name = "PriceTextBox"
        Me.PriceTextBox.Size = New System.Drawing.Size(160, 20)
        Me.PriceTextBox.TabIndex = 43
        '
        'OldPriceLabel
        '
        OldPriceLabel.Location = New System.Drawing.Point(8, 118)
        OldPriceLabel.Name = "OldPriceLabel"
        OldPriceLabel.Size = New System.Drawing.Size(150, 18)
        OldPriceLabel.TabIndex = 44
        OldPriceLabel.Text = "Old Price"
        '
        'OldPriceTextBox
        '
        Me.OldPriceTextBox.Location = New System.Drawing.Point(163, 116)
        Me.OldPriceTextBox.Name = "OldPriceTextBox"
        Me.OldPriceTextBox.Size = New System.Drawing.Size(160, 20)
        Me.OldPriceTextBox.TabIndex = 45
        '
        'ProductCostLabel
        '
        ProductCostLabel.Location = New System.Drawing.Point(8, 144)
        ProductCostLabel.Name = "ProductCostLabel"
        ProductCostLabel.Size = New System.Drawing.Size(150, 18)
        ProductCostLabel.TabIndex = 46
        ProductCostLabel.Text = "Product Cost"
        '
        'ProductCost
        '
        Me.ProductCost.Location = New System.Drawing.Point(163, 142)
        Me.ProductCost.Name = "ProductCost"
        Me.ProductCost.Size = New System.Drawing.Size(160, 20)
        Me.ProductCost.TabIndex = 47
        '
        'TaxCategoryIDLabel
        '
        TaxCategoryIDLabel.Location = New System.Drawing.Point(8, 170)
        TaxCategoryIDLabel.Name = "TaxCategoryIDLabel"
        TaxCategoryIDLabel.Size = New System.Drawing.Size(150, 18)
        TaxCategoryIDLabel.TabIndex = 48
        TaxCategoryIDLabel.Text = "Tax Category"
        '
        'cmbTaxCategoryID
        '
        Me.cmbTaxCategoryID.Location = New System.Drawing.Point(163, 168)
        Me.cmbTaxCategoryID.Name = "cmbTaxCategoryID"
        Me.cmbTaxCategoryID.Size = New System.Drawing.Size(160, 21)
        Me.cmbTaxCategoryID.TabIndex = 49
        '
        'WeightLabel
        '
        WeightLabel.Location = New System.Drawing.Point(8, 196)
        WeightLabel.Name = "WeightLabel"
        WeightLabel.Size = New System.Drawing.Size(150, 18)
        WeightLabel.TabIndex = 50
        WeightLabel.Text = "Weight"
        '
        'WeightTextBox
        '
        Me.WeightTextBox.Location = New System.Drawing.Point(163, 194)
        Me.WeightTextBox.Name = "WeightTextBox"
        Me.WeightTextBox.Size = New System.Drawing.Size(160, 20)
        Me.WeightTextBox.TabIndex = 51
        '
        'LengthLabel
        '
        LengthLabel.Location = New System.Drawing.Point(8, 222)
        LengthLabel.Name = "LengthLabel"
        LengthLabel.Size = New System.Drawing.Size(150, 18)
        LengthLabel.TabIndex = 52
        LengthLabel.Text = "Length"
        '
        'LengthTextBox
        '
        Me.LengthTextBox.Location = New System.Drawing.Point(163, 220)
        Me.LengthTextBox.Name = "LengthTextBox"
        Me.LengthTextBox.Size = New System.Drawing.Size(160, 20)
        Me.LengthTextBox.TabIndex = 53
        '
        'WidthLabel
        '
        WidthLabel.Location = New System.Drawing.Point(8, 248)
        WidthLabel.Name = "WidthLabel"
        WidthLabel.Size = New System.Drawing.Size(150, 18)
        WidthLabel.TabIndex = 54
        WidthLabel.Text = "Width"
        '
        'WidthTextBox
        '
        Me.WidthTextBox.Location = New System.Drawing.Point(163, 246)
        Me.WidthTextBox.Name = "WidthTextBox"
        Me.WidthTextBox.Size = New System.Drawing.Size(160, 20)
        Me.WidthTextBox.TabIndex = 55
        '
        'HeightLabel
        '
        HeightLabel.Location = New System.Drawing.Point(8, 274)
        HeightLabel.Name = "HeightLabel"
        HeightLabel.Size = New System.Drawing.Size(150, 18)
        HeightLabel.TabIndex = 56
        HeightLabel.Text = "Height"
        '
        'HeightTextBox
        '
        Me.HeightTextBox.Location = New System.Drawing.Point(163, 272)
        Me.HeightTextBox.Name = "HeightTextBox"
        Me.HeightTextBox.Size = New System.Drawing.Size(160, 20)
        Me.HeightTextBox.TabIndex = 57
        '
        'DisplayOrderLabel
        '
        DisplayOrderLabel.Location = New System.Drawing.Point(8, 300)
        DisplayOrderLabel.Name = "DisplayOrderLabel"
        DisplayOrderLabel.Size = New System.Drawing.Size(150, 18)
        DisplayOrderLabel.TabIndex = 58
        DisplayOrderLabel.Text = "Display Order"
        '
        'DisplayOrderTextBox
        '
        Me.DisplayOrderTextBox.Location = New System.Drawing.Point(163, 298)
        Me.DisplayOrderTextBox.Name = "DisplayOrderTextBox"
        Me.DisplayOrderTextBox.Size = New System.Drawing.Size(160, 20)
        Me.DisplayOrderTextBox.TabIndex = 59
        '
        'TemplateLabel
        '
        TemplateLabel.Location = New System.Drawing.Point(8, 326)
        TemplateLabel.Name = "TemplateLabel"
        TemplateLabel.Size = New System.Drawing.Size(150, 18)
        TemplateLabel.TabIndex = 60
        TemplateLabel.Text = "Product Template"
        '
        'cmbTemplate
        '
        Me.cmbTemplate.Location = New System.Drawing.Point(163, 324)
        Me.cmbTemplate.Name = "cmbTemplate"
        Me.cmbTemplate.Size = New System.Drawing.Size(160, 21)
        Me.cmbTemplate.TabIndex = 61
        '
        'ProductTypeLabel
        '
        ProductTypeLabel.Location = New System.Drawing.Point(8, 352)
        ProductTypeLabel.Name = "ProductTypeLabel"
        ProductTypeLabel.Size = New System.Drawing.Size(150, 18)
        ProductTypeLabel.TabIndex = 62
        ProductTypeLabel.Text = "Product Type"
        '
        'cmbProductType
        '
        Me.cmbProductType.Location = New System.Drawing.Point(163, 350)
        Me.cmbProductType.Name = "cmbProductType"
        Me.cmbProductType.Size = New System.Drawing.Size(160, 21)
        Me.cmbProductType.TabIndex = 63
        Me.cmbProductType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductType.Items.AddRange(New Object() {"Simple Product", "Grouped Product"})
        Me.cmbProductType.SelectedIndex = 0
        '
        'ParentProductidLabel
        '
        ParentProductidLabel.Location = New System.Drawing.Point(8, 378)
        ParentProductidLabel.Name = "ParentProductidLabel"
        ParentProductidLabel.Size = New System.Drawing.Size(150, 18)
        ParentProductidLabel.TabIndex = 64
        ParentProductidLabel.Text = "Parent Grouped Product Id"
        '
        'txtParentProductid
        '
        Me.txtParentProductid.Location = New System.Drawing.Point(163, 376)
        Me.txtParentProductid.Name = "txtParentProductid"
        Me.txtParentProductid.Size = New System.Drawing.Size(160, 20)
        Me.txtParentProductid.TabIndex = 65
        Me.txtParentProductid.Text = "0"
        '
        'VendorLabel
        '
        VendorLabel.Location = New System.Drawing.Point(8, 404)
        VendorLabel.Name = "VendorLabel"
        VendorLabel.Size = New System.Drawing.Size(150, 18)
        VendorLabel.TabIndex = 66
        VendorLabel.Text = "Vendor"
        '
        'cmbVendor
        '
        Me.cmbVendor.Location = New System.Drawing.Point(163, 402)
        Me.cmbVendor.Name = "cmbVendor"
        Me.cmbVendor.Size = New System.Drawing.Size(160, 21)
        Me.cmbVendor.TabIndex = 67
        '
        'PublishedCheckBox
        '
        Me.PublishedCheckBox.Location = New System.Drawing.Point(340, 12)
        Me.PublishedCheckBox.Name = "PublishedCheckBox"
        Me.PublishedCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.PublishedCheckBox.TabIndex = 68
        Me.PublishedCheckBox.Text = "Published"
        '
        'DeletedCheckBox
        '
        Me.DeletedCheckBox.Location = New System.Drawing.Point(340, 38)
        Me.DeletedCheckBox.Name = "DeletedCheckBox"
        Me.DeletedCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.DeletedCheckBox.TabIndex = 69
        Me.DeletedCheckBox.Text = "Deleted"
        '
        'chkShowOnHomePage
        '
        Me.chkShowOnHomePage.Location = New System.Drawing.Point(340, 64)
        Me.chkShowOnHomePage.Name = "chkShowOnHomePage"
        Me.chkShowOnHomePage.Size = New System.Drawing.Size(330, 20)
        Me.chkShowOnHomePage.TabIndex = 70
        Me.chkShowOnHomePage.Text = "Show on Home Page"
        '
        'chkAllowCustomerReviews
        '
        Me.chkAllowCustomerReviews.Location = New System.Drawing.Point(340, 90)
        Me.chkAllowCustomerReviews.Name = "chkAllowCustomerReviews"
        Me.chkAllowCustomerReviews.Size = New System.Drawing.Size(330, 20)
        Me.chkAllowCustomerReviews.TabIndex = 71
        Me.chkAllowCustomerReviews.Text = "Allow Customer Reviews"
        '
        'chkACL
        '
        Me.chkACL.Location = New System.Drawing.Point(340, 116)
        Me.chkACL.Name = "chkACL"
        Me.chkACL.Size = New System.Drawing.Size(330, 20)
        Me.chkACL.TabIndex = 72
        Me.chkACL.Text = "Subject to ACL"
        '
        'chkShowIndividually
        '
        Me.chkShowIndividually.Location = New System.Drawing.Point(340, 142)
        Me.chkShowIndividually.Name = "chkShowIndividually"
        Me.chkShowIndividually.Size = New System.Drawing.Size(330, 20)
        Me.chkShowIndividually.TabIndex = 73
        Me.chkShowIndividually.Text = "Visible Individually"
        '
        'IsTaxExemptCheckBox
        '
        Me.IsTaxExemptCheckBox.Location = New System.Drawing.Point(340, 168)
        Me.IsTaxExemptCheckBox.Name = "IsTaxExemptCheckBox"
        Me.IsTaxExemptCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.IsTaxExemptCheckBox.TabIndex = 74
        Me.IsTaxExemptCheckBox.Text = "Tax Exempt"
        '
        'lblLimitedToStores
        '
        Me.lblLimitedToStores.Location = New System.Drawing.Point(340, 196)
        Me.lblLimitedToStores.Name = "lblLimitedToStores"
        Me.lblLimitedToStores.Size = New System.Drawing.Size(150, 18)
        Me.lblLimitedToStores.TabIndex = 75
        Me.lblLimitedToStores.Text = "Limited to Stores"
        '
        'chkLimitedToStores
        '
        Me.chkLimitedToStores.Location = New System.Drawing.Point(495, 194)
        Me.chkLimitedToStores.Name = "chkLimitedToStores"
        Me.chkLimitedToStores.Size = New System.Drawing.Size(20, 20)
        Me.chkLimitedToStores.TabIndex = 76
        '
        'lblSEOName
        '
        Me.lblSEOName.Location = New System.Drawing.Point(340, 222)
        Me.lblSEOName.Name = "lblSEOName"
        Me.lblSEOName.Size = New System.Drawing.Size(150, 18)
        Me.lblSEOName.TabIndex = 77
        Me.lblSEOName.Text = "SEO Name"
        '
        'txtSEOName
        '
        Me.txtSEOName.Location = New System.Drawing.Point(495, 220)
        Me.txtSEOName.Name = "txtSEOName"
        Me.txtSEOName.Size = New System.Drawing.Size(250, 20)
        Me.txtSEOName.TabIndex = 78
        '
        'MetaTitleLabel
        '
        MetaTitleLabel.Location = New System.Drawing.Point(340, 248)
        MetaTitleLabel.Name = "MetaTitleLabel"
        MetaTitleLabel.Size = New System.Drawing.Size(150, 18)
        MetaTitleLabel.TabIndex = 79
        MetaTitleLabel.Text = "Meta Title"
        '
        'MetaTitleTextBox
        '
        Me.MetaTitleTextBox.Location = New System.Drawing.Point(495, 246)
        Me.MetaTitleTextBox.Name = "MetaTitleTextBox"
        Me.MetaTitleTextBox.Size = New System.Drawing.Size(250, 20)
        Me.MetaTitleTextBox.TabIndex = 80
        '
        'MetaKeywordsLabel
        '
        MetaKeywordsLabel.Location = New System.Drawing.Point(340, 274)
        MetaKeywordsLabel.Name = "MetaKeywordsLabel"
        MetaKeywordsLabel.Size = New System.Drawing.Size(150, 18)
        MetaKeywordsLabel.TabIndex = 81
        MetaKeywordsLabel.Text = "Meta Keywords"
        '
        'MetaKeywordsTextBox
        '
        Me.MetaKeywordsTextBox.Location = New System.Drawing.Point(495, 272)
        Me.MetaKeywordsTextBox.Name = "MetaKeywordsTextBox"
        Me.MetaKeywordsTextBox.Size = New System.Drawing.Size(250, 20)
        Me.MetaKeywordsTextBox.TabIndex = 82
        '
        'MetaDescriptionLabel
        '
        MetaDescriptionLabel.Location = New System.Drawing.Point(340, 300)
        MetaDescriptionLabel.Name = "MetaDescriptionLabel"
        MetaDescriptionLabel.Size = New System.Drawing.Size(150, 18)
        MetaDescriptionLabel.TabIndex = 83
        MetaDescriptionLabel.Text = "Meta Description"
        '
        'MetaDescriptionTextBox
        '
        Me.MetaDescriptionTextBox.Location = New System.Drawing.Point(495, 298)
        Me.MetaDescriptionTextBox.Name = "MetaDescriptionTextBox"
        Me.MetaDescriptionTextBox.Size = New System.Drawing.Size(250, 20)
        Me.MetaDescriptionTextBox.TabIndex = 84
        '
        'AdminCommentLabel1
        '
        Me.AdminCommentLabel1.Location = New System.Drawing.Point(340, 326)
        Me.AdminCommentLabel1.Name = "AdminCommentLabel1"
        Me.AdminCommentLabel1.Size = New System.Drawing.Size(150, 18)
        Me.AdminCommentLabel1.TabIndex = 85
        Me.AdminCommentLabel1.Text = "Admin Comment"
        '
        'AdminCommentTextBox
        '
        Me.AdminCommentTextBox.Location = New System.Drawing.Point(495, 324)
        Me.AdminCommentTextBox.Name = "AdminCommentTextBox"
        Me.AdminCommentTextBox.Size = New System.Drawing.Size(250, 74)
        Me.AdminCommentTextBox.TabIndex = 86
        Me.AdminCommentTextBox.Multiline = True
        Me.AdminCommentTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'ManageInventoryLabel
        '
        ManageInventoryLabel.Location = New System.Drawing.Point(8, 14)
        ManageInventoryLabel.Name = "ManageInventoryLabel"
        ManageInventoryLabel.Size = New System.Drawing.Size(150, 18)
        ManageInventoryLabel.TabIndex = 87
        ManageInventoryLabel.Text = "Manage Inventory"
        '
        'cmbManageInventory
        '
        Me.cmbManageInventory.Location = New System.Drawing.Point(163, 12)
        Me.cmbManageInventory.Name = "cmbManageInventory"
        Me.cmbManageInventory.Size = New System.Drawing.Size(260, 21)
        Me.cmbManageInventory.TabIndex = 88
        '
        'StockQuantityLabel
        '
        StockQuantityLabel.Location = New System.Drawing.Point(8, 40)
        StockQuantityLabel.Name = "StockQuantityLabel"
        StockQuantityLabel.Size = New System.Drawing.Size(150, 18)
        StockQuantityLabel.TabIndex = 89
        StockQuantityLabel.Text = "Stock Quantity"
        '
        'StockQuantityTextBox
        '
        Me.StockQuantityTextBox.Location = New System.Drawing.Point(163, 38)
        Me.StockQuantityTextBox.Name = "StockQuantityTextBox"
        Me.StockQuantityTextBox.Size = New System.Drawing.Size(160, 20)
        Me.StockQuantityTextBox.TabIndex = 90
        '
        'MinStockQuantityLabel
        '
        MinStockQuantityLabel.Location = New System.Drawing.Point(8, 66)
        MinStockQuantityLabel.Name = "MinStockQuantityLabel"
        MinStockQuantityLabel.Size = New System.Drawing.Size(150, 18)
        MinStockQuantityLabel.TabIndex = 91
        MinStockQuantityLabel.Text = "Minimum Stock Quantity"
        '
        'MinStockQuantityTextBox
        '
        Me.MinStockQuantityTextBox.Location = New System.Drawing.Point(163, 64)
        Me.MinStockQuantityTextBox.Name = "MinStockQuantityTextBox"
        Me.MinStockQuantityTextBox.Size = New System.Drawing.Size(160, 20)
        Me.MinStockQuantityTextBox.TabIndex = 92
        '
        'LowStockActivityIDLabel
        '
        LowStockActivityIDLabel.Location = New System.Drawing.Point(8, 92)
        LowStockActivityIDLabel.Name = "LowStockActivityIDLabel"
        LowStockActivityIDLabel.Size = New System.Drawing.Size(150, 18)
        LowStockActivityIDLabel.TabIndex = 93
        LowStockActivityIDLabel.Text = "Low Stock Activity"
        '
        'cmbLowStockActivityID
        '
        Me.cmbLowStockActivityID.Location = New System.Drawing.Point(163, 90)
        Me.cmbLowStockActivityID.Name = "cmbLowStockActivityID"
        Me.cmbLowStockActivityID.Size = New System.Drawing.Size(160, 21)
        Me.cmbLowStockActivityID.TabIndex = 94
        '
        'NotifyAdminForQuantityBelowLabel
        '
        NotifyAdminForQuantityBelowLabel.Location = New System.Drawing.Point(8, 118)
        NotifyAdminForQuantityBelowLabel.Name = "NotifyAdminForQuantityBelowLabel"
        NotifyAdminForQuantityBelowLabel.Size = New System.Drawing.Size(150, 18)
        NotifyAdminForQuantityBelowLabel.TabIndex = 95
        NotifyAdminForQuantityBelowLabel.Text = "Notify Admin Below Qty"
        '
        'NotifyAdminForQuantityBelowTextBox
        '
        Me.NotifyAdminForQuantityBelowTextBox.Location = New System.Drawing.Point(163, 116)
        Me.NotifyAdminForQuantityBelowTextBox.Name = "NotifyAdminForQuantityBelowTextBox"
        Me.NotifyAdminForQuantityBelowTextBox.Size = New System.Drawing.Size(160, 20)
        Me.NotifyAdminForQuantityBelowTextBox.TabIndex = 96
        '
        'BackordersLabel
        '
        BackordersLabel.Location = New System.Drawing.Point(8, 144)
        BackordersLabel.Name = "BackordersLabel"
        BackordersLabel.Size = New System.Drawing.Size(150, 18)
        BackordersLabel.TabIndex = 97
        BackordersLabel.Text = "Backorders"
        '
        'cmbBackorders
        '
        Me.cmbBackorders.Location = New System.Drawing.Point(163, 142)
        Me.cmbBackorders.Name = "cmbBackorders"
        Me.cmbBackorders.Size = New System.Drawing.Size(200, 21)
        Me.cmbBackorders.TabIndex = 98
        '
        'OrderMinimumQuantityLabel
        '
        OrderMinimumQuantityLabel.Location = New System.Drawing.Point(8, 170)
        OrderMinimumQuantityLabel.Name = "OrderMinimumQuantityLabel"
        OrderMinimumQuantityLabel.Size = New System.Drawing.Size(150, 18)
        OrderMinimumQuantityLabel.TabIndex = 99
        OrderMinimumQuantityLabel.Text = "Order Minimum Quantity"
        '
        'OrderMinimumQuantityTextBox
        '
        Me.OrderMinimumQuantityTextBox.Location = New System.Drawing.Point(163, 168)
        Me.OrderMinimumQuantityTextBox.Name = "OrderMinimumQuantityTextBox"
        Me.OrderMinimumQuantityTextBox.Size = New System.Drawing.Size(160, 20)
        Me.OrderMinimumQuantityTextBox.TabIndex = 100
        '
        'OrderMaximumQuantityLabel
        '
        OrderMaximumQuantityLabel.Location = New System.Drawing.Point(8, 196)
        OrderMaximumQuantityLabel.Name = "OrderMaximumQuantityLabel"
        OrderMaximumQuantityLabel.Size = New System.Drawing.Size(150, 18)
        OrderMaximumQuantityLabel.TabIndex = 101
        OrderMaximumQuantityLabel.Text = "Order Maximum Quantity"
        '
        'OrderMaximumQuantityTextBox
        '
        Me.OrderMaximumQuantityTextBox.Location = New System.Drawing.Point(163, 194)
        Me.OrderMaximumQuantityTextBox.Name = "OrderMaximumQuantityTextBox"
        Me.OrderMaximumQuantityTextBox.Size = New System.Drawing.Size(160, 20)
        Me.OrderMaximumQuantityTextBox.TabIndex = 102
        '
        'AllowedQuantitiesLabel
        '
        AllowedQuantitiesLabel.Location = New System.Drawing.Point(8, 222)
        AllowedQuantitiesLabel.Name = "AllowedQuantitiesLabel"
        AllowedQuantitiesLabel.Size = New System.Drawing.Size(150, 18)
        AllowedQuantitiesLabel.TabIndex = 103
        AllowedQuantitiesLabel.Text = "Allowed Quantities"
        '
        'txtAllowedQuantities
        '
        Me.txtAllowedQuantities.Location = New System.Drawing.Point(163, 220)
        Me.txtAllowedQuantities.Name = "txtAllowedQuantities"
        Me.txtAllowedQuantities.Size = New System.Drawing.Size(160, 20)
        Me.txtAllowedQuantities.TabIndex = 104
        '
        'WarehouseLabel
        '
        WarehouseLabel.Location = New System.Drawing.Point(8, 248)
        WarehouseLabel.Name = "WarehouseLabel"
        WarehouseLabel.Size = New System.Drawing.Size(150, 18)
        WarehouseLabel.TabIndex = 105
        WarehouseLabel.Text = "Warehouse"
        '
        'cmbWarehouse
        '
        Me.cmbWarehouse.Location = New System.Drawing.Point(163, 246)
        Me.cmbWarehouse.Name = "cmbWarehouse"
        Me.cmbWarehouse.Size = New System.Drawing.Size(160, 21)
        Me.cmbWarehouse.TabIndex = 106
        '
        'DeliveryDateLabel
        '
        DeliveryDateLabel.Location = New System.Drawing.Point(8, 274)
        DeliveryDateLabel.Name = "DeliveryDateLabel"
        DeliveryDateLabel.Size = New System.Drawing.Size(150, 18)
        DeliveryDateLabel.TabIndex = 107
        DeliveryDateLabel.Text = "Delivery Date"
        '
        'cmbDeliveryDate
        '
        Me.cmbDeliveryDate.Location = New System.Drawing.Point(163, 272)
        Me.cmbDeliveryDate.Name = "cmbDeliveryDate"
        Me.cmbDeliveryDate.Size = New System.Drawing.Size(160, 21)
        Me.cmbDeliveryDate.TabIndex = 108
        '
        'AdditionalShippingChargeLabel
        '
        AdditionalShippingChargeLabel.Location = New System.Drawing.Point(8, 300)
        AdditionalShippingChargeLabel.Name = "AdditionalShippingChargeLabel"
        AdditionalShippingChargeLabel.Size = New System.Drawing.Size(150, 18)
        AdditionalShippingChargeLabel.TabIndex = 109
        AdditionalShippingChargeLabel.Text = "Additional Shipping Charge"
        '
        'AdditionalShippingChargeTextBox
        '
        Me.AdditionalShippingChargeTextBox.Location = New System.Drawing.Point(163, 298)
        Me.AdditionalShippingChargeTextBox.Name = "AdditionalShippingChargeTextBox"
        Me.AdditionalShippingChargeTextBox.Size = New System.Drawing.Size(160, 20)
        Me.AdditionalShippingChargeTextBox.TabIndex = 110
        '
        'AvailableStartDateLabel
        '
        AvailableStartDateLabel.Location = New System.Drawing.Point(8, 326)
        AvailableStartDateLabel.Name = "AvailableStartDateLabel"
        AvailableStartDateLabel.Size = New System.Drawing.Size(150, 18)
        AvailableStartDateLabel.TabIndex = 111
        AvailableStartDateLabel.Text = "Available Start Date"
        '
        'txtAvailableStartDate
        '
        Me.txtAvailableStartDate.Location = New System.Drawing.Point(163, 324)
        Me.txtAvailableStartDate.Name = "txtAvailableStartDate"
        Me.txtAvailableStartDate.Size = New System.Drawing.Size(160, 20)
        Me.txtAvailableStartDate.TabIndex = 112
        '
        'AvailableEndDateLabel
        '
        AvailableEndDateLabel.Location = New System.Drawing.Point(8, 352)
        AvailableEndDateLabel.Name = "AvailableEndDateLabel"
        AvailableEndDateLabel.Size = New System.Drawing.Size(150, 18)
        AvailableEndDateLabel.TabIndex = 113
        AvailableEndDateLabel.Text = "Available End Date"
        '
        'txtAvailableEndDate
        '
        Me.txtAvailableEndDate.Location = New System.Drawing.Point(163, 350)
        Me.txtAvailableEndDate.Name = "txtAvailableEndDate"
        Me.txtAvailableEndDate.Size = New System.Drawing.Size(160, 20)
        Me.txtAvailableEndDate.TabIndex = 114
        '
        'PreOrderLabel
        '
        PreOrderLabel.Location = New System.Drawing.Point(8, 378)
        PreOrderLabel.Name = "PreOrderLabel"
        PreOrderLabel.Size = New System.Drawing.Size(150, 18)
        PreOrderLabel.TabIndex = 115
        PreOrderLabel.Text = "Pre-Order Start Date"
        '
        'dtPreOrder
        '
        Me.dtPreOrder.Location = New System.Drawing.Point(163, 376)
        Me.dtPreOrder.Name = "dtPreOrder"
        Me.dtPreOrder.Size = New System.Drawing.Size(160, 20)
        Me.dtPreOrder.TabIndex = 116
        '
        'chkDisplayStockLevels
        '
        Me.chkDisplayStockLevels.Location = New System.Drawing.Point(390, 12)
        Me.chkDisplayStockLevels.Name = "chkDisplayStockLevels"
        Me.chkDisplayStockLevels.Size = New System.Drawing.Size(330, 20)
        Me.chkDisplayStockLevels.TabIndex = 117
        Me.chkDisplayStockLevels.Text = "Display Stock Availability"
        '
        'chkDisplayStockQuantity
        '
        Me.chkDisplayStockQuantity.Location = New System.Drawing.Point(390, 38)
        Me.chkDisplayStockQuantity.Name = "chkDisplayStockQuantity"
        Me.chkDisplayStockQuantity.Size = New System.Drawing.Size(330, 20)
        Me.chkDisplayStockQuantity.TabIndex = 118
        Me.chkDisplayStockQuantity.Text = "Display Stock Quantity"
        '
        'chkUseMultipleWarehouses
        '
        Me.chkUseMultipleWarehouses.Location = New System.Drawing.Point(390, 64)
        Me.chkUseMultipleWarehouses.Name = "chkUseMultipleWarehouses"
        Me.chkUseMultipleWarehouses.Size = New System.Drawing.Size(330, 20)
        Me.chkUseMultipleWarehouses.TabIndex = 119
        Me.chkUseMultipleWarehouses.Text = "Use Multiple Warehouses"
        '
        'IsShipEnabledCheckBox
        '
        Me.IsShipEnabledCheckBox.Location = New System.Drawing.Point(390, 90)
        Me.IsShipEnabledCheckBox.Name = "IsShipEnabledCheckBox"
        Me.IsShipEnabledCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.IsShipEnabledCheckBox.TabIndex = 120
        Me.IsShipEnabledCheckBox.Text = "Shipping Enabled"
        '
        'IsFreeShippingCheckBox
        '
        Me.IsFreeShippingCheckBox.Location = New System.Drawing.Point(390, 116)
        Me.IsFreeShippingCheckBox.Name = "IsFreeShippingCheckBox"
        Me.IsFreeShippingCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.IsFreeShippingCheckBox.TabIndex = 121
        Me.IsFreeShippingCheckBox.Text = "Free Shipping"
        '
        'chkShipSeparately
        '
        Me.chkShipSeparately.Location = New System.Drawing.Point(390, 142)
        Me.chkShipSeparately.Name = "chkShipSeparately"
        Me.chkShipSeparately.Size = New System.Drawing.Size(330, 20)
        Me.chkShipSeparately.TabIndex = 122
        Me.chkShipSeparately.Text = "Ship Separately"
        '
        'NotReturnableCheckBox
        '
        Me.NotReturnableCheckBox.Location = New System.Drawing.Point(390, 168)
        Me.NotReturnableCheckBox.Name = "NotReturnableCheckBox"
        Me.NotReturnableCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.NotReturnableCheckBox.TabIndex = 123
        Me.NotReturnableCheckBox.Text = "Not Returnable"
        '
        'DisableBuyButtonCheckBox
        '
        Me.DisableBuyButtonCheckBox.Location = New System.Drawing.Point(390, 194)
        Me.DisableBuyButtonCheckBox.Name = "DisableBuyButtonCheckBox"
        Me.DisableBuyButtonCheckBox.Size = New System.Drawing.Size(330, 20)
        Me.DisableBuyButtonCheckBox.TabIndex = 124
        Me.DisableBuyButtonCheckBox.Text = "Disable Buy Button"
        '
        'chkCallForPrice
        '
        Me.chkCallForPrice.Location = New System.Drawing.Point(390, 220)
        Me.chkCallForPrice.Name = "chkCallForPrice"
        Me.chkCallForPrice.Size = New System.Drawing.Size(330, 20)
        Me.chkCallForPrice.TabIndex = 125
        Me.chkCallForPrice.Text = "Call for Price"
        '
        'chkPreOrder
        '
        Me.chkPreOrder.Location = New System.Drawing.Point(390, 246)
        Me.chkPreOrder.Name = "chkPreOrder"
        Me.chkPreOrder.Size = New System.Drawing.Size(330, 20)
        Me.chkPreOrder.TabIndex = 126
        Me.chkPreOrder.Text = "Available for Pre-Order"
        '
        'chkOnlyAddExistingAttrCombos
        '
        Me.chkOnlyAddExistingAttrCombos.Location = New System.Drawing.Point(390, 272)
        Me.chkOnlyAddExistingAttrCombos.Name = "chkOnlyAddExistingAttrCombos"
        Me.chkOnlyAddExistingAttrCombos.Size = New System.Drawing.Size(330, 20)
        Me.chkOnlyAddExistingAttrCombos.TabIndex = 127
        Me.chkOnlyAddExistingAttrCombos.Text = "Allow Only Existing Attribute Combinations"
        '
        'chkIsBasePriceEnabled
        '
        Me.chkIsBasePriceEnabled.Location = New System.Drawing.Point(8, 12)
        Me.chkIsBasePriceEnabled.Name = "chkIsBasePriceEnabled"
        Me.chkIsBasePriceEnabled.Size = New System.Drawing.Size(300, 20)
        Me.chkIsBasePriceEnabled.TabIndex = 128
        Me.chkIsBasePriceEnabled.Text = "Base Price Enabled"
        '
        'BasePriceLabel
        '
        BasePriceLabel.Location = New System.Drawing.Point(8, 40)
        BasePriceLabel.Name = "BasePriceLabel"
        BasePriceLabel.Size = New System.Drawing.Size(150, 18)
        BasePriceLabel.TabIndex = 129
        BasePriceLabel.Text = "Base Price Amount"
        '
        'txtBasePrice
        '
        Me.txtBasePrice.Location = New System.Drawing.Point(163, 38)
        Me.txtBasePrice.Name = "txtBasePrice"
        Me.txtBasePrice.Size = New System.Drawing.Size(160, 20)
        Me.txtBasePrice.TabIndex = 130
        '
        'BasePriceUnitLabel
        '
        BasePriceUnitLabel.Location = New System.Drawing.Point(8, 66)
        BasePriceUnitLabel.Name = "BasePriceUnitLabel"
        BasePriceUnitLabel.Size = New System.Drawing.Size(150, 18)
        BasePriceUnitLabel.TabIndex = 131
        BasePriceUnitLabel.Text = "Base Price Unit"
        '
        'ddBasePriceUnit
        '
        Me.ddBasePriceUnit.Location = New System.Drawing.Point(163, 64)
        Me.ddBasePriceUnit.Name = "ddBasePriceUnit"
        Me.ddBasePriceUnit.Size = New System.Drawing.Size(160, 21)
        Me.ddBasePriceUnit.TabIndex = 132
        '
        'BasePriceBaseAmountLabel
        '
        BasePriceBaseAmountLabel.Location = New System.Drawing.Point(8, 92)
        BasePriceBaseAmountLabel.Name = "BasePriceBaseAmountLabel"
        BasePriceBaseAmountLabel.Size = New System.Drawing.Size(150, 18)
        BasePriceBaseAmountLabel.TabIndex = 133
        BasePriceBaseAmountLabel.Text = "Base Price Base Amount"
        '
        'txtBasePriceBaseAmount
        '
        Me.txtBasePriceBaseAmount.Location = New System.Drawing.Point(163, 90)
        Me.txtBasePriceBaseAmount.Name = "txtBasePriceBaseAmount"
        Me.txtBasePriceBaseAmount.Size = New System.Drawing.Size(160, 20)
        Me.txtBasePriceBaseAmount.TabIndex = 134
        '
        'BasePriceBaseUnitLabel
        '
        BasePriceBaseUnitLabel.Location = New System.Drawing.Point(8, 118)
        BasePriceBaseUnitLabel.Name = "BasePriceBaseUnitLabel"
        BasePriceBaseUnitLabel.Size = New System.Drawing.Size(150, 18)
        BasePriceBaseUnitLabel.TabIndex = 135
        BasePriceBaseUnitLabel.Text = "Base Price Base Unit"
        '
        'ddBasePriceBaseUnit
        '
        Me.ddBasePriceBaseUnit.Location = New System.Drawing.Point(163, 116)
        Me.ddBasePriceBaseUnit.Name = "ddBasePriceBaseUnit"
        Me.ddBasePriceBaseUnit.Size = New System.Drawing.Size(160, 21)
        Me.ddBasePriceBaseUnit.TabIndex = 136
        '
        'chkCustomerEntersPrice
        '
        Me.chkCustomerEntersPrice.Location = New System.Drawing.Point(8, 142)
        Me.chkCustomerEntersPrice.Name = "chkCustomerEntersPrice"
        Me.chkCustomerEntersPrice.Size = New System.Drawing.Size(300, 20)
        Me.chkCustomerEntersPrice.TabIndex = 137
        Me.chkCustomerEntersPrice.Text = "Customer Enters Price"
        '
        'MinimumCustomerEnteredPriceLabel
        '
        MinimumCustomerEnteredPriceLabel.Location = New System.Drawing.Point(8, 170)
        MinimumCustomerEnteredPriceLabel.Name = "MinimumCustomerEnteredPriceLabel"
        MinimumCustomerEnteredPriceLabel.Size = New System.Drawing.Size(150, 18)
        MinimumCustomerEnteredPriceLabel.TabIndex = 138
        MinimumCustomerEnteredPriceLabel.Text = "Minimum Customer Price"
        '
        'txtMinimumCustomerEnteredPrice
        '
        Me.txtMinimumCustomerEnteredPrice.Location = New System.Drawing.Point(163, 168)
        Me.txtMinimumCustomerEnteredPrice.Name = "txtMinimumCustomerEnteredPrice"
        Me.txtMinimumCustomerEnteredPrice.Size = New System.Drawing.Size(160, 20)
        Me.txtMinimumCustomerEnteredPrice.TabIndex = 139
        '
        'MaximumCustomerEnteredPriceLabel
        '
        MaximumCustomerEnteredPriceLabel.Location = New System.Drawing.Point(8, 196)
        MaximumCustomerEnteredPriceLabel.Name = "MaximumCustomerEnteredPriceLabel"
        MaximumCustomerEnteredPriceLabel.Size = New System.Drawing.Size(150, 18)
        MaximumCustomerEnteredPriceLabel.TabIndex = 140
        MaximumCustomerEnteredPriceLabel.Text = "Maximum Customer Price"
        '
        'txtMaximumCustomerEnteredPrice
        '
        Me.txtMaximumCustomerEnteredPrice.Location = New System.Drawing.Point(163, 194)
        Me.txtMaximumCustomerEnteredPrice.Name = "txtMaximumCustomerEnteredPrice"
        Me.txtMaximumCustomerEnteredPrice.Size = New System.Drawing.Size(160, 20)
        Me.txtMaximumCustomerEnteredPrice.TabIndex = 141
        '
        'chkIsGiftCard
        '
        Me.chkIsGiftCard.Location = New System.Drawing.Point(8, 220)
        Me.chkIsGiftCard.Name = "chkIsGiftCard"
        Me.chkIsGiftCard.Size = New System.Drawing.Size(300, 20)
        Me.chkIsGiftCard.TabIndex = 142
        Me.chkIsGiftCard.Text = "Is Gift Card"
        '
        'GiftCardTypeLabel
        '
        GiftCardTypeLabel.Location = New System.Drawing.Point(8, 248)
        GiftCardTypeLabel.Name = "GiftCardTypeLabel"
        GiftCardTypeLabel.Size = New System.Drawing.Size(150, 18)
        GiftCardTypeLabel.TabIndex = 143
        GiftCardTypeLabel.Text = "Gift Card Type"
        '
        'cmbGiftCardType
        '
        Me.cmbGiftCardType.Location = New System.Drawing.Point(163, 246)
        Me.cmbGiftCardType.Name = "cmbGiftCardType"
        Me.cmbGiftCardType.Size = New System.Drawing.Size(160, 21)
        Me.cmbGiftCardType.TabIndex = 144
        '
        'lblOverrideAmt
        '
        Me.lblOverrideAmt.Location = New System.Drawing.Point(8, 274)
        Me.lblOverrideAmt.Name = "lblOverrideAmt"
        Me.lblOverrideAmt.Size = New System.Drawing.Size(150, 18)
        Me.lblOverrideAmt.TabIndex = 145
        Me.lblOverrideAmt.Text = "Overridden Gift Card Amount"
        '
        'txtOverrideGiftCardAmt
        '
        Me.txtOverrideGiftCardAmt.Location = New System.Drawing.Point(163, 272)
        Me.txtOverrideGiftCardAmt.Name = "txtOverrideGiftCardAmt"
        Me.txtOverrideGiftCardAmt.Size = New System.Drawing.Size(160, 20)
        Me.txtOverrideGiftCardAmt.TabIndex = 146
        '
        'chkMarkAsNew
        '
        Me.chkMarkAsNew.Location = New System.Drawing.Point(390, 12)
        Me.chkMarkAsNew.Name = "chkMarkAsNew"
        Me.chkMarkAsNew.Size = New System.Drawing.Size(300, 20)
        Me.chkMarkAsNew.TabIndex = 147
        Me.chkMarkAsNew.Text = "Mark as New"
        '
        'lblMarkAsNewStart
        '
        Me.lblMarkAsNewStart.Location = New System.Drawing.Point(390, 40)
        Me.lblMarkAsNewStart.Name = "lblMarkAsNewStart"
        Me.lblMarkAsNewStart.Size = New System.Drawing.Size(150, 18)
        Me.lblMarkAsNewStart.TabIndex = 148
        Me.lblMarkAsNewStart.Text = "Mark as New Start"
        '
        'dtMarkAsNewStart
        '
        Me.dtMarkAsNewStart.Location = New System.Drawing.Point(545, 38)
        Me.dtMarkAsNewStart.Name = "dtMarkAsNewStart"
        Me.dtMarkAsNewStart.Size = New System.Drawing.Size(160, 20)
        Me.dtMarkAsNewStart.TabIndex = 149
        '
        'lblMarkAsNewEnd
        '
        Me.lblMarkAsNewEnd.Location = New System.Drawing.Point(390, 66)
        Me.lblMarkAsNewEnd.Name = "lblMarkAsNewEnd"
        Me.lblMarkAsNewEnd.Size = New System.Drawing.Size(150, 18)
        Me.lblMarkAsNewEnd.TabIndex = 150
        Me.lblMarkAsNewEnd.Text = "Mark as New End"
        '
        'dtMarkAsNewEnd
        '
        Me.dtMarkAsNewEnd.Location = New System.Drawing.Point(545, 64)
        Me.dtMarkAsNewEnd.Name = "dtMarkAsNewEnd"
        Me.dtMarkAsNewEnd.Size = New System.Drawing.Size(160, 20)
        Me.dtMarkAsNewEnd.TabIndex = 151
        '
        'chkIsRecurring
        '
        Me.chkIsRecurring.Location = New System.Drawing.Point(390, 90)
        Me.chkIsRecurring.Name = "chkIsRecurring"
        Me.chkIsRecurring.Size = New System.Drawing.Size(300, 20)
        Me.chkIsRecurring.TabIndex = 152
        Me.chkIsRecurring.Text = "Is Recurring"
        '
        'CycleLengthLabel
        '
        CycleLengthLabel.Location = New System.Drawing.Point(390, 118)
        CycleLengthLabel.Name = "CycleLengthLabel"
        CycleLengthLabel.Size = New System.Drawing.Size(150, 18)
        CycleLengthLabel.TabIndex = 153
        CycleLengthLabel.Text = "Cycle Length"
        '
        'txtCycleLength
        '
        Me.txtCycleLength.Location = New System.Drawing.Point(545, 116)
        Me.txtCycleLength.Name = "txtCycleLength"
        Me.txtCycleLength.Size = New System.Drawing.Size(160, 20)
        Me.txtCycleLength.TabIndex = 154
        '
        'CyclePeriodLabel
        '
        CyclePeriodLabel.Location = New System.Drawing.Point(390, 144)
        CyclePeriodLabel.Name = "CyclePeriodLabel"
        CyclePeriodLabel.Size = New System.Drawing.Size(150, 18)
        CyclePeriodLabel.TabIndex = 155
        CyclePeriodLabel.Text = "Cycle Period"
        '
        'txtCyclePeriod
        '
        Me.txtCyclePeriod.Location = New System.Drawing.Point(545, 142)
        Me.txtCyclePeriod.Name = "txtCyclePeriod"
        Me.txtCyclePeriod.Size = New System.Drawing.Size(160, 20)
        Me.txtCyclePeriod.TabIndex = 156
        '
        'TotalCyclesLabel
        '
        TotalCyclesLabel.Location = New System.Drawing.Point(390, 170)
        TotalCyclesLabel.Name = "TotalCyclesLabel"
        TotalCyclesLabel.Size = New System.Drawing.Size(150, 18)
        TotalCyclesLabel.TabIndex = 157
        TotalCyclesLabel.Text = "Total Cycles"
        '
        'txtTotalCycles
        '
        Me.txtTotalCycles.Location = New System.Drawing.Point(545, 168)
        Me.txtTotalCycles.Name = "txtTotalCycles"
        Me.txtTotalCycles.Size = New System.Drawing.Size(160, 20)
        Me.txtTotalCycles.TabIndex = 158
        '
        'chkIsRental
        '
        Me.chkIsRental.Location = New System.Drawing.Point(390, 194)
        Me.chkIsRental.Name = "chkIsRental"
        Me.chkIsRental.Size = New System.Drawing.Size(300, 20)
        Me.chkIsRental.TabIndex = 159
        Me.chkIsRental.Text = "Is Rental"
        '
        'lblRentalPeriodLength
        '
        Me.lblRentalPeriodLength.Location = New System.Drawing.Point(390, 222)
        Me.lblRentalPeriodLength.Name = "lblRentalPeriodLength"
        Me.lblRentalPeriodLength.Size = New System.Drawing.Size(150, 18)
        Me.lblRentalPeriodLength.TabIndex = 160
        Me.lblRentalPeriodLength.Text = "Rental Period Length"
        '
        'txtRentalPeriodLength
        '
        Me.txtRentalPeriodLength.Location = New System.Drawing.Point(545, 220)
        Me.txtRentalPeriodLength.Name = "txtRentalPeriodLength"
        Me.txtRentalPeriodLength.Size = New System.Drawing.Size(160, 20)
        Me.txtRentalPeriodLength.TabIndex = 161
        '
        'lblRentalPeriodType
        '
        Me.lblRentalPeriodType.Location = New System.Drawing.Point(390, 248)
        Me.lblRentalPeriodType.Name = "lblRentalPeriodType"
        Me.lblRentalPeriodType.Size = New System.Drawing.Size(150, 18)
        Me.lblRentalPeriodType.TabIndex = 162
        Me.lblRentalPeriodType.Text = "Rental Period Type"
        '
        'cmbRentalPeriodType
        '
        Me.cmbRentalPeriodType.Location = New System.Drawing.Point(545, 246)
        Me.cmbRentalPeriodType.Name = "cmbRentalPeriodType"
        Me.cmbRentalPeriodType.Size = New System.Drawing.Size(160, 21)
        Me.cmbRentalPeriodType.TabIndex = 163
        '
        'chkIsService
        '
        Me.chkIsService.Location = New System.Drawing.Point(390, 272)
        Me.chkIsService.Name = "chkIsService"
        Me.chkIsService.Size = New System.Drawing.Size(300, 20)
        Me.chkIsService.TabIndex = 164
        Me.chkIsService.Text = "Electronic Service"
        '
        'Label33DL
        '
        Label33DL.Location = New System.Drawing.Point(8, 14)
        Label33DL.Name = "Label33DL"
        Label33DL.Size = New System.Drawing.Size(150, 18)
        Label33DL.TabIndex = 165
        Label33DL.Text = "Downloadable Product"
        '
        'chkIsDownload
        '
        Me.chkIsDownload.Location = New System.Drawing.Point(163, 12)
        Me.chkIsDownload.Name = "chkIsDownload"
        Me.chkIsDownload.Size = New System.Drawing.Size(20, 20)
        Me.chkIsDownload.TabIndex = 166
        '
        'DownloadFileLabel
        '
        DownloadFileLabel.Location = New System.Drawing.Point(8, 40)
        DownloadFileLabel.Name = "DownloadFileLabel"
        DownloadFileLabel.Size = New System.Drawing.Size(150, 18)
        DownloadFileLabel.TabIndex = 167
        DownloadFileLabel.Text = "Download File"
        '
        'txtDownloadFile
        '
        Me.txtDownloadFile.Location = New System.Drawing.Point(163, 38)
        Me.txtDownloadFile.Name = "txtDownloadFile"
        Me.txtDownloadFile.Size = New System.Drawing.Size(260, 20)
        Me.txtDownloadFile.TabIndex = 168
        '
        'btnBrowseDownload
        '
        Me.btnBrowseDownload.Location = New System.Drawing.Point(429, 38)
        Me.btnBrowseDownload.Name = "btnBrowseDownload"
        Me.btnBrowseDownload.Size = New System.Drawing.Size(80, 24)
        Me.btnBrowseDownload.TabIndex = 169
        Me.btnBrowseDownload.Text = "Browse"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(515, 38)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(80, 24)
        Me.btnUpload.TabIndex = 170
        Me.btnUpload.Text = "Upload"
        '
        'UploadedFileLabel
        '
        UploadedFileLabel.Location = New System.Drawing.Point(8, 66)
        UploadedFileLabel.Name = "UploadedFileLabel"
        UploadedFileLabel.Size = New System.Drawing.Size(150, 18)
        UploadedFileLabel.TabIndex = 171
        UploadedFileLabel.Text = "Uploaded File"
        '
        'lblDownloadFile
        '
        Me.lblDownloadFile.Location = New System.Drawing.Point(163, 64)
        Me.lblDownloadFile.Name = "lblDownloadFile"
        Me.lblDownloadFile.Size = New System.Drawing.Size(260, 18)
        Me.lblDownloadFile.TabIndex = 172
        '
        'btnRemoveDownload
        '
        Me.btnRemoveDownload.Location = New System.Drawing.Point(429, 64)
        Me.btnRemoveDownload.Name = "btnRemoveDownload"
        Me.btnRemoveDownload.Size = New System.Drawing.Size(80, 24)
        Me.btnRemoveDownload.TabIndex = 173
        Me.btnRemoveDownload.Text = "Remove"
        '
        'lblhdnDownloadID
        '
        Me.lblhdnDownloadID.Location = New System.Drawing.Point(515, 64)
        Me.lblhdnDownloadID.Name = "lblhdnDownloadID"
        Me.lblhdnDownloadID.Size = New System.Drawing.Size(40, 18)
        Me.lblhdnDownloadID.TabIndex = 174
        Me.lblhdnDownloadID.Visible = False
        '
        'chkUseDownloadURL
        '
        Me.chkUseDownloadURL.Location = New System.Drawing.Point(8, 90)
        Me.chkUseDownloadURL.Name = "chkUseDownloadURL"
        Me.chkUseDownloadURL.Size = New System.Drawing.Size(330, 20)
        Me.chkUseDownloadURL.TabIndex = 175
        Me.chkUseDownloadURL.Text = "Use Download URL"
        '
        'DownloadURLLabel
        '
        DownloadURLLabel.Location = New System.Drawing.Point(8, 118)
        DownloadURLLabel.Name = "DownloadURLLabel"
        DownloadURLLabel.Size = New System.Drawing.Size(150, 18)
        DownloadURLLabel.TabIndex = 176
        DownloadURLLabel.Text = "Download URL"
        '
        'txtDownloadURL
        '
        Me.txtDownloadURL.Location = New System.Drawing.Point(163, 116)
        Me.txtDownloadURL.Name = "txtDownloadURL"
        Me.txtDownloadURL.Size = New System.Drawing.Size(350, 20)
        Me.txtDownloadURL.TabIndex = 177
        '
        'chkUnlimitedDownloads
        '
        Me.chkUnlimitedDownloads.Location = New System.Drawing.Point(8, 142)
        Me.chkUnlimitedDownloads.Name = "chkUnlimitedDownloads"
        Me.chkUnlimitedDownloads.Size = New System.Drawing.Size(330, 20)
        Me.chkUnlimitedDownloads.TabIndex = 178
        Me.chkUnlimitedDownloads.Text = "Unlimited Downloads"
        '
        'MaxDownloadsLabel
        '
        MaxDownloadsLabel.Location = New System.Drawing.Point(8, 170)
        MaxDownloadsLabel.Name = "MaxDownloadsLabel"
        MaxDownloadsLabel.Size = New System.Drawing.Size(150, 18)
        MaxDownloadsLabel.TabIndex = 179
        MaxDownloadsLabel.Text = "Maximum Downloads"
        '
        'txtMaxDownloads
        '
        Me.txtMaxDownloads.Location = New System.Drawing.Point(163, 168)
        Me.txtMaxDownloads.Name = "txtMaxDownloads"
        Me.txtMaxDownloads.Size = New System.Drawing.Size(160, 20)
        Me.txtMaxDownloads.TabIndex = 180
        '
        'DownloadExpirationDaysLabel
        '
        DownloadExpirationDaysLabel.Location = New System.Drawing.Point(8, 196)
        DownloadExpirationDaysLabel.Name = "DownloadExpirationDaysLabel"
        DownloadExpirationDaysLabel.Size = New System.Drawing.Size(150, 18)
        DownloadExpirationDaysLabel.TabIndex = 181
        DownloadExpirationDaysLabel.Text = "Expiration Days"
        '
        'txtDownloadExpirationDays
        '
        Me.txtDownloadExpirationDays.Location = New System.Drawing.Point(163, 194)
        Me.txtDownloadExpirationDays.Name = "txtDownloadExpirationDays"
        Me.txtDownloadExpirationDays.Size = New System.Drawing.Size(160, 20)
        Me.txtDownloadExpirationDays.TabIndex = 182
        '
        'DownloadActivationTypeLabel
        '
        DownloadActivationTypeLabel.Location = New System.Drawing.Point(8, 222)
        DownloadActivationTypeLabel.Name = "DownloadActivationTypeLabel"
        DownloadActivationTypeLabel.Size = New System.Drawing.Size(150, 18)
        DownloadActivationTypeLabel.TabIndex = 183
        DownloadActivationTypeLabel.Text = "Activation Type"
        '
        'cmbDownloadActivationType
        '
        Me.cmbDownloadActivationType.Location = New System.Drawing.Point(163, 220)
        Me.cmbDownloadActivationType.Name = "cmbDownloadActivationType"
        Me.cmbDownloadActivationType.Size = New System.Drawing.Size(160, 21)
        Me.cmbDownloadActivationType.TabIndex = 184
        '
        'DownloadActivationTypeTextBox
        '
        Me.DownloadActivationTypeTextBox.Location = New System.Drawing.Point(329, 220)
        Me.DownloadActivationTypeTextBox.Name = "DownloadActivationTypeTextBox"
        Me.DownloadActivationTypeTextBox.Size = New System.Drawing.Size(40, 20)
        Me.DownloadActivationTypeTextBox.TabIndex = 185
        Me.DownloadActivationTypeTextBox.Visible = False
        '
        'chkHasUserAgreement
        '
        Me.chkHasUserAgreement.Location = New System.Drawing.Point(8, 246)
        Me.chkHasUserAgreement.Name = "chkHasUserAgreement"
        Me.chkHasUserAgreement.Size = New System.Drawing.Size(330, 20)
        Me.chkHasUserAgreement.TabIndex = 186
        Me.chkHasUserAgreement.Text = "Has User Agreement"
        '
        'UserAgreementLabel
        '
        UserAgreementLabel.Location = New System.Drawing.Point(8, 274)
        UserAgreementLabel.Name = "UserAgreementLabel"
        UserAgreementLabel.Size = New System.Drawing.Size(150, 18)
        UserAgreementLabel.TabIndex = 187
        UserAgreementLabel.Text = "User Agreement"
        '
        'txtUserAgreement
        '
        Me.txtUserAgreement.Location = New System.Drawing.Point(163, 272)
        Me.txtUserAgreement.Name = "txtUserAgreement"
        Me.txtUserAgreement.Size = New System.Drawing.Size(350, 46)
        Me.txtUserAgreement.TabIndex = 188
        Me.txtUserAgreement.Multiline = True
        Me.txtUserAgreement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'chkHasSampleDownload
        '
        Me.chkHasSampleDownload.Location = New System.Drawing.Point(8, 324)
        Me.chkHasSampleDownload.Name = "chkHasSampleDownload"
        Me.chkHasSampleDownload.Size = New System.Drawing.Size(330, 20)
        Me.chkHasSampleDownload.TabIndex = 189
        Me.chkHasSampleDownload.Text = "Has Sample Download"
        '
        'SampleDownloadFileLabel
        '
        SampleDownloadFileLabel.Location = New System.Drawing.Point(8, 352)
        SampleDownloadFileLabel.Name = "SampleDownloadFileLabel"
        SampleDownloadFileLabel.Size = New System.Drawing.Size(150, 18)
        SampleDownloadFileLabel.TabIndex = 190
        SampleDownloadFileLabel.Text = "Sample Download File"
        '
        'txtSampleDownloadFile
        '
        Me.txtSampleDownloadFile.Location = New System.Drawing.Point(163, 350)
        Me.txtSampleDownloadFile.Name = "txtSampleDownloadFile"
        Me.txtSampleDownloadFile.Size = New System.Drawing.Size(260, 20)
        Me.txtSampleDownloadFile.TabIndex = 191
        '
        'btnBrowseSampleDownload
        '
        Me.btnBrowseSampleDownload.Location = New System.Drawing.Point(429, 350)
        Me.btnBrowseSampleDownload.Name = "btnBrowseSampleDownload"
        Me.btnBrowseSampleDownload.Size = New System.Drawing.Size(80, 24)
        Me.btnBrowseSampleDownload.TabIndex = 192
        Me.btnBrowseSampleDownload.Text = "Browse"
        '
        'btnUploadSample
        '
        Me.btnUploadSample.Location = New System.Drawing.Point(515, 350)
        Me.btnUploadSample.Name = "btnUploadSample"
        Me.btnUploadSample.Size = New System.Drawing.Size(80, 24)
        Me.btnUploadSample.TabIndex = 193
        Me.btnUploadSample.Text = "Upload"
        '
        'UploadedSampleFileLabel
        '
        UploadedSampleFileLabel.Location = New System.Drawing.Point(8, 378)
        UploadedSampleFileLabel.Name = "UploadedSampleFileLabel"
        UploadedSampleFileLabel.Size = New System.Drawing.Size(150, 18)
        UploadedSampleFileLabel.TabIndex = 194
        UploadedSampleFileLabel.Text = "Uploaded Sample File"
        '
        'lblSampleDownloadFile
        '
        Me.lblSampleDownloadFile.Location = New System.Drawing.Point(163, 376)
        Me.lblSampleDownloadFile.Name = "lblSampleDownloadFile"
        Me.lblSampleDownloadFile.Size = New System.Drawing.Size(260, 18)
        Me.lblSampleDownloadFile.TabIndex = 195
        '
        'btnRemoveSampleDownload
        '
        Me.btnRemoveSampleDownload.Location = New System.Drawing.Point(429, 376)
        Me.btnRemoveSampleDownload.Name = "btnRemoveSampleDownload"
        Me.btnRemoveSampleDownload.Size = New System.Drawing.Size(80, 24)
        Me.btnRemoveSampleDownload.TabIndex = 196
        Me.btnRemoveSampleDownload.Text = "Remove"
        '
        'lblhdnSampleDownloadID
        '
        Me.lblhdnSampleDownloadID.Location = New System.Drawing.Point(515, 376)
        Me.lblhdnSampleDownloadID.Name = "lblhdnSampleDownloadID"
        Me.lblhdnSampleDownloadID.Size = New System.Drawing.Size(40, 18)
        Me.lblhdnSampleDownloadID.TabIndex = 197
        Me.lblhdnSampleDownloadID.Visible = False
        '
        'chkUseSampleDownloadURL
        '
        Me.chkUseSampleDownloadURL.Location = New System.Drawing.Point(8, 402)
        Me.chkUseSampleDownloadURL.Name = "chkUseSampleDownloadURL"
        Me.chkUseSampleDownloadURL.Size = New System.Drawing.Size(330, 20)
        Me.chkUseSampleDownloadURL.TabIndex = 198
        Me.chkUseSampleDownloadURL.Text = "Use Sample Download URL"
        '
        'SampleDownloadURLLabel
        '
        SampleDownloadURLLabel.Location = New System.Drawing.Point(8, 430)
        SampleDownloadURLLabel.Name = "SampleDownloadURLLabel"
        SampleDownloadURLLabel.Size = New System.Drawing.Size(150, 18)
        SampleDownloadURLLabel.TabIndex = 199
        SampleDownloadURLLabel.Text = "Sample Download URL"
        '
        'txtSampleDownloadURL
        '
        Me.txtSampleDownloadURL.Location = New System.Drawing.Point(163, 428)
        Me.txtSampleDownloadURL.Name = "txtSampleDownloadURL"
        Me.txtSampleDownloadURL.Size = New System.Drawing.Size(350, 20)
        Me.txtSampleDownloadURL.TabIndex = 200
        '
        'btnReloadLongDesc
        '
        Me.btnReloadLongDesc.Location = New System.Drawing.Point(30, 130)
        Me.btnReloadLongDesc.Name = "btnReloadLongDesc"
        Me.btnReloadLongDesc.Size = New System.Drawing.Size(130, 24)
        Me.btnReloadLongDesc.TabIndex = 201
        Me.btnReloadLongDesc.Text = "Reload Description"
        '
        'gvspecs
        '
        Me.gvspecs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gvspecs.Location = New System.Drawing.Point(8, 8)
        Me.gvspecs.Name = "gvspecs"
        Me.gvspecs.Size = New System.Drawing.Size(460, 496)
        Me.gvspecs.TabIndex = 202
        Me.gvspecs.MasterTemplate.AllowAddNewRow = False
        Me.gvspecs.MasterTemplate.AllowDeleteRow = False
        Me.gvspecs.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        Me.gvspecs.MasterTemplate.EnableGrouping = False
        Me.gvspecs.ShowGroupPanel = False
        '
        'drSpec
        '
        Me.drSpec.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.drSpec.Location = New System.Drawing.Point(476, 8)
        Me.drSpec.Name = "drSpec"
        Me.drSpec.Size = New System.Drawing.Size(275, 496)
        Me.drSpec.TabIndex = 203
        Me.drSpec.ItemTemplate.Controls.Add(Me.lblSpec)
        Me.drSpec.ItemTemplate.Controls.Add(Me.lblSpecValName)
        Me.drSpec.ItemTemplate.Controls.Add(Me.lblspecId)
        Me.drSpec.ItemTemplate.Controls.Add(Me.lblSpecValId)
        Me.drSpec.ItemTemplate.Size = New System.Drawing.Size(255, 46)
        '
        'lblSpec
        '
        Me.lblSpec.Location = New System.Drawing.Point(3, 3)
        Me.lblSpec.Name = "lblSpec"
        Me.lblSpec.Size = New System.Drawing.Size(180, 18)
        Me.lblSpec.TabIndex = 204
        Me.lblSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'lblSpecValName
        '
        Me.lblSpecValName.Location = New System.Drawing.Point(3, 24)
        Me.lblSpecValName.Name = "lblSpecValName"
        Me.lblSpecValName.Size = New System.Drawing.Size(180, 18)
        Me.lblSpecValName.TabIndex = 205
        '
        'lblspecId
        '
        Me.lblspecId.Location = New System.Drawing.Point(190, 3)
        Me.lblspecId.Name = "lblspecId"
        Me.lblspecId.Size = New System.Drawing.Size(60, 18)
        Me.lblspecId.TabIndex = 206
        '
        'lblSpecValId
        '
        Me.lblSpecValId.Location = New System.Drawing.Point(190, 24)
        Me.lblSpecValId.Name = "lblSpecValId"
        Me.lblSpecValId.Size = New System.Drawing.Size(60, 18)
        Me.lblSpecValId.TabIndex = 207
        '
        'txtSpecVal
        '
        Me.txtSpecVal.Location = New System.Drawing.Point(476, 8)
        Me.txtSpecVal.Name = "txtSpecVal"
        Me.txtSpecVal.Size = New System.Drawing.Size(100, 20)
        Me.txtSpecVal.TabIndex = 208
        Me.txtSpecVal.Visible = False
        '
        'ddSpecVal
        '
        Me.ddSpecVal.Location = New System.Drawing.Point(476, 8)
        Me.ddSpecVal.Name = "ddSpecVal"
        Me.ddSpecVal.Size = New System.Drawing.Size(100, 21)
        Me.ddSpecVal.TabIndex = 209
        Me.ddSpecVal.Visible = False
        '
        'gvatt
        '
        Me.gvatt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvatt.Location = New System.Drawing.Point(8, 8)
        Me.gvatt.Name = "gvatt"
        Me.gvatt.Size = New System.Drawing.Size(743, 496)
        Me.gvatt.TabIndex = 210
        Me.gvatt.MasterTemplate.EnableGrouping = False
        Me.gvatt.ShowGroupPanel = False
        '
        'listCat
        '
        Me.listCat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listCat.Location = New System.Drawing.Point(8, 8)
        Me.listCat.Name = "listCat"
        Me.listCat.Size = New System.Drawing.Size(743, 496)
        Me.listCat.TabIndex = 211
        Me.listCat.CheckOnClick = True
        '
        'btnImgBrowse
        '
        Me.btnImgBrowse.Location = New System.Drawing.Point(8, 8)
        Me.btnImgBrowse.Name = "btnImgBrowse"
        Me.btnImgBrowse.Size = New System.Drawing.Size(110, 24)
        Me.btnImgBrowse.TabIndex = 212
        Me.btnImgBrowse.Text = "Add Images..."
        '
        'btnDeletePicture
        '
        Me.btnDeletePicture.Location = New System.Drawing.Point(124, 8)
        Me.btnDeletePicture.Name = "btnDeletePicture"
        Me.btnDeletePicture.Size = New System.Drawing.Size(110, 24)
        Me.btnDeletePicture.TabIndex = 213
        Me.btnDeletePicture.Text = "Delete Picture"
        '
        'lcPic
        '
        Me.lcPic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lcPic.Location = New System.Drawing.Point(8, 40)
        Me.lcPic.Name = "lcPic"
        Me.lcPic.Size = New System.Drawing.Size(743, 464)
        Me.lcPic.TabIndex = 214
        Me.lcPic.ContextMenuStrip = Me.conMenuImageDelete2
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(8, 12)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(150, 18)
        Me.RadLabel1.TabIndex = 215
        Me.RadLabel1.Text = "Folder to Monitor"
        '
        'txtPicFolderMonitor
        '
        Me.txtPicFolderMonitor.Location = New System.Drawing.Point(163, 10)
        Me.txtPicFolderMonitor.Name = "txtPicFolderMonitor"
        Me.txtPicFolderMonitor.Size = New System.Drawing.Size(400, 20)
        Me.txtPicFolderMonitor.TabIndex = 216
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(8, 38)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(150, 18)
        Me.RadLabel2.TabIndex = 217
        Me.RadLabel2.Text = "Backup Folder"
        '
        'txtPicFolderBackup
        '
        Me.txtPicFolderBackup.Location = New System.Drawing.Point(163, 36)
        Me.txtPicFolderBackup.Name = "txtPicFolderBackup"
        Me.txtPicFolderBackup.Size = New System.Drawing.Size(400, 20)
        Me.txtPicFolderBackup.TabIndex = 218
        '
        'btnStorePictures
        '
        Me.btnStorePictures.Location = New System.Drawing.Point(163, 64)
        Me.btnStorePictures.Name = "btnStorePictures"
        Me.btnStorePictures.Size = New System.Drawing.Size(130, 24)
        Me.btnStorePictures.TabIndex = 219
        Me.btnStorePictures.Text = "Start Monitoring"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(299, 64)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 24)
        Me.btnPrint.TabIndex = 220
        Me.btnPrint.Text = "Print"
        '
        'conMenuImageDelete2
        '
        Me.conMenuImageDelete2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuitem2delete})
        Me.conMenuImageDelete2.Name = "conMenuImageDelete2"
        Me.conMenuImageDelete2.ShowImageMargin = False
        Me.conMenuImageDelete2.Size = New System.Drawing.Size(119, 26)
        '
        'menuitem2delete
        '
        Me.menuitem2delete.Name = "menuitem2delete"
        Me.menuitem2delete.Size = New System.Drawing.Size(118, 22)
        Me.menuitem2delete.Text = "Delete Image"
        '
        'OpenFileDownload
        '
        Me.OpenFileDownload.Title = "Select Download File"
        '
        'OpenFileSampleDownload
        '
        Me.OpenFileSampleDownload.Title = "Select Sample Download File"
        '
        'noP_MaintProductsQuickEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1124, 720)
        Me.Controls.Add(Me.RadSplitContainerHorizontal)
        Me.Name = "noP_MaintProductsQuickEntry"
        Me.ShowIcon = False
        Me.Text = "Product Quick Entry"
        CType(Me.gvAttrMaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvspecs.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvspecs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvatt.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvatt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMenuImageDelete2.ResumeLayout(False)
        Me.pgFile.ResumeLayout(False)
        Me.pgDownload.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        Me.pgCat.ResumeLayout(False)
        Me.pgAttr.ResumeLayout(False)
        Me.pgSpecs.ResumeLayout(False)
        Me.pgLongDesc.ResumeLayout(False)
        Me.pgMisc.ResumeLayout(False)
        Me.pgInventory.ResumeLayout(False)
        Me.pgProduct.ResumeLayout(False)
        Me.pg.ResumeLayout(False)
        Me.pnlProducts.ResumeLayout(False)
        Me.SplitPanel2.ResumeLayout(False)
        Me.SplitPanel1.ResumeLayout(False)
        Me.RadSplitContainerHorizontal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
