Partial Class frmVariants
    Inherits frmCommon

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.bsAttributes = New System.Windows.Forms.BindingSource(Me.components)
        Me.TemplateDetail = New Telerik.WinControls.UI.GridViewTemplate()
        Me.GridViewTemplate1 = New Telerik.WinControls.UI.GridViewTemplate()
        Me.bsProducts = New System.Windows.Forms.BindingSource(Me.components)
        Me.Office2010BlueTheme1 = New Telerik.WinControls.Themes.Office2010BlueTheme()
        Me.Office2010SilverTheme1 = New Telerik.WinControls.Themes.Office2010SilverTheme()
        Me.pnlAttributeElements = New System.Windows.Forms.Panel()
        Me.lblDefaultValue = New System.Windows.Forms.Label()
        Me.txtDefaultValue = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDisplayOrder = New System.Windows.Forms.Label()
        Me.txtDisplayOrder = New Telerik.WinControls.UI.RadTextBox()
        Me.lblValidationMaxFileSize = New System.Windows.Forms.Label()
        Me.txtValidationMaxFileSize = New Telerik.WinControls.UI.RadTextBox()
        Me.lblValidationAllowedFileExtensions = New System.Windows.Forms.Label()
        Me.txtValidationAllowedFileExtensions = New Telerik.WinControls.UI.RadTextBox()
        Me.lblValidationMaxLength = New System.Windows.Forms.Label()
        Me.txtValidationMaxLength = New Telerik.WinControls.UI.RadTextBox()
        Me.lblConfirmManageElements = New System.Windows.Forms.Label()
        Me.lblSelectCT = New System.Windows.Forms.Label()
        Me.RadCheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblValidationMinLength = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtValidationMinLength = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsRequired = New Telerik.WinControls.UI.RadCheckBox()
        Me.txtTextPrompt = New Telerik.WinControls.UI.RadTextBox()
        Me.ddControlType = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnManageElementsClose = New Telerik.WinControls.UI.RadButton()
        Me.btnManageElementsSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAddAttrClose = New Telerik.WinControls.UI.RadButton()
        Me.btnAddAttrSave = New Telerik.WinControls.UI.RadButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAddNewAttributeDesc = New System.Windows.Forms.TextBox()
        Me.txtAddNewAttribute = New System.Windows.Forms.TextBox()
        Me.lblProductGridSelectedAttributeId = New System.Windows.Forms.Label()
        Me.lblPVID = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnGvProductsDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnGvProductsRefresh = New Telerik.WinControls.UI.RadButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkApplytoAllVariants = New System.Windows.Forms.CheckBox()
        Me.chkSelectEachAttrGroup = New System.Windows.Forms.CheckBox()
        Me.gvProducts = New Telerik.WinControls.UI.RadGridView()
        Me.cmbSearchCriteria = New System.Windows.Forms.ComboBox()
        Me.chkDeletedOnly = New System.Windows.Forms.CheckBox()
        Me.btnGetProducts = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkShowProductsThatUseAttribute = New System.Windows.Forms.CheckBox()
        Me.chkApplyChildChangestoProducts = New System.Windows.Forms.CheckBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnManageElements = New Telerik.WinControls.UI.RadButton()
        Me.lblGvProduct2Feedback = New Telerik.WinControls.UI.RadLabel()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.btnGetGroups = New Telerik.WinControls.UI.RadButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnLoadExisting = New Telerik.WinControls.UI.RadButton()
        Me.btnLoadGVProducts2 = New Telerik.WinControls.UI.RadButton()
        Me.gvProducts2 = New Telerik.WinControls.UI.RadGridView()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblProductAttributeId = New System.Windows.Forms.Label()
        Me.lblCellOrigValue = New System.Windows.Forms.Label()
        Me.lblQuaneRexHeaderId = New System.Windows.Forms.Label()
        Me.lblhdnSelectedAttributeIdForNewRow = New System.Windows.Forms.Label()
        CType(Me.bsAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemplateDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAttributeElements.SuspendLayout()
        CType(Me.txtDefaultValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisplayOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValidationMaxFileSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValidationAllowedFileExtensions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValidationMaxLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadCheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValidationMinLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddControlType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnManageElementsClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnManageElementsSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.btnAddAttrClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAddAttrSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.btnGvProductsDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGvProductsRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnManageElements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGvProduct2Feedback, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGetGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLoadExisting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLoadGVProducts2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts2.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gvProducts2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TemplateDetail
        '
        Me.TemplateDetail.AllowColumnChooser = False
        Me.TemplateDetail.AllowColumnHeaderContextMenu = False
        Me.TemplateDetail.AllowColumnReorder = False
        Me.TemplateDetail.AllowDragToGroup = False
        Me.TemplateDetail.AllowRowResize = False
        Me.TemplateDetail.AutoGenerateColumns = False
        Me.TemplateDetail.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.EnableExpressionEditor = False
        GridViewTextBoxColumn1.FieldName = "Id"
        GridViewTextBoxColumn1.HeaderText = "Id"
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "Id"
        GridViewTextBoxColumn2.AllowFiltering = False
        GridViewTextBoxColumn2.AllowGroup = False
        GridViewTextBoxColumn2.EnableExpressionEditor = False
        GridViewTextBoxColumn2.FieldName = "fkQuaneRexAttrHeaderId"
        GridViewTextBoxColumn2.HeaderText = "fkQuaneRexAttrHeaderId"
        GridViewTextBoxColumn2.IsVisible = False
        GridViewTextBoxColumn2.Name = "fkQuaneRexAttrHeaderId"
        GridViewTextBoxColumn3.EnableExpressionEditor = False
        GridViewTextBoxColumn3.FieldName = "Name"
        GridViewTextBoxColumn3.HeaderText = "Name"
        GridViewTextBoxColumn3.Name = "name"
        GridViewTextBoxColumn4.EnableExpressionEditor = False
        GridViewTextBoxColumn4.FieldName = "PriceAdjustment"
        GridViewTextBoxColumn4.HeaderText = "Price Adj"
        GridViewTextBoxColumn4.Name = "PriceAdjustment"
        GridViewTextBoxColumn5.EnableExpressionEditor = False
        GridViewTextBoxColumn5.FieldName = "WeightAdjustment"
        GridViewTextBoxColumn5.HeaderText = "Weight Adj"
        GridViewTextBoxColumn5.Name = "WeightAdjustment"
        GridViewTextBoxColumn6.EnableExpressionEditor = False
        GridViewTextBoxColumn6.FieldName = "IsPreSelected"
        GridViewTextBoxColumn6.HeaderText = "PreSelected?"
        GridViewTextBoxColumn6.Name = "IsPreSelected"
        GridViewTextBoxColumn7.EnableExpressionEditor = False
        GridViewTextBoxColumn7.FieldName = "DisplayOrder"
        GridViewTextBoxColumn7.HeaderText = "Disp Order"
        GridViewTextBoxColumn7.Name = "DisplayOrder"
        GridViewTextBoxColumn8.FieldName = "ColorSquaresRgb"
        GridViewTextBoxColumn8.HeaderText = "ColorSquaresRgb"
        GridViewTextBoxColumn8.Name = "ColorSquaresRgb"
        Me.TemplateDetail.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewTextBoxColumn5, GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewTextBoxColumn8})
        Me.TemplateDetail.EnableGrouping = False
        Me.TemplateDetail.ShowFilterCellOperatorText = False
        Me.TemplateDetail.ShowFilteringRow = False
        '
        'GridViewTemplate1
        '
        Me.GridViewTemplate1.AllowAddNewRow = False
        Me.GridViewTemplate1.AllowDeleteRow = False
        Me.GridViewTemplate1.AllowEditRow = False
        Me.GridViewTemplate1.AutoGenerateColumns = False
        Me.GridViewTemplate1.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn9.EnableExpressionEditor = False
        GridViewTextBoxColumn9.HeaderText = "AttrId"
        GridViewTextBoxColumn9.IsVisible = False
        GridViewTextBoxColumn9.Name = "AttrId"
        GridViewTextBoxColumn10.EnableExpressionEditor = False
        GridViewTextBoxColumn10.HeaderText = "Attribute"
        GridViewTextBoxColumn10.Name = "ProductAttributeName"
        Me.GridViewTemplate1.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn9, GridViewTextBoxColumn10})
        '
        'pnlAttributeElements
        '
        Me.pnlAttributeElements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAttributeElements.Controls.Add(Me.lblDefaultValue)
        Me.pnlAttributeElements.Controls.Add(Me.txtDefaultValue)
        Me.pnlAttributeElements.Controls.Add(Me.lblDisplayOrder)
        Me.pnlAttributeElements.Controls.Add(Me.txtDisplayOrder)
        Me.pnlAttributeElements.Controls.Add(Me.lblValidationMaxFileSize)
        Me.pnlAttributeElements.Controls.Add(Me.txtValidationMaxFileSize)
        Me.pnlAttributeElements.Controls.Add(Me.lblValidationAllowedFileExtensions)
        Me.pnlAttributeElements.Controls.Add(Me.txtValidationAllowedFileExtensions)
        Me.pnlAttributeElements.Controls.Add(Me.lblValidationMaxLength)
        Me.pnlAttributeElements.Controls.Add(Me.txtValidationMaxLength)
        Me.pnlAttributeElements.Controls.Add(Me.lblConfirmManageElements)
        Me.pnlAttributeElements.Controls.Add(Me.lblSelectCT)
        Me.pnlAttributeElements.Controls.Add(Me.RadCheckBox1)
        Me.pnlAttributeElements.Controls.Add(Me.lblValidationMinLength)
        Me.pnlAttributeElements.Controls.Add(Me.Label7)
        Me.pnlAttributeElements.Controls.Add(Me.Label5)
        Me.pnlAttributeElements.Controls.Add(Me.txtValidationMinLength)
        Me.pnlAttributeElements.Controls.Add(Me.chkIsRequired)
        Me.pnlAttributeElements.Controls.Add(Me.txtTextPrompt)
        Me.pnlAttributeElements.Controls.Add(Me.ddControlType)
        Me.pnlAttributeElements.Controls.Add(Me.Label8)
        Me.pnlAttributeElements.Controls.Add(Me.btnManageElementsClose)
        Me.pnlAttributeElements.Controls.Add(Me.btnManageElementsSave)
        Me.pnlAttributeElements.Location = New System.Drawing.Point(70, 58)
        Me.pnlAttributeElements.Name = "pnlAttributeElements"
        Me.pnlAttributeElements.Size = New System.Drawing.Size(444, 397)
        Me.pnlAttributeElements.TabIndex = 1
        '
        'lblDefaultValue
        '
        Me.lblDefaultValue.Location = New System.Drawing.Point(20, 257)
        Me.lblDefaultValue.Name = "lblDefaultValue"
        Me.lblDefaultValue.Size = New System.Drawing.Size(127, 18)
        Me.lblDefaultValue.TabIndex = 169
        Me.lblDefaultValue.Text = "Default Value:"
        Me.lblDefaultValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDefaultValue
        '
        Me.txtDefaultValue.Location = New System.Drawing.Point(153, 255)
        Me.txtDefaultValue.Name = "txtDefaultValue"
        Me.txtDefaultValue.Size = New System.Drawing.Size(259, 20)
        Me.txtDefaultValue.TabIndex = 168
        Me.txtDefaultValue.TabStop = False
        '
        'lblDisplayOrder
        '
        Me.lblDisplayOrder.Location = New System.Drawing.Point(20, 105)
        Me.lblDisplayOrder.Name = "lblDisplayOrder"
        Me.lblDisplayOrder.Size = New System.Drawing.Size(127, 13)
        Me.lblDisplayOrder.TabIndex = 167
        Me.lblDisplayOrder.Text = "Display Order"
        Me.lblDisplayOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDisplayOrder
        '
        Me.txtDisplayOrder.Location = New System.Drawing.Point(153, 103)
        Me.txtDisplayOrder.Name = "txtDisplayOrder"
        Me.txtDisplayOrder.Size = New System.Drawing.Size(144, 20)
        Me.txtDisplayOrder.TabIndex = 166
        Me.txtDisplayOrder.TabStop = False
        '
        'lblValidationMaxFileSize
        '
        Me.lblValidationMaxFileSize.Location = New System.Drawing.Point(11, 230)
        Me.lblValidationMaxFileSize.Name = "lblValidationMaxFileSize"
        Me.lblValidationMaxFileSize.Size = New System.Drawing.Size(136, 13)
        Me.lblValidationMaxFileSize.TabIndex = 165
        Me.lblValidationMaxFileSize.Text = "Validation Max File Size"
        Me.lblValidationMaxFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValidationMaxFileSize
        '
        Me.txtValidationMaxFileSize.Location = New System.Drawing.Point(153, 228)
        Me.txtValidationMaxFileSize.Name = "txtValidationMaxFileSize"
        Me.txtValidationMaxFileSize.Size = New System.Drawing.Size(144, 20)
        Me.txtValidationMaxFileSize.TabIndex = 164
        Me.txtValidationMaxFileSize.TabStop = False
        '
        'lblValidationAllowedFileExtensions
        '
        Me.lblValidationAllowedFileExtensions.Location = New System.Drawing.Point(12, 197)
        Me.lblValidationAllowedFileExtensions.Name = "lblValidationAllowedFileExtensions"
        Me.lblValidationAllowedFileExtensions.Size = New System.Drawing.Size(135, 13)
        Me.lblValidationAllowedFileExtensions.TabIndex = 163
        Me.lblValidationAllowedFileExtensions.Text = "Allowed File Extensions"
        Me.lblValidationAllowedFileExtensions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValidationAllowedFileExtensions
        '
        Me.txtValidationAllowedFileExtensions.Location = New System.Drawing.Point(153, 195)
        Me.txtValidationAllowedFileExtensions.Name = "txtValidationAllowedFileExtensions"
        Me.txtValidationAllowedFileExtensions.Size = New System.Drawing.Size(144, 20)
        Me.txtValidationAllowedFileExtensions.TabIndex = 162
        Me.txtValidationAllowedFileExtensions.TabStop = False
        '
        'lblValidationMaxLength
        '
        Me.lblValidationMaxLength.Location = New System.Drawing.Point(17, 164)
        Me.lblValidationMaxLength.Name = "lblValidationMaxLength"
        Me.lblValidationMaxLength.Size = New System.Drawing.Size(130, 13)
        Me.lblValidationMaxLength.TabIndex = 161
        Me.lblValidationMaxLength.Text = "Validation Max Length"
        Me.lblValidationMaxLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValidationMaxLength
        '
        Me.txtValidationMaxLength.Location = New System.Drawing.Point(153, 162)
        Me.txtValidationMaxLength.Name = "txtValidationMaxLength"
        Me.txtValidationMaxLength.Size = New System.Drawing.Size(144, 20)
        Me.txtValidationMaxLength.TabIndex = 160
        Me.txtValidationMaxLength.TabStop = False
        '
        'lblConfirmManageElements
        '
        Me.lblConfirmManageElements.AutoSize = True
        Me.lblConfirmManageElements.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirmManageElements.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblConfirmManageElements.Location = New System.Drawing.Point(61, 365)
        Me.lblConfirmManageElements.Name = "lblConfirmManageElements"
        Me.lblConfirmManageElements.Size = New System.Drawing.Size(157, 13)
        Me.lblConfirmManageElements.TabIndex = 159
        Me.lblConfirmManageElements.Text = "Your Settings Were Saved"
        '
        'lblSelectCT
        '
        Me.lblSelectCT.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectCT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSelectCT.Location = New System.Drawing.Point(297, 88)
        Me.lblSelectCT.Name = "lblSelectCT"
        Me.lblSelectCT.Size = New System.Drawing.Size(20, 21)
        Me.lblSelectCT.TabIndex = 158
        Me.lblSelectCT.Text = "*"
        '
        'RadCheckBox1
        '
        Me.RadCheckBox1.AutoSize = False
        Me.RadCheckBox1.Enabled = False
        Me.RadCheckBox1.Location = New System.Drawing.Point(13, 307)
        Me.RadCheckBox1.Name = "RadCheckBox1"
        Me.RadCheckBox1.Size = New System.Drawing.Size(57, 36)
        Me.RadCheckBox1.TabIndex = 157
        Me.RadCheckBox1.Text = "Apply Changes to All Products That Use This Attribute"
        Me.RadCheckBox1.TextWrap = True
        Me.RadCheckBox1.Visible = False
        '
        'lblValidationMinLength
        '
        Me.lblValidationMinLength.Location = New System.Drawing.Point(20, 131)
        Me.lblValidationMinLength.Name = "lblValidationMinLength"
        Me.lblValidationMinLength.Size = New System.Drawing.Size(127, 13)
        Me.lblValidationMinLength.TabIndex = 156
        Me.lblValidationMinLength.Text = "Validation Min Length"
        Me.lblValidationMinLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(15, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 18)
        Me.Label7.TabIndex = 155
        Me.Label7.Text = "Control Type:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 18)
        Me.Label5.TabIndex = 154
        Me.Label5.Text = "Text Prompt:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValidationMinLength
        '
        Me.txtValidationMinLength.Location = New System.Drawing.Point(153, 129)
        Me.txtValidationMinLength.Name = "txtValidationMinLength"
        Me.txtValidationMinLength.Size = New System.Drawing.Size(144, 20)
        Me.txtValidationMinLength.TabIndex = 153
        Me.txtValidationMinLength.TabStop = False
        '
        'chkIsRequired
        '
        Me.chkIsRequired.Location = New System.Drawing.Point(153, 280)
        Me.chkIsRequired.Name = "chkIsRequired"
        Me.chkIsRequired.Size = New System.Drawing.Size(76, 18)
        Me.chkIsRequired.TabIndex = 152
        Me.chkIsRequired.Text = "Is Required"
        '
        'txtTextPrompt
        '
        Me.txtTextPrompt.Location = New System.Drawing.Point(153, 42)
        Me.txtTextPrompt.Name = "txtTextPrompt"
        Me.txtTextPrompt.Size = New System.Drawing.Size(144, 20)
        Me.txtTextPrompt.TabIndex = 150
        Me.txtTextPrompt.TabStop = False
        '
        'ddControlType
        '
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "DropDown List"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Radio Button List"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "Checkbox List"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Text Box"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "MultiLine Textbox"
        RadListDataItem6.TextWrap = True
        RadListDataItem7.Text = "Date Picker"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "File Upload"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Color Squares"
        RadListDataItem9.TextWrap = True
        Me.ddControlType.Items.Add(RadListDataItem1)
        Me.ddControlType.Items.Add(RadListDataItem2)
        Me.ddControlType.Items.Add(RadListDataItem3)
        Me.ddControlType.Items.Add(RadListDataItem4)
        Me.ddControlType.Items.Add(RadListDataItem5)
        Me.ddControlType.Items.Add(RadListDataItem6)
        Me.ddControlType.Items.Add(RadListDataItem7)
        Me.ddControlType.Items.Add(RadListDataItem8)
        Me.ddControlType.Items.Add(RadListDataItem9)
        Me.ddControlType.Location = New System.Drawing.Point(153, 75)
        Me.ddControlType.Name = "ddControlType"
        Me.ddControlType.Size = New System.Drawing.Size(144, 20)
        Me.ddControlType.TabIndex = 151
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label8.Location = New System.Drawing.Point(9, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(202, 20)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Manage Attribute Elements"
        '
        'btnManageElementsClose
        '
        Me.btnManageElementsClose.Location = New System.Drawing.Point(179, 319)
        Me.btnManageElementsClose.Name = "btnManageElementsClose"
        Me.btnManageElementsClose.Size = New System.Drawing.Size(81, 24)
        Me.btnManageElementsClose.TabIndex = 7
        Me.btnManageElementsClose.Text = "Close"
        '
        'btnManageElementsSave
        '
        Me.btnManageElementsSave.Location = New System.Drawing.Point(79, 319)
        Me.btnManageElementsSave.Name = "btnManageElementsSave"
        Me.btnManageElementsSave.Size = New System.Drawing.Size(81, 24)
        Me.btnManageElementsSave.TabIndex = 6
        Me.btnManageElementsSave.Text = "Save"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnAddAttrClose)
        Me.Panel1.Controls.Add(Me.btnAddAttrSave)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtAddNewAttributeDesc)
        Me.Panel1.Controls.Add(Me.txtAddNewAttribute)
        Me.Panel1.Location = New System.Drawing.Point(70, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(444, 227)
        Me.Panel1.TabIndex = 0
        '
        'btnAddAttrClose
        '
        Me.btnAddAttrClose.Location = New System.Drawing.Point(196, 126)
        Me.btnAddAttrClose.Name = "btnAddAttrClose"
        Me.btnAddAttrClose.Size = New System.Drawing.Size(81, 24)
        Me.btnAddAttrClose.TabIndex = 7
        Me.btnAddAttrClose.Text = "Close"
        '
        'btnAddAttrSave
        '
        Me.btnAddAttrSave.Location = New System.Drawing.Point(96, 126)
        Me.btnAddAttrSave.Name = "btnAddAttrSave"
        Me.btnAddAttrSave.Size = New System.Drawing.Size(81, 24)
        Me.btnAddAttrSave.TabIndex = 6
        Me.btnAddAttrSave.Text = "Save"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Description :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Name :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label2.Location = New System.Drawing.Point(9, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(202, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Add New Product Attribute"
        '
        'txtAddNewAttributeDesc
        '
        Me.txtAddNewAttributeDesc.Location = New System.Drawing.Point(96, 99)
        Me.txtAddNewAttributeDesc.Name = "txtAddNewAttributeDesc"
        Me.txtAddNewAttributeDesc.Size = New System.Drawing.Size(188, 20)
        Me.txtAddNewAttributeDesc.TabIndex = 2
        '
        'txtAddNewAttribute
        '
        Me.txtAddNewAttribute.Location = New System.Drawing.Point(96, 60)
        Me.txtAddNewAttribute.Name = "txtAddNewAttribute"
        Me.txtAddNewAttribute.Size = New System.Drawing.Size(188, 20)
        Me.txtAddNewAttribute.TabIndex = 0
        '
        'lblProductGridSelectedAttributeId
        '
        Me.lblProductGridSelectedAttributeId.AutoSize = True
        Me.lblProductGridSelectedAttributeId.Location = New System.Drawing.Point(268, 0)
        Me.lblProductGridSelectedAttributeId.Name = "lblProductGridSelectedAttributeId"
        Me.lblProductGridSelectedAttributeId.Size = New System.Drawing.Size(163, 13)
        Me.lblProductGridSelectedAttributeId.TabIndex = 10013
        Me.lblProductGridSelectedAttributeId.Text = "lblProductGridSelectedAttributeId"
        Me.lblProductGridSelectedAttributeId.Visible = False
        '
        'lblPVID
        '
        Me.lblPVID.AutoSize = True
        Me.lblPVID.Location = New System.Drawing.Point(502, 1)
        Me.lblPVID.Name = "lblPVID"
        Me.lblPVID.Size = New System.Drawing.Size(42, 13)
        Me.lblPVID.TabIndex = 10012
        Me.lblPVID.Text = "lblPVID"
        Me.lblPVID.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(-2, 33)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnGvProductsDelete)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnGvProductsRefresh)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.gvProducts)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbSearchCriteria)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkDeletedOnly)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnGetProducts)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbSearchBy)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtSearchBy)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadLabel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtGroupName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnManageElements)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblGvProduct2Feedback)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadButton1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnGetGroups)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnDelete)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnLoadExisting)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnLoadGVProducts2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gvProducts2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1190, 679)
        Me.SplitContainer1.SplitterDistance = 590
        Me.SplitContainer1.TabIndex = 50
        '
        'btnGvProductsDelete
        '
        Me.btnGvProductsDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGvProductsDelete.Location = New System.Drawing.Point(478, 68)
        Me.btnGvProductsDelete.Name = "btnGvProductsDelete"
        Me.btnGvProductsDelete.Size = New System.Drawing.Size(105, 24)
        Me.btnGvProductsDelete.TabIndex = 10011
        Me.btnGvProductsDelete.Text = "Delete Attributes"
        '
        'btnGvProductsRefresh
        '
        Me.btnGvProductsRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGvProductsRefresh.Location = New System.Drawing.Point(478, 42)
        Me.btnGvProductsRefresh.Name = "btnGvProductsRefresh"
        Me.btnGvProductsRefresh.Size = New System.Drawing.Size(105, 21)
        Me.btnGvProductsRefresh.TabIndex = 10008
        Me.btnGvProductsRefresh.Text = "Refresh"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label11.Location = New System.Drawing.Point(6, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(115, 21)
        Me.Label11.TabIndex = 10021
        Me.Label11.Text = "Product List"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkApplytoAllVariants)
        Me.GroupBox1.Controls.Add(Me.chkSelectEachAttrGroup)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox1.Location = New System.Drawing.Point(10, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(437, 67)
        Me.GroupBox1.TabIndex = 10011
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'chkApplytoAllVariants
        '
        Me.chkApplytoAllVariants.AutoSize = True
        Me.chkApplytoAllVariants.Checked = True
        Me.chkApplytoAllVariants.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApplytoAllVariants.Location = New System.Drawing.Point(25, 38)
        Me.chkApplytoAllVariants.Name = "chkApplytoAllVariants"
        Me.chkApplytoAllVariants.Size = New System.Drawing.Size(354, 17)
        Me.chkApplytoAllVariants.TabIndex = 10009
        Me.chkApplytoAllVariants.Text = "Apply the Dragged Attribute Group to all Variants Under Each Product"
        Me.chkApplytoAllVariants.UseVisualStyleBackColor = True
        Me.chkApplytoAllVariants.Visible = False
        '
        'chkSelectEachAttrGroup
        '
        Me.chkSelectEachAttrGroup.AutoSize = True
        Me.chkSelectEachAttrGroup.Checked = True
        Me.chkSelectEachAttrGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectEachAttrGroup.Location = New System.Drawing.Point(25, 15)
        Me.chkSelectEachAttrGroup.Name = "chkSelectEachAttrGroup"
        Me.chkSelectEachAttrGroup.Size = New System.Drawing.Size(316, 17)
        Me.chkSelectEachAttrGroup.TabIndex = 10010
        Me.chkSelectEachAttrGroup.Text = "Show Me Matching Attribute Groups When I Select Products "
        Me.chkSelectEachAttrGroup.UseVisualStyleBackColor = True
        '
        'gvProducts
        '
        Me.gvProducts.AllowDrop = True
        Me.gvProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvProducts.AutoScroll = True
        Me.gvProducts.AutoSizeRows = True
        Me.gvProducts.BackColor = System.Drawing.Color.White
        Me.gvProducts.Cursor = System.Windows.Forms.Cursors.Default
        Me.gvProducts.Font = New System.Drawing.Font("Tahoma", 8.5!)
        Me.gvProducts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gvProducts.GroupExpandAnimationType = Telerik.WinControls.UI.GridExpandAnimationType.Fade
        Me.gvProducts.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gvProducts.Location = New System.Drawing.Point(0, 144)
        '
        'gvProducts.MasterTemplate
        '
        Me.gvProducts.MasterTemplate.AllowAddNewRow = False
        Me.gvProducts.MasterTemplate.AllowDeleteRow = False
        Me.gvProducts.MasterTemplate.AllowDragToGroup = False
        Me.gvProducts.MasterTemplate.AllowEditRow = False
        Me.gvProducts.MasterTemplate.AutoGenerateColumns = False
        Me.gvProducts.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn11.EnableExpressionEditor = False
        GridViewTextBoxColumn11.FieldName = "Id"
        GridViewTextBoxColumn11.HeaderText = "Id"
        GridViewTextBoxColumn11.Name = "Id"
        GridViewTextBoxColumn11.ReadOnly = True
        GridViewTextBoxColumn11.Width = 53
        GridViewTextBoxColumn12.EnableExpressionEditor = False
        GridViewTextBoxColumn12.FieldName = "Name"
        GridViewTextBoxColumn12.HeaderText = "Name"
        GridViewTextBoxColumn12.Name = "Name"
        GridViewTextBoxColumn12.ReadOnly = True
        GridViewTextBoxColumn12.Width = 270
        GridViewTextBoxColumn13.EnableExpressionEditor = False
        GridViewTextBoxColumn13.FieldName = "Sku"
        GridViewTextBoxColumn13.HeaderText = "Sku"
        GridViewTextBoxColumn13.Name = "Sku"
        GridViewTextBoxColumn13.ReadOnly = True
        GridViewTextBoxColumn13.Width = 115
        GridViewTextBoxColumn14.EnableExpressionEditor = False
        GridViewTextBoxColumn14.FieldName = "Price"
        GridViewTextBoxColumn14.HeaderText = "Price"
        GridViewTextBoxColumn14.Name = "Price"
        GridViewTextBoxColumn14.ReadOnly = True
        GridViewTextBoxColumn14.Width = 112
        Me.gvProducts.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn11, GridViewTextBoxColumn12, GridViewTextBoxColumn13, GridViewTextBoxColumn14})
        Me.gvProducts.MasterTemplate.EnableGrouping = False
        Me.gvProducts.MasterTemplate.MultiSelect = True
        Me.gvProducts.MasterTemplate.Templates.AddRange(New Telerik.WinControls.UI.GridViewTemplate() {Me.GridViewTemplate1})
        Me.gvProducts.Name = "gvProducts"
        Me.gvProducts.ReadOnly = True
        Me.gvProducts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gvProducts.Size = New System.Drawing.Size(590, 535)
        Me.gvProducts.TabIndex = 10007
        Me.gvProducts.Text = "gvproducts"
        Me.gvProducts.ThemeName = "Office2010Blue"
        '
        'cmbSearchCriteria
        '
        Me.cmbSearchCriteria.FormattingEnabled = True
        Me.cmbSearchCriteria.Location = New System.Drawing.Point(199, 2)
        Me.cmbSearchCriteria.Name = "cmbSearchCriteria"
        Me.cmbSearchCriteria.Size = New System.Drawing.Size(176, 21)
        Me.cmbSearchCriteria.TabIndex = 10006
        '
        'chkDeletedOnly
        '
        Me.chkDeletedOnly.BackColor = System.Drawing.Color.White
        Me.chkDeletedOnly.Location = New System.Drawing.Point(514, 4)
        Me.chkDeletedOnly.Name = "chkDeletedOnly"
        Me.chkDeletedOnly.Size = New System.Drawing.Size(60, 17)
        Me.chkDeletedOnly.TabIndex = 10004
        Me.chkDeletedOnly.Text = "Deleted Products Only?"
        Me.chkDeletedOnly.UseVisualStyleBackColor = False
        Me.chkDeletedOnly.Visible = False
        '
        'btnGetProducts
        '
        Me.btnGetProducts.Location = New System.Drawing.Point(387, 1)
        Me.btnGetProducts.Name = "btnGetProducts"
        Me.btnGetProducts.Size = New System.Drawing.Size(84, 20)
        Me.btnGetProducts.TabIndex = 10003
        Me.btnGetProducts.Text = "Get Products"
        Me.btnGetProducts.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(2, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 10005
        Me.Label6.Text = "Search By "
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.FormattingEnabled = True
        Me.cmbSearchBy.Location = New System.Drawing.Point(76, 3)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbSearchBy.TabIndex = 10001
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchBy.Location = New System.Drawing.Point(199, 2)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(176, 21)
        Me.txtSearchBy.TabIndex = 10002
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(4, 146)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(216, 18)
        Me.RadLabel1.TabIndex = 10023
        Me.RadLabel1.Text = "Please Double Click to Select Desired Row"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.ImageLocation = "youtube_logo_attr_mgr.png"
        Me.PictureBox1.Location = New System.Drawing.Point(423, 55)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(94, 50)
        Me.PictureBox1.TabIndex = 10022
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkShowProductsThatUseAttribute)
        Me.GroupBox2.Controls.Add(Me.chkApplyChildChangestoProducts)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox2.Location = New System.Drawing.Point(13, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(403, 65)
        Me.GroupBox2.TabIndex = 10021
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'chkShowProductsThatUseAttribute
        '
        Me.chkShowProductsThatUseAttribute.Checked = True
        Me.chkShowProductsThatUseAttribute.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowProductsThatUseAttribute.Location = New System.Drawing.Point(11, 32)
        Me.chkShowProductsThatUseAttribute.Name = "chkShowProductsThatUseAttribute"
        Me.chkShowProductsThatUseAttribute.Size = New System.Drawing.Size(315, 22)
        Me.chkShowProductsThatUseAttribute.TabIndex = 5
        Me.chkShowProductsThatUseAttribute.Text = "Show The Products That Use The Attribute When Selected"
        Me.chkShowProductsThatUseAttribute.UseVisualStyleBackColor = True
        '
        'chkApplyChildChangestoProducts
        '
        Me.chkApplyChildChangestoProducts.Checked = True
        Me.chkApplyChildChangestoProducts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApplyChildChangestoProducts.Location = New System.Drawing.Point(11, 13)
        Me.chkApplyChildChangestoProducts.Name = "chkApplyChildChangestoProducts"
        Me.chkApplyChildChangestoProducts.Size = New System.Drawing.Size(302, 22)
        Me.chkApplyChildChangestoProducts.TabIndex = 4
        Me.chkApplyChildChangestoProducts.Text = "Apply Template Changes To All Products That Use Them"
        Me.chkApplyChildChangestoProducts.UseVisualStyleBackColor = True
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(126, 5)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(116, 20)
        Me.txtGroupName.TabIndex = 10014
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label10.Location = New System.Drawing.Point(5, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(202, 21)
        Me.Label10.TabIndex = 10020
        Me.Label10.Text = "Attribute Maintenance"
        '
        'btnManageElements
        '
        Me.btnManageElements.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnManageElements.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.btnManageElements.Location = New System.Drawing.Point(207, 116)
        Me.btnManageElements.MinimumSize = New System.Drawing.Size(0, 20)
        Me.btnManageElements.Name = "btnManageElements"
        '
        'btnManageElements.RootElement
        '
        Me.btnManageElements.RootElement.MinSize = New System.Drawing.Size(0, 20)
        Me.btnManageElements.Size = New System.Drawing.Size(127, 20)
        Me.btnManageElements.TabIndex = 10019
        Me.btnManageElements.Text = "Manage"
        '
        'lblGvProduct2Feedback
        '
        Me.lblGvProduct2Feedback.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGvProduct2Feedback.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGvProduct2Feedback.Location = New System.Drawing.Point(118, 25)
        Me.lblGvProduct2Feedback.Name = "lblGvProduct2Feedback"
        Me.lblGvProduct2Feedback.Size = New System.Drawing.Size(144, 17)
        Me.lblGvProduct2Feedback.TabIndex = 10018
        Me.lblGvProduct2Feedback.Text = "lblGvProduct2Feedback"
        '
        'RadButton1
        '
        Me.RadButton1.Location = New System.Drawing.Point(343, 4)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(82, 20)
        Me.RadButton1.TabIndex = 10017
        Me.RadButton1.Text = "Show All"
        '
        'btnGetGroups
        '
        Me.btnGetGroups.Location = New System.Drawing.Point(248, 4)
        Me.btnGetGroups.Name = "btnGetGroups"
        Me.btnGetGroups.Size = New System.Drawing.Size(89, 20)
        Me.btnGetGroups.TabIndex = 10016
        Me.btnGetGroups.Text = "Filter Groups"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 10015
        Me.Label1.Text = "Group Name Filter (*)"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(340, 116)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 20)
        Me.btnDelete.TabIndex = 10013
        Me.btnDelete.Text = "Delete All"
        '
        'btnLoadExisting
        '
        Me.btnLoadExisting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadExisting.Location = New System.Drawing.Point(423, 116)
        Me.btnLoadExisting.Name = "btnLoadExisting"
        Me.btnLoadExisting.Size = New System.Drawing.Size(75, 20)
        Me.btnLoadExisting.TabIndex = 10012
        Me.btnLoadExisting.Text = "Rebuild All"
        '
        'btnLoadGVProducts2
        '
        Me.btnLoadGVProducts2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadGVProducts2.Location = New System.Drawing.Point(506, 116)
        Me.btnLoadGVProducts2.Name = "btnLoadGVProducts2"
        Me.btnLoadGVProducts2.Size = New System.Drawing.Size(75, 20)
        Me.btnLoadGVProducts2.TabIndex = 10009
        Me.btnLoadGVProducts2.Text = "Refresh"
        '
        'gvProducts2
        '
        Me.gvProducts2.AllowDrop = True
        Me.gvProducts2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvProducts2.BackColor = System.Drawing.Color.White
        Me.gvProducts2.Controls.Add(Me.pnlAttributeElements)
        Me.gvProducts2.Controls.Add(Me.Panel1)
        Me.gvProducts2.Cursor = System.Windows.Forms.Cursors.Default
        Me.gvProducts2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gvProducts2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gvProducts2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gvProducts2.Location = New System.Drawing.Point(3, 170)
        '
        'gvProducts2.MasterTemplate
        '
        Me.gvProducts2.MasterTemplate.AllowColumnChooser = False
        Me.gvProducts2.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.gvProducts2.MasterTemplate.AllowColumnReorder = False
        Me.gvProducts2.MasterTemplate.AllowDragToGroup = False
        Me.gvProducts2.MasterTemplate.AllowRowResize = False
        Me.gvProducts2.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn15.EnableExpressionEditor = False
        GridViewTextBoxColumn15.FieldName = "Id"
        GridViewTextBoxColumn15.HeaderText = "Id"
        GridViewTextBoxColumn15.IsVisible = False
        GridViewTextBoxColumn15.Name = "Id"
        GridViewTextBoxColumn15.Width = 51
        GridViewTextBoxColumn16.EnableExpressionEditor = False
        GridViewTextBoxColumn16.FieldName = "ProductAttributeId"
        GridViewTextBoxColumn16.HeaderText = "ProductAttributeId"
        GridViewTextBoxColumn16.IsVisible = False
        GridViewTextBoxColumn16.Name = "ProductAttributeId"
        GridViewTextBoxColumn16.Width = 56
        GridViewComboBoxColumn1.AllowGroup = False
        GridViewComboBoxColumn1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        GridViewComboBoxColumn1.DataSource = Me.bsAttributes
        GridViewComboBoxColumn1.DisplayMember = "Name"
        GridViewComboBoxColumn1.EnableExpressionEditor = False
        GridViewComboBoxColumn1.FieldName = "ProductAttributeId"
        GridViewComboBoxColumn1.HeaderText = "Attribute"
        GridViewComboBoxColumn1.Name = "AttributeName"
        GridViewComboBoxColumn1.ValueMember = "Id"
        GridViewComboBoxColumn1.Width = 159
        GridViewTextBoxColumn17.EnableExpressionEditor = False
        GridViewTextBoxColumn17.FieldName = "GroupName"
        GridViewTextBoxColumn17.HeaderText = "Group Name"
        GridViewTextBoxColumn17.Name = "GroupName"
        GridViewTextBoxColumn17.Width = 389
        Me.gvProducts2.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn15, GridViewTextBoxColumn16, GridViewComboBoxColumn1, GridViewTextBoxColumn17})
        Me.gvProducts2.MasterTemplate.EnableGrouping = False
        Me.gvProducts2.MasterTemplate.Templates.AddRange(New Telerik.WinControls.UI.GridViewTemplate() {Me.TemplateDetail})
        Me.gvProducts2.Name = "gvProducts2"
        Me.gvProducts2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.gvProducts2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gvProducts2.RootElement.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.gvProducts2.Size = New System.Drawing.Size(590, 506)
        Me.gvProducts2.TabIndex = 1
        Me.gvProducts2.Text = "gvProducts"
        Me.gvProducts2.ThemeName = "Office2010Blue"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.Label15.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label15.Location = New System.Drawing.Point(9, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(382, 26)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "Product Attribute Manager"
        '
        'lblProductAttributeId
        '
        Me.lblProductAttributeId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductAttributeId.AutoSize = True
        Me.lblProductAttributeId.Location = New System.Drawing.Point(932, 3)
        Me.lblProductAttributeId.Name = "lblProductAttributeId"
        Me.lblProductAttributeId.Size = New System.Drawing.Size(102, 13)
        Me.lblProductAttributeId.TabIndex = 10010
        Me.lblProductAttributeId.Text = "lblProductAttributeId"
        Me.lblProductAttributeId.Visible = False
        '
        'lblCellOrigValue
        '
        Me.lblCellOrigValue.AutoSize = True
        Me.lblCellOrigValue.Location = New System.Drawing.Point(577, 2)
        Me.lblCellOrigValue.Name = "lblCellOrigValue"
        Me.lblCellOrigValue.Size = New System.Drawing.Size(80, 13)
        Me.lblCellOrigValue.TabIndex = 10011
        Me.lblCellOrigValue.Text = "lblCellOrigValue"
        Me.lblCellOrigValue.Visible = False
        '
        'lblQuaneRexHeaderId
        '
        Me.lblQuaneRexHeaderId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQuaneRexHeaderId.AutoSize = True
        Me.lblQuaneRexHeaderId.Location = New System.Drawing.Point(1038, 4)
        Me.lblQuaneRexHeaderId.Name = "lblQuaneRexHeaderId"
        Me.lblQuaneRexHeaderId.Size = New System.Drawing.Size(110, 13)
        Me.lblQuaneRexHeaderId.TabIndex = 2
        Me.lblQuaneRexHeaderId.Text = "lblQuaneRexHeaderId"
        Me.lblQuaneRexHeaderId.Visible = False
        '
        'lblhdnSelectedAttributeIdForNewRow
        '
        Me.lblhdnSelectedAttributeIdForNewRow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblhdnSelectedAttributeIdForNewRow.AutoSize = True
        Me.lblhdnSelectedAttributeIdForNewRow.Location = New System.Drawing.Point(742, 1)
        Me.lblhdnSelectedAttributeIdForNewRow.Name = "lblhdnSelectedAttributeIdForNewRow"
        Me.lblhdnSelectedAttributeIdForNewRow.Size = New System.Drawing.Size(184, 13)
        Me.lblhdnSelectedAttributeIdForNewRow.TabIndex = 3
        Me.lblhdnSelectedAttributeIdForNewRow.Text = "lblhdnSelectedAttributeIdForNewRow"
        Me.lblhdnSelectedAttributeIdForNewRow.Visible = False
        '
        'frmVariants
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1185, 707)
        Me.Controls.Add(Me.lblProductGridSelectedAttributeId)
        Me.Controls.Add(Me.lblPVID)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblProductAttributeId)
        Me.Controls.Add(Me.lblCellOrigValue)
        Me.Controls.Add(Me.lblQuaneRexHeaderId)
        Me.Controls.Add(Me.lblhdnSelectedAttributeIdForNewRow)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmVariants"
        CType(Me.bsAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemplateDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAttributeElements.ResumeLayout(False)
        Me.pnlAttributeElements.PerformLayout()
        CType(Me.txtDefaultValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDisplayOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValidationMaxFileSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValidationAllowedFileExtensions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValidationMaxLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadCheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValidationMinLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddControlType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnManageElementsClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnManageElementsSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.btnAddAttrClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAddAttrSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.btnGvProductsDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGvProductsRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.btnManageElements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGvProduct2Feedback, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGetGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLoadExisting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLoadGVProducts2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts2.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gvProducts2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
