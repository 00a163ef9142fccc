Partial Class frmProductAttrStock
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
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.GridViewTemplate1 = New Telerik.WinControls.UI.GridViewTemplate()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.btnGetProducts = New System.Windows.Forms.Button()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.cmbSearchCriteria = New System.Windows.Forms.ComboBox()
        Me.chkDeletedOnly = New System.Windows.Forms.CheckBox()
        Me.gvProducts = New Telerik.WinControls.UI.RadGridView()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.btnShowAll = New System.Windows.Forms.Button()
        Me.btnStock = New System.Windows.Forms.Button()
        Me.hdnproductId = New System.Windows.Forms.Label()
        Me.hdnProductVariantid = New System.Windows.Forms.Label()
        Me.gvAttr = New Telerik.WinControls.UI.RadGridView()
        CType(Me.GridViewTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvAttr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvAttr.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        Me.SplitPanel1.SuspendLayout()
        Me.SplitPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridViewTemplate1
        '
        Me.GridViewTemplate1.AllowAddNewRow = False
        Me.GridViewTemplate1.AllowDeleteRow = False
        Me.GridViewTemplate1.AllowEditRow = False
        Me.GridViewTemplate1.AutoGenerateColumns = False
        Me.GridViewTemplate1.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.HeaderText = "SKU"
        GridViewTextBoxColumn1.Name = "SKU"
        GridViewTextBoxColumn2.HeaderText = "Price"
        GridViewTextBoxColumn2.Name = "Price"
        GridViewTextBoxColumn3.HeaderText = "Name"
        GridViewTextBoxColumn3.Name = "Name"
        GridViewTextBoxColumn4.HeaderText = "ProductVariantId"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "ProductVariantId"
        Me.GridViewTemplate1.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Size = New System.Drawing.Size(1124, 720)
        Me.RadSplitContainer1.SplitterWidth = 4
        Me.RadSplitContainer1.TabIndex = 0
        Me.RadSplitContainer1.TabStop = False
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
        Me.SplitPanel1.TabIndex = 0
        Me.SplitPanel1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(330, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Product Attribute Stock"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 18)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Search By "
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.Location = New System.Drawing.Point(80, 37)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(121, 21)
        Me.cmbSearchBy.TabIndex = 2
        '
        'btnGetProducts
        '
        Me.btnGetProducts.Location = New System.Drawing.Point(207, 36)
        Me.btnGetProducts.Name = "btnGetProducts"
        Me.btnGetProducts.Size = New System.Drawing.Size(99, 23)
        Me.btnGetProducts.TabIndex = 4
        Me.btnGetProducts.Text = "Get Products"
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Location = New System.Drawing.Point(80, 64)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(226, 20)
        Me.txtSearchBy.TabIndex = 3
        '
        'cmbSearchCriteria
        '
        Me.cmbSearchCriteria.Location = New System.Drawing.Point(80, 64)
        Me.cmbSearchCriteria.Name = "cmbSearchCriteria"
        Me.cmbSearchCriteria.Size = New System.Drawing.Size(226, 21)
        Me.cmbSearchCriteria.TabIndex = 3
        '
        'chkDeletedOnly
        '
        Me.chkDeletedOnly.Location = New System.Drawing.Point(80, 90)
        Me.chkDeletedOnly.Name = "chkDeletedOnly"
        Me.chkDeletedOnly.Size = New System.Drawing.Size(180, 20)
        Me.chkDeletedOnly.TabIndex = 5
        Me.chkDeletedOnly.Text = "Deleted Products Only?"
        '
        'gvProducts
        '
        Me.gvProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvProducts.Location = New System.Drawing.Point(0, 114)
        Me.gvProducts.MasterTemplate.AllowAddNewRow = False
        Me.gvProducts.MasterTemplate.AllowDeleteRow = False
        Me.gvProducts.MasterTemplate.AllowEditRow = False
        Me.gvProducts.MasterTemplate.AutoGenerateColumns = False
        Me.gvProducts.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn5.FieldName = "Id"
        GridViewTextBoxColumn5.HeaderText = "Id"
        GridViewTextBoxColumn5.Name = "Id"
        GridViewTextBoxColumn6.FieldName = "Name"
        GridViewTextBoxColumn6.HeaderText = "Name"
        GridViewTextBoxColumn6.Name = "Name"
        Me.gvProducts.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn5, GridViewTextBoxColumn6})
        Me.gvProducts.MasterTemplate.EnableGrouping = False
        Me.gvProducts.MasterTemplate.Templates.AddRange(New Telerik.WinControls.UI.GridViewTemplate() {Me.GridViewTemplate1})
        Me.gvProducts.Name = "gvProducts"
        Me.gvProducts.ReadOnly = True
        Me.gvProducts.ShowGroupPanel = False
        Me.gvProducts.Size = New System.Drawing.Size(340, 606)
        Me.gvProducts.TabIndex = 6
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.btnShowAll)
        Me.SplitPanel2.Controls.Add(Me.btnStock)
        Me.SplitPanel2.Controls.Add(Me.hdnproductId)
        Me.SplitPanel2.Controls.Add(Me.hdnProductVariantid)
        Me.SplitPanel2.Controls.Add(Me.gvAttr)
        Me.SplitPanel2.Location = New System.Drawing.Point(344, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        Me.SplitPanel2.Size = New System.Drawing.Size(780, 720)
        Me.SplitPanel2.TabIndex = 1
        Me.SplitPanel2.TabStop = False
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(8, 8)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(130, 24)
        Me.btnShowAll.TabIndex = 0
        Me.btnShowAll.Text = "Show All"
        '
        'btnStock
        '
        Me.btnStock.Location = New System.Drawing.Point(144, 8)
        Me.btnStock.Name = "btnStock"
        Me.btnStock.Size = New System.Drawing.Size(130, 24)
        Me.btnStock.TabIndex = 1
        Me.btnStock.Text = "Refresh Stock"
        '
        'hdnproductId
        '
        Me.hdnproductId.Location = New System.Drawing.Point(290, 12)
        Me.hdnproductId.Name = "hdnproductId"
        Me.hdnproductId.Size = New System.Drawing.Size(60, 18)
        Me.hdnproductId.TabIndex = 2
        Me.hdnproductId.Visible = False
        '
        'hdnProductVariantid
        '
        Me.hdnProductVariantid.Location = New System.Drawing.Point(356, 12)
        Me.hdnProductVariantid.Name = "hdnProductVariantid"
        Me.hdnProductVariantid.Size = New System.Drawing.Size(60, 18)
        Me.hdnProductVariantid.TabIndex = 3
        Me.hdnProductVariantid.Visible = False
        '
        'gvAttr
        '
        Me.gvAttr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvAttr.Location = New System.Drawing.Point(0, 40)
        Me.gvAttr.MasterTemplate.AllowAddNewRow = False
        Me.gvAttr.MasterTemplate.AllowDeleteRow = False
        Me.gvAttr.MasterTemplate.AutoGenerateColumns = False
        Me.gvAttr.MasterTemplate.EnableGrouping = False
        Me.gvAttr.Name = "gvAttr"
        Me.gvAttr.ShowGroupPanel = False
        Me.gvAttr.Size = New System.Drawing.Size(780, 680)
        Me.gvAttr.TabIndex = 4
        '
        'frmProductAttrStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1124, 720)
        Me.Controls.Add(Me.RadSplitContainer1)
        Me.Name = "frmProductAttrStock"
        Me.ShowIcon = False
        Me.Text = "Product Attribute Stock"
        CType(Me.GridViewTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvAttr.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvAttr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        Me.SplitPanel1.ResumeLayout(False)
        Me.RadSplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
