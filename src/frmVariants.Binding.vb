' Fills and refreshes the two grids on the variants form. The constructor swaps the row behavior
' of gvProducts2 and shows a loading window while it does the setup in order: it fills the
' attribute list, trims the product grid's columns, fills the search options and binds the
' attribute-group grid in "Init" mode. BindGVProduct loads products into gvProducts, either by
' attribute header id or by search criteria, and makes sure a child template for attribute values
' exists under its first template. BindGVProduct2 loads attribute headers into gvProducts2
' according to a bind-type string and reports the count or a red message in lblGvProduct2Feedback.
Imports System.ComponentModel
Imports Telerik.WinControls.Data
Imports Telerik.WinControls

Imports Telerik.WinControls.UI

Partial Public Class frmVariants
    Inherits frmCommon

    Dim clsconn As New clsConnStrings
    Dim a As New clsCommon
    Dim BAL_Categories As New BAL.Categories
    Dim BAL_Category_Mappings As New BAL.Category_Mappings
    Dim svcProduct As New DAL.svcProduct
    Dim svcQuaneRexAttr As New DAL.svcQuaneRexAttributes
    Dim svcAttributes As New DAL.svcAttributes

    Dim svcCategory As New BAL.Categories
    Dim svcLookup As New DAL.svcLookup
    Dim isRowDirty As Boolean = False
    Dim clscommon As New clsCommon

    Public Sub New()
        InitializeComponent()
        ClsLanguages.SetLabels(Me)
        ' Removes the grid's default data-row behavior and registers MyGridDataRowBehavior in its
        ' place, so row interaction in gvProducts2 goes through that class.
        Dim GridBehavior As BaseGridBehavior = TryCast(gvProducts2.GridBehavior, BaseGridBehavior)
        GridBehavior.UnregisterBehavior(GetType(GridViewDataRowInfo))
        GridBehavior.RegisterBehavior(GetType(GridViewDataRowInfo), New MyGridDataRowBehavior())
        clscommon.DetermineIfNoTables()

        ' The loading window stays up across the slow loads below and is closed at the end of the
        ' constructor. Refresh repaints the status at once, because the UI thread is busy until
        ' then.
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Categories"
        frmLoading.lblStatus.Refresh()
        InitbsAttributes()
        initDataGrid()

        Me.PopulateSearchCriteria()
        lblGvProduct2Feedback.Text = ""
        Panel1.Visible = False
        pnlAttributeElements.Visible = False
        btnManageElements.Enabled = False
        ' "Init" seeds a blank attribute header when none exist, so the group grid always has at
        ' least one row to show.
        Me.BindGVProduct2("Init", 0)

        If frmMDI.isBranded Then PictureBox1.Visible = False
        FormsCollection.Forms.Add(Me)

        frmLoading.Close()
    End Sub

    ''' <summary>
    ''' Binds the saved attributes, then inserts a placeholder named "Add New" at index Count, so it
    ''' always sits after the real entries.
    ''' </summary>
    Private Sub InitbsAttributes()
        bsAttributes.DataSource = svcAttributes.GetAttributes
        bsAttributes.AllowNew = True
        Dim pv As New DAL.ProductAttribute
        pv.Name = "Add New"
        bsAttributes.Insert(bsAttributes.Count, pv)
    End Sub

    Sub initDataGrid()
        ' hide all fields except the ones I want
        For index As Integer = (gvProducts.Columns.Count - 1) To 0 Step -1
            If gvProducts.Columns(index).HeaderText = "Category" Then
                gvProducts.Columns(index).IsVisible = True
            ElseIf gvProducts.Columns(index).HeaderText = "Name" Then
                gvProducts.Columns(index).IsVisible = True
            Else
                gvProducts.Columns(index).IsVisible = False

            End If
        Next
    End Sub

    ''' <summary>
    ''' Only "ByAttributeId" and "Normal" load data. Any other BindType leaves the list empty, so
    ''' the grid is cleared.
    ''' </summary>
    Public Sub BindGVProduct(ByVal BindType As String)
        Dim clsProduct As New clsProduct
        Dim qryAllProductSKUs As New List(Of DAL.Product)
        Dim tmpItemId As String = txtSearchBy.Text
        Dim criteria As String = ""

        'grid1 is the master grid and grid2 is the detail grid...

        qryAllProductSKUs.Clear()
        If BindType = "ByAttributeId" Then
            If chkShowProductsThatUseAttribute.Checked = True Then
                ' lblQuaneRexHeaderId must hold an integer, or CInt throws. With the box
                ' unchecked, the list stays empty and the grid is cleared below.
                qryAllProductSKUs = svcQuaneRexAttr.GetAllProductsByAttributeHeaderId(CInt(lblQuaneRexHeaderId.Text))
            End If


        ElseIf BindType = "Normal" Then

            Try
                ' Search-by options 1 to 3 use the typed text as criteria. Options 4 and 5 use the
                ' Value of the item chosen in cmbSearchCriteria. Any exception here is swallowed
                ' and leaves criteria empty.
                If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                    criteria = txtSearchBy.Text
                ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                    Dim tmpItem As ComboBoxItem = cmbSearchCriteria.SelectedItem
                    Dim tmpDisplay As String = tmpItem.Display
                    criteria = tmpItem.Value
                End If
            Catch ex As Exception
            End Try

            ' Blank or whitespace criteria turn both inputs yellow and return without touching the
            ' grid.
            If criteria.Trim = "" Then
                cmbSearchCriteria.BackColor = Color.Yellow
                txtSearchBy.BackColor = Color.Yellow
                Exit Sub
            End If
            ' Sends the chosen search-by text as the field to search on, along with the
            ' deleted-only flag.
            qryAllProductSKUs = clsProduct.GetProductSelectedEF(CStr(cmbSearchBy.SelectedItem), criteria, chkDeletedOnly.Checked, False, True)

        End If


        If qryAllProductSKUs Is Nothing Then
            ClearDatagrid()
        End If

        ' An empty result clears the grid and stops before any column or template setup.
        If qryAllProductSKUs.Count = 0 Then
            ClearDatagrid()


            Exit Sub
        End If
        gvProducts.Visible = True

        Dim bsMaster As New BindingSource
        bsMaster.DataSource = qryAllProductSKUs 'do not use "GetAllProductSKUs()" as order of fields will vary
        bsMaster.DataMember = "Id"
        ' The grid binds straight to the list, not to bsMaster.
        gvProducts.MasterTemplate.DataSource = qryAllProductSKUs

        ' Hides every generated column, then shows four by name. These names must exist as columns
        ' of the bound product list.
        For index As Integer = 0 To (gvProducts.Columns.Count - 1) Step 1
            gvProducts.Columns(index).IsVisible = False
        Next
        gvProducts.Columns("Name").IsVisible = True
        gvProducts.Columns("Id").IsVisible = True
        gvProducts.Columns("SKU").IsVisible = True
        gvProducts.Columns("Price").IsVisible = True


        ' With an event data provider, child rows are supplied through the grid's RowSourceNeeded
        ' event instead of a data relation.
        gvProducts.Templates(0).HierarchyDataProvider = New GridViewEventDataProvider(gvProducts.Templates(0))

        ' Create a new child template here if a row define one already exists then no need to add another.
        Dim IsNewTemplateNeeded As Boolean = True
        Try
            ' Will generate exception in case there is no child template
            Dim template As GridViewTemplate = gvProducts.Templates(0).Templates(0)
            IsNewTemplateNeeded = False
        Catch ex As Exception
            IsNewTemplateNeeded = True
        End Try


        ' The child template is built only on the first bind. Later binds reuse it, so its columns
        ' are never added twice.
        If IsNewTemplateNeeded Then
            Dim newTemplate As GridViewTemplate = New GridViewTemplate()
            ' Columns are declared by hand. The two id columns are kept for lookups but hidden.
            newTemplate.AutoGenerateColumns = False
            newTemplate.AutoSizeColumnsMode = GridViewAutoSizeColumnsMode.Fill
            newTemplate.Columns.Add("Id", "Id")
            newTemplate.Columns.Add("ProductAttributeMappingId", "ProductAttributeMappingId")
            newTemplate.Columns.Add("Name", "Name")
            newTemplate.Columns.Add("PriceAdjustment", "PriceAdjustment")
            newTemplate.Columns.Add("WeightAdjustment", "WeightAdjustment")
            newTemplate.Columns.Add("ColorSquaresRgb", "ColorSquaresRgb")
            newTemplate.Columns.Add("IsPreSelected", "IsPreSelected", "IsPreSelected")
            newTemplate.Columns.Add("DisplayOrder", "DisplayOrder")

            newTemplate.Columns(0).IsVisible = False
            newTemplate.Columns(1).IsVisible = False

            newTemplate.ShowFilteringRow = False
            newTemplate.ShowChildViewCaptions = False
            newTemplate.ShowFilteringRow = False
            newTemplate.ShowHeaderCellButtons = False
            newTemplate.ShowRowHeaderColumn = False
            newTemplate.ShowParentGroupSummaries = False
            gvProducts.Templates(0).Templates.Add(newTemplate)
            ' The provider is set after Add so that Templates(0).Templates(0) exists. The check
            ' above ensures this is newTemplate.
            newTemplate.HierarchyDataProvider = New GridViewEventDataProvider(gvProducts.Templates(0).Templates(0))

        End If

    End Sub

    ''' <summary>
    ''' BindType picks the source: "All", "ByPVId" (tmpPVid is used only here), "BySearch" on
    ''' txtGroupName, or "Init".
    ''' </summary>
    Public Sub BindGVProduct2(ByVal BindType As String, ByVal tmpPVid As Integer)
        Dim list2 As New List(Of DAL.QuaneRexAttrHeader)

        If BindType = "All" Then
            list2 = svcQuaneRexAttr.GetAllAttrHeaders

        ElseIf BindType = "ByPVId" Then
            ' With the checkbox unchecked, list2 stays empty and the grid is left as it was.
            If chkSelectEachAttrGroup.Checked Then
                list2 = svcQuaneRexAttr.GetAllAttrHeadersByPVId(tmpPVid)
            End If

        ElseIf BindType = "BySearch" Then
            list2 = svcQuaneRexAttr.GetAllAttrHeadersByGroupName(txtGroupName.Text)
        ElseIf BindType = "Init" Then
            list2 = svcQuaneRexAttr.GetAllAttrHeaders
            ' On an empty table, one header is inserted with a blank GroupName, and "All" is bound
            ' by recursion. Back here, list2 is still empty. The Else branch below has no case for
            ' "Init", so the recursive binding is kept.
            If list2.Count = 0 Then
                Dim p As New DAL.QuaneRexAttrHeader
                p.ProductAttributeId = 9999999
                p.GroupName = ""
                p.crdate = Now
                svcQuaneRexAttr.InsertNewAttrHeader(p)
                BindGVProduct2("All", 0)
            End If

        End If

        Dim list As New List(Of DAL.QuaneRexAttrHeader)

        If list2.Count > 0 Then
            ' Detaches the old source before binding the new list.
            gvProducts2.DataSource = DBNull.Value
            list = list2

            ' For example, three headers give "3 groups were found and loaded below ".
            lblGvProduct2Feedback.Text = CStr(list.Count) & " groups were found and loaded below "

            lblGvProduct2Feedback.ForeColor = Color.SteelBlue

            bsProducts.DataSource = list
            bsProducts.DataMember = "Id"

            gvProducts2.MasterTemplate.DataSource = bsProducts.DataSource

            '' ''***** Then add the hierarchy child template 
            Dim childTepmlate As GridViewTemplate = gvProducts2.Templates(0)
            childTepmlate.AutoGenerateColumns = False
            childTepmlate.HierarchyDataProvider = New GridViewEventDataProvider(gvProducts2.Templates(0))
        Else


            ' An empty "All" or "BySearch" result shows the red message and empties the grid.
            ' "ByPVId" does this only while the checkbox is checked.
            If BindType = "All" Or BindType = "BySearch" Then

                lblGvProduct2Feedback.Text = "No groups were found for the selected product "
                lblGvProduct2Feedback.ForeColor = Color.DarkRed

                gvProducts2.Rows.Clear()

            ElseIf BindType = "ByPVId" And chkSelectEachAttrGroup.Checked Then

                lblGvProduct2Feedback.Text = "No groups were found for the selected product"
                lblGvProduct2Feedback.ForeColor = Color.DarkRed

                gvProducts2.Rows.Clear()

            End If


        End If
    End Sub

End Class
