<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkEdit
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
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkEdit))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Office2010BlueTheme1 = New Telerik.WinControls.Themes.Office2010BlueTheme()
        Me.conMenuImageDelete2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuitem2delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDownload = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileSampleDownload = New System.Windows.Forms.OpenFileDialog()
        Me.conMenuImageDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.gvAttr = New Telerik.WinControls.UI.MasterGridViewTemplate()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.chkDeletedOnly = New System.Windows.Forms.CheckBox()
        Me.btnGetProducts = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.cmbSearchCriteria = New System.Windows.Forms.ComboBox()
        Me.gvProducts = New Telerik.WinControls.UI.RadGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.ItemTemplate = New Microsoft.VisualBasic.PowerPacks.DataRepeaterItem()
        Me.ddLanguage = New Telerik.WinControls.UI.RadDropDownList()
        Me.chkLoadPicture = New System.Windows.Forms.CheckBox()
        Me.lblLayoutFeedback = New System.Windows.Forms.Label()
        Me.btnSaveLayout = New System.Windows.Forms.Button()
        Me.lblGridLayout = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ddGridLayout = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblEditing = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conMenuImageDelete2.SuspendLayout()
        Me.conMenuImageDelete.SuspendLayout()
        CType(Me.gvAttr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddGridLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(242, 125)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(122, 91)
        Me.PictureBox1.TabIndex = 9999
        Me.PictureBox1.TabStop = False
        '
        'conMenuImageDelete2
        '
        Me.conMenuImageDelete2.AllowDrop = True
        Me.conMenuImageDelete2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuitem2delete})
        Me.conMenuImageDelete2.Name = "conMenuImageDelete"
        Me.conMenuImageDelete2.ShowImageMargin = False
        Me.conMenuImageDelete2.ShowItemToolTips = False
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
        Me.OpenFileDownload.InitialDirectory = "c:\"
        Me.OpenFileDownload.Title = "Select Download File"
        '
        'OpenFileSampleDownload
        '
        Me.OpenFileSampleDownload.InitialDirectory = "c:\"
        Me.OpenFileSampleDownload.Title = "Select Sample Download File"
        '
        'conMenuImageDelete
        '
        Me.conMenuImageDelete.AllowDrop = True
        Me.conMenuImageDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDelete})
        Me.conMenuImageDelete.Name = "conMenuImageDelete"
        Me.conMenuImageDelete.ShowImageMargin = False
        Me.conMenuImageDelete.ShowItemToolTips = False
        Me.conMenuImageDelete.Size = New System.Drawing.Size(119, 26)
        '
        'ToolDelete
        '
        Me.ToolDelete.Name = "ToolDelete"
        Me.ToolDelete.Size = New System.Drawing.Size(118, 22)
        Me.ToolDelete.Text = "Delete Image"
        '
        'gvAttr
        '
        Me.gvAttr.AllowColumnReorder = False
        Me.gvAttr.AllowDragToGroup = False
        Me.gvAttr.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.FieldName = "SpecificationAttributeId"
        GridViewTextBoxColumn1.HeaderText = "saId"
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "colSaId"
        GridViewTextBoxColumn1.VisibleInColumnChooser = False
        GridViewTextBoxColumn1.Width = 48
        GridViewComboBoxColumn1.HeaderText = "Attribute"
        GridViewComboBoxColumn1.Name = "cmbAttr"
        GridViewComboBoxColumn1.Width = 133
        GridViewTextBoxColumn2.FieldName = "SpecificationAttributeOptionName"
        GridViewTextBoxColumn2.HeaderText = "Value"
        GridViewTextBoxColumn2.Name = "colValue"
        GridViewTextBoxColumn2.Width = 378
        GridViewTextBoxColumn3.FieldName = "SpecificationAttributeOptionId"
        GridViewTextBoxColumn3.HeaderText = "saoId"
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.Name = "colSaoId"
        GridViewTextBoxColumn3.VisibleInColumnChooser = False
        GridViewTextBoxColumn3.Width = 72
        Me.gvAttr.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewComboBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3})
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(200, 100)
        '
        'chkDeletedOnly
        '
        Me.chkDeletedOnly.BackColor = System.Drawing.Color.White
        Me.chkDeletedOnly.Location = New System.Drawing.Point(498, 38)
        Me.chkDeletedOnly.Name = "chkDeletedOnly"
        Me.chkDeletedOnly.Size = New System.Drawing.Size(138, 17)
        Me.chkDeletedOnly.TabIndex = 4
        Me.chkDeletedOnly.Text = "Deleted Products Only?"
        Me.chkDeletedOnly.UseVisualStyleBackColor = False
        '
        'btnGetProducts
        '
        Me.btnGetProducts.Location = New System.Drawing.Point(393, 36)
        Me.btnGetProducts.Name = "btnGetProducts"
        Me.btnGetProducts.Size = New System.Drawing.Size(99, 20)
        Me.btnGetProducts.TabIndex = 3
        Me.btnGetProducts.Text = "Get Products"
        Me.btnGetProducts.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(7, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 9999
        Me.Label6.Text = "Search By "
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.FormattingEnabled = True
        Me.cmbSearchBy.Location = New System.Drawing.Point(85, 35)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbSearchBy.TabIndex = 1
        '
        'cmbSearchCriteria
        '
        Me.cmbSearchCriteria.FormattingEnabled = True
        Me.cmbSearchCriteria.Location = New System.Drawing.Point(211, 35)
        Me.cmbSearchCriteria.Name = "cmbSearchCriteria"
        Me.cmbSearchCriteria.Size = New System.Drawing.Size(176, 21)
        Me.cmbSearchCriteria.TabIndex = 2
        '
        'gvProducts
        '
        Me.gvProducts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gvProducts.AutoSizeRows = True
        Me.gvProducts.BackColor = System.Drawing.Color.White
        Me.gvProducts.Cursor = System.Windows.Forms.Cursors.Default
        Me.gvProducts.Font = New System.Drawing.Font("Tahoma", 8.5!)
        Me.gvProducts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gvProducts.GroupExpandAnimationType = Telerik.WinControls.UI.GridExpandAnimationType.Fade
        Me.gvProducts.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gvProducts.Location = New System.Drawing.Point(1, 64)
        '
        '
        '
        Me.gvProducts.MasterTemplate.AllowAddNewRow = False
        Me.gvProducts.MasterTemplate.AllowCellContextMenu = False
        Me.gvProducts.MasterTemplate.AllowDeleteRow = False
        Me.gvProducts.MasterTemplate.AllowDragToGroup = False
        Me.gvProducts.MasterTemplate.ClipboardCopyMode = Telerik.WinControls.UI.GridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.gvProducts.MasterTemplate.EnableFiltering = True
        Me.gvProducts.MasterTemplate.EnableGrouping = False
        Me.gvProducts.MasterTemplate.ShowGroupedColumns = True
        Me.gvProducts.Name = "gvProducts"
        Me.gvProducts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gvProducts.ShowGroupPanel = False
        Me.gvProducts.Size = New System.Drawing.Size(1124, 655)
        Me.gvProducts.TabIndex = 5
        Me.gvProducts.Text = "gvproducts"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(11, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(376, 26)
        Me.Label5.TabIndex = 9999
        Me.Label5.Text = "Product Bulk Edit"
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchBy.Location = New System.Drawing.Point(211, 35)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(176, 21)
        Me.txtSearchBy.TabIndex = 9999
        '
        'ItemTemplate
        '
        Me.ItemTemplate.Size = New System.Drawing.Size(726, 30)
        '
        'ddLanguage
        '
        Me.ddLanguage.Font = New System.Drawing.Font("Segoe UI", 7.5!)
        Me.ddLanguage.Location = New System.Drawing.Point(743, 13)
        Me.ddLanguage.Name = "ddLanguage"
        Me.ddLanguage.Size = New System.Drawing.Size(57, 19)
        Me.ddLanguage.TabIndex = 5
        Me.ddLanguage.Text = "RadDropDownList1"
        Me.ddLanguage.Visible = False
        '
        'chkLoadPicture
        '
        Me.chkLoadPicture.BackColor = System.Drawing.Color.White
        Me.chkLoadPicture.Location = New System.Drawing.Point(642, 35)
        Me.chkLoadPicture.Name = "chkLoadPicture"
        Me.chkLoadPicture.Size = New System.Drawing.Size(158, 21)
        Me.chkLoadPicture.TabIndex = 10000
        Me.chkLoadPicture.Text = "Show First Product Image?"
        Me.chkLoadPicture.UseVisualStyleBackColor = False
        '
        'lblLayoutFeedback
        '
        Me.lblLayoutFeedback.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLayoutFeedback.AutoSize = True
        Me.lblLayoutFeedback.Location = New System.Drawing.Point(869, 16)
        Me.lblLayoutFeedback.Name = "lblLayoutFeedback"
        Me.lblLayoutFeedback.Size = New System.Drawing.Size(97, 13)
        Me.lblLayoutFeedback.TabIndex = 10008
        Me.lblLayoutFeedback.Text = "lblLayoutFeedback"
        '
        'btnSaveLayout
        '
        Me.btnSaveLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLayout.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveLayout.FlatAppearance.BorderSize = 0
        Me.btnSaveLayout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveLayout.Image = CType(resources.GetObject("btnSaveLayout.Image"), System.Drawing.Image)
        Me.btnSaveLayout.Location = New System.Drawing.Point(1063, 30)
        Me.btnSaveLayout.Name = "btnSaveLayout"
        Me.btnSaveLayout.Size = New System.Drawing.Size(31, 26)
        Me.btnSaveLayout.TabIndex = 10007
        Me.btnSaveLayout.UseVisualStyleBackColor = False
        '
        'lblGridLayout
        '
        Me.lblGridLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGridLayout.BackColor = System.Drawing.Color.Transparent
        Me.lblGridLayout.Location = New System.Drawing.Point(783, 32)
        Me.lblGridLayout.Name = "lblGridLayout"
        Me.lblGridLayout.Size = New System.Drawing.Size(81, 18)
        Me.lblGridLayout.TabIndex = 10006
        Me.lblGridLayout.Text = "Grid Layout"
        Me.lblGridLayout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(1095, 25)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(25, 35)
        Me.btnDelete.TabIndex = 10009
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'ddGridLayout
        '
        Me.ddGridLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddGridLayout.Font = New System.Drawing.Font("Segoe UI", 8.8!)
        Me.ddGridLayout.Location = New System.Drawing.Point(870, 32)
        Me.ddGridLayout.Name = "ddGridLayout"
        Me.ddGridLayout.Size = New System.Drawing.Size(187, 21)
        Me.ddGridLayout.TabIndex = 10010
        Me.ddGridLayout.Text = "default"
        '
        'lblEditing
        '
        Me.lblEditing.AutoSize = True
        Me.lblEditing.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditing.Location = New System.Drawing.Point(393, 13)
        Me.lblEditing.Name = "lblEditing"
        Me.lblEditing.Size = New System.Drawing.Size(75, 17)
        Me.lblEditing.TabIndex = 10011
        Me.lblEditing.Text = "lblEditing"
        '
        'frmBulkEdit
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1124, 720)
        Me.Controls.Add(Me.lblEditing)
        Me.Controls.Add(Me.ddGridLayout)
        Me.Controls.Add(Me.lblLayoutFeedback)
        Me.Controls.Add(Me.btnSaveLayout)
        Me.Controls.Add(Me.lblGridLayout)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.chkLoadPicture)
        Me.Controls.Add(Me.gvProducts)
        Me.Controls.Add(Me.ddLanguage)
        Me.Controls.Add(Me.chkDeletedOnly)
        Me.Controls.Add(Me.btnGetProducts)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbSearchBy)
        Me.Controls.Add(Me.cmbSearchCriteria)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSearchBy)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmBulkEdit"
        Me.ShowIcon = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conMenuImageDelete2.ResumeLayout(False)
        Me.conMenuImageDelete.ResumeLayout(False)
        CType(Me.gvAttr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddGridLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Office2010BlueTheme1 As Telerik.WinControls.Themes.Office2010BlueTheme
    Friend WithEvents chkDeletedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetProducts As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchBy As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearchCriteria As System.Windows.Forms.ComboBox
    Friend WithEvents gvProducts As Telerik.WinControls.UI.RadGridView
    Friend WithEvents conMenuImageDelete2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuitem2delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDownload As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileSampleDownload As System.Windows.Forms.OpenFileDialog
    Friend WithEvents conMenuImageDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gvAttr As Telerik.WinControls.UI.MasterGridViewTemplate
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents ItemTemplate As Microsoft.VisualBasic.PowerPacks.DataRepeaterItem
    Friend WithEvents ddLanguage As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents chkLoadPicture As System.Windows.Forms.CheckBox
    Friend WithEvents lblLayoutFeedback As System.Windows.Forms.Label
    Friend WithEvents btnSaveLayout As System.Windows.Forms.Button
    Friend WithEvents lblGridLayout As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents ddGridLayout As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblEditing As System.Windows.Forms.Label
End Class
