' Sets up a product quick-entry form and runs its product search and selection. The constructor
' reads the image-storage setting, docks the panels, loads languages and search modes, then clears
' and binds the editor sections. The mode chosen in cmbSearchBy decides the input: free text in
' txtSearchBy, or a category or manufacturer picked from cmbSearchCriteria.
' BindProductsToDataGridView reads whichever input is active, queries products and shows them in
' gvProducts. Picking a grid row puts its id in hdnProductID and loads that product's data,
' pictures and current tab. Modes are matched by comparing the selected text with localized
' strings, so every place must use the same keys.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.IO
Imports QuaneRex.DAL

Partial Public Class noP_MaintProductsQuickEntry
    Inherits quaneRex.frmCommon

    Dim clsconn As New clsConnStrings
    Dim gblNow As DateTime = DateTime.Now

    Dim fck1 As New WinFckEditor.FckEditor
    Dim fck2 As New WinFckEditor.FckEditor

    Dim a As New clsCommon
    ''' <summary>
    ''' Built from the application base directory and ends in a backslash, so a file name can be
    ''' appended directly.
    ''' </summary>
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory + "WebSiteImages\"

    Private tblProduct As New List(Of Product)

    Private svcProduct As New svcProduct

    Dim svcLookup As New svcLookup

    Dim svcCategory As New BAL.Categories
    Dim svcLanguage As New svcLanguage
    Dim svcUrlRec As New BAL.UrlRecord

    Dim BAL_Categories As New BAL.Categories
    Dim BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings

    Private svcQuaneRexAttr As New svcQuaneRexAttributes

    Dim svcAttributes As New svcAttributes

    Dim vwProductImages As New vwProductImages

    Dim isCatPopulated As Boolean = False
    Dim gblTotalCats As Integer = 0
    Dim gblMaxCatsToPrint As Integer = 999
    Dim gblSpecsBound As Boolean = False
    Dim gblCatLevel As Integer = 0
    Dim gblCatIndent As String = ""
    Dim watcher As New FileSystemWatcher

    ''' <summary>
    ''' Working values for product fields, set to the defaults shown; most numeric and date values
    ''' are held as strings rather than numbers.
    ''' </summary>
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
    Dim tmpLowStockActivityID As String = "1"

    Dim tmpProductID As String = ""
    Dim tmpsku As String = ""
    Dim tmpName As String = ""

    Dim tmpDescription As String = ""
    Dim tmpAdminComments As String = ""
    Dim tmpPrice As String = ""
    Dim tmpOldPrice As String = ""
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
    Dim tmpNotReturnable As Boolean = False
    Dim tmpDisableBuyButton As Boolean = False
    Dim tmpAvailableForPreOrder As Boolean = True
    Dim tmpAddShippingCharge As String = "0"
    Dim tmpManageInventory As String = "0"
    Dim tmpStockQuantity As String = "1"
    Dim tmpMinStockQuantity As String = "1"
    Dim tmpTaxCategoryID As String = "0"
    Dim tmpNotifyAdmin As String = ""
    ''' <summary>
    ''' An integer literal assigned to a String field is converted implicitly, so this holds "1" and
    ''' the next field holds "99999".
    ''' </summary>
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
    ''' <summary>
    ''' Stays False until initProductEditor first runs, which then sets it True so the editor setup
    ''' is not repeated.
    ''' </summary>
    Dim IsProductEditorInitialized As Boolean = False
    Dim tmpOnlyAddExistingAttrCombos As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' If reading the setting throws, images are treated as stored in the database, which is
        ' the mode that shows the image column in the grid.
        Try
            gblMediaStoreInDb = a.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try
        ' resizeForm runs first so the selected product id and confirmation text are empty before
        ' anything is bound.
        resizeForm()
        initLanguage()
        initDataGrid()
        '
        ' Add any initialization after the InitializeComponent() call.
        Me.pg.Pages("pgFile").Item.Visibility = Telerik.WinControls.ElementVisibility.Hidden
        ' In the "Free" version the specifications and attributes pages stay visible but cannot be
        ' selected.
        If frmMDI.Version = "Free" Then
            Me.pg.Pages("pgSpecs").Item.Enabled = False
            Me.pg.Pages("pgAttr").Item.Enabled = False
        End If
        txtPicFolderMonitor.Value = My.Settings.PictureFolderMonitor.ToString
        txtPicFolderBackup.Value = My.Settings.PictureFolderBackup.ToString
        ' Search modes are added before SetLabels runs and before any search can happen, because
        ' both handlers compare against these entries.
        Call PopulateSearchCriteria()
        ClsLanguages.SetLabels(Me)
        ClearProductFields()
        BindProductSpecifications()
        GetCatsThread()
        BindAttributes(0)

    End Sub

    ''' <summary>
    ''' Fills ddLanguage with each language's name as text and its Id as value, then selects the
    ''' first entry.
    ''' </summary>
    Sub initLanguage()
        ddLanguage.Items.Clear()
        Dim langList = svcLanguage.GetLanguagesAll()
        For Each x In langList
            Dim ii As New Telerik.WinControls.UI.RadListDataItem
            ii.Text = x.Name
            ii.Value = x.Id
            ddLanguage.Items.Add(ii)
        Next
        ddLanguage.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Places fck1 on the long-description page only once. Its Name "fck1" lets the Controls lookup
    ''' find it, so the editor is never added twice. Setting HtmlContent to a non-empty value and
    ''' then clearing it leaves the editor empty.
    ''' </summary>
    Sub initProductEditor()
        If IsProductEditorInitialized = False Then

            fck1.Location = New Point(30, 162)
            fck1.Name = "fck1"
            fck1.TabIndex = 50000
            fck1.Size = New Size(600, 400)
            fck1.BringToFront()
            If Me.pgLongDesc.Controls.Item("fck1") Is Nothing Then
                Me.pgLongDesc.Controls.Add(fck1)
            End If
            fck1.HtmlContent = "init"
            fck1.HtmlContent = ""
            IsProductEditorInitialized = True
        End If

    End Sub

    ''' <summary>
    ''' Docks the split containers to fill the form, hides the grid until a search returns rows, and
    ''' clears the hidden product id and both confirmation messages.
    ''' </summary>
    Sub resizeForm()
        Me.RadSplitContainerHorizontal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hdnProductID.Text = ""
        Me.pnlProducts.Visible = True
        Me.gvProducts.Visible = False
        Me.SplitPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadSplitContainerHorizontal.Dock = DockStyle.Fill
        tmplblConfirmPV = ""
        Me.lblConfirmProduct.Text = ""

    End Sub

    ''' <summary>
    ''' Adds the five localized search modes in a fixed order and makes the first one the default.
    ''' The entry text itself is what cmbSearchBy_SelectedIndexChanged and
    ''' BindProductsToDataGridView compare against.
    ''' </summary>
    Sub PopulateSearchCriteria()

        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        Me.cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        Me.cmbSearchBy.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Each time the mode changes, clears the typed value and the yellow warning colour. Modes 1 to
    ''' 3 show the text box. Mode 4 fills cmbSearchCriteria with active categories and mode 5 with
    ''' active manufacturers, and both hide the text box.
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        Me.txtSearchBy.Text = ""
        Me.cmbSearchCriteria.BackColor = Color.White
        Me.txtSearchBy.BackColor = Color.White

        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            Me.cmbSearchCriteria.Visible = False
            Me.txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then      'Category


            ' Clearing first stops switching between category and manufacturer modes from mixing
            ' the two lists.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""

            Me.cmbSearchCriteria.Visible = True
            Me.txtSearchBy.Visible = False

            Dim tbl = svcCategory.GetDataOrderByActiveOnly()
            Dim idx As Integer = 0

            Dim x1 As Object
            For Each x In tbl
                ' A category "Shoes" whose parent is "Clothing" is listed as "Shoes (Clothing)"; a
                ' top-level "Shoes" is listed as "Shoes".
                If x.ParentCategoryName = "" Then
                    x1 = x.Name
                Else
                    x1 = x.Name & " (" & x.ParentCategoryName & ")"
                End If
                cmbSearchCriteria.Items.Add(New ComboBoxItem(x1, x.Id))
            Next

            ' These names match the ComboBoxItem properties that BindProductsToDataGridView later
            ' reads as item.Display and item.Value.
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"


        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then      'Manufacturer

            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""

            Me.cmbSearchCriteria.Visible = True
            Me.txtSearchBy.Visible = False

            Dim tbl = svcLookup.GetManufacturerActiveOnly()
            Dim idx As Integer = 0
            For Each x In tbl
                cmbSearchCriteria.Items.Add(New ComboBoxItem(x.Name, x.Id))
            Next

            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        End If
    End Sub

    Sub initDataGrid()
    End Sub

    Sub ClearDatagrid()
        gvProducts.Visible = False
    End Sub


    ''' <summary>
    ''' Takes the search value from the text box or the selected list item, depending on the mode.
    ''' With no value it highlights the inputs; otherwise it queries products and shows only the
    ''' Name, Id and, in database-image mode, image columns.
    ''' </summary>
    Sub BindProductsToDataGridView()

        Dim clsProduct As New clsProduct
        Dim tbl As New List(Of Product)
        Dim scn As String = Me.txtSearchBy.Text
        Dim scv As String = ""

        ' In modes 4 and 5 with nothing picked, SelectedItem is Nothing, so item.Display throws.
        ' The Catch swallows the error and scv stays empty, which leads to the yellow highlight
        ' below.
        Try
            If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") _
            Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") _
            Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") _
            Then

                scv = Me.txtSearchBy.Text

            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") _
            Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") _
            Then

                Dim item As ComboBoxItem = cmbSearchCriteria.SelectedItem
                Dim scd = item.Display
                scv = item.Value
            End If
        Catch ex As Exception

        End Try


        ' An empty or whitespace-only value marks both inputs yellow and runs no query; the grid
        ' keeps what it showed before.
        If scv.Trim = "" Then
            Me.cmbSearchCriteria.BackColor = Color.Yellow
            Me.txtSearchBy.BackColor = Color.Yellow
        Else
            ' Passes the selected mode text, the search value and the deleted-only checkbox, along
            ' with two fixed False arguments.
            tbl = clsProduct.GetProductSelectedEF(Me.cmbSearchBy.SelectedItem, scv, Me.chkDeletedOnly.Checked, False, False)

            ' When images are stored in the database, the Img column is bound to the Picture1
            ' field at 50 pixels wide.
            If gblMediaStoreInDb Then
                gvProducts.Columns("Img").FieldName = "Picture1"
                gvProducts.Columns("Img").Width = 50
            End If


            If tbl Is Nothing Then
                ClearDatagrid()
            End If

            ' Nothing or an empty list only hides the grid; its previous data source stays
            ' attached.
            If tbl Is Nothing OrElse tbl.Count = 0 Then
                ClearDatagrid()
            Else

                Me.gvProducts.Visible = True

                Dim bindingSource1 As New BindingSource
                bindingSource1.DataSource = tbl
                bindingSource1.DataMember = "Id"
                gvProducts.DataSource = tbl


                ' Every generated column is hidden first, so only the columns turned on below are
                ' shown whatever fields Product has.
                For i As Integer = 0 To gvProducts.Columns.Count - 1
                    gvProducts.Columns(i).IsVisible = False
                Next

                gvProducts.Columns.Item("Name").IsVisible = True
                gvProducts.Columns.Item("Id").IsVisible = True

                If gblMediaStoreInDb Then
                    gvProducts.Columns("img").IsVisible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires when the grid's current row changes. If the row has an id cell, it stores the id in
    ''' hdnProductID, clears the long-description editor so text from the previous product does not
    ''' stay, loads the product and its pictures, and refreshes the content for the selected tab by
    ''' its page name.
    ''' </summary>
    Private Sub gvProducts_CurrentRowChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles gvProducts.CurrentRowChanged
        Dim row As Telerik.WinControls.UI.GridViewRowInfo = e.CurrentRow
        Dim tmp1 As String

        If Not e.CurrentRow.Cells.Item("id") Is Nothing Then
            tmp1 = e.CurrentRow.Cells.Item("id").Value
            Me.hdnProductID.Text = tmp1
            Me.pnlProducts.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlProducts.Visible = True
            fck1.HtmlContent = ""
            GetProductData()
            BindProductPictureList()
            Dim sn As String = pg.SelectedPage.Name
            GetContentBasedOnTab(sn)

        Else
            tmp1 = 0

        End If
        ' Runs whether or not a row id was found, reapplying the selected language and then
        ' enabling the language dropdown.
        LanguageChangeHandler(Me.ddLanguage.SelectedIndex)
        Me.ddLanguage.Enabled = True

    End Sub

    Private Sub gvProducts_RowSourceNeeded(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowSourceNeededEventArgs) Handles gvProducts.RowSourceNeeded

    End Sub

End Class
