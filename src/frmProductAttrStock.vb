' Lets a user search products by one of five localized criteria, list the matches in a
' hierarchical grid whose child rows are loaded per product, and, for a selected child row with a
' SKU, fill a flat attribute grid with one row per attribute combination and its stock details.
' Each attribute row holds up to eight attribute slots of four cells each. The eight blnAttrNShown
' flags are shared state: GetAttrsBySku sets them while filling rows, CreateSortedAttributeList
' and HideGridColumnsNotShown read them, and InitGridBools resets them and clears the columns so
' SetUpGridColumns rebuilds the layout. Each row's map-id/value-id pairs are sorted, turned into
' an attributes XML string through svcAttr, and used to find the matching combination. Editing a
' cell writes the whole row back, inserting a new combination or updating the existing one
' depending on the hidden combination id.
Imports System.Linq
Imports System.Security.Cryptography
Imports System, System.Collections, System.ComponentModel, System.Data, System.Drawing, System.Text
Imports System.Windows.Forms
Imports TreeViewMS
Imports QuaneRex.Nop.Tables.ImageHelpers
Imports VM.xPort.Ds2xl

Public Class frmProductAttrStock
    Dim clsconn As New clsConnStrings
    Dim gblNow As DateTime = DateTime.Now
    Dim fck1 As New WinFckEditor.FckEditor
    Dim fck2 As New WinFckEditor.FckEditor
    ''' <summary>
    ''' Set from the "Media.Images.StoreInDB" setting in the constructor; it falls back to True when
    ''' reading or converting that setting throws.
    ''' </summary>
    Dim gblMediaStoreInDb As Boolean
    Dim objSettings As New clsCommon
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Private tblProduct As New List(Of DAL.Product)
    Private svcProduct As New DAL.svcProduct
    Private svcLookup As New DAL.svcLookup
    Private svcCategory As New BAL.Categories
    Private svcLanguage As New DAL.svcLanguage
    Private svcAttr As New DAL.svcAttributes

    ''' <summary>
    ''' One flag per attribute slot. GetAttrsBySku sets a flag once any row uses that slot. The
    ''' flags therefore accumulate across every SKU loaded since the last InitGridBools, and they
    ''' decide which hidden cells are read and which column groups stay visible.
    ''' </summary>
    Private blnAttr1Shown As Boolean = False
    Private blnAttr2Shown As Boolean = False
    Private blnAttr3Shown As Boolean = False
    Private blnAttr4Shown As Boolean = False
    Private blnAttr5Shown As Boolean = False
    Private blnAttr6Shown As Boolean = False
    Private blnAttr7Shown As Boolean = False
    Private blnAttr8Shown As Boolean = False
    Private objCommon As New clsCommon
    ''' <summary>
    ''' InitializeComponent must run first because every later step touches designer controls.
    ''' PopulateSearchCriteria sets SelectedIndex, which fires cmbSearchBy_SelectedIndexChanged and
    ''' shows the right input control before SetLabels applies the localized captions.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        objCommon.DetermineIfNoTables()
        Try
            ' The setting value is converted implicitly to Boolean, so a missing or non-Boolean
            ' value lands in the Catch and yields True.
            gblMediaStoreInDb = objSettings.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try
        resizeForm()
        initDataGrid()
        PopulateSearchCriteria()

        ClsLanguages.SetLabels(Me)
    End Sub

    ''' <summary>
    ''' Docks both split panels to fill and hides the product grid until a search returns rows. The
    ''' working-area rectangle is read but not applied.
    ''' </summary>
    Public Sub resizeForm()
        Dim r As Rectangle
        r = Screen.PrimaryScreen.WorkingArea

        SplitPanel1.Dock = DockStyle.Fill
        gvProducts.Visible = False
        SplitPanel1.Dock = DockStyle.Fill
        SplitPanel2.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' The localized item texts double as mode identifiers: the other handlers compare SelectedItem
    ''' against the same lookup keys. Keys 1 to 3 take free text, key 4 selects a category and key 5
    ''' selects a manufacturer, so the order here fixes the meaning of each index.
    ''' </summary>
    Public Sub PopulateSearchCriteria()
        'Populate the search by dropdown list

        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))

        cmbSearchBy.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Clears the previous input and the yellow highlight that BindProductsToDataGridView sets on
    ''' empty input, then swaps between the free-text box and the criteria dropdown. For categories
    ''' and manufacturers it refills the dropdown from the active-only lists.
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        txtSearchBy.Text = ""
        cmbSearchCriteria.BackColor = System.Drawing.Color.White
        txtSearchBy.BackColor = System.Drawing.Color.White
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True

        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim mlist As List(Of DAL.Category) = svcCategory.GetDataOrderByActiveOnly()
            For Each m As DAL.Category In mlist
                Dim mName As Object
                ' A child category shows its parent in brackets, e.g. "Shirts" under "Men" becomes
                ' "Shirts (Men)". Because VB string equality treats Nothing as "", a missing
                ' parent name also yields the plain name.
                If m.ParentCategoryName = "" Then
                    mName = m.Name
                Else
                    mName = m.Name & " (" & m.ParentCategoryName & ")"
                End If
                ' Each item carries the display text plus the Id. BindProductsToDataGridView later
                ' reads the Id back from the item's Value as the search value.
                cmbSearchCriteria.Items.Add(New ComboBoxItem(mName, m.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"


        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim mlist As List(Of DAL.Manufacturer) = svcLookup.GetManufacturerActiveOnly()
            For Each m As DAL.Manufacturer In mlist
                cmbSearchCriteria.Items.Add(New ComboBoxItem(m.Name, m.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If
    End Sub

    ''' <summary>
    ''' Walks the columns from last to first and leaves only the "Category" and "Name" headers
    ''' visible. After a search, BindProductsToDataGridView narrows the visible columns again to
    ''' "Name" alone.
    ''' </summary>
    Sub initDataGrid()
        For ii As Integer = gvProducts.Columns.Count - 1 To 0 Step -1
            If gvProducts.Columns(ii).HeaderText = "Category" Then
                gvProducts.Columns(ii).IsVisible = True
            ElseIf gvProducts.Columns(ii).HeaderText = "Name" Then
                gvProducts.Columns(ii).IsVisible = True
            Else
                gvProducts.Columns(ii).IsVisible = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only hides the grid. The previous data source stays bound until the next successful search
    ''' replaces it.
    ''' </summary>
    Sub ClearDatagrid()
        gvProducts.Visible = False
    End Sub

    ''' <summary>
    ''' Works out the search value from the active mode: the text box for modes 1 to 3, or the
    ''' selected dropdown item's Id for modes 4 and 5. It then queries products and binds the
    ''' results to the master template.
    ''' </summary>
    Sub BindProductsToDataGridView()
        Dim myforms As New clsProduct

        Dim tbl2 As List(Of DAL.Product) = New List(Of DAL.Product)
        Dim x = txtSearchBy.Text
        Dim myVal As String = ""
        ' Any failure here is swallowed and leaves myVal as "". For example, if no dropdown item
        ' is selected, the DirectCast gives Nothing and reading Display throws, so the code ends
        ' in the yellow highlight branch.
        Try
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or _
                cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or _
                cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                myVal = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or _
                cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim myItem As ComboBoxItem = DirectCast(cmbSearchCriteria.SelectedItem, ComboBoxItem)
                Dim x1 As String = myItem.Display
                myVal = CStr(myItem.Value)
            End If
        Catch ex As Exception
        End Try
        ' A blank or whitespace-only value highlights both inputs in yellow and skips the query.
        If myVal.Trim = "" Then
            cmbSearchCriteria.BackColor = Color.Yellow
            txtSearchBy.BackColor = Color.Yellow
        Else

            ' The localized mode text itself is passed as the search type, together with the value
            ' and the deleted-only checkbox.
            tbl2 = myforms.GetProductSelectedEF(cmbSearchBy.SelectedItem, myVal, chkDeletedOnly.Checked, False, False)

            If tbl2 Is Nothing Then
                ClearDatagrid()
            End If
            If tbl2.Count = 0 Then
                ClearDatagrid()
            Else
                gvProducts.Visible = True
                Dim Nop_ProductBindingSource = New BindingSource
                Nop_ProductBindingSource.DataSource = tbl2
                Nop_ProductBindingSource.DataMember = "Id"

                gvProducts.MasterTemplate.DataSource = tbl2
                ' The grid auto-generates a column per product property, so all columns are hidden
                ' first and then only "Name" is shown.
                For ii As Integer = 0 To gvProducts.Columns.Count - 1
                    gvProducts.Columns(ii).IsVisible = False
                Next

                gvProducts.Columns("Name").IsVisible = True

                ' With an event data provider, the child template's rows are supplied on demand by
                ' gvProducts_RowSourceNeeded rather than from a bound relation.
                gvProducts.Templates(0).HierarchyDataProvider = New Telerik.WinControls.UI.GridViewEventDataProvider(gvProducts.Templates(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Attribute loading only happens for a child row: the row must have a "SKU" cell and its
    ''' Parent must be a grid row, i.e. a variant row built in gvProducts_RowSourceNeeded. A child
    ''' row with no SKU value only shows an error message.
    ''' </summary>
    Private Sub gvProducts_CurrentRowChanged(sender As Object, e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles gvProducts.CurrentRowChanged
        Dim curRow As Telerik.WinControls.UI.GridViewRowInfo = e.CurrentRow
        Dim productId As String
        Dim productVariantId As String

        If Not e.CurrentRow.Cells("id") Is Nothing Then
            productId = e.CurrentRow.Cells("id").Value
        Else
            productId = 0
        End If

        If Not e.CurrentRow.Cells("SKU") Is Nothing Then
            If TypeOf e.CurrentRow.Parent Is Telerik.WinControls.UI.GridViewRowInfo Then
                Dim pRow As Telerik.WinControls.UI.GridViewRowInfo = e.CurrentRow.Parent

                If e.CurrentRow.Cells("SKU").Value Is Nothing Then
                    MessageBox.Show("Please assign a SKU using Products --> Edit Products.  You must assign a SKU number to this item to maintain stock levels and/or associate an ERP Item Number.", "ERROR")
                Else
                    ' The product id comes from the parent row, and the variant id from the
                    ' child's "Productvariantid" cell. Both are kept in the hidden text boxes.
                    productId = pRow.Cells("id").Value
                    hdnproductId.Text = productId
                    productVariantId = e.CurrentRow.Cells("Productvariantid").Value
                    hdnProductVariantid.Text = productVariantId

                    Try
                        ' Resetting the flags clears the columns as well, so GetAttrsBySku builds
                        ' a fresh layout for this SKU alone. Any exception while loading is
                        ' ignored and leaves the grid partly filled.
                        InitGridBools()
                        gvAttr.Rows.Clear()
                        GetAttrsBySku(e.CurrentRow.Cells("Sku").Value)

                    Catch xx As Exception

                    End Try

                End If

            End If
        Else
            productVariantId = 0
        End If

    End Sub


    ''' <summary>
    ''' Called when a product row is expanded. It loads the product data for the parent's Id and
    ''' adds one child row per returned product, with SKU, Price, Name and ProductVariantId (set
    ''' from that product's Id). The BindingSource only carries the list, which is cast straight
    ''' back.
    ''' </summary>
    Private Sub gvProducts_RowSourceNeeded(sender As Object, e As Telerik.WinControls.UI.GridViewRowSourceNeededEventArgs) Handles gvProducts.RowSourceNeeded
        Dim pVarBindingSource As New BindingSource
        Dim x As Integer = CType(e.ParentRow.DataBoundItem, DAL.Product).Id
        pVarBindingSource.DataSource = svcProduct.GetProductDataById(x)

        Dim plist As List(Of DAL.Product) = pVarBindingSource.DataSource

        e.Template.Rows.Clear()

        For Each p As DAL.Product In plist
            Dim r As Telerik.WinControls.UI.GridViewRowInfo = e.Template.Rows.NewRow()
            r.Cells("SKU").Value = p.Sku
            r.Cells("Price").Value = p.Price
            r.Cells("Name").Value = p.Name
            r.Cells("ProductVariantId").Value = p.Id

            e.SourceCollection.Add(r)
        Next
    End Sub

    ''' <summary>
    ''' Resets everything tied to a previous selection before searching: grid visibility, slot
    ''' flags, attribute columns and the hidden product and variant ids.
    ''' </summary>
    Private Sub btnGetProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetProducts.Click
        ClearDatagrid()
        InitGridBools()
        hdnproductId.Text = 0
        hdnProductVariantid.Text = 0
        BindProductsToDataGridView()
    End Sub

    ''' <summary>
    ''' Fetches the attribute mappings for the SKU and passes their names in order to
    ''' Get_AttrCombinations, which is called with one argument per attribute. For example, two
    ''' mappings named Color and Size give Get_AttrCombinations(sku, "Color", "Size"). With zero
    ''' mappings, or more than eight, CombList stays empty, so no rows are added, but the columns
    ''' are still set up and hidden.
    ''' </summary>
    Private Sub GetAttrsBySku(ByVal sku As String)

        Dim PVAVMap As List(Of DAL.clsPVAVMap) = svcAttr.Get_PVAVMapBySKU(sku)
        Dim CombList As New List(Of DAL.clsAttrCombination)

        If PVAVMap.Count = 0 Then
        ElseIf PVAVMap.Count = 1 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName)
        ElseIf PVAVMap.Count = 2 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName)
        ElseIf PVAVMap.Count = 3 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName)
        ElseIf PVAVMap.Count = 4 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName, PVAVMap(3).AttributeName)
        ElseIf PVAVMap.Count = 5 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName, PVAVMap(3).AttributeName, PVAVMap(4).AttributeName)
        ElseIf PVAVMap.Count = 6 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName, PVAVMap(3).AttributeName, PVAVMap(4).AttributeName, PVAVMap(5).AttributeName)
        ElseIf PVAVMap.Count = 7 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName, PVAVMap(3).AttributeName, PVAVMap(4).AttributeName, PVAVMap(5).AttributeName, PVAVMap(6).AttributeName)
        ElseIf PVAVMap.Count = 8 Then
            CombList = svcAttr.Get_AttrCombinations(sku, PVAVMap(0).AttributeName, PVAVMap(1).AttributeName, PVAVMap(2).AttributeName, PVAVMap(3).AttributeName, PVAVMap(4).AttributeName, PVAVMap(5).AttributeName, PVAVMap(6).AttributeName, PVAVMap(7).AttributeName)
        End If
        ' Builds the layout only when no columns exist. During btnShowAll_Click the columns made
        ' for the first SKU are reused for every later SKU.
        SetUpGridColumns()
        For Each m As DAL.clsAttrCombination In CombList


            ' Cells are filled by index and must match the layout in SetUpGridColumns: 0 is SKU,
            ' 39 is hdnPID, and slot N uses cells 4N-3 to 4N. For example, slot 3 uses cells 9 to
            ' 12.
            Dim rInfo As New Telerik.WinControls.UI.GridViewDataRowInfo(gvAttr.MasterView)
            rInfo.Cells(0).Value = m.Sku
            rInfo.Cells(39).Value = m.PID


            ' An AttrId of 0 marks an unused slot. Its cells stay empty and its flag is not set by
            ' this row.
            If m.AttrId1 <> 0 Then
                rInfo.Cells(1).Value = m.PVAVMapId1
                rInfo.Cells(2).Value = m.AttrName1
                rInfo.Cells(3).Value = m.AttrValueId1
                rInfo.Cells(4).Value = m.AttrValueName1
                blnAttr1Shown = True
            End If
            If m.AttrId2 <> 0 Then
                rInfo.Cells(5).Value = m.PVAVMapId2
                rInfo.Cells(6).Value = m.AttrName2
                rInfo.Cells(7).Value = m.AttrValueId2
                rInfo.Cells(8).Value = m.AttrValueName2
                blnAttr2Shown = True
            End If
            If m.AttrId3 <> 0 Then
                rInfo.Cells(9).Value = m.PVAVMapId3
                rInfo.Cells(10).Value = m.AttrName3
                rInfo.Cells(11).Value = m.AttrValueId3
                rInfo.Cells(12).Value = m.AttrValueName3
                blnAttr3Shown = True
            End If
            If m.AttrId4 <> 0 Then
                rInfo.Cells(13).Value = m.PVAVMapId4
                rInfo.Cells(14).Value = m.AttrName4
                rInfo.Cells(15).Value = m.AttrValueId4
                rInfo.Cells(16).Value = m.AttrValueName4
                blnAttr4Shown = True
            End If
            If m.AttrId5 <> 0 Then
                rInfo.Cells(17).Value = m.PVAVMapId5
                rInfo.Cells(18).Value = m.AttrName5
                rInfo.Cells(19).Value = m.AttrValueId5
                rInfo.Cells(20).Value = m.AttrValueName5
                blnAttr5Shown = True
            End If
            If m.AttrId6 <> 0 Then
                rInfo.Cells(21).Value = m.PVAVMapId6
                rInfo.Cells(22).Value = m.AttrName6
                rInfo.Cells(23).Value = m.AttrValueId6
                rInfo.Cells(24).Value = m.AttrValueName6
                blnAttr6Shown = True
            End If
            If m.AttrId7 <> 0 Then
                rInfo.Cells(25).Value = m.PVAVMapId7
                rInfo.Cells(26).Value = m.AttrName7
                rInfo.Cells(27).Value = m.AttrValueId7
                rInfo.Cells(28).Value = m.AttrValueName7
                blnAttr7Shown = True
            End If
            If m.AttrId8 <> 0 Then
                rInfo.Cells(29).Value = m.PVAVMapId8
                rInfo.Cells(30).Value = m.AttrName8
                rInfo.Cells(31).Value = m.AttrValueId8
                rInfo.Cells(32).Value = m.AttrValueName8
                blnAttr8Shown = True
            End If
            ' The pairs are read back from the hidden cells just filled, so the stock lookup sees
            ' exactly what the row shows before the row is added.
            Dim mysLIst As SortedList = CreateSortedAttributeList(rInfo)
            rInfo = GetStockQty(mysLIst, rInfo)
            gvAttr.Rows.Add(rInfo)

        Next
        ' Recomputed after every SKU. After a Show All, the last call reflects the flags gathered
        ' from all SKUs.
        HideGridColumnsNotShown()
    End Sub

    ''' <summary>
    ''' Maps each used slot's PVAVMapId (key) to its attribute value id (value). SortedList orders
    ''' by key, so the XML is built in ascending map-id order whatever the slot order. For example,
    ''' slot 1 (42→7) and slot 2 (17→3) are enumerated as 17→3, then 42→7. Empty cells convert to 0
    ''' through CInt, and any pair with a 0 is left out. A map id that repeats within one row makes
    ''' Add throw.
    ''' </summary>
    Function CreateSortedAttributeList(ByVal rowInfo As Telerik.WinControls.UI.GridViewDataRowInfo) As SortedList

        Dim myslist As New SortedList
        If blnAttr1Shown Then
            Dim x1 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId1").Value)
            Dim y1 As Integer = CInt(rowInfo.Cells("hdnAttrValueId1").Value)
            If x1 <> 0 And y1 <> 0 Then
                myslist.Add(x1, y1)
            End If
        End If
        If blnAttr2Shown Then
            Dim x2 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId2").Value)
            Dim y2 As Integer = CInt(rowInfo.Cells("hdnAttrValueId2").Value)
            If x2 <> 0 And y2 <> 0 Then
                myslist.Add(x2, y2)
            End If
        End If
        If blnAttr3Shown Then
            Dim x3 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId3").Value)
            Dim y3 As Integer = CInt(rowInfo.Cells("hdnAttrValueId3").Value)
            If x3 <> 0 And y3 <> 0 Then
                myslist.Add(x3, y3)
            End If
        End If
        If blnAttr4Shown Then
            Dim x4 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId4").Value)
            Dim y4 As Integer = CInt(rowInfo.Cells("hdnAttrValueId4").Value)
            If x4 <> 0 And y4 <> 0 Then
                myslist.Add(x4, y4)
            End If
        End If
        If blnAttr5Shown Then
            Dim x5 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId5").Value)
            Dim y5 As Integer = CInt(rowInfo.Cells("hdnAttrValueId5").Value)
            If x5 <> 0 And y5 <> 0 Then
                myslist.Add(x5, y5)
            End If
        End If
        If blnAttr6Shown Then
            Dim x6 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId6").Value)
            Dim y6 As Integer = CInt(rowInfo.Cells("hdnAttrValueId6").Value)
            If x6 <> 0 And y6 <> 0 Then
                myslist.Add(x6, y6)
            End If
        End If
        If blnAttr7Shown Then
            Dim x7 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId7").Value)
            Dim y7 As Integer = CInt(rowInfo.Cells("hdnAttrValueId7").Value)
            If x7 <> 0 And y7 <> 0 Then
                myslist.Add(x7, y7)
            End If
        End If
        If blnAttr8Shown Then
            Dim x8 As Integer = CInt(rowInfo.Cells("hdnPVAVMapId8").Value)
            Dim y8 As Integer = CInt(rowInfo.Cells("hdnAttrValueId8").Value)
            If x8 <> 0 And y8 <> 0 Then
                myslist.Add(x8, y8)
            End If
        End If
        Return myslist
    End Function

    ''' <summary>
    ''' Clears the flags and columns once, then appends rows for every product the service returns,
    ''' skipping empty SKUs. Because nothing is reset between SKUs, the flags become the union of
    ''' all SKUs' slots.
    ''' </summary>
    Private Sub btnShowAll_Click(sender As System.Object, e As System.EventArgs) Handles btnShowAll.Click
        InitGridBools()
        Dim allPlist As List(Of DAL.Product) = svcProduct.GetProductNameandSkuOnlyWithAttributes(False, " ")
        gvAttr.Rows.Clear()
        For Each p As DAL.Product In allPlist
            If p.Sku <> Nothing And p.Sku <> "" Then
                GetAttrsBySku(p.Sku)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clearing the columns also makes the next SetUpGridColumns call rebuild the full 41-column
    ''' layout.
    ''' </summary>
    Sub InitGridBools()
        blnAttr1Shown = False
        blnAttr2Shown = False
        blnAttr3Shown = False
        blnAttr4Shown = False
        blnAttr5Shown = False
        blnAttr6Shown = False
        blnAttr7Shown = False
        blnAttr8Shown = False
        gvAttr.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Refreshes each row's stock details from the stored combinations. GetStockQty updates the row
    ''' in place, so its return value is not needed here.
    ''' </summary>
    Private Sub btnStock_Click(sender As System.Object, e As System.EventArgs) Handles btnStock.Click
        For Each i As Telerik.WinControls.UI.GridViewDataRowInfo In gvAttr.Rows
            Dim mySort As SortedList = CreateSortedAttributeList(i)
            GetStockQty(mySort, i)
        Next
    End Sub

    ''' <summary>
    ''' Builds the attributes XML from the sorted pairs and looks up combinations for the row's
    ''' hdnPID that match it exactly. With no match, the cells are left unchanged, so a new
    ''' combination keeps an empty hdnPVAComboId and is inserted on its first edit. With several
    ''' matches, the last one's values remain. Price shows the combination's overridden price.
    ''' </summary>
    Function GetStockQty(ByVal mysLIst As SortedList, ByVal rowInfo As Telerik.WinControls.UI.GridViewDataRowInfo) As Telerik.WinControls.UI.GridViewDataRowInfo

        Dim attrStr As String = ""
        attrStr = MakeAttrXMLString(mysLIst)
        Dim product As New DAL.Product
        Dim pID As Integer = rowInfo.Cells("hdnPID").Value
        product.Id = pID
        Dim stock As List(Of DAL.ProductAttributeCombination) = svcAttr.FindProductAttributeCombinationExact(product, attrStr)
        If stock.Count > 0 Then
            For Each combo As DAL.ProductAttributeCombination In stock
                rowInfo.Cells("Stock").Value = combo.StockQuantity
                rowInfo.Cells("hdnPVAComboId").Value = combo.Id
                rowInfo.Cells("AttrSku").Value = combo.Sku
                rowInfo.Cells("ManufacturerPartNumber").Value = combo.ManufacturerPartNumber
                rowInfo.Cells("GTIN").Value = combo.Gtin
                rowInfo.Cells("Price").Value = combo.OverriddenPrice
                rowInfo.Cells("AllowOutOfStock").Value = combo.AllowOutOfStockOrders
            Next
        End If
        Return rowInfo
    End Function

    ''' <summary>
    ''' Folds the pairs in key order into one string. Each call to AddProductAttribute gets the
    ''' string built so far, an attribute carrying the map id, and the value id, and returns the
    ''' extended string. An empty list gives "".
    ''' </summary>
    Function MakeAttrXMLString(ByVal myslist As SortedList) As String
        Dim result As String = ""
        Dim myState As System.Collections.IDictionaryEnumerator = myslist.GetEnumerator()
        While myState.MoveNext()
            Dim value As Object = myState.Current
            Dim p As New DAL.ProductAttribute
            p.Id = Convert.ToInt32(value.key)
            result = svcAttr.AddProductAttribute(result, p, value.value)
        End While
        Return result
    End Function
    ''' <summary>
    ''' Shows every column first, so groups from an earlier pass can reappear, then hides the four
    ''' columns of each unused slot. Hiding every "hdn" column runs last, so id columns stay hidden
    ''' even inside visible groups.
    ''' </summary>
    Sub HideGridColumnsNotShown()
        For Each c As Telerik.WinControls.UI.GridViewDataColumn In gvAttr.Columns
            c.IsVisible = True
        Next
        If blnAttr1Shown = False Then
            gvAttr.Columns(1).IsVisible = False
            gvAttr.Columns(2).IsVisible = False
            gvAttr.Columns(3).IsVisible = False
            gvAttr.Columns(4).IsVisible = False
        End If

        If blnAttr2Shown = False Then
            gvAttr.Columns(5).IsVisible = False
            gvAttr.Columns(6).IsVisible = False
            gvAttr.Columns(7).IsVisible = False
            gvAttr.Columns(8).IsVisible = False
        End If

        If blnAttr3Shown = False Then
            gvAttr.Columns(9).IsVisible = False
            gvAttr.Columns(10).IsVisible = False
            gvAttr.Columns(11).IsVisible = False
            gvAttr.Columns(12).IsVisible = False
        End If

        If blnAttr4Shown = False Then
            gvAttr.Columns(13).IsVisible = False
            gvAttr.Columns(14).IsVisible = False
            gvAttr.Columns(15).IsVisible = False
            gvAttr.Columns(16).IsVisible = False
        End If

        If blnAttr5Shown = False Then
            gvAttr.Columns(17).IsVisible = False
            gvAttr.Columns(18).IsVisible = False
            gvAttr.Columns(19).IsVisible = False
            gvAttr.Columns(20).IsVisible = False
        End If

        If blnAttr6Shown = False Then
            gvAttr.Columns(21).IsVisible = False
            gvAttr.Columns(22).IsVisible = False
            gvAttr.Columns(23).IsVisible = False
            gvAttr.Columns(24).IsVisible = False
        End If

        If blnAttr7Shown = False Then
            gvAttr.Columns(25).IsVisible = False
            gvAttr.Columns(26).IsVisible = False
            gvAttr.Columns(27).IsVisible = False
            gvAttr.Columns(28).IsVisible = False
        End If

        If blnAttr8Shown = False Then
            gvAttr.Columns(29).IsVisible = False
            gvAttr.Columns(30).IsVisible = False
            gvAttr.Columns(31).IsVisible = False
            gvAttr.Columns(32).IsVisible = False
        End If
        For Each c As Telerik.WinControls.UI.GridViewDataColumn In gvAttr.Columns
            If Mid(c.Name, 1, 3) = "hdn" Then
                c.IsVisible = False
            End If
        Next

    End Sub
    ''' <summary>
    ''' Creates 41 columns once, from index 0 to 40, with a checkbox only at 38. The Names set here
    ''' are the keys used by every Cells("...") lookup in this form, and the indexes are the ones
    ''' GetAttrsBySku writes to, so any change must be made in both places. Columns 33 to 38 hold
    ''' the combination's own details, and 39 and 40 hold the hidden product and combination ids.
    ''' </summary>
    Sub SetUpGridColumns()
        If gvAttr.Columns.Count = 0 Then
            For ii As Integer = 0 To 40
                If ii = 38 Then   'this is the boolean checkbox column
                    Dim colX As New Telerik.WinControls.UI.GridViewCheckBoxColumn
                    gvAttr.Columns.Add(colX)
                Else
                    Dim colX As New Telerik.WinControls.UI.GridViewTextBoxColumn
                    gvAttr.Columns.Add(colX)
                End If
            Next
            gvAttr.Columns(0).Name = "SKU"
            gvAttr.Columns(0).HeaderText = "Sku"
            gvAttr.Columns(1).Name = "hdnPVAVMapId1"
            gvAttr.Columns(2).Name = "AttrName1"
            gvAttr.Columns(2).HeaderText = "Attr 1"
            gvAttr.Columns(3).Name = "hdnAttrValueId1"
            gvAttr.Columns(4).Name = "AttrValueName1"
            gvAttr.Columns(4).HeaderText = "Attr 1 Value"
            gvAttr.Columns(5).Name = "hdnPVAVMapId2"
            gvAttr.Columns(6).Name = "AttrName2"
            gvAttr.Columns(6).HeaderText = "Attr 2"
            gvAttr.Columns(7).Name = "hdnAttrValueId2"
            gvAttr.Columns(8).Name = "AttrValueName2"
            gvAttr.Columns(8).HeaderText = "Attr 2 Value"
            gvAttr.Columns(9).Name = "hdnPVAVMapId3"
            gvAttr.Columns(10).Name = "AttrName3"
            gvAttr.Columns(10).HeaderText = "Attr 3"
            gvAttr.Columns(11).Name = "hdnAttrValueId3"
            gvAttr.Columns(12).Name = "AttrValueName3"
            gvAttr.Columns(12).HeaderText = "Attr 3 Value"
            gvAttr.Columns(13).Name = "hdnPVAVMapId4"
            gvAttr.Columns(14).Name = "AttrName4"
            gvAttr.Columns(14).HeaderText = "Attr 4"
            gvAttr.Columns(15).Name = "hdnAttrValueId4"
            gvAttr.Columns(16).Name = "AttrValueName4"
            gvAttr.Columns(16).HeaderText = "Attr 4 Value"
            gvAttr.Columns(17).Name = "hdnPVAVMapId5"
            gvAttr.Columns(18).Name = "AttrName5"
            gvAttr.Columns(18).HeaderText = "Attr 5"
            gvAttr.Columns(19).Name = "hdnAttrValueId5"
            gvAttr.Columns(20).Name = "AttrValueName5"
            gvAttr.Columns(20).HeaderText = "Attr 5 Value"
            gvAttr.Columns(21).Name = "hdnPVAVMapId6"
            gvAttr.Columns(22).Name = "AttrName6"
            gvAttr.Columns(22).HeaderText = "Attr 6"
            gvAttr.Columns(23).Name = "hdnAttrValueId6"
            gvAttr.Columns(24).Name = "AttrValueName6"
            gvAttr.Columns(24).HeaderText = "Attr 6 Value"
            gvAttr.Columns(25).Name = "hdnPVAVMapId7"
            gvAttr.Columns(26).Name = "AttrName7"
            gvAttr.Columns(26).HeaderText = "Attr 7"
            gvAttr.Columns(27).Name = "hdnAttrValueId7"
            gvAttr.Columns(28).Name = "AttrValueName7"
            gvAttr.Columns(28).HeaderText = "Attr 7 Value"
            gvAttr.Columns(29).Name = "hdnPVAVMapId8"
            gvAttr.Columns(30).Name = "AttrName8"
            gvAttr.Columns(30).HeaderText = "Attr 8"
            gvAttr.Columns(31).Name = "hdnAttrValueId8"
            gvAttr.Columns(32).Name = "AttrValueName8"
            gvAttr.Columns(32).HeaderText = "Attr 8 Value"
            gvAttr.Columns(33).HeaderText = "AttrSku"
            gvAttr.Columns(33).Name = "AttrSku"
            gvAttr.Columns(34).HeaderText = "Man Part No"
            gvAttr.Columns(34).Name = "ManufacturerPartNumber"
            gvAttr.Columns(35).HeaderText = "GTIN"
            gvAttr.Columns(35).Name = "GTIN"
            gvAttr.Columns(36).HeaderText = "Stock"
            gvAttr.Columns(36).Name = "Stock"
            gvAttr.Columns(37).HeaderText = "Price"
            gvAttr.Columns(37).Name = "Price"
            gvAttr.Columns(38).HeaderText = "Allow Out of Stock"
            gvAttr.Columns(38).Name = "AllowOutOfStock"
            gvAttr.Columns(39).HeaderText = "PID"
            gvAttr.Columns(39).Name = "hdnPID"
            gvAttr.Columns(40).HeaderText = "PVAComboId"
            gvAttr.Columns(40).Name = "hdnPVAComboId"
        End If

    End Sub
    ''' <summary>
    ''' Any finished cell edit saves the whole row. The attributes XML is rebuilt from the row's
    ''' hidden ids, and the row's stock, SKU, part number, GTIN, price and out-of-stock flag are
    ''' sent to the service.
    ''' </summary>
    Private Sub gvAttr_CellEndEdit(sender As System.Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvAttr.CellEndEdit
        Dim pVAComboId As Integer = 0
        Dim myValue As String = e.Value
        Dim myRowData As Telerik.WinControls.UI.GridViewRowInfo

        ' An empty cell converts to 0 without error. A value that cannot convert to Integer also
        ' ends as 0, which leads to an insert.
        Try
            pVAComboId = gvAttr.Rows(e.RowIndex).Cells("hdnPVAComboId").Value
        Catch ex As Exception
            pVAComboId = 0
        End Try

        myRowData = e.Row

        Dim x As Telerik.WinControls.UI.GridViewDataRowInfo = myRowData
        Dim mySort As SortedList = CreateSortedAttributeList(x)
        Dim attrStr As String = ""
        attrStr = MakeAttrXMLString(mySort)
        Dim mPrice As Decimal

        If pVAComboId = 0 Then
            'Insert into ProductAttributeCombination
            Dim PAC As New DAL.ProductAttributeCombination
            PAC.ProductId = gvAttr.Rows(e.RowIndex).Cells("hdnPID").Value
            PAC.StockQuantity = gvAttr.Rows(e.RowIndex).Cells("Stock").Value
            PAC.AttributesXml = attrStr
            PAC.AllowOutOfStockOrders = gvAttr.Rows(e.RowIndex).Cells("AllowOutOfStock").Value
            PAC.Sku = gvAttr.Rows(e.RowIndex).Cells("AttrSku").Value
            PAC.ManufacturerPartNumber = gvAttr.Rows(e.RowIndex).Cells("ManufacturerPartNumber").Value
            PAC.Gtin = gvAttr.Rows(e.RowIndex).Cells("GTIN").Value
            ' A non-numeric price is saved as 0. For example, "12.50" becomes 12.50 under the
            ' current culture, while "abc" becomes 0.
            If IsNumeric(gvAttr.Rows(e.RowIndex).Cells("Price").Value) = True Then
                PAC.OverriddenPrice = Convert.ToDecimal(gvAttr.Rows(e.RowIndex).Cells("Price").Value)
            Else
                PAC.OverriddenPrice = 0
            End If

            ' Writing the new id back into the row makes the next edit of this row take the update
            ' branch instead of inserting a second combination.
            Dim newPVAComboId As Integer = svcAttr.InsertToProductAttributeCombination(PAC)
            gvAttr.Rows(e.RowIndex).Cells("hdnPVAComboId").Value = newPVAComboId
        Else
            'update SProcedure


            If IsNumeric(gvAttr.Rows(e.RowIndex).Cells("Price").Value) = True Then
                mPrice = Convert.ToDecimal(gvAttr.Rows(e.RowIndex).Cells("Price").Value)
            Else
                mPrice = 0
            End If
            svcAttr.UpdateProductAttributeCombinationById(pVAComboId, attrStr, True, _
                       gvAttr.Rows(e.RowIndex).Cells("Stock").Value, _
                       gvAttr.Rows(e.RowIndex).Cells("AttrSku").Value, gvAttr.Rows(e.RowIndex).Cells("ManufacturerPartNumber").Value, gvAttr.Rows(e.RowIndex).Cells("GTIN").Value, mPrice, _
                       gvAttr.Rows(e.RowIndex).Cells("AllowOutOfStock").Value)

        End If
    End Sub
End Class
