' Provides a bulk product editor. A search picks products by text, category or manufacturer, and
' the results are bound to a grid. The grid's column order and visibility come from named layouts
' stored under one screen name. A "default" layout is seeded on first use, layouts are saved from
' the grid's visible columns, and any layout except "default" can be deleted. An edited cell is
' saved at once when the grid holds one row; otherwise it is queued in gblChangeList and saved
' when the current row changes. Edited text is converted to each property's type through
' reflection, with fixed fallback values for text that doesn't parse.
Imports System.Data.SqlClient
Imports System.Data.DataTable
Imports System.IO
Imports System.Drawing
Imports System.Reflection
Imports Telerik.WinControls
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports Telerik.WinControls.UI.Data



Public Class frmBulkEdit


#Region "Private members"
    Private clsconn As New clsConnStrings
    ''' <summary>
    ''' Captured once when the form is constructed, so it keeps that moment rather than the current
    ''' time.
    ''' </summary>
    Private gblNow As Date = Date.Now
    Private fck1 As New WinFckEditor.FckEditor()
    Private fck2 As New WinFckEditor.FckEditor()
    Private gblMediaStoreInDb As Boolean
    Private commonHelper As New clsCommon
    Private myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Private tblProduct As New List(Of Product)

    Private svcProduct As New svcProduct
    Private svcLookup As New svcLookup
    Private svcCategory As New Categories
    Private svcLanguage As New svcLanguage
    Private svcUrlRec As New QuaneRex.BAL.UrlRecord
    Private BAL_Categories As New Categories
    Private BAL_Category_Mappings As New Category_Mappings
    Private svcQuaneRexAttr As New svcQuaneRexAttributes
    Private svcAttributes As New svcAttributes
    Private svcBE As New svcBulkEdit
    Private vwProductImages As New vwProductImages
    Private isCatPopulated As Boolean = False
    Private gblTotalCats As Integer = 0
    Private gblMaxCatsToPrint As Integer = 999
    Private gblSpecsBound As Boolean = False
    Private gblCatLevel As Integer = 0
    Private gblCatIndent As String = ""
    ''' <summary>
    ''' Pending edits from gvProducts_CellValueChanged. gvProducts_CurrentRowChanged applies them to
    ''' one product, saves it and empties the list.
    ''' </summary>
    Private gblChangeList As New List(Of ChangeList)
    Private watcher As New FileSystemWatcher
    ''' <summary>
    ''' One pending cell edit. NewVal keeps the text as typed, and it is converted to the target
    ''' property's type only when the queue is saved.
    ''' </summary>
    Public Class ChangeList
        Public Property ProductId As Integer
        Public Property ColName As String
        Public Property NewVal As String
    End Class

#End Region



    ''' <summary>
    ''' The order of steps matters. The layout tables must exist before any layout query runs, and
    ''' the layout dropdown is bound before initGridLayout, which rebinds it if the list was empty
    ''' because "default" had not been seeded yet.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        'create tables if missing
        Me.clsCommon.DetermineIfNoBulkEditTables()
        lblLayoutFeedback.Text = "" : lblEditing.Text = ""
        BindLayoutNames()
        initGridLayout()
        initLanguage()
        PopulateSearchCriteria()
        Call ClsLanguages.SetLabels(Me)
    End Sub
#Region "Language"
    ''' <summary>
    ''' Fills the language dropdown with each language's name as text and its Id as value, then
    ''' selects the first entry.
    ''' </summary>
    Public Sub initLanguage()
        ddLanguage.Items.Clear()
        Dim tblLanguage As List(Of Language)
        tblLanguage = svcLanguage.GetLanguagesAll
        For Each itm In tblLanguage
            Dim li As New Telerik.WinControls.UI.RadListDataItem
            li.Text = itm.Name
            li.Value = itm.Id
            ddLanguage.Items.Add(li)
        Next
        ddLanguage.SelectedIndex = 0
    End Sub

