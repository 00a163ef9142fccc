' Code-behind for a product quick-entry form. It fills lookup drop-downs from svcLookup. It
' uploads and removes a main and a sample download file through svcProduct. It loads tab content
' and the long-description editor when the page view changes. Upload and remove handlers share
' state through controls on the "pgDownload" page: browse writes a path into a text box, upload
' reads that path and stores the returned id in a hidden label, and remove reads that label back.
' Tab loading depends on hdnProductID already holding the current product id.
Imports QuaneRex.DAL
Imports Telerik.WinControls.UI
Imports System.IO
Imports QuaneRex.DAL.clsGlobal

Partial Public Class noP_MaintProductsQuickEntry
    Inherits quaneRex.frmCommon

#Region "Declarations"
#End Region

    ''' <summary>
    ''' Both price limit boxes are editable only while the customer-enters-price box is checked, and
    ''' they are disabled again when it is cleared.
    ''' </summary>
    Private Sub chkCustomerEntersPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomerEntersPrice.CheckedChanged
        Try
            If chkCustomerEntersPrice.Checked = True Then
                txtMinimumCustomerEnteredPrice.Enabled = True
                txtMaximumCustomerEnteredPrice.Enabled = True
            Else
                txtMinimumCustomerEnteredPrice.Enabled = False
                txtMaximumCustomerEnteredPrice.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This is the inverse of the price check box. Unlimited downloads disables the expiration-days
    ''' and max-downloads boxes, and clearing it enables them.
    ''' </summary>
    Private Sub chkUnlimitedDownloads_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnlimitedDownloads.CheckedChanged
        Try
            If chkUnlimitedDownloads.Checked = True Then
                txtDownloadExpirationDays.Enabled = False
                txtMaxDownloads.Enabled = False
            Else
                txtDownloadExpirationDays.Enabled = True
                txtMaxDownloads.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Templates are bound exactly as the service returns them, with no "- Select -" entry added,
    ''' unlike the warehouse, vendor and unit lists.
    ''' </summary>
    Public Sub BindProductTemplateBox()
        Dim TemplateList As List(Of ProductTemplate)

        TemplateList = svcLookup.GetProductTemplateAll

        cmbTemplate.DisplayMember = "Name"
        cmbTemplate.ValueMember = "Id"
        cmbTemplate.DataSource = TemplateList

    End Sub
    ''' <summary>
    ''' The period types are built in code rather than fetched. The blank first entry uses Id 9999
    ''' because 0 is already taken by Days, so SelectedValue alone tells a blank choice apart from
    ''' Days.
    ''' </summary>
    Public Sub BindRentalPeriodType()
        Dim rentalPeriodList As New List(Of clsRentalPeriodLength)
        Dim newLength As New clsRentalPeriodLength
        Dim newLength1 As New clsRentalPeriodLength
        Dim newLength2 As New clsRentalPeriodLength
        Dim newLength3 As New clsRentalPeriodLength
        Dim newLength4 As New clsRentalPeriodLength

        newLength.LengthId = 9999
        newLength.LengthName = ""
        rentalPeriodList.Add(newLength)

        newLength1.LengthId = 0
        newLength1.LengthName = "Days"
        rentalPeriodList.Add(newLength1)

        newLength2.LengthId = 10
        newLength2.LengthName = "Weeks"
        rentalPeriodList.Add(newLength2)

        newLength3.LengthId = 20
        newLength3.LengthName = "Months"
        rentalPeriodList.Add(newLength3)

        newLength4.LengthId = 30
        newLength4.LengthName = "Years"
        rentalPeriodList.Add(newLength4)

        cmbRentalPeriodType.DisplayMember = "LengthName"
        cmbRentalPeriodType.ValueMember = "LengthId"
        cmbRentalPeriodType.DataSource = rentalPeriodList


    End Sub
    ''' <summary>
    ''' A placeholder with Id 0 is appended to the service list before sorting. Its place in the
    ''' drop-down follows the Name sort rather than being fixed at the top.
    ''' </summary>
    Public Sub BindWarehouseBox()
        Dim newWare As New QuaneRex.DAL.Warehouse
        newWare.AddressId = 0
        newWare.Id = 0
        newWare.Name = "- Select -"
        Dim WHlist As List(Of Warehouse) = svcLookup.GetWarehouseAll
        WHlist.Add(newWare)

        cmbWarehouse.DisplayMember = "Name"
        cmbWarehouse.ValueMember = "Id"
        cmbWarehouse.DataSource = WHlist.OrderBy(Function(x) x.Name).ToList
    End Sub
    ''' <summary>
    ''' Both unit drop-downs share one source list with a single Id 0 placeholder. Each gets its own
    ''' sorted ToList copy, so the two are separate data sources and can hold different selections.
    ''' </summary>
    Public Sub BindBasePrices()
        Dim newWare As New QuaneRex.DAL.MeasureWeight
        newWare.Id = 0
        newWare.Name = "- Select -"

        Dim UOMlist As List(Of MeasureWeight) = svcLookup.GetMeasureWeights
        UOMlist.Add(newWare)

        ddBasePriceBaseUnit.DisplayMember = "Name"
        ddBasePriceBaseUnit.ValueMember = "Id"
        ddBasePriceBaseUnit.DataSource = UOMlist.OrderBy(Function(x) x.Name).ToList

        ddBasePriceUnit.DisplayMember = "Name"
        ddBasePriceUnit.ValueMember = "Id"
        ddBasePriceUnit.DataSource = UOMlist.OrderBy(Function(x) x.Name).ToList
    End Sub

    ''' <summary>
    ''' Uses the same pattern as the warehouse list: an Id 0 "- Select -" vendor is appended, then
    ''' the list is sorted by Name.
    ''' </summary>
    Public Sub BindVendor()
        Dim newVend As New QuaneRex.DAL.Vendor
        newVend.Id = 0
        newVend.Name = "- Select -"

        Dim VendList As List(Of Vendor) = svcLookup.GetVendorAll
        VendList.Add(newVend)

        cmbVendor.DisplayMember = "Name"
        cmbVendor.ValueMember = "Id"
        cmbVendor.DataSource = VendList.OrderBy(Function(x) x.Name).ToList
    End Sub

    ''' <summary>
    ''' Delivery dates are bound unsorted and without a placeholder entry.
    ''' </summary>
    Public Sub BindDeliveryDateBox()
        Dim TemplateList As List(Of DeliveryDate)

        TemplateList = svcLookup.GetDeliveryDatesAll

        cmbDeliveryDate.DisplayMember = "Name"
        cmbDeliveryDate.ValueMember = "Id"
        cmbDeliveryDate.DataSource = TemplateList

    End Sub

    ''' <summary>
    ''' The local pg is the "pgDownload" page and shadows the form's page view, so Me.pg is needed
    ''' to reach the view. Browsing only fills in the path; nothing is stored until btnUpload is
    ''' clicked.
    ''' </summary>
    Private Sub btnBrowseDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseDownload.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        If OpenFileDownload.ShowDialog = Windows.Forms.DialogResult.OK Then
            pg.Controls("txtDownloadFile").Text = OpenFileDownload.FileName.ToString
        End If
    End Sub
    Private Sub btnBrowseSampleDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseSampleDownload.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        If OpenFileSampleDownload.ShowDialog = Windows.Forms.DialogResult.OK Then
            pg.Controls("txtSampleDownloadFile").Text = OpenFileSampleDownload.FileName.ToString
        End If
    End Sub
    ''' <summary>
    ''' Reads the path chosen by browsing, loads the whole file into memory and inserts it as a new
    ''' Download record. Only a nonzero returned id updates the page, so a zero id leaves the path
    ''' and labels as they were.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        Dim DownloadFileName As String = pg.Controls("txtDownloadFile").Text

        Dim newFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(DownloadFileName)
        Dim downloadId As Integer = 0
        Dim mimetype As String

        mimetype = GetMIMEType(DownloadFileName)
        ' In VB a string compared to Nothing is also equal when empty, so both a Nothing and an ""
        ' result from GetMIMEType become "unknown".
        If mimetype = Nothing Then
            mimetype = "unknown"
        End If

        'remove the extension from the filename
        Dim pos As Integer = InStrRev(newFile.Name, ".")
        ' InStrRev finds the last dot, so only the part FileInfo.Extension keeps is dropped from
        ' the stored name. For "manual.v2.pdf", pos is 10, Filename is "manual.v2" and Extension
        ' is ".pdf". A name with no dot is stored whole.
        Dim filenameExt As String = If(pos > 0, Mid(newFile.Name, 1, pos - 1), newFile.Name)

        ' The buffer is sized from fs.Length, so the file's bytes are what gets stored as
        ' DownloadBinary rather than a URL.
        Dim fs As New FileStream(DownloadFileName, FileMode.Open, FileAccess.Read)
        Dim imageData(fs.Length - 1) As Byte
        fs.Read(imageData, 0, fs.Length)
        fs.Close()


        Try
            Dim newDownload As New Download
            newDownload.UseDownloadUrl = False
            newDownload.DownloadUrl = ""
            newDownload.DownloadBinary = imageData
            newDownload.ContentType = mimetype
            newDownload.Filename = filenameExt
            newDownload.Extension = newFile.Extension
            newDownload.IsNew = True

            downloadId = svcProduct.InsertDownload(newDownload)
            If downloadId <> 0 Then
                ' The hidden label keeps the new id as text for btnRemoveDownload to read later.
                ' The visible label shows the full name with its extension, while the record
                ' stores the name and extension apart.
                pg.Controls("lblhdnDownloadID").Text = downloadId
                pg.Controls("txtDownloadFile").Text = ""
                pg.Controls("lblDownloadFile").Text = newFile.Name
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Follows the same flow as btnUpload_Click but reads and writes the sample controls, so the
    ''' main and sample downloads keep separate ids.
    ''' </summary>
    Private Sub btnUploadSample_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUploadSample.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        Dim DownloadFileName As String = pg.Controls("txtSampleDownloadFile").Text

        Dim newFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(DownloadFileName)
        Dim downloadId As Integer = 0
        Dim mimetype As String

        mimetype = GetMIMEType(DownloadFileName)
        If mimetype = Nothing Then
            mimetype = "unknown"
        End If

        'remove the extension from the filename
        Dim pos As Integer = InStrRev(newFile.Name, ".")
        Dim filenameExt As String = If(pos > 0, Mid(newFile.Name, 1, pos - 1), newFile.Name)

        Dim fs As New FileStream(DownloadFileName, FileMode.Open, FileAccess.Read)
        Dim imageData(fs.Length - 1) As Byte
        fs.Read(imageData, 0, fs.Length)
        fs.Close()


        Try
            Dim newDownload As New Download
            newDownload.UseDownloadUrl = False
            newDownload.DownloadUrl = ""
            newDownload.DownloadBinary = imageData
            newDownload.ContentType = mimetype
            newDownload.Filename = filenameExt
            newDownload.Extension = newFile.Extension
            newDownload.IsNew = True

            downloadId = svcProduct.InsertDownload(newDownload)
            If downloadId <> 0 Then
                pg.Controls("lblhdnSampleDownloadID").Text = downloadId
                pg.Controls("txtSampleDownloadFile").Text = ""
                pg.Controls("lblSampleDownloadFile").Text = newFile.Name
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Deletes the record whose id sits in the hidden label, then resets the label to "0". The
    ''' fields are cleared only if the delete call returns without throwing; otherwise the message
    ''' box shows the error and the fields keep their values.
    ''' </summary>
    Private Sub btnRemoveDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveDownload.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        Dim downloadId As String = pg.Controls("lblhdnDownloadID").Text
        Try
            svcProduct.DeleteDownloadByID(CInt(downloadId))
            pg.Controls("txtDownloadFile").Text = ""
            pg.Controls("lblDownloadFile").Text = ""
            pg.Controls("lblhdnDownloadID").Text = "0"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Works like btnRemoveDownload_Click on the sample controls, except that a failure shows no
    ''' message and simply leaves the fields unchanged.
    ''' </summary>
    Private Sub btnRemoveSampleDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveSampleDownload.Click
        Dim pg As New RadPageViewPage
        pg = Me.pg.Pages("pgDownload")

        Dim downloadId As String = pg.Controls("lblhdnSampleDownloadID").Text
        Try
            svcProduct.DeleteDownloadByID(CInt(downloadId))
            pg.Controls("txtSampleDownloadFile").Text = ""
            pg.Controls("lblSampleDownloadFile").Text = ""
            pg.Controls("lblhdnSampleDownloadID").Text = "0"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The page name is lowered before matching, so a page named "pgLongDesc" or "PGLONGDESC" both
    ''' trigger the refresh.
    ''' </summary>
    Private Sub pg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pg.Click
        Dim tabCtrl As RadPageView = CType(sender, RadPageView)

        Select Case tabCtrl.SelectedPage.Name.ToLower
            Case "pglongdesc"

                RefreshLongDesc()

        End Select


    End Sub

    Private Sub btnReloadLongDesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReloadLongDesc.Click
        RefreshLongDesc()
    End Sub
    ''' <summary>
    ''' The first language entry shows the product's own description. Any other entry shows the
    ''' stored FullDescription translation for that language.
    ''' </summary>
    Private Sub RefreshLongDesc()
        ' Copied first because the localized lookup below passes tmpProductID as the product.
        tmpProductID = hdnProductID.Text

        'bind editor and check for multiple language
        If ddLanguage.SelectedIndex = 0 Then
            'get info from product
            Call initProductEditor()
            fck1.HtmlContent = gblFullDescription

        Else
            ' Each match overwrites the editor, so the last value wins. If nothing matches, the
            ' editor is left empty.
            fck1.HtmlContent = ""
            For Each p As LocalizedProperty In svcLanguage.GetLocalizedPropertiesForProductIDandLanguageIDandLocale( _
                ddLanguage.SelectedValue, tmpProductID, "Product", "FullDescription")
                fck1.HtmlContent = p.LocaleValue
            Next
        End If
    End Sub


    Private Sub noP_MaintProductsQuickEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Every page change routes through GetContentBasedOnTab, which matches the page name with
    ''' exact case, unlike pg_Click.
    ''' </summary>
    Private Sub pg_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pg.SelectedPageChanged
        Dim thisPage As RadPageView = CType(sender, RadPageView)
        Dim pgname As String = thisPage.SelectedPage.Name
        GetContentBasedOnTab(pgname)

    End Sub
    ''' <summary>
    ''' Content for a tab is loaded only when that tab is selected. Nothing is loaded while
    ''' hdnProductID is empty, such as before a product is chosen, and page names other than the
    ''' three listed do nothing here.
    ''' </summary>
    Private Sub GetContentBasedOnTab(ByVal pgname As String)
        If hdnProductID.Text = "" Then Exit Sub 'no product ID so exit sub
        Select Case pgname
            Case "pgCat"
                GetCats(hdnProductID.Text)
            Case "pgSpecs"
                BindProductSpecifications()
            Case "pgAttr"
                BindAttributes(hdnProductID.Text)
        End Select
    End Sub

    Private Sub txtBasePrice_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasePrice.MouseLeave
        'make sure value is a number
        Try
            Dim i As Double = Convert.ToDouble(txtBasePrice.Text.Trim)
        Catch ex As Exception
            txtBasePrice.BackColor = Color.Yellow
            txtBasePrice.Focus()
        End Try

    End Sub

    Private Sub txtBasePriceBaseAmount_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasePriceBaseAmount.MouseLeave
        'make sure value is a number
        Try
            Dim i As Double = Convert.ToDouble(txtBasePriceBaseAmount.Text.Trim)
        Catch ex As Exception
            txtBasePriceBaseAmount.BackColor = Color.Yellow
            txtBasePriceBaseAmount.Focus()
        End Try

    End Sub


End Class
