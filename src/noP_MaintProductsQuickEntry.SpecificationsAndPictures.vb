' Handles the specification grid and picture list of the product quick-entry form. Specifications
' load into gvspecs and the drSpec repeater, and SpecificationAction writes them back row by row
' on save. Pictures are added, shown and deleted either as database blobs or as files under
' myImageDir, depending on gblMediaStoreInDb. In file mode, every step builds the file name with
' SetImageName from the picture id, so insert, display and delete must all agree on that name. The
' current product id lives in hdnProductID.Text, and the selected picture id lives in
' ProductPictureIDTextbox.Text; these handlers share both.
Imports Telerik.WinControls.UI.Data
Imports System.IO
Imports System.Text.UTF8Encoding
Imports System.Security.Cryptography
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports QuaneRex.DAL
Imports System.Security.AccessControl
Imports Telerik.WinControls.Styles
Imports Telerik.WinControls.Themes

Partial Public Class noP_MaintProductsQuickEntry
   Inherits frmCommon

    Public Sub BindProductVariants()

    End Sub

    Public Sub ProductVariantAction(ByVal action As String)

    End Sub

    Public Sub BindProductSpecifications()
        ' The flag is cleared while rebinding; the repeater index and value-control handlers below
        ' set it back to True.
        gblSpecsBound = False
        drSpec.DataSource = Nothing

        Dim theSpecsvc As New DAL.svcSpecifications()
        Dim theSpecs As IList(Of DAL.clsProdSpec)

        Dim theProductId As Integer = 0
        ' If hdnProductID.Text is not a number, the conversion throws, the exception is swallowed,
        ' and theProductId stays 0.
        Try
            theProductId = hdnProductID.Text
        Catch ex As Exception

        End Try
        ' A product with no saved mappings (including id 0) gets the full attribute list to fill
        ' in; otherwise its saved specs are shown.
        If theSpecsvc.CountSpecsForProduct(theProductId) = 0 Then
            theSpecs = theSpecsvc.GetSpecificationAttributesForGrid
        Else
            theSpecs = theSpecsvc.GetProductSpecsByProductId(theProductId, True)
        End If

        ' Each label is bound only when it has no binding yet, because adding a second binding for
        ' the same Text property would throw on repeated calls.
        If (lblSpec.DataBindings.Count = 0) Then
            lblSpec.DataBindings.Add("Text", theSpecs, "SpecificationAttributeName", True)
        End If
        If (lblspecId.DataBindings.Count = 0) Then
            lblspecId.DataBindings.Add("Text", theSpecs, "SpecificationAttributeId", True)
        End If
        If (lblSpecValId.DataBindings.Count = 0) Then
            lblSpecValId.DataBindings.Add("Text", theSpecs, "SpecificationAttributeOptionId", True)
        End If
        If (lblSpecValName.DataBindings.Count = 0) Then
            lblSpecValName.DataBindings.Add("Text", theSpecs, "SpecificationAttributeOptionName", True)
        End If
        ' The repeater and the grid share the same list instance; SpecificationAction later reads
        ' the values back from the grid rows by column name.
        drSpec.DataSource = theSpecs
        gvspecs.DataSource = theSpecs
        ' Column indexes follow the property order of the bound item type; only columns 2 and 4
        ' are visible, titled for the attribute and its editable value.
        gvspecs.Columns(0).IsVisible = False
        gvspecs.Columns(1).IsVisible = False
        gvspecs.Columns(2).IsVisible = True
        gvspecs.Columns(3).IsVisible = False
        gvspecs.Columns(4).IsVisible = True
        gvspecs.Columns(2).HeaderText = "Specification"
        gvspecs.Columns(4).HeaderText = "Value (click to Edit)"
    End Sub

    Private Sub drSpecLooper()

    End Sub
    Private Sub drSpec_CurrentItemIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drSpec.CurrentItemIndexChanged

        gblSpecsBound = True
    End Sub

    Private Sub ddSpecVal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddSpecVal.Click
        gblSpecsBound = True
    End Sub

    Private Sub txtSpecVal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecVal.Click
        gblSpecsBound = True
    End Sub
    ''' <summary>
    ''' On "Save" each grid row is reconciled with the product's mappings: option id 0 with both
    ''' names filled inserts a mapping; a set option id with an empty value deletes it; a set option
    ''' id with a value replaces it. Every action ends with a rebind.
    ''' </summary>
    Public Sub SpecificationAction(ByVal action As String)
        Dim theSpecsvc As New DAL.svcSpecifications()
        Dim theProductId As Integer = 0
        ' Unlike BindProductSpecifications there is no Try here, so non-numeric text throws, and
        ' DoSave returns that message.
        theProductId = hdnProductID.Text
        If action = "Save" Then
            Dim theSaoId As String
            Dim theSaoVal As String
            Dim theSaName As String
            Dim theSaoName As String
            ' The row count is taken once, before the loop starts.
            Dim theCounter As Integer = gvspecs.Rows.Count
            For index = 0 To theCounter - 1

                ' Moves the repeater to the grid row being read, so its bound labels track the
                ' same item.
                drSpec.CurrentItemIndex = index
                theSaoId = 0
                theSaoVal = 0
                theSaName = ""
                theSaoName = ""
                ' ToString throws when the cell holds Nothing, so these three cells must hold
                ' values; the exception reaches DoSave.
                theSaoId = gvspecs.Rows(index).Cells("SpecificationAttributeId").Value.ToString
                theSaoVal = gvspecs.Rows(index).Cells("SpecificationAttributeOptionId").Value.ToString
                theSaName = gvspecs.Rows(index).Cells("SpecificationAttributeName").Value.ToString
                ' Read without ToString, so an empty cell arrives as Nothing rather than throwing;
                ' Trim below turns Nothing into "". The three cells above must hold a value.
                theSaoName = gvspecs.Rows(index).Cells("SpecificationAttributeOptionName").Value

                Dim BlankSpecificationOptionId As Boolean = False
                ' The string is compared numerically, so "0" means no option is mapped yet. For
                ' example, a row with option id 0, name "Color" and value "Red" takes the insert
                ' branch.
                If theSaoVal = 0 Then
                    If theSaName.Trim <> "" And Trim(theSaoName) <> "" Then
                        'Need to insert specification
                        Dim theOptionId As Integer = 0
                        Dim theSpecList As List(Of DAL.SpecificationAttributeOption)
                        ' Looks for an existing option with this attribute id and the typed value.
                        ' If there is none, LoadSpecificationDetails creates one and returns its
                        ' id.
                        theSpecList = theSpecsvc.GetSpecificationAttributeOption(theSaoId, theSaoName)

                        If theSpecList.Count = 0 Then
                            theOptionId = theSpecsvc.LoadSpecificationDetails(theSaName, theSaoName, 1)
                        Else
                            ' If several options match, the last one's Id wins.
                            For Each option1 As DAL.SpecificationAttributeOption In theSpecList
                                theOptionId = option1.Id
                            Next
                        End If

                        theSpecsvc.LoadSpecificationProductDetailMap(theProductId, theOptionId, 1, BlankSpecificationOptionId, True, "", 0)
                    End If

                Else
                    ' VB string equality treats Nothing and "" alike, so a cleared value cell
                    ' deletes the mapping for that option.
                    If theSaoName = Nothing Then
                        'Need to delete specification
                        theSpecsvc.DeleteProduct_SpecificationAttribute_MappingByProductIdSaoId(theProductId, theSaoVal)
                    Else
                        ' For example, a row mapped to option 12 whose value changed from "Red" to
                        ' "Blue" finds or creates "Blue", removes the mapping to 12, then maps the
                        ' new id. An unchanged value is deleted and re-inserted the same way.
                        If theSaName.Trim <> "" Then
                            Dim theOptionId As Integer = 0

                            Dim theSpecList As List(Of DAL.SpecificationAttributeOption)
                            theSpecList = theSpecsvc.GetSpecificationAttributeOption(theSaoId, theSaoName)
                            If theSpecList.Count = 0 Then
                                theOptionId = theSpecsvc.LoadSpecificationDetails(theSaName, theSaoName, 1)
                            Else
                                For Each option1 As DAL.SpecificationAttributeOption In theSpecList
                                    theOptionId = option1.Id
                                Next
                            End If
                            ' The delete runs before the insert, so the product does not keep both
                            ' the old and the new option.
                            theSpecsvc.DeleteProduct_SpecificationAttribute_MappingByProductIdSaoId(theProductId, theSaoVal)
                            theSpecsvc.LoadSpecificationProductDetailMap(theProductId, theOptionId, 1, BlankSpecificationOptionId, True, "", 0)
                        End If
                    End If
                End If

            Next

        End If
        ' After a save the product has mappings, so the rebind loads them through
        ' GetProductSpecsByProductId and the new rows now show their option ids.
        BindProductSpecifications()
    End Sub

    Private Sub btnGetProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetProducts.Click
        ClearDatagrid()
        ' Resets to "no product" (id 0) before the product grid is reloaded.
        hdnProductID.Text = 0
        tmpProductVariantId = 0
        ClearProductFields()
        GetCats(0)
        BindProductsToDataGridView()
    End Sub

    Private Sub btnProductClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductClear.Click
        hdnProductID.Text = 0
        tmpProductVariantId = 0
        BindProductTemplateBox()
        BindRentalPeriodType()
        BindWarehouseBox()
        BindDeliveryDateBox()
        BindVendor()
        BindProductVariants()
        ddLanguage.SelectedIndex = 0
        ClearProductFields()
        ' With the id reset to "0" the text is not empty, so the picture list still queries for
        ' product 0.
        BindProductPictureList()
    End Sub

    Private Sub btnProductSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductSubmit.Click
        ' A failed step's message replaces the confirmation, so a partial save is not shown as saved.
        Dim saveResult As String = DoSave()
        If saveResult <> "OK" Then lblConfirmProduct.Text = saveResult
    End Sub

    ''' <summary>
    ''' Steps run in this order and the first exception stops the rest, returning its message.
    ''' Nothing here undoes steps that already ran.
    ''' </summary>
    Public Function DoSave() As String
        Try
            ProductInsertUpdate("InsertUpdate")
            ProductVariantAction("Save")
            SpecificationAction("Save")
            ddLanguage.Enabled = True
            gvProducts.Refresh()


            Return ("OK")
        Catch ex As Exception
            Return (ex.Message)
        End Try
    End Function

    Private Sub btnproductdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnproductdelete.Click
        ProductVariantAction("Delete")
        ProductInsertUpdate("Delete")
        ClearProductFields()
    End Sub

#Region "ProductPicture"

    ''' <summary>
    ''' Clears and rebuilds the thumbnail list from either database blobs or image files, scaling
    ''' each to fit 140×300. A picture that fails to load or decode is skipped, and the rest still
    ''' show.
    ''' </summary>
    Public Sub BindProductPictureList()
        lcPic.Items.Clear()
        If hdnProductID.Text <> "" Then
            If gblMediaStoreInDb Then

                For Each Picture As Picture In svcProduct.GetAllProductPictureDataByProductID(hdnProductID.Text)
                    Dim item As New RadListDataItem
                    Dim ms As IO.MemoryStream
                    Dim bm As Bitmap
                    Dim small As Bitmap
                    Try
                        ' The stream stays open because a Bitmap built from a stream needs it for
                        ' the bitmap's lifetime; the resized copy is what the list keeps.
                        ms = New IO.MemoryStream(Picture.PictureBinary)
                        bm = New Bitmap(ms)
                        small = GetResizedImage(bm, 140, 300)
                        item.Image = small
                        item.Tag = Picture.Id
                        lcPic.Items.Add(item)
                    Catch ex As Exception
                    End Try
                Next
            Else
                For Each Picture As Picture In svcProduct.GetAllProductPictureDataByProductID(hdnProductID.Text)
                    Dim item As New RadListDataItem
                    Try
                        Dim binary As Byte()
                        ' The path is myImageDir plus SetImageName(id); a missing file throws and
                        ' only that picture is skipped.
                        Dim fs As IO.FileStream = New IO.FileStream(myImageDir & SetImageName(Picture.Id), IO.FileMode.Open, IO.FileAccess.Read)
                        Dim br As IO.BinaryReader = New IO.BinaryReader(fs)
                        ' The whole file is read into memory, so the file can be closed before the
                        ' image is decoded.
                        binary = br.ReadBytes(fs.Length)
                        br.Close()

                        Dim myimage As System.Drawing.Image
                        Dim bm As Bitmap
                        Dim small As Bitmap

                        bm = Image.FromStream(New IO.MemoryStream(binary))
                        myimage = GetResizedImage(bm, 140, 300)
                        item.Image = myimage
                        item.Tag = Picture.Id
                        lcPic.Items.Add(item)
                        myimage = Nothing
                    Catch ex As Exception

                    End Try

                Next
            End If

            ' Handlers are attached to the freshly created items, since the list is cleared on
            ' every bind.
            For Each item As RadListDataItem In lcPic.Items
                AddHandler item.RadPropertyChanged, AddressOf SelectedChanged
            Next


        End If

    End Sub

    ''' <summary>
    ''' Selecting a thumbnail copies its picture id (the item Tag) into ProductPictureIDTextbox,
    ''' which both delete handlers read.
    ''' </summary>
    Private Sub SelectedChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.RadPropertyChangedEventArgs)
        If e.Property.Name = "Selected" Then
            Dim t As RadListDataItem = CType(sender, RadListDataItem)
            ProductPictureIDTextbox.Text = t.Tag.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Fits the image inside maxWidth×maxHeight while keeping its aspect ratio, comparing the
    ''' image's width/height (ratioX) with the box's (ratioY). Example: a 600×400 image in 140×300
    ''' has 1.5 &gt; 0.467, so the height becomes 140/600×400 = 93 and the result is 140×93. An
    ''' image already inside the box is copied at its own size. The caller's bitmap is left as it
    ''' is.
    ''' </summary>
    Public Shared Function GetResizedImage(ByRef oldImage As Drawing.Bitmap, ByVal maxWidth As Integer, ByVal maxHeight As Integer) As System.Drawing.Bitmap
        Dim newImage As Drawing.Bitmap = Nothing
        If oldImage.Width > maxWidth Or oldImage.Height > maxHeight Then
            Dim ratioX As Decimal = (CDec(oldImage.Width) / oldImage.Height)
            Dim ratioY As Decimal = (CDec(maxWidth) / maxHeight)
            If ratioX = ratioY Then
                ' Equal ratios scale straight to the box size.
                newImage = oldImage.GetThumbnailImage(maxWidth, maxHeight, Nothing, New IntPtr())
            ElseIf ratioX < ratioY Then
                ' A narrower image is fixed by height. Example: 200×800 in 140×300 gives width
                ' 300/800×200 = 75, so the result is 75×300.
                Dim newWidth As Integer = System.Convert.ToInt32((CDec(maxHeight) / oldImage.Height) * oldImage.Width)
                ' Boxes of 150 or less in both dimensions use GetThumbnailImage; larger boxes use
                ' the Bitmap resizing constructor.
                If (maxWidth <= 150 AndAlso maxHeight <= 150) Then
                    newImage = oldImage.GetThumbnailImage(newWidth, maxHeight, Nothing, New IntPtr())
                Else
                    newImage = New Drawing.Bitmap(oldImage, newWidth, maxHeight)
                End If
            Else
                Dim newHeight As Integer = System.Convert.ToInt32((CDec(maxWidth) / oldImage.Width) * oldImage.Height)
                If (maxWidth <= 150 AndAlso maxHeight <= 150) Then
                    newImage = oldImage.GetThumbnailImage(maxWidth, newHeight, Nothing, New IntPtr())
                Else
                    newImage = New Drawing.Bitmap(oldImage, maxWidth, newHeight)
                End If
            End If
        Else
            newImage = New Drawing.Bitmap(oldImage)
        End If
        Return newImage
    End Function


    Private Sub lcPic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lcPic.MouseClick

    End Sub

    ''' <summary>
    ''' Does the same delete as btnDeletePicture_Click but leaves the list item in lcPic until the
    ''' next rebind.
    ''' </summary>
    Private Sub conMenuImageDelete2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles conMenuImageDelete2.ItemClicked
        If e.ClickedItem.Name = "menuitem2delete" Then
            Dim ProductPictureId As String = ProductPictureIDTextbox.Text()
            Dim ProductId As String = hdnProductID.Text
            ' Nothing is deleted unless a numeric picture id has been selected.
            If IsNumeric(ProductPictureIDTextbox.Text) Then
                ' The product-picture mapping is removed first, then the picture row or its file.
                svcProduct.DeleteAllProductPicturesByProductIDandPictureID(ProductId, ProductPictureId)

                If gblMediaStoreInDb Then
                    svcProduct.DeleteAllPicturesByID(ProductPictureId)
                Else
                    Dim imageName As String = ProductPictureId
                    imageName = SetImageName(ProductPictureId)

                    Try
                        ' A failed file delete is swallowed, so the database mapping removal above
                        ' still stands.
                        File.Delete(myImageDir & imageName)
                    Catch ex As Exception

                    End Try
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' For each chosen file, this stores a picture, maps it to the current product with
    ''' DisplayOrder 1, and records the new id in ProductPictureIDTextbox; the list is rebuilt once
    ''' at the end.
    ''' </summary>
    Private Sub btnImgBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImgBrowse.Click
        Dim dialog2 As OpenFileDialog = New OpenFileDialog
        dialog2.Title = "Browse for Image Files"
        dialog2.Filter = "JPG Files|*.jpg|JPEG Files|*.jpeg|GIF Files|*.gif|PNG Files|*.png"
        dialog2.AddExtension = True
        dialog2.Multiselect = True
        dialog2.InitialDirectory = "c:\"
        If (dialog2.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Dim theId As String = ProductPictureIDTextbox.Text
            Dim ProductId As String = hdnProductID.Text
            For Each fName As String In dialog2.FileNames
                Dim photoStream As New FileStream(fName, FileMode.Open, FileAccess.Read)
                ' An upper bound of Length-1 sizes the array to exactly the file's length.
                Dim byteArray(photoStream.Length - 1) As Byte
                photoStream.Read(byteArray, 0, photoStream.Length)
                photoStream.Close()
                Dim NewPictureId As Integer = 0
                Try
                    If gblMediaStoreInDb Then
                        Dim Picture As New DAL.Picture()
                        Picture.PictureBinary = byteArray
                        Picture.MimeType = clsCommon.DetermineImageMimeType(fName)
                        Picture.IsNew = False
                        NewPictureId = svcProduct.InsertPicture(Picture)
                    Else
                        ' In file mode the database row gets an empty blob and a fixed jpeg type,
                        ' and the real bytes go to a file named from the new id. The insert must
                        ' therefore come before the write.
                        Dim binary() As Byte = {}
                        ' Failures in the insert or the write are swallowed here, so the mapping
                        ' below still runs with whatever NewPictureId holds, which is 0 if the
                        ' insert threw.
                        Try
                            Dim Picture As New DAL.Picture()
                            Picture.PictureBinary = binary
                            Picture.MimeType = "image/jpeg"
                            Picture.IsNew = False
                            NewPictureId = svcProduct.InsertPicture(Picture)

                            ' FileMode.Create overwrites any existing file with the same name.
                            Dim fs As IO.FileStream = New IO.FileStream(myImageDir & SetImageName(NewPictureId), IO.FileMode.Create, IO.FileAccess.Write)
                            fs.Write(byteArray, 0, byteArray.Length)

                            fs.Flush()
                            fs.Close()
                        Catch ex As Exception

                        End Try
                    End If

                    Dim ProductPicture As New DAL.Product_Picture_Mapping
                    ProductPicture.PictureId = NewPictureId
                    ProductPicture.ProductId = ProductId
                    ProductPicture.DisplayOrder = 1


                    svcProduct.InsertProductPicture(ProductPicture)
                    ProductPictureIDTextbox.Text = NewPictureId
                Catch ex As Exception

                End Try


            Next
            BindProductPictureList()
        End If
    End Sub


    ''' <summary>
    ''' Mirrors btnImgBrowse_Click for files dropped on the text box, storing and mapping each one
    ''' and then rebuilding the list.
    ''' </summary>
    Private Sub txtAddproductImage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddproductImage.DragDrop
        Dim theId As String = ProductPictureIDTextbox.Text
        Dim ProductId As String = hdnProductID.Text
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fName As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            ' The loop counts from 1, so index-1 addresses elements 0 through Length-1.
            For index = 1 To fName.Length
                Dim photoStream As New FileStream(fName(index - 1), FileMode.Open, FileAccess.Read)
                Dim byteArray(photoStream.Length - 1) As Byte
                photoStream.Read(byteArray, 0, photoStream.Length)
                photoStream.Close()
                Dim NewPictureId As Integer = 0
                Try
                    If gblMediaStoreInDb Then
                        Dim Picture As New DAL.Picture()
                        Picture.PictureBinary = byteArray
                        Picture.MimeType = clsCommon.DetermineImageMimeType(fName(index - 1))
                        Picture.IsNew = False
                        NewPictureId = svcProduct.InsertPicture(Picture)
                    Else
                        Dim binary() As Byte = {}
                        Try
                            Dim Picture As New DAL.Picture()
                            Picture.PictureBinary = binary
                            Picture.MimeType = "image/jpeg"
                            Picture.IsNew = False
                            NewPictureId = svcProduct.InsertPicture(Picture)

                            Dim fs As IO.FileStream = New IO.FileStream(myImageDir & SetImageName(NewPictureId), IO.FileMode.Create, IO.FileAccess.Write)
                            fs.Write(byteArray, 0, byteArray.Length)

                            fs.Flush()
                            fs.Close()
                        Catch ex As Exception

                        End Try
                    End If

                    Dim ProductPicture As New DAL.Product_Picture_Mapping
                    ProductPicture.PictureId = NewPictureId
                    ProductPicture.ProductId = ProductId
                    ProductPicture.DisplayOrder = 1

                    svcProduct.InsertProductPicture(ProductPicture)
                    ProductPictureIDTextbox.Text = NewPictureId
                Catch ex As Exception

                End Try
            Next
            BindProductPictureList()
        End If

    End Sub

    Private Sub txtAddproductImage_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddproductImage.DragEnter
        ' Setting Copy on enter and over allows the drop; with the default None effect, DragDrop
        ' is not raised.
        e.Effect = DragDropEffects.Copy
    End Sub


    Private Sub txtAddproductImage_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddproductImage.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub


    Private Sub btnStorePictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStorePictures.Click
        ' Events are turned off before Path changes, and turned back on only for a directory that
        ' exists.
        watcher.EnableRaisingEvents = False
        If Directory.Exists(txtPicFolderMonitor.Value) Then
            'Do monitoring here.....
            watcher.Path = txtPicFolderMonitor.Value
            ' SynchronizingObject set to the form delivers watcher events on the UI thread.
            watcher.SynchronizingObject = Me
            watcher.EnableRaisingEvents = True
            ' Both folder settings are saved only after monitoring has started.
            My.Settings.PictureFolderMonitor = txtPicFolderMonitor.Value
            My.Settings.PictureFolderBackup = txtPicFolderBackup.Value
            My.Settings.Save()
        Else
            MessageBox.Show("The monitoring directory does not exist.  Cannot start directory monitoring.  Please select a valid directory.")
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected picture the same way as the context menu, then removes its thumbnail
    ''' whose Tag matches the id.
    ''' </summary>
    Private Sub btnDeletePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePicture.Click
        Dim ProductPictureId As String = ProductPictureIDTextbox.Text()
        Dim ProductId As String = hdnProductID.Text
        If IsNumeric(ProductPictureIDTextbox.Text) Then
            svcProduct.DeleteAllProductPicturesByProductIDandPictureID(ProductId, ProductPictureId)
            If gblMediaStoreInDb Then
                svcProduct.DeleteAllPicturesByID(ProductPictureId)
            Else

                Dim imageName As String = ProductPictureId
                imageName = SetImageName(ProductPictureId)

                Try
                    File.Delete(myImageDir & imageName)
                Catch ex As Exception

                End Try
            End If
        End If
        For Each item As RadListDataItem In lcPic.Items
            If item.Tag = ProductPictureId Then
                ' Exit For follows Remove immediately, because the collection is being enumerated.
                lcPic.Items.Remove(item)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Left-pads the id with zeros to seven characters and appends "_0.jpeg". For example, "42"
    ''' becomes "0000042_0.jpeg"; ids of seven or more characters are used as they are.
    ''' </summary>
    Public Function SetImageName(ByVal f As String)
        Dim imagename As Object


        If Len(f) = 1 Then
            imagename = "000000" + f + "_0.jpeg"
        ElseIf Len(f) = 2 Then
            imagename = "00000" + f + "_0.jpeg"
        ElseIf Len(f) = 3 Then
            imagename = "0000" + f + "_0.jpeg"
        ElseIf Len(f) = 4 Then
            imagename = "000" + f + "_0.jpeg"
        ElseIf Len(f) = 5 Then
            imagename = "00" + f + "_0.jpeg"
        ElseIf Len(f) = 6 Then
            imagename = "0" + f + "_0.jpeg"
        Else
            imagename = f + "_0.jpeg"
        End If

        Return imagename
    End Function

    ''' <summary>
    ''' Returns True only when unlicensed and at least 100 products already exist, so the cap allows
    ''' 100 products. A licensed install skips the count entirely.
    ''' </summary>
    Public Function DetermineIfSaveToExceedLicense() As Boolean
        Dim ExceedsLicense As Boolean = False

        If frmMDI.isLicensed = False Then
            'Check to see if we have 100 or more products
            If svcProduct.CountAllProducts() >= 100 Then
                ExceedsLicense = True
            End If
        End If

        Return ExceedsLicense
    End Function

    ''' <summary>
    ''' Scans the subkeys of HKEY_CLASSES_ROOT\MIME\Database\Content Type for one whose Extension
    ''' value matches the file's lower-cased extension, and returns that subkey's name as the
    ''' content type. It returns Nothing when no subkey matches.
    ''' </summary>
    Public Function GetMIMEType(ByVal filepath As String) As String
        Dim regpermit As New System.Security.Permissions.RegistryPermission(System.Security.Permissions.RegistryPermissionAccess.Read, "\\HKEY_CLASSES_ROOT")
        Dim regext As Microsoft.Win32.RegistryKey
        Dim sMIMEType As String
        Dim regextType As Microsoft.Win32.RegistryKey
        'Connect to HKEY_CLASSES_ROOT
        regext = Microsoft.Win32.Registry.ClassesRoot
        'Get FileInfo object for filename passed in
        Dim fi As New System.IO.FileInfo(filepath)
        'Test retrieved extension against registry
        Dim sExt As String = LCase(fi.Extension)
        'Loop through each sub key of Content Type and check
        'the extension value to determine the content type
        For Each sSubK As String In regext.OpenSubKey("MIME\Database\Content Type").GetSubKeyNames
            regextType = regext.OpenSubKey("MIME\Database\Content Type\" & sSubK)
            If LCase((regextType.GetValue("Extension"))) = sExt Then
                sMIMEType = sSubK
                Exit For
            End If
        Next
        Return sMIMEType
    End Function
    Private Sub ddLanguage_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles ddLanguage.SelectedIndexChanged
        ' Field state is set before the language handler runs for the new position.
        SetFieldState(e.Position)
        LanguageChangeHandler(e.Position)
    End Sub
    ''' <summary>
    ''' Position 0 enables every direct child of pnlProducts. Any other position disables them all,
    ''' then re-enables only the name, short description and fck1/fck2 editors, their labels, the
    ''' action buttons and the language list. DoSave also re-enables ddLanguage after a save.
    ''' </summary>
    Public Sub SetFieldState(ByVal ddLanguagePosition As Integer)
        If ddLanguagePosition = 0 Then
            For Each child As Control In pnlProducts.Controls
                child.Enabled = True
            Next
            ddLanguage.Enabled = True
        Else
            For Each child As Control In pnlProducts.Controls
                child.Enabled = False
            Next
            lblConfirmProduct.Enabled = True
            NameTextBox1.Enabled = True
            ShortDescriptionTextBox.Enabled = True
            fck1.Enabled = True
            NameTextBox1.Enabled = True
            fck2.Enabled = True
            btnProductSubmit.Enabled = True
            btnProductClear.Enabled = True
            btnproductdelete.Enabled = True
            ddLanguage.Enabled = True
            NameLabel1.Enabled = True
            ShortDescriptionLabel.Enabled = True
        End If
    End Sub

#End Region
End Class
