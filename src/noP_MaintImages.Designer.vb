<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class noP_MaintImages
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(noP_MaintImages))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgProducts = New System.Windows.Forms.DataGridView()
        Me.cmbSearchCriteria = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.btnLoadProducts = New System.Windows.Forms.Button()
        Me.btnImgBrowse = New Telerik.WinControls.UI.RadButton()
        Me.lblMouseOver = New Telerik.WinControls.UI.RadLabel()
        Me.txtDragDrop = New System.Windows.Forms.TextBox()
        Me.drImages = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblProductID = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProductPictureID = New System.Windows.Forms.Label()
        Me.lblPictureID = New System.Windows.Forms.Label()
        Me.numDisplayOrder = New System.Windows.Forms.NumericUpDown()
        Me.txtImageAlt = New System.Windows.Forms.TextBox()
        Me.txtImageTitle = New System.Windows.Forms.TextBox()
        Me.lblImageAlt = New System.Windows.Forms.Label()
        Me.lblImageTitle = New System.Windows.Forms.Label()
        Me.imgBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnImgBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMouseOver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.drImages.ItemTemplate.SuspendLayout()
        Me.drImages.SuspendLayout()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDisplayOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.imgBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(110, 70)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 693)
        Me.Splitter1.TabIndex = 45
        Me.Splitter1.TabStop = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(9, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(861, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Assign images to the selected product in the left tree by dragging and dropping ." & _
    "jpg files into the tree on the right"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(2, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(247, 26)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Product / Image Mapping"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Location = New System.Drawing.Point(5, 53)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgProducts)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbSearchCriteria)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbSearchBy)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtSearchBy)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnLoadProducts)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnImgBrowse)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblMouseOver)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtDragDrop)
        Me.SplitContainer1.Panel2.Controls.Add(Me.drImages)
        Me.SplitContainer1.Panel2.Controls.Add(Me.imgBindingNavigator)
        Me.SplitContainer1.Size = New System.Drawing.Size(992, 640)
        Me.SplitContainer1.SplitterDistance = 504
        Me.SplitContainer1.TabIndex = 46
        '
        'dgProducts
        '
        Me.dgProducts.AllowUserToAddRows = False
        Me.dgProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgProducts.BackgroundColor = System.Drawing.Color.White
        Me.dgProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgProducts.Location = New System.Drawing.Point(2, 43)
        Me.dgProducts.Name = "dgProducts"
        Me.dgProducts.ReadOnly = True
        Me.dgProducts.Size = New System.Drawing.Size(492, 569)
        Me.dgProducts.TabIndex = 3
        '
        'cmbSearchCriteria
        '
        Me.cmbSearchCriteria.FormattingEnabled = True
        Me.cmbSearchCriteria.Location = New System.Drawing.Point(205, 15)
        Me.cmbSearchCriteria.Name = "cmbSearchCriteria"
        Me.cmbSearchCriteria.Size = New System.Drawing.Size(176, 21)
        Me.cmbSearchCriteria.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(0, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Search By "
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.FormattingEnabled = True
        Me.cmbSearchBy.Location = New System.Drawing.Point(79, 15)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbSearchBy.TabIndex = 43
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Location = New System.Drawing.Point(205, 16)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchBy.TabIndex = 20
        '
        'btnLoadProducts
        '
        Me.btnLoadProducts.Location = New System.Drawing.Point(387, 15)
        Me.btnLoadProducts.Name = "btnLoadProducts"
        Me.btnLoadProducts.Size = New System.Drawing.Size(84, 20)
        Me.btnLoadProducts.TabIndex = 40
        Me.btnLoadProducts.Text = "Get Products"
        Me.btnLoadProducts.UseVisualStyleBackColor = True
        '
        'btnImgBrowse
        '
        Me.btnImgBrowse.Location = New System.Drawing.Point(3, 13)
        Me.btnImgBrowse.Name = "btnImgBrowse"
        Me.btnImgBrowse.Size = New System.Drawing.Size(142, 24)
        Me.btnImgBrowse.TabIndex = 50012
        Me.btnImgBrowse.Text = "Browse Images"
        '
        'lblMouseOver
        '
        Me.lblMouseOver.Location = New System.Drawing.Point(413, 16)
        Me.lblMouseOver.Name = "lblMouseOver"
        Me.lblMouseOver.Size = New System.Drawing.Size(58, 18)
        Me.lblMouseOver.TabIndex = 43
        Me.lblMouseOver.Text = "RadLabel1"
        Me.lblMouseOver.Visible = False
        '
        'txtDragDrop
        '
        Me.txtDragDrop.AllowDrop = True
        Me.txtDragDrop.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.txtDragDrop.Location = New System.Drawing.Point(239, 15)
        Me.txtDragDrop.Name = "txtDragDrop"
        Me.txtDragDrop.Size = New System.Drawing.Size(43, 20)
        Me.txtDragDrop.TabIndex = 42
        Me.txtDragDrop.Text = "Drag and Drop Images Here or Below"
        Me.txtDragDrop.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDragDrop.Visible = False
        '
        'drImages
        '
        Me.drImages.AllowDrop = True
        Me.drImages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.drImages.BackColor = System.Drawing.SystemColors.ButtonHighlight
        '
        'drImages.ItemTemplate
        '
        Me.drImages.ItemTemplate.AllowDrop = True
        Me.drImages.ItemTemplate.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.drImages.ItemTemplate.Controls.Add(Me.btnDelete)
        Me.drImages.ItemTemplate.Controls.Add(Me.PictureBox2)
        Me.drImages.ItemTemplate.Controls.Add(Me.lblProductID)
        Me.drImages.ItemTemplate.Controls.Add(Me.Label1)
        Me.drImages.ItemTemplate.Controls.Add(Me.lblProductPictureID)
        Me.drImages.ItemTemplate.Controls.Add(Me.lblPictureID)
        Me.drImages.ItemTemplate.Controls.Add(Me.numDisplayOrder)
        Me.drImages.ItemTemplate.Controls.Add(Me.txtImageAlt)
        Me.drImages.ItemTemplate.Controls.Add(Me.txtImageTitle)
        Me.drImages.ItemTemplate.Controls.Add(Me.lblImageAlt)
        Me.drImages.ItemTemplate.Controls.Add(Me.lblImageTitle)
        Me.drImages.ItemTemplate.Size = New System.Drawing.Size(470, 92)
        Me.drImages.Location = New System.Drawing.Point(3, 41)
        Me.drImages.Name = "drImages"
        Me.drImages.Size = New System.Drawing.Size(478, 571)
        Me.drImages.TabIndex = 4
        Me.drImages.Text = "DataRepeater1"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(372, 26)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.ThemeName = "Office2007Silver"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(99, 85)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lblProductID
        '
        Me.lblProductID.Location = New System.Drawing.Point(319, 63)
        Me.lblProductID.Name = "lblProductID"
        Me.lblProductID.Size = New System.Drawing.Size(65, 13)
        Me.lblProductID.TabIndex = 5
        Me.lblProductID.Text = "lblProductID"
        Me.lblProductID.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(131, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Display Order:"
        '
        'lblProductPictureID
        '
        Me.lblProductPictureID.Location = New System.Drawing.Point(108, 53)
        Me.lblProductPictureID.Name = "lblProductPictureID"
        Me.lblProductPictureID.Size = New System.Drawing.Size(98, 13)
        Me.lblProductPictureID.TabIndex = 3
        Me.lblProductPictureID.Text = "lblProductPictureID"
        Me.lblProductPictureID.Visible = False
        '
        'lblPictureID
        '
        Me.lblPictureID.Location = New System.Drawing.Point(224, 53)
        Me.lblPictureID.Name = "lblPictureID"
        Me.lblPictureID.Size = New System.Drawing.Size(61, 13)
        Me.lblPictureID.TabIndex = 2
        Me.lblPictureID.Text = "lblPictureID"
        Me.lblPictureID.Visible = False
        '
        'numDisplayOrder
        '
        Me.numDisplayOrder.Location = New System.Drawing.Point(215, 10)
        Me.numDisplayOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDisplayOrder.Name = "numDisplayOrder"
        Me.numDisplayOrder.Size = New System.Drawing.Size(59, 20)
        Me.numDisplayOrder.TabIndex = 1
        Me.numDisplayOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtImageAlt
        '
        Me.txtImageAlt.Location = New System.Drawing.Point(215, 61)
        Me.txtImageAlt.Name = "txtImageAlt"
        Me.txtImageAlt.Size = New System.Drawing.Size(120, 20)
        Me.txtImageAlt.TabIndex = 2
        '
        'txtImageTitle
        '
        Me.txtImageTitle.Location = New System.Drawing.Point(215, 35)
        Me.txtImageTitle.Name = "txtImageTitle"
        Me.txtImageTitle.Size = New System.Drawing.Size(120, 20)
        Me.txtImageTitle.TabIndex = 2
        '
        'lblImageAlt
        '
        Me.lblImageAlt.Location = New System.Drawing.Point(141, 62)
        Me.lblImageAlt.Name = "lblImageAlt"
        Me.lblImageAlt.Size = New System.Drawing.Size(61, 13)
        Me.lblImageAlt.TabIndex = 2
        Me.lblImageAlt.Text = "Image Alt"
        Me.lblImageAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblImageTitle
        '
        Me.lblImageTitle.Location = New System.Drawing.Point(141, 38)
        Me.lblImageTitle.Name = "lblImageTitle"
        Me.lblImageTitle.Size = New System.Drawing.Size(61, 13)
        Me.lblImageTitle.TabIndex = 2
        Me.lblImageTitle.Text = "Image Title"
        Me.lblImageTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'imgBindingNavigator
        '
        Me.imgBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.imgBindingNavigator.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.imgBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.imgBindingNavigator.Dock = System.Windows.Forms.DockStyle.None
        Me.imgBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.SaveToolStripButton, Me.toolStripSeparator, Me.toolStripSeparator1})
        Me.imgBindingNavigator.Location = New System.Drawing.Point(0, 615)
        Me.imgBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.imgBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.imgBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.imgBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.imgBindingNavigator.Name = "imgBindingNavigator"
        Me.imgBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.imgBindingNavigator.Size = New System.Drawing.Size(290, 25)
        Me.imgBindingNavigator.TabIndex = 5
        Me.imgBindingNavigator.Text = "imgBindingNavigator"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Enabled = False
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = "Add new"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Delete"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'noP_MaintImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(999, 693)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "noP_MaintImages"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnImgBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMouseOver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.drImages.ItemTemplate.ResumeLayout(False)
        Me.drImages.ItemTemplate.PerformLayout()
        Me.drImages.ResumeLayout(False)
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDisplayOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.imgBindingNavigator.ResumeLayout(False)
        Me.imgBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgProducts As System.Windows.Forms.DataGridView
    Friend WithEvents drImages As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents lblProductID As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProductPictureID As System.Windows.Forms.Label
    Friend WithEvents lblPictureID As System.Windows.Forms.Label
    Friend WithEvents numDisplayOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imgBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSearchBy As System.Windows.Forms.TextBox
    Friend WithEvents btnLoadProducts As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDragDrop As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSearchCriteria As System.Windows.Forms.ComboBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblMouseOver As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnImgBrowse As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblImageAlt As System.Windows.Forms.Label
    Friend WithEvents lblImageTitle As System.Windows.Forms.Label
    Friend WithEvents txtImageAlt As System.Windows.Forms.TextBox
    Friend WithEvents txtImageTitle As New System.Windows.Forms.TextBox

End Class
