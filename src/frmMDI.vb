' Main shell window. On load it reads the ProductNo string from the licence store and slices fixed
' character positions out of it to set the branding, language-master, edition and language flags.
' It then localises the labels, builds the title, applies edition restrictions and checks the
' licence before choosing which child form to show first. Most menu labels either open a form
' through SetChildPropertiesandShow, which embeds it as the only content of the right-hand split
' panel, or run a bulk delete guarded by two confirmation dialogs. The flag properties use Shared
' backing fields, so every instance reads the same values for as long as the process runs. Load's
' call order matters: the title is set to the product name, DecideVersion appends the edition and
' GetLicense appends the licence message.
Imports Microsoft.Win32
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Public Class frmMDI
    ''' <summary>
    ''' DAL service instance used by RemoveDBImages, RemoveImageMappings, RemoveManufacturerMappings
    ''' and RemoveManufacturers; RemoveProducts and the tier-price handler create their own
    ''' instances instead.
    ''' </summary>
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Private objCommon As New clsCommon
    ''' <summary>
    ''' These backing fields are Shared, so every frmMDI instance reads and writes the same values
    ''' through the instance properties below; a value set through one instance is seen by all of
    ''' them.
    ''' </summary>
    Private Shared blnisLicensed As Boolean
    Private Shared _takeToLicense As Boolean
    Private Shared _LanguageCode As String
    Private Shared _isBranded As Boolean
    Private Shared _isBrandedMaster As Boolean
    Private Shared _isLanguageMaster As Boolean
    Private Shared _Version As String
    ''' <summary>
    ''' Holds the ProductNo string, read by fixed 1-based position: 1-5 edition prefix, 7-8 tag for
    ''' SetLanguageCode, 9-11 and 15-17 "MAS" markers, 13-14 "BR" marker, and a last character of
    ''' "T" for a trial. Load fills it, and DecideVersion reads it again.
    ''' </summary>
    Dim regno As String

    Dim lm As New clsLicMgr
    Dim we As New register.quanerex.com.svcSoapClient
    Dim clsLang As New ClsLanguages
    ''' <summary>
    ''' Licence file in the application's startup folder; WriteToLicenseFile appends to it only when
    ''' it already exists.
    ''' </summary>
    Dim tmppath As String = Application.StartupPath & "\QuaneRex.lic"
    ''' <summary>
    ''' Encrypts the key name and the value separately before Load joins them with "|" and appends
    ''' the result to the licence file.
    ''' </summary>
    Dim clsrij As New RijnDaelEncrypter.HashCaller
    ''' <summary>
    ''' Set by LicenseVer: True for a "NOPFR" ProductNo or a machine the registration call confirms,
    ''' False for trials and unregistered machines.
    ''' </summary>
    Public Property isLicensed() As Boolean
        Get
            Return blnisLicensed
        End Get
        Set(value As Boolean)
            blnisLicensed = value
        End Set
    End Property
    Public Property TakeToLicense() As Boolean
        Get
            Return _takeToLicense
        End Get
        Set(value As Boolean)
            _takeToLicense = value
        End Set
    End Property
    ''' <summary>
    ''' True when characters 13-14 of ProductNo are "BR"; Load then hides the purchase, support and
    ''' website links and skips the news feed.
    ''' </summary>
    Public Property isBranded() As Boolean
        Get
            Return _isBranded
        End Get
        Set(value As Boolean)
            _isBranded = value
        End Set
    End Property
    Public Property isBrandedMaster() As Boolean
        Get
            Return _isBrandedMaster
        End Get
        Set(value As Boolean)
            _isBrandedMaster = value
        End Set
    End Property
    ''' <summary>
    ''' Set by DecideVersion to "Free", "Full" or "Premier"; any other edition prefix leaves
    ''' whatever value the Shared field already held.
    ''' </summary>
    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property

    Public Property isLanguageMaster() As Boolean
        Get
            Return _isLanguageMaster
        End Get
        Set(value As Boolean)
            _isLanguageMaster = value
        End Set
    End Property
    ''' <summary>
    ''' Numeric code kept as a String, passed as the first argument of every localised message
    ''' lookup in this class; "1" is the fallback from SetLanguageCode.
    ''' </summary>
    Public Property LanguageCode() As String
        Get
            Return _LanguageCode
        End Get
        Set(value As String)
            _LanguageCode = value
        End Set
    End Property

    ''' <summary>
    ''' Closing the shell ends the whole application, including any other open windows such as the
    ''' About dialog.
    ''' </summary>
    Private Sub frmMDI_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub frmMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read first because every branding, language and edition decision below slices this
        ' string.
        regno = lm.ReadLicenseForKey("ProductNo")

        confLoadControls.Visible = False

        ' Example: for a ProductNo of "NOPFU-FRMAS-BRMAS", characters 13-14 are "BR" so isBranded
        ' is True, 15-17 are "MAS" so isBrandedMaster is True, 9-11 are "MAS" so isLanguageMaster
        ' is True, and SetLanguageCode reads "FR" from 7-8 and returns "2".
        If Mid(regno, 13, 2) = "BR" Then

            isBranded = True

        Else
            isBranded = False
        End If

        If Mid(regno, 15, 3) = "MAS" Then

            isBrandedMaster = True

        Else
            isBrandedMaster = False
        End If
        ' LanguageCode is Shared and may already hold a numeric value from an earlier assignment.
        ' Only a non-numeric value, including Nothing or empty, is replaced by the code derived
        ' from regno, and the Catch falls back to the same derivation.
        Try
            If IsNumeric(LanguageCode) = False Then
                LanguageCode = SetLanguageCode(regno)
            End If
        Catch ex As Exception
            LanguageCode = SetLanguageCode(regno)
        End Try
        ' When the licence store has no Language entry (the "NF" result), the derived code is
        ' appended as an encrypted key|value line so later reads can find it; nothing is written
        ' if the licence file is absent.
        If lm.ReadLicenseForKey("Language") = "NF" Then
            WriteToLicenseFile(clsrij.strEncrypt("Language") & "|" & clsrij.strEncrypt(LanguageCode))
        End If
        If Mid(regno, 9, 3) = "MAS" Then

            isLanguageMaster = True

        Else
            isLanguageMaster = False
        End If
        ClsLanguages.SetLabels(Me)


        ' Branded builds hide the purchase, support-forum, contact, website and compare-editions
        ' links and the news area; GetNotifications is skipped for them further down, so txtNotify
        ' is never filled.
        If isBranded = True Then

            lblQuanerexPurchaseQuanerex.Visible = False

            lblQuaneRexSupportForums.Visible = False

            lblQuaneRexContactSupport.Visible = False

            lblQuaneRexQuanerexdotcom.Visible = False

            lblQuaneRexCompareEditions.Visible = False

            RadLabel1.Visible = False

            txtNotify.Visible = False

        End If


        Me.BackColor = Color.White


        SplitContainer1.Dock = DockStyle.Fill




        ' The title starts as the localised long product name; DecideVersion and GetLicense append
        ' to Me.Text later, so this assignment must stay before those calls or their suffixes
        ' would be overwritten.
        Dim strProdName As String = ClsLanguages.GetControlText(998, "Brand", "Brand", "ProdNameLong", "")
        Me.Text = strProdName
        Dim myLogo As String
        myLogo = ClsLanguages.GetControlText(998, "Brand", "Brand", "LogoName", "")

        ' The logo file name from the brand settings is concatenated directly onto the application
        ' base directory. If the file is missing or not a valid image, the Bitmap constructor
        ' throws, a localised message is shown and the logo stays empty.
        Dim strStartup As String = System.AppDomain.CurrentDomain.BaseDirectory

        Try


            Dim imgLogo As New Bitmap(strStartup & myLogo)
            picquaneRexLogo.Image = imgLogo

        Catch ex As Exception
            MsgBox(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "NoImage", ""))
        End Try


        ' Must run after Me.Text is set: it appends the edition name to the title and disables the
        ' labels that lower editions may not use.
        DecideVersion()

        ' Only a brand-master ProductNo ("MAS" at 15-17) keeps the brand preferences entry
        ' visible, and only a language master ("MAS" at 9-11) keeps language editing visible.
        If isBrandedMaster = False Then
            ConfigBrandPrefs.Visible = False
        End If

        If isLanguageMaster = True Then
            configLangEdit.Visible = True
        Else
            configLangEdit.Visible = False
        End If

        ' Runs the licence check, which sets isLicensed and appends its message to the title after
        ' the edition name.
        GetLicense()

        ' TakeToLicense is Shared, so another form can set it before this one loads to open the
        ' licence page first. It is reset here so it applies only once, and the page view is
        ' hidden while the licence form fills the panel.
        If TakeToLicense = True Then
            Dim lic As New frmLicense
            SetChildPropertiesandShow(lic)

            TakeToLicense = False
            RadPageView.Visible = False
        Else

            ' The five listed prefixes besides "NOPF4" open the product quick-entry form by
            ' default; "NOPF4" and any unlisted prefix open no child form.
            Select Case Mid(regno, 1, 5)
                Case "NOPFR"
                    Dim prdmnt As New noP_MaintProductsQuickEntry
                    SetChildPropertiesandShow(prdmnt)

                Case "NOPFU"
                    Dim prdmnt As New noP_MaintProductsQuickEntry
                    SetChildPropertiesandShow(prdmnt)

                Case "NOPPR"
                    Dim prdmnt As New noP_MaintProductsQuickEntry
                    SetChildPropertiesandShow(prdmnt)

                Case "NOPIF"
                    Dim prdmnt As New noP_MaintProductsQuickEntry
                    SetChildPropertiesandShow(prdmnt)

                Case "NOPIP"
                    Dim prdmnt As New noP_MaintProductsQuickEntry
                    SetChildPropertiesandShow(prdmnt)

                Case "NOPF4"

            End Select

            ' If the Products tab item is collapsed, the Import tab is selected instead, so the
            ' user always lands on a visible page.
            If (RadPageView.Pages("Products").Item.Visibility = ElementVisibility.Collapsed) Then
                RadPageView.SelectedPage = RadPageView.Pages("Import")
            Else
                RadPageView.SelectedPage = RadPageView.Pages("Products")
            End If


        End If

        ' News is fetched only for unbranded builds, which matches txtNotify staying visible only
        ' for them.
        If isBranded = False Then
            GetNotifications()
        End If

        ' The theme list is filled before the stored theme is applied and selected. The stored
        ' ThemeName brand value is mapped through frmBrand.determineThemeName, and an empty stored
        ' value selects the default silver text instead.
        GetTheme()
        ddTheme.Text = ""
        ' The Office2010Silver theme object is created and deserialised before any theme name is
        ' assigned, so that theme is loaded before the application theme name is set.
        Dim mytheme As New Telerik.WinControls.Themes.Office2010SilverTheme()
        mytheme.DeserializeTheme()
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = frmBrand.determineThemeName(ClsLanguages.GetControlText(998, "Brand", "Brand", "ThemeName", ""))
        ' Assigning SelectedText can throw; the Catch falls back to the same default text used for
        ' an empty stored value.
        Try

            If ClsLanguages.GetControlText(998, "Brand", "Brand", "ThemeName", "") = "" Then
                ddTheme.SelectedText = "Office2010SilverTheme"
            Else
                ddTheme.SelectedText = ClsLanguages.GetControlText(998, "Brand", "Brand", "ThemeName", "")
            End If
        Catch ex As Exception
            ddTheme.SelectedText = "Office2010SilverTheme"
        End Try


    End Sub

    ''' <summary>
    ''' Maps the two-letter tag at characters 7-8 of the ProductNo to a numeric code returned as a
    ''' String, e.g. "DA" gives "4" and "SP" gives "10". An unknown, short or missing tag gives "1".
    ''' Load stores the result in LanguageCode and tests it with IsNumeric, so every branch must
    ''' return digits.
    ''' </summary>
    Function SetLanguageCode(ByVal regno As String)

        Dim strVal As String = Mid(regno, 7, 2)
        Select Case strVal
            Case "FR"

                Return "2"

            Case "PO"

                Return "3"

            Case "DA"

                Return "4"

            Case "GE"

                Return "5"

            Case "IT"

                Return "6"

            Case "RU"

                Return "7"

            Case "DU"

                Return "8"

            Case "RO"

                Return "9"

            Case "SP"

                Return "10"

            Case Else

                Return "1"

        End Select

    End Function
    ''' <summary>
    ''' Sends the nopCVersion value, the first five characters of ProductNo and a fixed "MENU"
    ''' context to GetNotifications and shows the reply wrapped in html tags in txtNotify. Any
    ''' exception, such as having no network, shows a fixed English message instead.
    ''' </summary>
    Sub GetNotifications()
        Dim strnopC As String
        strnopC = lm.ReadLicenseForKey("nopCVersion")
        Dim strProd As String
        strProd = lm.ReadLicenseForKey("ProductNo")
        Dim ordno As String
        ordno = lm.ReadLicenseForKey("OrderNo")
        strProd = Mid(strProd, 1, 5)
        Dim strnotify As String

        Try

            strnotify = we.GetNotifications("QuaneRex", strnopC, "MENU", strProd, True)
            txtNotify.Text = "<html>" & strnotify & "</html>"

        Catch ex As Exception

            txtNotify.Text = "Could not get news"

        End Try


    End Sub

    ''' <summary>
    ''' Re-reads ProductNo instead of relying on the field, then picks the edition from its first
    ''' five characters. It appends the edition name to the title and records Version. For lower
    ''' editions it also disables feature labels, turns them grey and gives them the arrow cursor.
    ''' Disabled labels raise no Click, so their handlers can't open the restricted forms. Prefixes
    ''' other than the three listed leave Text and Version unchanged.
    ''' </summary>
    Sub DecideVersion()

        regno = lm.ReadLicenseForKey("ProductNo")

        Select Case Mid(regno, 1, 5)

            Case "NOPFR"

                ' The Free edition locks 13 labels: category and manufacturer mapping, related
                ' products, variants, multi-language and tier-price import, attribute stock, and
                ' every store-mapping entry.
                Text = Text + " Free Edition "

                Version = "Free"

                lblproductCategoryMapping.Enabled = False
                lblproductmanufactmapping.Enabled = False
                lblProductsEditRelatedproducts.Enabled = False
                lblProductsEditVariants.Enabled = False
                lblExcelImportMultiLang.Enabled = False
                lblProductsAttrStock.Enabled = False
                lblStoreManToStore.Enabled = False
                lblStoreCatToStore.Enabled = False
                lblStoreProducttoStoreMap.Enabled = False
                lblProductStoreMapping.Enabled = False
                lblCategoryStoreMap.Enabled = False
                lblManMapToStore.Enabled = False
                lblExcelImportTierPrices.Enabled = False

                lblproductCategoryMapping.ForeColor = Color.LightGray
                lblproductmanufactmapping.ForeColor = Color.LightGray
                lblProductsEditRelatedproducts.ForeColor = Color.LightGray
                lblProductsEditVariants.ForeColor = Color.LightGray
                lblExcelImportMultiLang.ForeColor = Color.LightGray
                lblProductsAttrStock.ForeColor = Color.LightGray
                lblStoreManToStore.ForeColor = Color.LightGray
                lblStoreCatToStore.ForeColor = Color.LightGray
                lblStoreProducttoStoreMap.ForeColor = Color.LightGray
                lblProductStoreMapping.ForeColor = Color.LightGray
                lblCategoryStoreMap.ForeColor = Color.LightGray
                lblManMapToStore.ForeColor = Color.LightGray
                lblExcelImportTierPrices.ForeColor = Color.LightGray

                lblproductCategoryMapping.Cursor = Cursors.Arrow
                lblproductmanufactmapping.Cursor = Cursors.Arrow
                lblProductsEditRelatedproducts.Cursor = Cursors.Arrow
                lblProductsEditVariants.Cursor = Cursors.Arrow
                lblExcelImportMultiLang.Cursor = Cursors.Arrow
                lblProductsAttrStock.Cursor = Cursors.Arrow
                lblStoreManToStore.Cursor = Cursors.Arrow
                lblStoreCatToStore.Cursor = Cursors.Arrow
                lblStoreProducttoStoreMap.Cursor = Cursors.Arrow
                lblProductStoreMapping.Cursor = Cursors.Arrow
                lblCategoryStoreMap.Cursor = Cursors.Arrow
                lblManMapToStore.Cursor = Cursors.Arrow
                lblExcelImportTierPrices.Cursor = Cursors.Arrow

            Case "NOPFU"

                ' The Full edition locks 9 labels: everything Free locks except category mapping,
                ' manufacturer mapping, related products and tier-price import.
                Text = Text + " Full Edition "

                Version = "Full"

                lblExcelImportMultiLang.Enabled = False
                lblProductsEditVariants.Enabled = False
                lblProductsAttrStock.Enabled = False
                lblStoreManToStore.Enabled = False
                lblStoreCatToStore.Enabled = False
                lblStoreProducttoStoreMap.Enabled = False
                lblProductStoreMapping.Enabled = False
                lblCategoryStoreMap.Enabled = False
                lblManMapToStore.Enabled = False

                lblExcelImportMultiLang.ForeColor = Color.LightGray
                lblProductsEditVariants.ForeColor = Color.LightGray
                lblProductsAttrStock.ForeColor = Color.LightGray
                lblStoreManToStore.ForeColor = Color.LightGray
                lblStoreCatToStore.ForeColor = Color.LightGray
                lblStoreProducttoStoreMap.ForeColor = Color.LightGray
                lblProductStoreMapping.ForeColor = Color.LightGray
                lblCategoryStoreMap.ForeColor = Color.LightGray
                lblManMapToStore.ForeColor = Color.LightGray

                lblExcelImportMultiLang.Cursor = Cursors.Arrow
                lblProductsEditVariants.Cursor = Cursors.Arrow
                lblProductsAttrStock.Cursor = Cursors.Arrow
                lblStoreManToStore.Cursor = Cursors.Arrow
                lblStoreCatToStore.Cursor = Cursors.Arrow
                lblStoreProducttoStoreMap.Cursor = Cursors.Arrow
                lblProductStoreMapping.Cursor = Cursors.Arrow
                lblCategoryStoreMap.Cursor = Cursors.Arrow
                lblManMapToStore.Cursor = Cursors.Arrow

            Case "NOPPR"

                ' The Premier edition only changes the title and Version; no labels are
                ' restricted.
                Text = Text + " Premier Edition "

                Version = "Premier"

        End Select
      
    End Sub
    ''' <summary>
    ''' Appends a single line without overwriting the file. If the licence file doesn't exist,
    ''' nothing is written and no error is raised.
    ''' </summary>
    Sub WriteToLicenseFile(ByVal str As String)
        If System.IO.File.Exists(tmppath) = True Then

            Using outputFile As New System.IO.StreamWriter(tmppath, True)
                'Append instead of overwrite
                outputFile.WriteLine(str.ToString)
            End Using



        End If

    End Sub
    ''' <summary>
    ''' Calls LicenseVer, which fills jobdone through its ByRef parameter, then appends two spaces
    ''' and that message to the title. Example: "Product Full Edition " becomes "Product Full
    ''' Edition   " followed by the message, or ends in the spaces alone when the message is empty.
    ''' </summary>
    Sub GetLicense()
        Dim ver As String = objCommon.GetSettings("storeinformationsettings.currentversion")
        Dim jobdone As String = ""

        Try
            If ver.Trim <> "" Then
                If ver.Trim = "storeinformationsettings.currentversion Not Found" Then
                End If
            End If

        Catch ex As Exception


        End Try


        LicenseVer(jobdone)

        Text = Text & "  " & jobdone

    End Sub
    ''' <summary>
    ''' Embeds any form as the sole content of the right-hand panel by making it a borderless,
    ''' maximised, docked child with no caption buttons, then shows it. The parameter is Object, so
    ''' these property assignments are late-bound, and passing something that isn't a form fails
    ''' only at run time. Returns the same object it was given.
    ''' </summary>
    Function SetChildPropertiesandShow(ByVal child As Object)

        ' A top-level form cannot be added to a Controls collection, and Mono also refuses a form
        ' that has an MdiParent, so the form is made non-top-level directly.
        child.TopLevel = False
        child.WindowState = FormWindowState.Maximized
        child.Dock = DockStyle.Fill
        child.ShowIcon = False
        child.ShowInTaskbar = False
        child.MaximizeBox = False
        child.ControlBox = False
        child.FormBorderStyle = FormBorderStyle.None
        ' Clearing first means each opened form replaces whatever child was showing, so only one
        ' child form is ever in the panel.
        SplitContainer1.Panel2.Controls.Clear()
        SplitContainer1.Panel2.Controls.Add(child)

        child.Show()
        Return child
    End Function
    Private Sub lblProductsEdit_Click(sender As System.Object, e As System.EventArgs)

        Dim prdmnt As New noP_MaintProductsQuickEntry

        SetChildPropertiesandShow(prdmnt)

    End Sub

 
    Private Sub lblProductsDragandDropImages_Click(sender As System.Object, e As System.EventArgs) Handles lblProductsDragandDropImages.Click
        Dim prdmnt As New noP_MaintImages

        SetChildPropertiesandShow(prdmnt)
    End Sub


    Private Sub lblproductCategoryMapping_Click(sender As System.Object, e As System.EventArgs) Handles lblproductCategoryMapping.Click
        Dim prodcat As New noP_MaintProductCategoryMapping

        SetChildPropertiesandShow(prodcat)


    End Sub


    Private Sub lblproductmanufactmapping_Click(sender As System.Object, e As System.EventArgs) Handles lblproductmanufactmapping.Click
        Dim prodman As New noP_MaintProductManufacturerMapping

        SetChildPropertiesandShow(prodman)
    End Sub

    ''' <summary>
    ''' Opens the same form type as lblStoreProducttoStoreMap; each click creates a new instance, so
    ''' no state carries over from earlier visits.
    ''' </summary>
    Private Sub lblProductStoreMapping_Click(sender As System.Object, e As System.EventArgs) Handles lblProductStoreMapping.Click
        Dim prodstore As New noP_MaintProductStoreMapping

        SetChildPropertiesandShow(prodstore)

    End Sub

  
    Private Sub lblProductsEditVariants_Click(sender As System.Object, e As System.EventArgs) Handles lblProductsEditVariants.Click

        Dim vars As New frmVariants
        SetChildPropertiesandShow(vars)

    End Sub

    Private Sub lblProductsAttrStock_Click(sender As Object, e As EventArgs) Handles lblProductsAttrStock.Click


        Dim frmpas As New frmProductAttrStock

        SetChildPropertiesandShow(frmpas)
    End Sub
    Private Sub lblEditRelatedproducts_Click(sender As System.Object, e As System.EventArgs) Handles lblProductsEditRelatedproducts.Click
        Dim relpds As New noP_MaintRelatedProducts

        SetChildPropertiesandShow(relpds)


    End Sub
    Private Sub lblCatmaintain_Click(sender As Object, e As EventArgs) Handles lblCatmaintain.Click

        Dim category As New noP_Categories


        SetChildPropertiesandShow(category)

    End Sub
    ''' <summary>
    ''' Same import form that lblExcelImportCategories opens.
    ''' </summary>
    Private Sub lblCatImportCategoriesExcel_Click(sender As Object, e As EventArgs) Handles lblCatImportCategoriesExcel.Click


        Dim ic As New noP_frmImportCategories

        SetChildPropertiesandShow(ic)
    End Sub
    ''' <summary>
    ''' Same form type as lblStoreCatToStore opens.
    ''' </summary>
    Private Sub lblCategoryStoreMap_Click(sender As Object, e As EventArgs) Handles lblCategoryStoreMap.Click

        Dim catmap As New frmCategoryStoreMapping()
        SetChildPropertiesandShow(catmap)
    End Sub
    Private Sub lblManufacturersMaintain_Click(sender As System.Object, e As System.EventArgs) Handles lblManufacturersMaintain.Click

        Dim manfm As New frmMaintManufacturers

        SetChildPropertiesandShow(manfm)
    End Sub
    ''' <summary>
    ''' Same form type as lblStoreManToStore opens.
    ''' </summary>
    Private Sub lblManMapToStore_Click(sender As Object, e As EventArgs) Handles lblManMapToStore.Click
        Dim manmap As New frmManufacturerStoreMapping()
        SetChildPropertiesandShow(manmap)
    End Sub
    Private Sub lblManufacturerImport_Click(sender As Object, e As EventArgs) Handles lblManufacturerImport.Click


        Dim im As New noP_frmImportManufacturers

        SetChildPropertiesandShow(im)

    End Sub
    Private Sub lblStoreMaintainStores_Click(sender As Object, e As EventArgs) Handles lblStoreMaintainStores.Click
        Dim ms As New frmMaintStores

        SetChildPropertiesandShow(ms)
    End Sub
    Private Sub lblStoreProducttoStoreMap_Click(sender As Object, e As EventArgs) Handles lblStoreProducttoStoreMap.Click
        Dim psm As New noP_MaintProductStoreMapping
        SetChildPropertiesandShow(psm)

    End Sub
    Private Sub lblStoreCatToStore_Click(sender As Object, e As EventArgs) Handles lblStoreCatToStore.Click
        Dim catmap As New frmCategoryStoreMapping()
        SetChildPropertiesandShow(catmap)
    End Sub
    Private Sub lblStoreManToStore_Click(sender As Object, e As EventArgs) Handles lblStoreManToStore.Click
        Dim manmap As New frmManufacturerStoreMapping()
        SetChildPropertiesandShow(manmap)
    End Sub
    ''' <summary>
    ''' Passes the VB default instance of frmImportXLSNew rather than a New one, so repeated clicks
    ''' show the same form object with its earlier state until it is disposed.
    ''' </summary>
    Private Sub lblImport_Click(sender As Object, e As EventArgs) Handles lblImport.Click
        SetChildPropertiesandShow(frmImportXLSNew)
    End Sub

    Private Sub lblExcelImportCategories_Click(sender As Object, e As EventArgs) Handles lblExcelImportCategories.Click
        Dim ic As New noP_frmImportCategories

        SetChildPropertiesandShow(ic)

    End Sub
    Private Sub lblExcelImportMultiLang_Click(sender As Object, e As EventArgs) Handles lblExcelImportMultiLang.Click
        Dim ml As New noP_frmImportLanguages

        SetChildPropertiesandShow(ml)
    End Sub
    Private Sub lblExcelImportTierPrices_Click(sender As Object, e As EventArgs) Handles lblExcelImportTierPrices.Click
        Dim ip As New noP_frmImportTierPrices

        SetChildPropertiesandShow(ip)
    End Sub
    ''' <summary>
    ''' The utility labels run a confirmation-guarded bulk delete directly instead of opening a
    ''' child form.
    ''' </summary>
    Private Sub lblUtilRemoveImagemaps_Click(sender As System.Object, e As System.EventArgs) Handles lblUtilRemoveImagemaps.Click
        RemoveImageMappings()
    End Sub
    Private Sub lblutilRemovedatabaseimages_Click(sender As System.Object, e As System.EventArgs) Handles lblutilRemovedatabaseimages.Click
        RemoveDBImages()
    End Sub
    Private Sub lblutilremovemanufacturers_Click(sender As System.Object, e As System.EventArgs) Handles lblutilremovemanufacturers.Click
        RemoveManufacturers()
    End Sub
    Private Sub lblutilRemoveManufacturer_Click(sender As System.Object, e As System.EventArgs) Handles lblutilRemoveManufacturerMaps.Click

        RemoveManufacturerMappings()

    End Sub


    Private Sub lblutilremoveallproducts_Click(sender As System.Object, e As System.EventArgs) Handles lblutilremoveallproducts.Click

        RemoveProducts()

    End Sub

    Private Sub lblConfigSetDatabase_Click(sender As Object, e As EventArgs) Handles lblConfigSetDatabase.Click
        Dim conf As New noP_frmConfig


        SetChildPropertiesandShow(conf)
    End Sub
    Private Sub lblConfignopcommerceGlobals_Click(sender As Object, e As EventArgs) Handles lblConfignopcommerceGlobals.Click
        Dim nopset As New noP_Settings

        SetChildPropertiesandShow(nopset)
    End Sub

   
    ''' <summary>
    ''' Process.Start with a web address hands it to the system's default handler through the shell.
    ''' </summary>
    Private Sub lblQuaneRexCompareEditions_Click(sender As Object, e As EventArgs) Handles lblQuaneRexCompareEditions.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/topic/20-fast-and-easy-nopcommerce-store-administration.aspx")
    End Sub


    Private Sub lblQuanerexPurchaseQuanerex_Click(sender As Object, e As EventArgs) Handles lblQuanerexPurchaseQuanerex.Click

        System.Diagnostics.Process.Start("http://www.vendor.example/Buy.aspx")
    End Sub

    ''' <summary>
    ''' The same licence form that Load opens when TakeToLicense is set.
    ''' </summary>
    Private Sub lblquanerexLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblquanerexLicense.Click
        Dim frm As New frmLicense

        SetChildPropertiesandShow(frm)

    End Sub


    Private Sub lblQuaneRexSupportForums_Click(sender As Object, e As EventArgs) Handles lblQuaneRexSupportForums.Click


        System.Diagnostics.Process.Start("http://www.vendor.example/boards/")


    End Sub

    Private Sub lblQuaneRexContactSupport_Click(sender As Object, e As EventArgs) Handles lblQuaneRexContactSupport.Click

        System.Diagnostics.Process.Start("http://www.vendor.example/topic/14-support-options.aspx")

    End Sub


    Private Sub lblQuaneRexQuanerexdotcom_Click(sender As Object, e As EventArgs) Handles lblQuaneRexQuanerexdotcom.Click

        System.Diagnostics.Process.Start("http://www.vendor.example")

    End Sub

    ''' <summary>
    ''' The About form is shown modally through its default instance, centred on screen, rather than
    ''' being embedded in the panel like the other forms.
    ''' </summary>
    Private Sub lblQuanerexAbout_Click(sender As Object, e As EventArgs) Handles lblQuanerexAbout.Click
        noP_About.StartPosition = FormStartPosition.CenterScreen
        noP_About.ShowDialog()
    End Sub


 

    Private Sub lblExcelExport_Click(sender As Object, e As EventArgs) Handles lblExcelExport.Click
        Dim eex As New frmExportToExcel

        SetChildPropertiesandShow(eex)

    End Sub
    Private Sub lblUtilRemoveAttr_Click(sender As Object, e As EventArgs) Handles lblUtilRemoveAttr.Click
        RemoveProductAttributes()
    End Sub
    Private Sub lblUtilSpecs_Click(sender As Object, e As EventArgs) Handles lblUtilSpecs.Click
        RemoveSpecifications()
    End Sub
    Private Sub lblUtilRunSQL_Click(sender As Object, e As EventArgs) Handles lblUtilRunSQL.Click

        ' frmUtilSQL is also a default instance, so what was typed into it survives between
        ' visits.
        SetChildPropertiesandShow(frmUtilSQL)

    End Sub

    ''' <summary>
    ''' Application.Exit asks the forms to close, and End then stops the process immediately
    ''' regardless of what the close handlers did.
    ''' </summary>
    Private Sub lblExitClose_Click(sender As System.Object, e As System.EventArgs) Handles lblExitClose.Click
        Application.Exit()
        End
    End Sub


    ''' <summary>
    ''' Reachable only when Load left the label visible for a language-master ProductNo.
    ''' </summary>
    Private Sub configLangEdit_Click(sender As System.Object, e As System.EventArgs) Handles configLangEdit.Click
        SetChildPropertiesandShow(New frmLanguage)
    End Sub

    ''' <summary>
    ''' Reachable only when Load left the label visible for a brand-master ProductNo.
    ''' </summary>
    Private Sub ConfigBrandPrefs_Click(sender As System.Object, e As System.EventArgs) Handles ConfigBrandPrefs.Click
        SetChildPropertiesandShow(New frmBrand)
    End Sub

    ''' <summary>
    ''' Load hides this label, so the handler runs only if the label is made visible again; getall
    ''' opens as a separate window, not in the panel.
    ''' </summary>
    Private Sub confLoadControls_Click(sender As System.Object, e As System.EventArgs) Handles confLoadControls.Click

        getall.Show()
    End Sub

    ''' <summary>
    ''' Decides the licence state from regno and hands the user-facing message back through the
    ''' ByRef parameter. "NF" exits at once, leaving isLicensed and the empty message as they were.
    ''' A last character of "T", or "Empty", marks a trial: isLicensed is False and the text is
    ''' localised. A "NOPFR" prefix is always licensed. Any other prefix with an order number asks
    ''' the registration service about this machine, and without an order number isLicensed stays
    ''' unchanged.
    ''' </summary>
    Function LicenseVer(ByRef retLicMessage As String) As String
        retLicMessage = ""

        Dim licensedyn As Boolean

        Dim subdomain As String

        Dim strMachname As String

        If regno = "NF" Then : GoTo NotFound : End If

        If Mid(regno, Len(regno), 1) = "T" Or regno = "Empty" Then

            isLicensed = False
            retLicMessage = ClsLanguages.GetControlText(LanguageCode, "Brand", "Brand", "TrialEdition", "")
            GoTo NotFound
        Else
            strMachname = Environment.MachineName

            ' The domain and machine name are joined with a backslash and cut to 50 characters, so
            ' "OFFICE\DESK-07" is sent whole while a longer pair loses its tail.
            subdomain = Mid(Environment.UserDomainName & "\" & strMachname, 1, 50).Trim
            Dim ordno As String
            ordno = lm.ReadLicenseForKey("OrderNo")
            If Mid(regno, 1, 5) <> "NOPFR" And ordno <> "NF" Then


                licensedyn = we.DetermineIfMachineIsRegistered(ordno, subdomain)


                If licensedyn = True Then

                    isLicensed = True

                Else

                    ' An unregistered machine gets both a title suffix and a blocking message box,
                    ' and isLicensed becomes False.
                    retLicMessage = " This machine is not licensed for the order number " & ordno & ". " & "** Trial version restrictions **"
                    MessageBox.Show("This machine is not licensed for the order number " & ordno & ".  Please either use a different order number or purchase additional seats as needed.")
                    isLicensed = False
                End If
            End If

            If Mid(regno, 1, 5) = "NOPFR" Then
                isLicensed = True
            End If

        End If


' Jump target for the not-found and trial paths; the other paths also reach it by falling through.
NotFound:
    End Function


    ''' <summary>
    ''' Deletes every product, but only after two YesNoCancel prompts are both answered Yes; No or
    ''' Cancel at either prompt does nothing. Success and failure each show a localised message box,
    ''' and an exception's message is displayed rather than rethrown.
    ''' </summary>
    Sub RemoveProducts()

        Dim varRemDups As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi3", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", "") _
                                                         , MessageBoxButtons.YesNoCancel)
        If varRemDups = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi5", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then

                Dim svcp As New QuaneRex.DAL.svcProduct

                Dim svcproducts As New QuaneRex.DAL.svcProduct
                Try

                Catch exs As Exception
                    MessageBox.Show(exs.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi6", ""), MessageBoxButtons.OK)
                End Try

                Try
                    svcp.DeleteAllProducts()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi7", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch exs As Exception
                    MessageBox.Show(exs.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi8", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then


            Else

            End If

        ElseIf varRemDups = DialogResult.No Then

        Else

        End If

    End Sub
    ''' <summary>
    ''' Same two-prompt pattern; deletes all stored pictures through the shared svcProduct instance.
    ''' </summary>
    Private Sub RemoveDBImages()

        Dim varRemDups As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi9", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", "") _
                                           , MessageBoxButtons.YesNoCancel)
        If varRemDups = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi10", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then

                Try

                    svcProduct.DeleteAllPictures()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi11", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi13", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then
            Else
            End If

        ElseIf varRemDups = DialogResult.No Then

        Else

        End If

    End Sub
    ''' <summary>
    ''' Uses DeleteAllProductPictures, a different call from the DeleteAllPictures used by
    ''' RemoveDBImages, behind the same two-prompt confirmation.
    ''' </summary>
    Private Sub RemoveImageMappings()


        Dim varRemDups As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi14", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", "") _
                                                        , MessageBoxButtons.YesNoCancel)
        If varRemDups = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi15", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then

                Try

                    svcProduct.DeleteAllProductPictures()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi16", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi17", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else

            End If

        ElseIf varRemDups = DialogResult.No Then

        Else

        End If

    End Sub
    ''' <summary>
    ''' Removes all product-manufacturer mappings through the shared service instance, after two Yes
    ''' answers.
    ''' </summary>
    Private Sub RemoveManufacturerMappings()


        Dim varRemDups As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi18", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

        If varRemDups = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi19", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then
                Try


                    svcProduct.DeleteAllProductManufacturerMapping()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi20", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi21", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else

            End If

        ElseIf varRemDups = DialogResult.No Then

        Else

        End If

    End Sub

    ''' <summary>
    ''' Deletes all manufacturers after two Yes answers; the second prompt uses the mdi90 text key,
    ''' not the sequence the other routines follow.
    ''' </summary>
    Private Sub RemoveManufacturers()

        Dim varDeleteManusResult As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi22", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)
        If varDeleteManusResult = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi90", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then

                Try


                    svcProduct.DeleteAllManufacturer()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi23", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi24", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else


            End If

        ElseIf varDeleteManusResult = DialogResult.No Then


        Else

        End If

    End Sub
    ''' <summary>
    ''' Deletes attributes, then attribute values, then product-attribute mappings in that order
    ''' inside one Try. If an earlier call throws, the later ones are skipped and only the exception
    ''' message is shown, so some of the three sets may be gone while others remain.
    ''' </summary>
    Private Sub RemoveProductAttributes()
        Dim varRemAttrsResult As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi31", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", "") _
                                                         , MessageBoxButtons.YesNoCancel)
        If varRemAttrsResult = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi32", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then
                Dim svcat As New QuaneRex.DAL.svcAttributes

                Try


                    svcat.DeleteAllProductAttributes()
                    svcat.DeleteAllProductAttributeValues()
                    svcat.DeleteAllProduct_ProductAttribute_Mapping()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi33", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi34", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else

            End If

        ElseIf varRemAttrsResult = DialogResult.No Then

        Else

        End If
    End Sub
    ''' <summary>
    ''' Same order-dependent pattern for specifications: attributes, options, then product mappings.
    ''' A failure part-way skips the remaining deletes.
    ''' </summary>
    Private Sub RemoveSpecifications()

        Dim varRemSpecsResult As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi35", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)
        If varRemSpecsResult = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi36", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then
                Dim svcSpecs As New QuaneRex.DAL.svcSpecifications
                Try

                    svcSpecs.DeleteAllSpecificationAttributes()
                    svcSpecs.DeleteAllSpecificationAttributeOptions()
                    svcSpecs.DeleteAllProduct_SpecificationAttribute_Mapping()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi37", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi38", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else

            End If

        ElseIf varRemSpecsResult = DialogResult.No Then

        Else

        End If

    End Sub

    ''' <summary>
    ''' Tier-price removal sits directly in the click handler with its own service instance, but it
    ''' follows the same two-prompt pattern as the Remove routines.
    ''' </summary>
    Private Sub lblUtilityRemoveTierPrices_Click(sender As System.Object, e As System.EventArgs) Handles lblUtilityRemoveTierPrices.Click
        Dim varRemTierPrices As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi39", ""),
        ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)
        If varRemTierPrices = DialogResult.Yes Then

            Dim message As DialogResult = MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi40", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel)

            If message = DialogResult.Yes Then

                Dim svcp As New QuaneRex.DAL.svcProduct

                Try
                    svcp.DeleteAllTierPrices()

                    MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi41", ""), ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi12", ""), MessageBoxButtons.OK)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "mdi42", ""), MessageBoxButtons.OK)
                End Try

            ElseIf message = DialogResult.No Then

            Else

            End If

        ElseIf varRemTierPrices = DialogResult.No Then

        Else

        End If
    End Sub
    ''' <summary>
    ''' Starts a fresh copy of the executable before this one exits, so both processes briefly run
    ''' at once; the new process repeats all of Load's licence and theme setup.
    ''' </summary>
    Private Sub lblExitRestart_Click(sender As System.Object, e As System.EventArgs) Handles lblExitRestart.Click
        System.Diagnostics.Process.Start(Application.ExecutablePath)
        Application.Exit()


    End Sub
    ''' <summary>
    ''' Offers three theme names, each of which determineThemeName passes through unchanged.
    ''' </summary>
    Private Sub GetTheme()

        ddTheme.Items.Add("Office2010Silver")
        ddTheme.Items.Add("Office2010Blue")
        ddTheme.Items.Add("Office2010Black")

    End Sub
    ''' <summary>
    ''' Applies the selected theme through this form's determineThemeName. It then passes
    ''' ddTheme.Text to getall.LoadARow with the same 998/Brand/Brand/ThemeName key tuple that Load
    ''' uses to look up the stored theme.
    ''' </summary>
    Private Sub ddTheme_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddTheme.SelectedIndexChanged

        Dim mytheme As New Telerik.WinControls.Themes.Office2010SilverTheme()
        mytheme.DeserializeTheme()
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = determineThemeName(ddTheme.SelectedText)

        Dim styleFlag As Boolean = ddTheme.SelectedText = "Office2007Silver" Or ddTheme.SelectedText = "Office2007Blue"

        getall.LoadARow("998", "Brand", "Brand", "ThemeName", ddTheme.Text)

    End Sub

    ''' <summary>
    ''' Translates a display name into the name assigned to ThemeResolutionService. Only "Metro"
    ''' changes, becoming "TelerikMetro"; the other listed names pass through unchanged, and any
    ''' unlisted name returns an empty string.
    ''' </summary>
    Public Function determineThemeName(ByVal myTheme As String) As String
        Dim strTheme As String = ""
        Select Case myTheme
            Case "Aqua"
                strTheme = "Aqua"
            Case "Breeze"
                strTheme = "Breeze"
            Case "Desert"
                strTheme = "Desert"
            Case "Office2007Silver"
                strTheme = "Office2007Silver"
            Case "Office2010Silver"
                strTheme = "Office2010Silver"
            Case "Office2010Blue"
                strTheme = "Office2010Blue"
            Case "Office2010Black"
                strTheme = "Office2010Black"
            Case "Metro"
                strTheme = "TelerikMetro"
            Case "Windows7"
                strTheme = "Windows7"
        End Select
        Return strTheme
    End Function

    ''' <summary>
    ''' A second entry point to the manufacturer import form that lblManufacturerImport also opens.
    ''' </summary>
    Private Sub lblExcelOpManufacturers_Click(sender As Object, e As EventArgs) Handles lblExcelOpManufacturers.Click
        SetChildPropertiesandShow(New noP_frmImportManufacturers)
    End Sub

    ''' <summary>
    ''' Opens the same quick-entry form that Load shows by default for the listed editions, always
    ''' as a new instance.
    ''' </summary>
    Private Sub lblProductQuickEntry_Click(sender As Object, e As EventArgs) Handles lblProductQuickEntry.Click

        SetChildPropertiesandShow(New noP_MaintProductsQuickEntry)
    End Sub

    Private Sub lblProductBulkEdit_Click(sender As Object, e As EventArgs) Handles lblProductBulkEdit.Click
        SetChildPropertiesandShow(New frmBulkEdit)
    End Sub

    Private Sub lblProductCrossSells_Click(sender As Object, e As EventArgs) Handles lblProductCrossSells.Click
        SetChildPropertiesandShow(New noP_MaintProductsCrossSell)
    End Sub


    Private Sub lblImportRelatedProducts_Click(sender As Object, e As EventArgs) Handles lblImportRelatedProducts.Click
        SetChildPropertiesandShow(New noP_frmImportRelatedProducts)
    End Sub
End Class
