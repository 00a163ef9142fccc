<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintManufacturers
    Inherits quaneRex.frmCommon

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label3 As System.Windows.Forms.Label
        Dim SeNameLabel As System.Windows.Forms.Label
        Dim PublishedLabel As System.Windows.Forms.Label
        Dim PriceRangesLabel As System.Windows.Forms.Label
        Dim PictureIdLabel As System.Windows.Forms.Label
        Dim PageSizeOptionsLabel As System.Windows.Forms.Label
        Dim PageSizeLabel As System.Windows.Forms.Label
        Dim DisplayOrderLabel As System.Windows.Forms.Label
        Dim AllowCustomersToSelectPageSizeLabel As System.Windows.Forms.Label
        Dim ManufacturerTemplateIdLabel As System.Windows.Forms.Label
        Dim DescriptionLabel As System.Windows.Forms.Label
        Dim MetaTitleLabel As System.Windows.Forms.Label
        Dim MetaKeywordsLabel As System.Windows.Forms.Label
        Dim MetaDescriptionLabel As System.Windows.Forms.Label
        Dim NameLabel As System.Windows.Forms.Label
        Dim IdLabel As System.Windows.Forms.Label
        Dim ACLLabel As System.Windows.Forms.Label
        Me.components = New System.ComponentModel.Container()
        Me.conMenuImageDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.lblm3 = New System.Windows.Forms.Label()
        Me.lblm2 = New System.Windows.Forms.Label()
        Me.lblm1 = New System.Windows.Forms.Label()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.tvMan = New System.Windows.Forms.TreeView()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.chkAcl = New System.Windows.Forms.CheckBox()
        Me.lblConfirm = New System.Windows.Forms.Label()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.tmpSkuPictureBox = New System.Windows.Forms.PictureBox()
        Me.txtAddImage = New System.Windows.Forms.TextBox()
        Me.manTemplateList = New Telerik.WinControls.UI.RadDropDownList()
        Me.SeNameTextBox = New System.Windows.Forms.TextBox()
        Me.PublishedCheckBox = New System.Windows.Forms.CheckBox()
        Me.PriceRangesTextBox = New System.Windows.Forms.TextBox()
        Me.PictureIdTextBox = New System.Windows.Forms.TextBox()
        Me.PageSizeOptionsTextBox = New System.Windows.Forms.TextBox()
        Me.PageSizeTextBox = New System.Windows.Forms.TextBox()
        Me.DisplayOrderTextBox = New System.Windows.Forms.TextBox()
        Me.AllowCustomersToSelectPageSizeCheckBox = New System.Windows.Forms.CheckBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.MetaTitleTextBox = New System.Windows.Forms.TextBox()
        Me.MetaKeywordsTextBox = New System.Windows.Forms.TextBox()
        Me.MetaDescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.IdTextBox = New System.Windows.Forms.TextBox()
        Me.lblDBDisplayOrder = New System.Windows.Forms.Label()
        Me.lblPID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnImage = New Telerik.WinControls.UI.RadButton()
        Label3 = New System.Windows.Forms.Label()
        SeNameLabel = New System.Windows.Forms.Label()
        PublishedLabel = New System.Windows.Forms.Label()
        PriceRangesLabel = New System.Windows.Forms.Label()
        PictureIdLabel = New System.Windows.Forms.Label()
        PageSizeOptionsLabel = New System.Windows.Forms.Label()
        PageSizeLabel = New System.Windows.Forms.Label()
        DisplayOrderLabel = New System.Windows.Forms.Label()
        AllowCustomersToSelectPageSizeLabel = New System.Windows.Forms.Label()
        ManufacturerTemplateIdLabel = New System.Windows.Forms.Label()
        DescriptionLabel = New System.Windows.Forms.Label()
        MetaTitleLabel = New System.Windows.Forms.Label()
        MetaKeywordsLabel = New System.Windows.Forms.Label()
        MetaDescriptionLabel = New System.Windows.Forms.Label()
        NameLabel = New System.Windows.Forms.Label()
        IdLabel = New System.Windows.Forms.Label()
        ACLLabel = New System.Windows.Forms.Label()
        Me.conMenuImageDelete.SuspendLayout()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmpSkuPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.manTemplateList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Label3.Location = New System.Drawing.Point(18, 322)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(160, 20)
        Label3.TabIndex = 10043
        Label3.Text = "Picture:"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SeNameLabel
        '
        SeNameLabel.Location = New System.Drawing.Point(480, 385)
        SeNameLabel.Name = "SeNameLabel"
        SeNameLabel.Size = New System.Drawing.Size(160, 20)
        SeNameLabel.TabIndex = 10037
        SeNameLabel.Text = "Search Engine Name:"
        SeNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        SeNameLabel.Visible = False
        '
        'PublishedLabel
        '
        PublishedLabel.Location = New System.Drawing.Point(423, 21)
        PublishedLabel.Name = "PublishedLabel"
        PublishedLabel.Size = New System.Drawing.Size(140, 18)
        PublishedLabel.TabIndex = 10035
        PublishedLabel.Text = "Published:"
        PublishedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PriceRangesLabel
        '
        PriceRangesLabel.Location = New System.Drawing.Point(18, 295)
        PriceRangesLabel.Name = "PriceRangesLabel"
        PriceRangesLabel.Size = New System.Drawing.Size(160, 20)
        PriceRangesLabel.TabIndex = 10033
        PriceRangesLabel.Text = "Price Ranges:"
        PriceRangesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureIdLabel
        '
        PictureIdLabel.Location = New System.Drawing.Point(391, 365)
        PictureIdLabel.Name = "PictureIdLabel"
        PictureIdLabel.Size = New System.Drawing.Size(128, 17)
        PictureIdLabel.TabIndex = 10031
        PictureIdLabel.Text = "Picture Id:"
        PictureIdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        PictureIdLabel.Visible = False
        '
        'PageSizeOptionsLabel
        '
        PageSizeOptionsLabel.Location = New System.Drawing.Point(354, 312)
        PageSizeOptionsLabel.Name = "PageSizeOptionsLabel"
        PageSizeOptionsLabel.Size = New System.Drawing.Size(164, 16)
        PageSizeOptionsLabel.TabIndex = 10027
        PageSizeOptionsLabel.Text = "Page Size Options:"
        PageSizeOptionsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PageSizeLabel
        '
        PageSizeLabel.Location = New System.Drawing.Point(398, 283)
        PageSizeLabel.Name = "PageSizeLabel"
        PageSizeLabel.Size = New System.Drawing.Size(121, 17)
        PageSizeLabel.TabIndex = 10025
        PageSizeLabel.Text = "Page Size:"
        PageSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DisplayOrderLabel
        '
        DisplayOrderLabel.Location = New System.Drawing.Point(18, 269)
        DisplayOrderLabel.Name = "DisplayOrderLabel"
        DisplayOrderLabel.Size = New System.Drawing.Size(160, 20)
        DisplayOrderLabel.TabIndex = 10023
        DisplayOrderLabel.Text = "Display Order:"
        DisplayOrderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AllowCustomersToSelectPageSizeLabel
        '
        AllowCustomersToSelectPageSizeLabel.Location = New System.Drawing.Point(351, 241)
        AllowCustomersToSelectPageSizeLabel.Name = "AllowCustomersToSelectPageSizeLabel"
        AllowCustomersToSelectPageSizeLabel.Size = New System.Drawing.Size(252, 16)
        AllowCustomersToSelectPageSizeLabel.TabIndex = 10021
        AllowCustomersToSelectPageSizeLabel.Text = "Allow Customers To Select Page Size:"
        AllowCustomersToSelectPageSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ManufacturerTemplateIdLabel
        '
        ManufacturerTemplateIdLabel.Location = New System.Drawing.Point(18, 241)
        ManufacturerTemplateIdLabel.Name = "ManufacturerTemplateIdLabel"
        ManufacturerTemplateIdLabel.Size = New System.Drawing.Size(160, 20)
        ManufacturerTemplateIdLabel.TabIndex = 10020
        ManufacturerTemplateIdLabel.Text = "Manufacturer Template:"
        ManufacturerTemplateIdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescriptionLabel
        '
        DescriptionLabel.Location = New System.Drawing.Point(18, 94)
        DescriptionLabel.Name = "DescriptionLabel"
        DescriptionLabel.Size = New System.Drawing.Size(160, 20)
        DescriptionLabel.TabIndex = 10018
        DescriptionLabel.Text = "Description:"
        DescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetaTitleLabel
        '
        MetaTitleLabel.Location = New System.Drawing.Point(18, 180)
        MetaTitleLabel.Name = "MetaTitleLabel"
        MetaTitleLabel.Size = New System.Drawing.Size(160, 20)
        MetaTitleLabel.TabIndex = 10015
        MetaTitleLabel.Text = "Meta Title:"
        MetaTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetaKeywordsLabel
        '
        MetaKeywordsLabel.Location = New System.Drawing.Point(18, 154)
        MetaKeywordsLabel.Name = "MetaKeywordsLabel"
        MetaKeywordsLabel.Size = New System.Drawing.Size(160, 20)
        MetaKeywordsLabel.TabIndex = 10013
        MetaKeywordsLabel.Text = "Meta Keywords:"
        MetaKeywordsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetaDescriptionLabel
        '
        MetaDescriptionLabel.Location = New System.Drawing.Point(18, 130)
        MetaDescriptionLabel.Name = "MetaDescriptionLabel"
        MetaDescriptionLabel.Size = New System.Drawing.Size(160, 20)
        MetaDescriptionLabel.TabIndex = 10011
        MetaDescriptionLabel.Text = "Meta Description:"
        MetaDescriptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NameLabel
        '
        NameLabel.Location = New System.Drawing.Point(18, 68)
        NameLabel.Name = "NameLabel"
        NameLabel.Size = New System.Drawing.Size(160, 20)
        NameLabel.TabIndex = 10009
        NameLabel.Text = "Name:"
        NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IdLabel
        '
        IdLabel.Location = New System.Drawing.Point(18, 39)
        IdLabel.Name = "IdLabel"
        IdLabel.Size = New System.Drawing.Size(160, 20)
        IdLabel.TabIndex = 10008
        IdLabel.Text = "Id:"
        IdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ACLLabel
        '
        ACLLabel.Location = New System.Drawing.Point(351, 259)
        ACLLabel.Name = "ACLLabel"
        ACLLabel.Size = New System.Drawing.Size(252, 16)
        ACLLabel.TabIndex = 10050
        ACLLabel.Text = "ACL?"
        ACLLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'conMenuImageDelete
        '
        Me.conMenuImageDelete.AllowDrop = True
        Me.conMenuImageDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDelete})
        Me.conMenuImageDelete.Name = "conMenuImageDelete"
        Me.conMenuImageDelete.ShowImageMargin = False
        Me.conMenuImageDelete.ShowItemToolTips = False
        Me.conMenuImageDelete.Size = New System.Drawing.Size(114, 26)
        '
        'ToolDelete
        '
        Me.ToolDelete.Name = "ToolDelete"
        Me.ToolDelete.Size = New System.Drawing.Size(113, 22)
        Me.ToolDelete.Text = "Delete Image"
        '
        'lblWarn
        '
        Me.lblWarn.AutoSize = True
        Me.lblWarn.Location = New System.Drawing.Point(647, 6)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(47, 13)
        Me.lblWarn.TabIndex = 56
        Me.lblWarn.Text = "Warning"
        Me.lblWarn.Visible = False
        '
        'lblm3
        '
        Me.lblm3.AutoSize = True
        Me.lblm3.Location = New System.Drawing.Point(347, 41)
        Me.lblm3.Name = "lblm3"
        Me.lblm3.Size = New System.Drawing.Size(378, 13)
        Me.lblm3.TabIndex = 55
        Me.lblm3.Text = "You are about to remove this manufacturer.  Is that really what you want to do?"
        Me.lblm3.Visible = False
        '
        'lblm2
        '
        Me.lblm2.AutoSize = True
        Me.lblm2.Location = New System.Drawing.Point(344, 23)
        Me.lblm2.Name = "lblm2"
        Me.lblm2.Size = New System.Drawing.Size(209, 13)
        Me.lblm2.TabIndex = 54
        Me.lblm2.Text = "Please enter a name for this manufacturer. "
        Me.lblm2.Visible = False
        '
        'lblm1
        '
        Me.lblm1.AutoSize = True
        Me.lblm1.Location = New System.Drawing.Point(349, 6)
        Me.lblm1.Name = "lblm1"
        Me.lblm1.Size = New System.Drawing.Size(279, 13)
        Me.lblm1.TabIndex = 53
        Me.lblm1.Text = "Please enter a numeric display order for this manufacturer."
        Me.lblm1.Visible = False
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer1.Location = New System.Drawing.Point(-1, 75)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(957, 498)
        Me.RadSplitContainer1.SplitterWidth = 4
        Me.RadSplitContainer1.TabIndex = 52
        Me.RadSplitContainer1.TabStop = False
        Me.RadSplitContainer1.Text = "RadSplitContainer1"
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.tvMan)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        '
        '
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.SplitPanel1.Size = New System.Drawing.Size(193, 498)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.2972973!, 0.0!)
        Me.SplitPanel1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-330, 0)
        Me.SplitPanel1.TabIndex = 0
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "SplitPanel1"
        '
        'tvMan
        '
        Me.tvMan.BackColor = System.Drawing.Color.White
        Me.tvMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvMan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMan.Location = New System.Drawing.Point(0, 0)
        Me.tvMan.Name = "tvMan"
        Me.tvMan.Size = New System.Drawing.Size(193, 498)
        Me.tvMan.TabIndex = 0
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.btnImage)
        Me.SplitPanel2.Controls.Add(ACLLabel)
        Me.SplitPanel2.Controls.Add(Me.chkAcl)
        Me.SplitPanel2.Controls.Add(Me.lblConfirm)
        Me.SplitPanel2.Controls.Add(Me.btnDelete)
        Me.SplitPanel2.Controls.Add(Me.btnSave)
        Me.SplitPanel2.Controls.Add(Me.RadButton1)
        Me.SplitPanel2.Controls.Add(Label3)
        Me.SplitPanel2.Controls.Add(Me.tmpSkuPictureBox)
        Me.SplitPanel2.Controls.Add(Me.txtAddImage)
        Me.SplitPanel2.Controls.Add(Me.manTemplateList)
        Me.SplitPanel2.Controls.Add(SeNameLabel)
        Me.SplitPanel2.Controls.Add(Me.SeNameTextBox)
        Me.SplitPanel2.Controls.Add(PublishedLabel)
        Me.SplitPanel2.Controls.Add(Me.PublishedCheckBox)
        Me.SplitPanel2.Controls.Add(PriceRangesLabel)
        Me.SplitPanel2.Controls.Add(Me.PriceRangesTextBox)
        Me.SplitPanel2.Controls.Add(PictureIdLabel)
        Me.SplitPanel2.Controls.Add(Me.PictureIdTextBox)
        Me.SplitPanel2.Controls.Add(PageSizeOptionsLabel)
        Me.SplitPanel2.Controls.Add(Me.PageSizeOptionsTextBox)
        Me.SplitPanel2.Controls.Add(PageSizeLabel)
        Me.SplitPanel2.Controls.Add(Me.PageSizeTextBox)
        Me.SplitPanel2.Controls.Add(DisplayOrderLabel)
        Me.SplitPanel2.Controls.Add(Me.DisplayOrderTextBox)
        Me.SplitPanel2.Controls.Add(AllowCustomersToSelectPageSizeLabel)
        Me.SplitPanel2.Controls.Add(Me.AllowCustomersToSelectPageSizeCheckBox)
        Me.SplitPanel2.Controls.Add(ManufacturerTemplateIdLabel)
        Me.SplitPanel2.Controls.Add(DescriptionLabel)
        Me.SplitPanel2.Controls.Add(Me.DescriptionTextBox)
        Me.SplitPanel2.Controls.Add(MetaTitleLabel)
        Me.SplitPanel2.Controls.Add(Me.MetaTitleTextBox)
        Me.SplitPanel2.Controls.Add(MetaKeywordsLabel)
        Me.SplitPanel2.Controls.Add(Me.MetaKeywordsTextBox)
        Me.SplitPanel2.Controls.Add(MetaDescriptionLabel)
        Me.SplitPanel2.Controls.Add(Me.MetaDescriptionTextBox)
        Me.SplitPanel2.Controls.Add(NameLabel)
        Me.SplitPanel2.Controls.Add(Me.NameTextBox)
        Me.SplitPanel2.Controls.Add(IdLabel)
        Me.SplitPanel2.Controls.Add(Me.IdTextBox)
        Me.SplitPanel2.Location = New System.Drawing.Point(197, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        '
        '
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.SplitPanel2.Size = New System.Drawing.Size(760, 498)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.2972973!, 0.0!)
        Me.SplitPanel2.SizeInfo.SplitterCorrection = New System.Drawing.Size(330, 0)
        Me.SplitPanel2.TabIndex = 1
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "SplitPanel2"
        '
        'chkAcl
        '
        Me.chkAcl.Location = New System.Drawing.Point(609, 257)
        Me.chkAcl.Name = "chkAcl"
        Me.chkAcl.Size = New System.Drawing.Size(31, 24)
        Me.chkAcl.TabIndex = 10049
        Me.chkAcl.UseVisualStyleBackColor = True
        '
        'lblConfirm
        '
        Me.lblConfirm.AutoSize = True
        Me.lblConfirm.ForeColor = System.Drawing.Color.Maroon
        Me.lblConfirm.Location = New System.Drawing.Point(172, 20)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(40, 13)
        Me.lblConfirm.TabIndex = 10048
        Me.lblConfirm.Text = "Label3"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(602, 91)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 24)
        Me.btnDelete.TabIndex = 16
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(602, 59)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 24)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "Save Changes"
        '
        'RadButton1
        '
        Me.RadButton1.Location = New System.Drawing.Point(602, 26)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(130, 24)
        Me.RadButton1.TabIndex = 14
        Me.RadButton1.Text = "Clear All / Add"
        '
        'tmpSkuPictureBox
        '
        Me.tmpSkuPictureBox.Location = New System.Drawing.Point(186, 350)
        Me.tmpSkuPictureBox.Name = "tmpSkuPictureBox"
        Me.tmpSkuPictureBox.Size = New System.Drawing.Size(104, 77)
        Me.tmpSkuPictureBox.TabIndex = 10044
        Me.tmpSkuPictureBox.TabStop = False
        '
        'txtAddImage
        '
        Me.txtAddImage.AllowDrop = True
        Me.txtAddImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddImage.ForeColor = System.Drawing.Color.SteelBlue
        Me.txtAddImage.Location = New System.Drawing.Point(296, 295)
        Me.txtAddImage.Name = "txtAddImage"
        Me.txtAddImage.Size = New System.Drawing.Size(24, 20)
        Me.txtAddImage.TabIndex = 10042
        Me.txtAddImage.Text = "Drop Image Here"
        Me.txtAddImage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAddImage.Visible = False
        '
        'manTemplateList
        '
        Me.manTemplateList.AutoCompleteDisplayMember = "Name"
        Me.manTemplateList.AutoCompleteValueMember = "Id"
        Me.manTemplateList.DisplayMember = "Name"
        Me.manTemplateList.Location = New System.Drawing.Point(185, 241)
        Me.manTemplateList.Name = "manTemplateList"
        Me.manTemplateList.Size = New System.Drawing.Size(160, 20)
        Me.manTemplateList.TabIndex = 6
        Me.manTemplateList.Text = "RadDropDownList1"
        Me.manTemplateList.ValueMember = "Id"
        '
        'SeNameTextBox
        '
        Me.SeNameTextBox.Location = New System.Drawing.Point(646, 385)
        Me.SeNameTextBox.Name = "SeNameTextBox"
        Me.SeNameTextBox.Size = New System.Drawing.Size(28, 20)
        Me.SeNameTextBox.TabIndex = 5
        Me.SeNameTextBox.Visible = False
        '
        'PublishedCheckBox
        '
        Me.PublishedCheckBox.Location = New System.Drawing.Point(569, 21)
        Me.PublishedCheckBox.Name = "PublishedCheckBox"
        Me.PublishedCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.PublishedCheckBox.TabIndex = 13
        Me.PublishedCheckBox.UseVisualStyleBackColor = True
        '
        'PriceRangesTextBox
        '
        Me.PriceRangesTextBox.Location = New System.Drawing.Point(185, 295)
        Me.PriceRangesTextBox.Name = "PriceRangesTextBox"
        Me.PriceRangesTextBox.Size = New System.Drawing.Size(105, 20)
        Me.PriceRangesTextBox.TabIndex = 8
        '
        'PictureIdTextBox
        '
        Me.PictureIdTextBox.Location = New System.Drawing.Point(521, 362)
        Me.PictureIdTextBox.Name = "PictureIdTextBox"
        Me.PictureIdTextBox.Size = New System.Drawing.Size(100, 20)
        Me.PictureIdTextBox.TabIndex = 12
        Me.PictureIdTextBox.Visible = False
        '
        'PageSizeOptionsTextBox
        '
        Me.PageSizeOptionsTextBox.Location = New System.Drawing.Point(521, 308)
        Me.PageSizeOptionsTextBox.Name = "PageSizeOptionsTextBox"
        Me.PageSizeOptionsTextBox.Size = New System.Drawing.Size(100, 20)
        Me.PageSizeOptionsTextBox.TabIndex = 11
        '
        'PageSizeTextBox
        '
        Me.PageSizeTextBox.Location = New System.Drawing.Point(521, 283)
        Me.PageSizeTextBox.Name = "PageSizeTextBox"
        Me.PageSizeTextBox.Size = New System.Drawing.Size(100, 20)
        Me.PageSizeTextBox.TabIndex = 10
        '
        'DisplayOrderTextBox
        '
        Me.DisplayOrderTextBox.Location = New System.Drawing.Point(186, 269)
        Me.DisplayOrderTextBox.Name = "DisplayOrderTextBox"
        Me.DisplayOrderTextBox.Size = New System.Drawing.Size(104, 20)
        Me.DisplayOrderTextBox.TabIndex = 7
        '
        'AllowCustomersToSelectPageSizeCheckBox
        '
        Me.AllowCustomersToSelectPageSizeCheckBox.Location = New System.Drawing.Point(609, 239)
        Me.AllowCustomersToSelectPageSizeCheckBox.Name = "AllowCustomersToSelectPageSizeCheckBox"
        Me.AllowCustomersToSelectPageSizeCheckBox.Size = New System.Drawing.Size(31, 24)
        Me.AllowCustomersToSelectPageSizeCheckBox.TabIndex = 9
        Me.AllowCustomersToSelectPageSizeCheckBox.UseVisualStyleBackColor = True
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(185, 94)
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(396, 20)
        Me.DescriptionTextBox.TabIndex = 1
        '
        'MetaTitleTextBox
        '
        Me.MetaTitleTextBox.Location = New System.Drawing.Point(184, 180)
        Me.MetaTitleTextBox.Name = "MetaTitleTextBox"
        Me.MetaTitleTextBox.Size = New System.Drawing.Size(396, 20)
        Me.MetaTitleTextBox.TabIndex = 4
        '
        'MetaKeywordsTextBox
        '
        Me.MetaKeywordsTextBox.Location = New System.Drawing.Point(184, 154)
        Me.MetaKeywordsTextBox.Name = "MetaKeywordsTextBox"
        Me.MetaKeywordsTextBox.Size = New System.Drawing.Size(396, 20)
        Me.MetaKeywordsTextBox.TabIndex = 3
        '
        'MetaDescriptionTextBox
        '
        Me.MetaDescriptionTextBox.Location = New System.Drawing.Point(184, 130)
        Me.MetaDescriptionTextBox.Name = "MetaDescriptionTextBox"
        Me.MetaDescriptionTextBox.Size = New System.Drawing.Size(396, 20)
        Me.MetaDescriptionTextBox.TabIndex = 2
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(184, 68)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(396, 20)
        Me.NameTextBox.TabIndex = 0
        '
        'IdTextBox
        '
        Me.IdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdTextBox.Enabled = False
        Me.IdTextBox.Location = New System.Drawing.Point(184, 39)
        Me.IdTextBox.Name = "IdTextBox"
        Me.IdTextBox.Size = New System.Drawing.Size(66, 20)
        Me.IdTextBox.TabIndex = 10010
        '
        'lblDBDisplayOrder
        '
        Me.lblDBDisplayOrder.Location = New System.Drawing.Point(742, 30)
        Me.lblDBDisplayOrder.Name = "lblDBDisplayOrder"
        Me.lblDBDisplayOrder.Size = New System.Drawing.Size(90, 13)
        Me.lblDBDisplayOrder.TabIndex = 50
        Me.lblDBDisplayOrder.Text = "lblDBDisplayorder"
        Me.lblDBDisplayOrder.Visible = False
        '
        'lblPID
        '
        Me.lblPID.Location = New System.Drawing.Point(652, 30)
        Me.lblPID.Name = "lblPID"
        Me.lblPID.Size = New System.Drawing.Size(35, 13)
        Me.lblPID.TabIndex = 48
        Me.lblPID.Text = "lblPID"
        Me.lblPID.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 12)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Manufacturer List"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Franklin Gothic Demi", 15.75!)
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 26)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Manufacturer Maintenance"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Location = New System.Drawing.Point(140, 37)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 51
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnImage
        '
        Me.btnImage.Location = New System.Drawing.Point(186, 322)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(104, 24)
        Me.btnImage.TabIndex = 10051
        Me.btnImage.Text = "Browse Images"
        '
        'frmMaintManufacturers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(956, 573)
        Me.Controls.Add(Me.lblWarn)
        Me.Controls.Add(Me.lblm3)
        Me.Controls.Add(Me.lblm2)
        Me.Controls.Add(Me.lblm1)
        Me.Controls.Add(Me.RadSplitContainer1)
        Me.Controls.Add(Me.lblDBDisplayOrder)
        Me.Controls.Add(Me.lblPID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmMaintManufacturers"
        Me.conMenuImageDelete.ResumeLayout(False)
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        Me.SplitPanel2.PerformLayout()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmpSkuPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.manTemplateList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDBDisplayOrder As System.Windows.Forms.Label
    Friend WithEvents lblPID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents tmpSkuPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents txtAddImage As System.Windows.Forms.TextBox
    Friend WithEvents manTemplateList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents SeNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PublishedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PriceRangesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PictureIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PageSizeOptionsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PageSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DisplayOrderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AllowCustomersToSelectPageSizeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MetaTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MetaKeywordsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MetaDescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents tvMan As System.Windows.Forms.TreeView
    Friend WithEvents conMenuImageDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblm1 As System.Windows.Forms.Label
    Friend WithEvents lblm2 As System.Windows.Forms.Label
    Friend WithEvents lblm3 As System.Windows.Forms.Label
    Friend WithEvents lblWarn As System.Windows.Forms.Label
    Friend WithEvents chkAcl As System.Windows.Forms.CheckBox
    Friend WithEvents btnImage As Telerik.WinControls.UI.RadButton
End Class