#End Region
#Region "GridLayout"
    ''' <summary>
    ''' Key under which every layout of this screen is stored, read and deleted; all layout calls in
    ''' this form pass it.
    ''' </summary>
    Dim gblScreenName As String = "BulkEditProducts"

    ''' <summary>
    ''' Seeds the "default" layout only when no rows exist for it. The last argument is the position
    ''' value stored with each column, and Name, Sku and Price all share position 2.
    ''' </summary>
    Public Sub initGridLayout()
        If svcBE.GetBulkEditByScreenNameLayoutName(Gblscreenname, "default").Count = 0 Then
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "Picture1", True, 1)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "Name", True, 2)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "Sku", True, 2)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "Price", True, 2)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "ShortDescription", True, 3)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "ProductTemplateId", True, 4)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "MetaTitle", True, 5)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "MetaDescription", True, 6)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "MetaKeywords", True, 7)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "ShowOnHomePage", True, 8)
            Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, "default", "Published", True, 9)
        End If
        ' The dropdown is empty on a first run because BindLayoutNames ran before the seeding
        ' above; rebinding picks up the new "default" entry and selects it.
        If ddGridLayout.Items.Count = 0 Then
            BindLayoutNames()
            ddGridLayout.Text = "default"
        End If
    End Sub
    ''' <summary>
    ''' Lists every layout name stored for this screen, using the name as both text and value, so
    ''' the dropdown's Text is the key passed to the layout calls.
    ''' </summary>
    Public Sub BindLayoutNames()
        ddGridLayout.Items.Clear()
        Dim strList As List(Of String)
        strList = svcBE.GetBulkEditLayoutsByScreenName(Gblscreenname)
        For Each itm As String In strList
            Dim li As New Telerik.WinControls.UI.RadListDataItem
            li.Value = itm
            li.Text = itm
            ddGridLayout.Items.Add(li)
        Next

    End Sub
#End Region

#Region "Form code"
    ''' <summary>
    ''' Adds the five localized search options. The handlers below recognise an option by comparing
    ''' the selected text with the same localized lookups, so the order and keys here must match
    ''' them.
    ''' </summary>
    Sub PopulateSearchCriteria()
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        cmbSearchBy.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Resets the input and its yellow highlight, then shows either the free-text box (options 1 to
    ''' 3) or the criteria combo (option 4 for categories, option 5 for manufacturers).
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        txtSearchBy.Text = "" : cmbSearchCriteria.BackColor = Drawing.Color.White : txtSearchBy.BackColor = Drawing.Color.White
        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteria.Visible = False : txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteria.Visible = False : txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteria.Visible = False : txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then

            'DropDownList Category
            cmbSearchCriteria.Items.Clear() : cmbSearchCriteria.Text = "" : cmbSearchCriteria.Visible = True : txtSearchBy.Visible = False
            ' Each active category is shown as "Name (Parent)" when it has a parent, and as just
            ' "Name" otherwise. The item value is the category Id, which the search reads back.
            Dim tblCat As List(Of Category) = svcCategory.GetDataOrderByActiveOnly
            Dim txtToPrint As Object
            For Each itm In tblCat
                If itm.ParentCategoryName = "" Then
                    txtToPrint = itm.Name
                Else
                    txtToPrint = itm.Name & " (" & itm.ParentCategoryName & ")"
                End If
                cmbSearchCriteria.Items.Add(New ComboBoxItem(txtToPrint, itm.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear() : cmbSearchCriteria.Text = "" : cmbSearchCriteria.Visible = True : txtSearchBy.Visible = False
            ' Active manufacturers are listed by name, with the manufacturer Id as the item value
            ' used by the search.
            Dim tblManufacturer As List(Of Manufacturer) = svcLookup.GetManufacturerActiveOnly
            For Each itm In tblManufacturer
                cmbSearchCriteria.Items.Add(New ComboBoxItem(itm.Name, itm.Id))
            Next
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"

        End If
    End Sub

    Public Sub initDataGrid()

    End Sub

    ''' <summary>
    ''' Applies the layout named in the dropdown, falling back to "default" when it is blank. Every
    ''' column is hidden first, so columns missing from the saved layout stay hidden.
    ''' </summary>
    Public Sub SetDataGrid()
        '
        If CStr(Me.ddGridLayout.Text.Trim) = "" Then Me.ddGridLayout.Text = "default"
        'load config info from db
        Dim layoutname As String = Me.ddGridLayout.Text
        For Each column In Me.gvProducts.Columns
            column.isvisible = False
        Next
        gvProducts.AutoSize = False
        gvProducts.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        ' Each saved row sets the visibility of its column and moves it to position i in the order
        ' the rows are returned. A name with no grid column throws, is skipped and does not
        ' advance i. For example, rows Name, Bogus, Sku put Name at 0 and Sku at 1.
        Dim tbl As List(Of QuaneRexBulkEdit) = svcBE.GetBulkEditByScreenNameLayoutName(Gblscreenname, layoutname)
        Dim i As Integer = 0
        For Each v As QuaneRexBulkEdit In tbl
            Try
                Dim gvcol = gvProducts.Columns(v.CoName)
                gvcol.IsVisible = v.CoIsVisible
                'here we need to get the current column index and the new index for moving
                Dim colindex As Integer = gvcol.Index
                'moveit
                gvProducts.Columns.Move(colindex, i)
                i += 1
            Catch ex As Exception
                ' column doesn't exist probably, ignore
            End Try
        Next
        ' When pictures are loaded, Picture1 is forced visible and first, whatever the layout
        ' says.
        If chkLoadPicture.Checked Then
            Dim colindex As Integer = gvProducts.Columns("Picture1").Index
            'move it
            gvProducts.Columns.Move(colindex, 0)
            gvProducts.Columns("Picture1").IsVisible = True
        Else
            Try
                gvProducts.Columns("Picture1").IsVisible = False
            Catch ex As Exception
            End Try
        End If
        ' These related-collection columns are kept out of the column chooser, so the user cannot
        ' switch them on from the grid.
        gvProducts.Columns("Product_Category_Mapping").VisibleInColumnChooser = False
        gvProducts.Columns("Product_Manufacturer_Mapping").VisibleInColumnChooser = False
        gvProducts.Columns("Product_Picture_Mapping").VisibleInColumnChooser = False
        gvProducts.Columns("ProductReviews").VisibleInColumnChooser = False
        gvProducts.Columns("Product_SpecificationAttribute_Mapping").VisibleInColumnChooser = False
        gvProducts.Columns("ProductTags").VisibleInColumnChooser = False




    End Sub

    Public Sub ClearDatagrid()
        gvProducts.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the search value from the chosen option, loads the matching products, binds them and
    ''' then applies the current layout.
    ''' </summary>
    Public Sub BindProductsToDataGridView()
        Dim clsProduct As New clsProduct
        Dim tbl As List(Of Product) = New List(Of Product)
        Dim txt As String = txtSearchBy.Text
        Dim searchmestr As String = ""
        Try
            ' Options 1 to 3 search by the typed text.
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
                searchmestr = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
                Dim dt As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim tmp As Object = dt.Display
                searchmestr = dt.Value
            End If
        Catch ex As Exception
        End Try
        ' An empty search value highlights both inputs in yellow and leaves the grid as it was,
        ' without querying.
        If searchmestr.Trim = "" Then
            cmbSearchCriteria.BackColor = Drawing.Color.Yellow : txtSearchBy.BackColor = Drawing.Color.Yellow : Exit Sub
        End If
        ' Passes the selected option's text as the kind of search, the deleted-only flag, and
        ' whether picture data should be loaded.
        tbl = clsProduct.GetProductSelectedEf(cmbSearchBy.SelectedItem, searchmestr, Me.chkDeletedOnly.Checked, True, chkLoadPicture.Checked)
        Dim bnd As System.ComponentModel.BindingList(Of Product) = New System.ComponentModel.BindingList(Of Product)(tbl)

        If tbl Is Nothing Then
            ClearDatagrid()
        End If
        ' An empty result hides the grid instead of binding an empty list.
        If tbl.Count = 0 Then
            ClearDatagrid()
        Else
            gvProducts.Visible = True
            gvProducts.DataSource = bnd
        End If

        ' The layout is applied only after a non-empty list is bound, so that the grid's columns
        ' come from the bound product data.
        If Not (tbl Is Nothing Or tbl.Count = 0) Then
            SetDataGrid()
        End If
        lblLayoutFeedback.Text = ""
        lblEditing.Text = ""
    End Sub

    ''' <summary>
    ''' Flushes the queued edits when the user leaves a row. The product is loaded using the first
    ''' queued entry's id, every queued change is set onto it by property name, and it is saved
    ''' once.
    ''' </summary>
    Private Sub gvProducts_CurrentRowChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles gvProducts.CurrentRowChanged
        Dim currentrow = e.CurrentRow
        If gblChangeList IsNot Nothing Then
            If gblChangeList.Count > 0 Then
                Dim id As Integer = gblChangeList.Item(0).ProductId
                Dim tbl As List(Of Product) = svcProduct.GetProductDataById(id)
                Dim tblp As Product = New Product
                For Each itm As Product In tbl
                    tblp = itm
                    For Each itm2 As ChangeList In gblChangeList

                        ' The queued column name must match a Product property name. The type
                        ' tests below choose the converter, and FullName.Contains also matches
                        ' nullable Decimal and DateTime properties, whose Name is "Nullable`1".
                        Dim propertyInfo As PropertyInfo = tblp.[GetType]().GetProperty(itm2.ColName)
                        If propertyInfo.PropertyType.Name = "Boolean" Then
                            propertyInfo.SetValue(tblp, changebool(itm2.NewVal), Nothing)
                        ElseIf propertyInfo.PropertyType.Name = "Decimal" Then
                            propertyInfo.SetValue(tblp, changedec(itm2.NewVal), Nothing)
                        ElseIf propertyInfo.PropertyType.FullName.Contains("Decimal") Then
                            propertyInfo.SetValue(tblp, changedec(itm2.NewVal), Nothing)
                        ElseIf propertyInfo.PropertyType.Name = "Int32" Then
                            propertyInfo.SetValue(tblp, changeint32(itm2.NewVal), Nothing)
                        ElseIf propertyInfo.PropertyType.Name = "Int64" Then
                            propertyInfo.SetValue(tblp, changeint64(itm2.NewVal), Nothing)
                        ElseIf propertyInfo.PropertyType.FullName.Contains("DateTime") Then
                            ' If setting the parsed date fails, the property is set to the current
                            ' UTC time instead.
                            Try
                                propertyInfo.SetValue(tblp, changedatetime(itm2.NewVal), Nothing)
                            Catch ex As Exception
                                propertyInfo.SetValue(tblp, changedatetime(Date.UtcNow), Nothing)
                            End Try

                        Else
                            propertyInfo.SetValue(tblp, itm2.NewVal, Nothing)
                        End If
                    Next
                Next

                ' Save errors are reported, and the queue is cleared below either way, so a
                ' failed update is not retried.
                Try
                    svcProduct.UpdateProductQueryByID(tblp, id)
                Catch ex As Exception
                    MessageBox.Show("The changes could not be saved: " & ex.Message)
                End Try

            End If
            ' The queue is cleared even when it held nothing to save, so edits never carry over to
            ' the next row.
            gblChangeList.Clear()
            lblEditing.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Accepts "true" or "false" in any case, with surrounding spaces trimmed. Any other text goes
    ''' through CBool, which maps numeric text such as "0" to False and "1" to True, and throws on
    ''' other text.
    ''' </summary>
    Public Function changebool(ByVal boolText As String) As Boolean
        If boolText.Trim.ToLower = "false" Then Return False Else If boolText.Trim.ToLower = "true" Then Return True Else Return CBool(boolText)
    End Function
    ''' <summary>
    ''' Text that Convert.ToDecimal cannot parse is saved as 99999.99. For example, "12,5x" becomes
    ''' 99999.99.
    ''' </summary>
    Public Function changedec(ByVal t As String) As Decimal
        Try
            Return Convert.ToDecimal(t)
        Catch ex As Exception
            Return Convert.ToDecimal("99999.99")
        End Try

    End Function
    ''' <summary>
    ''' Text that isn't a whole number in Int32 range is saved as 99999. For example, "3000000000"
    ''' overflows and becomes 99999.
    ''' </summary>
    Public Function changeint32(ByVal t As String) As Int32
        Try
            Return Convert.ToInt32(t)
        Catch ex As Exception
            Return Convert.ToInt32("99999")
        End Try

    End Function
    ''' <summary>
    ''' Text that isn't a whole number in Int64 range is saved as 99999.
    ''' </summary>
    Public Function changeint64(ByVal t As String) As Int64
        Try
            Return Convert.ToInt64(t)
        Catch ex As Exception
            Return Convert.ToInt64("99999")
        End Try

    End Function
    ''' <summary>
    ''' Text that can't be read as a date is saved as the current UTC time.
    ''' </summary>
    Public Function changedatetime(ByVal t As String) As DateTime
        Try
            Return Convert.ToDateTime(t)
        Catch ex As Exception
            Return Date.UtcNow
        End Try

    End Function
    ''' <summary>
    ''' Records one edited cell. The product id comes from the row's Id cell and stays 0 if that
    ''' cell can't be read.
    ''' </summary>
    Private Sub gvProducts_CellValueChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvProducts.CellValueChanged
        Dim id As Integer = 0
        Try
            id = CType(e.Row.Cells("Id").Value, Integer)
        Catch ex As Exception

        End Try

        Dim newVal As String = e.Value
        Dim colname As String = e.Column.Name
        ' With more than one row, the edit is queued and saved on row change, and only rows with
        ' an id above zero are queued. With one row or none, the change is converted and saved
        ' immediately.
        If gvProducts.Rows.Count > 1 Then
            If id > 0 Then
                Dim ch As New ChangeList
                ch.ProductId = id
                ch.ColName = colname
                ch.NewVal = newVal
                gblChangeList.Add(ch)
            End If
        Else
            'here we update live for 1 value seen
            Dim tbl As List(Of Product) = svcProduct.GetProductDataById(id)
            Dim tblp As New Product
            For Each itm As Product In tbl
                tblp = itm
                ' Uses the same property-type dispatch as the queued save, but here Int32 and
                ' Int64 are tested before the nullable-Decimal check, and a DateTime that fails to
                ' set is not retried.
                Dim propertyInfo As PropertyInfo = tblp.[GetType]().GetProperty(colname)
                If propertyInfo.PropertyType.Name = "Boolean" Then
                    propertyInfo.SetValue(tblp, changebool(newVal), Nothing)
                ElseIf propertyInfo.PropertyType.Name = "Decimal" Then
                    propertyInfo.SetValue(tblp, changedec(newVal), Nothing)
                ElseIf propertyInfo.PropertyType.Name = "Int32" Then
                    propertyInfo.SetValue(tblp, changeint32(newVal), Nothing)
                ElseIf propertyInfo.PropertyType.Name = "Int64" Then
                    propertyInfo.SetValue(tblp, changeint64(newVal), Nothing)
                ElseIf propertyInfo.PropertyType.FullName.Contains("Decimal") Then
                    propertyInfo.SetValue(tblp, changedec(newVal), Nothing)
                ElseIf propertyInfo.PropertyType.FullName.Contains("DateTime") Then
                    propertyInfo.SetValue(tblp, changedatetime(newVal), Nothing)
                Else
                    propertyInfo.SetValue(tblp, newVal, Nothing)
                End If

            Next

            Try
                svcProduct.UpdateProductQueryByID(tblp, id)
            Catch ex As Exception
                MessageBox.Show("The change could not be saved: " & ex.Message)
            End Try
            lblEditing.Text = ""
        End If

    End Sub

    Private Sub gvProducts_RowSourceNeeded(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowSourceNeededEventArgs) Handles gvProducts.RowSourceNeeded
    End Sub


    Dim tmpMetaTitleTextBox As String = ""
    Dim tmpMetaDescriptionTextBox As String = ""
    Dim tmpMetaKeywordsTextBox As String = ""
    Dim tmpSENameTextBox As String = ""
    Dim tmpCreatedOnDateTimePicker As String = ""
    Dim tmpUpdatedOnDateTimePicker As String = ""
    Dim tmpAdminCommentTextBox1 As String = ""
    Dim tmpPublishedCheckBox1 As Boolean = True
    Dim tmpchkACL As Boolean = False
    Dim tmpAllowCustomerReviewsCheckBox As Boolean = True
    Dim tmpShowOnHomePageCheckBox As Boolean = False
    Dim tmpDeletedCheckBox1 As Boolean = False
    Dim tmplblConfirmProduct As String = ""
    Dim tmpRatingSumTextBox As String = ""
    Dim tmpProductVariantId As String = ""
    Dim tmplblConfirmPV As String = ""

    'GRID
    Dim tmpLowStockActivityID As String = "1"
    Dim tmpProductID As String = ""
    Dim tmpsku As String = ""
    Dim tmpName As String = ""
    Dim tmpDescription As String = ""
    Dim tmpAdminComments As String = ""
    Dim tmpPrice As String = ""
    Dim tmpOldPrice As String = ""
    '
    Dim tmpManufacturerPartNo As String = ""
    Dim tmpPublished As Boolean = True
    Dim tmpDisplayOrder As String = "1"
    Dim tmpWeight As String = ""
    Dim tmpWidth As String = ""
    Dim tmpLength As String = ""
    Dim tmpHeight As String = ""
    Dim tmpPicture As String = ""
    Dim tmpAllowedQuantities As String = ""
    Dim tmpIsShipEnabled As Boolean = True
    Dim tmpIsFreeShipping As Boolean = False
    Dim tmpDisableBuyButton As Boolean = False
    Dim tmpAvailableForPreOrder As Boolean = True
    Dim tmpAddShippingCharge As String = "0"
    Dim tmpManageInventory As String = "0"
    Dim tmpStockQuantity As String = "1"
    Dim tmpMinStockQuantity As String = "1"
    Dim tmpTaxCategoryID As String = "0"
    Dim tmpNotifyAdmin As String = ""
    Dim tmpOrderMininumQty As String = 1
    Dim tmpOrderMaximumQty As String = 99999
    Dim tmpAvailableStartDate As String = ""
    Dim tmpAvailableEndDate As String = ""
    Dim tmpIsTaxExempt As Boolean = False
    Dim tmpDeleted As Boolean = False
    Dim tmpIsGiftCard As Boolean = False
    Dim tmpProductCost As String = ""
    Dim tmpIsRecurring As Boolean = False
    Dim tmpCycleLength As String = "0"
    Dim tmpCyclePeriod As String = "0"
    Dim tmpTotalCycles As String = "0"

    'others not on grid
    Dim tmpGTIN As String = ""
    Dim tmpProductTemplateId As String = "1"
    Dim tmpCustomerEntersPrice As Boolean = False
    Dim tmpMinimumCustomerEnteredPrice As String = "0"
    Dim tmpMaximumCustomerEnteredPrice As String = "0"
    Dim tmpGiftCardType As String = "0"
    Dim tmpBackOrders As String = "0"
    Dim tmpCallForPrice As Boolean = False
    Dim tmpDisplayStockQty As Boolean = True
    Dim tmpIsDownload As Boolean = False
    Dim tmpUmlimitedDownloads As Boolean = True
    Dim tmpHasSampleDownload As Boolean = False
    Dim tmpDownloadID As String = "0"
    Dim tmpSampleDownloadID As String = "0"
    Dim tmpMaxNumberOfDownloads As String = "0"
    Dim tmpDownloadExpirationDays As String = "0"
    Dim tmpHasUserAgreement As Boolean = False
    Dim tmpUserAgreement As String = ""
    Dim tmpDownloadURL As String = ""
    Dim tmpSampleDownloadURL As String = ""
    Dim tmpDownloadActivityType As String = "0"
    Dim tmpchkUseSampleDownloadURL As Boolean = False
    Dim tmpchkUseDownloadURL As Boolean = False
    Dim tmpdisplaystockavailability As Boolean = False
    Dim gblFullDescription As String = ""
    Dim IsProductEditorInitialized As Boolean = False
    Dim tmpOnlyAddExistingAttrCombos As Boolean = False

    'Settings
    Dim clsCommon As New clsCommon
#End Region


    ''' <summary>
    ''' Hides the grid before searching, so a search that returns nothing leaves the grid hidden.
    ''' </summary>
    Private Sub btnGetProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetProducts.Click
        ClearDatagrid()
        'clear these
        tmpProductVariantId = 0
        BindProductsToDataGridView()

    End Sub
    Public Sub BindProductTemplateBox()
        Dim tbl As List(Of Lookup) = svcLookup.GetProductTemplateAll
    End Sub
    Public Sub BindWarehouseBox()
        Dim tbldummy As Warehouse = New Warehouse : tbldummy.AddressId = 0 : tbldummy.Id = 0 : tbldummy.Name = "- Select -"
        Dim tbl As List(Of Warehouse) = svcLookup.GetWarehouseAll
        tbl.Add(tbldummy)

    End Sub
    Public Sub BindVendor()
        Dim tbldummy As Vendor = New Vendor : tbldummy.Id = 0 : tbldummy.Name = "- Select -"
        Dim tbl As List(Of Vendor) = svcLookup.GetVendorAll
        tbl.Add(tbldummy)
    End Sub
    Public Sub BindDeliveryDateBox()
        Dim tbl As List(Of Lookup) = svcLookup.GetDeliveryDatesAll
    End Sub

    ''' <summary>
    ''' Checking the box reloads the products because picture data is fetched only when the flag is
    ''' passed to the search. Unchecking only hides the column, without reloading.
    ''' </summary>
    Private Sub chkLoadPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoadPicture.CheckedChanged
        If chkLoadPicture.Checked Then
            BindProductsToDataGridView()
            If gvProducts.Columns("Picture1") IsNot Nothing Then gvProducts.Columns("Picture1").IsVisible = True
        Else
            If gvProducts.Columns("Picture1") IsNot Nothing Then gvProducts.Columns("Picture1").IsVisible = False
        End If
        gvProducts.Refresh()
    End Sub

    ''' <summary>
    ''' Changing the layout reruns the search, which applies the newly selected layout through
    ''' SetDataGrid.
    ''' </summary>
    Private Sub ddGridLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddGridLayout.SelectedIndexChanged
        BindProductsToDataGridView()
    End Sub

    ''' <summary>
    ''' Replaces the named layout with the grid's current state. Existing rows are deleted, then
    ''' each visible column is stored with its current index. Hidden columns are not stored, and
    ''' SetDataGrid hides any column a layout doesn't list.
    ''' </summary>
    Private Sub btnSaveLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLayout.Click
        Dim layoutname As String = Me.ddGridLayout.Text
        If CStr(layoutname.Trim) = "" Then
            MessageBox.Show("Please enter a Layout Name")
            Exit Sub
        Else
            Dim msg As String = "You are about to save the grid definition for " & layoutname & ".   Continue with the Save?"
            Dim styling As Integer = MsgBoxStyle.YesNoCancel
            Dim varresult As MsgBoxResult
            varresult = MsgBox(msg, styling)
            ' Only an explicit Yes saves. No and Cancel leave the stored layout unchanged.
            If varresult = vbYes Then
                'clear our the existing user layout
                svcBE.DeleteByScreenNameLayoutName(Gblscreenname, layoutname)
                'now add current columns to the list
                For Each column In Me.gvProducts.Columns
                    If column.isvisible Then
                        Me.clsCommon.InsertUpdateColumnToBulkEditTable(Gblscreenname, layoutname, column.name, column.isvisible, column.index)
                    End If
                Next
                ' Rebinds the names so that a newly typed layout name appears in the list, then
                ' reselects it.
                BindLayoutNames()
                ddGridLayout.Text = layoutname
                lblLayoutFeedback.Text = "Layout Saved"
                lblLayoutFeedback.ForeColor = System.Drawing.Color.Green
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank names and "default" are refused, so the layout that initGridLayout seeds is never
    ''' deleted from here.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim layoutname As String = Me.ddGridLayout.Text
        If CStr(layoutname.Trim) = "" Then
            MessageBox.Show("Please enter a Layout Name")
            Exit Sub
        End If
        If CStr(layoutname.Trim) = "default" Then
            MessageBox.Show("Can't delete the default layout!")
            Exit Sub
        End If
        Dim msg As String = "Are You Sure You Wish To Delete The Grid Definition for " & layoutname & "?"
        Dim styling As Integer = MsgBoxStyle.YesNoCancel
        Dim varresult As MsgBoxResult
        varresult = MsgBox(msg, styling)
        If varresult = vbYes Then
            'clear our the existing user layout
            svcBE.DeleteByScreenNameLayoutName(Gblscreenname, layoutname)
            lblLayoutFeedback.Text = "Layout Deleted"
            lblLayoutFeedback.ForeColor = System.Drawing.Color.Green
            ' After the delete, the form falls back to "default" and reloads the products so that
            ' the grid shows that layout.
            BindLayoutNames()
            ddGridLayout.Text = "default"
            BindProductsToDataGridView()
        End If

    End Sub

    ''' <summary>
    ''' Shows a live length counter while MetaTitle, MetaKeywords or MetaDescription is typed.
    ''' Senders that aren't a text editor in a text column throw, and the catch leaves the label
    ''' unchanged.
    ''' </summary>
    Private Sub gvProducts_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvProducts.ValueChanged
        Try
            Dim editor As Telerik.WinControls.UI.RadTextBoxEditor = sender
            Dim value As String = editor.Value
            Dim editorElement As Telerik.WinControls.UI.GridDataCellElement = editor.OwnerElement
            Dim colInfo As Telerik.WinControls.UI.GridViewTextBoxColumn = editorElement.ColumnInfo
            Dim colName As String = colInfo.Name
            If colName = "MetaTitle" Or colName = "MetaKeywords" Then
                ' For example, 57 characters typed in MetaTitle shows "MetaTitle : 57/400
                ' allowed".
                lblEditing.Text = colName & " : " & CInt(value.Length).ToString & "/" & "400 allowed"
            ElseIf colName = "MetaDescription" Then
                lblEditing.Text = colName & " : " & CInt(value.Length).ToString & "/" & "unlimited"
            Else
                lblEditing.Text = ""
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sets the same counter when a cell editor opens, so the length is shown before any key is
    ''' pressed. Non-text columns fail the casts and are ignored.
    ''' </summary>
    Private Sub gvProducts_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvProducts.CellEditorInitialized
        Try
            Dim colName As String = CType(CType(sender, Telerik.WinControls.UI.GridViewEditManager).GridViewElement.CurrentColumn, Telerik.WinControls.UI.GridViewTextBoxColumn).Name
            Dim ed As Object = CType(CType(sender, Telerik.WinControls.UI.GridViewEditManager).ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor).Value
            If colName = "MetaTitle" Or colName = "MetaKeywords" Then
                lblEditing.Text = colName & " : " & ed.Length & "/" & "400 allowed"
            ElseIf colName = "MetaDescription" Then
                lblEditing.Text = colName & " : " & ed.Length & "/" & "unlimited"
            Else
                lblEditing.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
