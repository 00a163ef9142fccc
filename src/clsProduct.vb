' Fetches product lists from the data service according to a search mode, and attaches small
' preview images, with shared helpers for resizing and PNG encoding. GetProductSelectedEF
' identifies the mode by comparing the caller's text with localized dropdown captions from
' ClsLanguages. It then calls either the licensed or the NL variant of the matching query,
' depending on frmMDI.isLicensed. When asked, it decodes each product's picture, shrinks it with
' GetResizedImage and stores the ConvertToByteArray result in Picture1.
Imports QuaneRex.DAL

Public Class clsProduct

    ''' <summary>
    ''' Defaults of 100 and 500; the properties below declare no type, so they expose these values
    ''' as Object.
    ''' </summary>
    Private intImportNoLicense As Integer = 100

    Private intImportFreeEdition As Integer = 500

    Public Property ImportNoLic
        Get
            Return intImportNoLicense
        End Get
        Set(ByVal value)
            intImportNoLicense = value
        End Set
    End Property

    Public Property ImportFreeEdition
        Get
            Return intImportFreeEdition
        End Get
        Set(ByVal value)
            intImportFreeEdition = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when tmpSelectedCriteria matches none of the six captions, and the picture
    ''' step is then skipped.
    ''' </summary>
    Public Function GetProductSelectedEF(tmpSelectedCriteria As String, tmpCriteria As String, chkDeletedOnly As Boolean, blnGetCompleteProduct As Boolean, LoadPicture1 As Boolean) As List(Of Product)
        Dim blnLic As Boolean = False
        blnLic = frmMDI.isLicensed
        Dim itemList As List(Of Product) = Nothing
        Dim DBProd As New DAL.svcProduct


        Dim itemCol As List(Of Picture)

        ' tmpSelectedCriteria must be the caption shown in the current language, stored under the
        ' form name Constant, and each branch costs one database lookup. If LanguageCode is not
        ' numeric, every caption comes back empty, and only an empty selection matches here.
        If tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            If blnLic = True Then
                itemList = DBProd.GetDataOrderByProductNameContains(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            Else
                itemList = DBProd.GetDataOrderByProductNameNLContains(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            End If

        ElseIf tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            If blnLic = True Then
                itemList = DBProd.GetDataOrderBySku(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            Else
                itemList = DBProd.GetDataOrderBySkuNL(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            End If

        ElseIf tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            If blnLic = True Then
                itemList = DBProd.GetDataOrderByPrice(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            Else
                itemList = DBProd.GetDataOrderBypriceNL(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            End If

        ElseIf tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            If blnLic = True Then
                itemList = DBProd.GetDataByCategory(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            Else
                itemList = DBProd.GetDataByCategoryNL(chkDeletedOnly, tmpCriteria, blnGetCompleteProduct)
            End If

        ElseIf tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            If blnLic = True Then
                ' The manufacturer and missing-image searches pass False rather than
                ' chkDeletedOnly.
                itemList = DBProd.GetDataByManufacturer(False, tmpCriteria, blnGetCompleteProduct)
            Else
                itemList = DBProd.GetDataByManufacturerNL(False, tmpCriteria, blnGetCompleteProduct)
            End If

        ElseIf tmpSelectedCriteria = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby6", "") Then
            If blnLic = True Then
                itemList = DBProd.GetDataWithMissingImages(False)
            Else
                itemList = DBProd.GetDataWithMissingImagesNL(False)
            End If
        End If

        If LoadPicture1 = True AndAlso itemList IsNot Nothing Then
            For Each prod As Product In itemList
                Try
                    ' Each non-empty picture in the returned list overwrites Picture1, so the last
                    ' one wins.
                    itemCol = DBProd.GetAllProductPictureDataByProductIDFirstOne(prod.Id)
                    For Each pic As Picture In itemCol
                        If pic.PictureBinary IsNot Nothing Then
                            If pic.PictureBinary.Length > 0 Then
                                ' GDI+ needs the source stream for the life of a Bitmap built from
                                ' it, so the stream stays open until bm is disposed.
                                Using mstream As New IO.MemoryStream(pic.PictureBinary)
                                    Dim bm As New Bitmap(mstream)
                                    Dim nbm As Bitmap
                                    nbm = GetResizedImage(bm, 53, 300)
                                    prod.Picture1 = ConvertToByteArray(nbm)
                                    nbm.Dispose()
                                    bm.Dispose()
                                End Using
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' A picture that fails to decode or resize leaves only this product without a
                    ' preview.
                    prod.Picture1 = Nothing
                End Try
            Next
        End If

        Return itemList

    End Function
    ''' <summary>
    ''' Encodes as PNG into memory; the caller keeps value and must dispose it.
    ''' </summary>
    Public Shared Function ConvertToByteArray(ByVal value As Bitmap) As Byte()
        Dim ms As New System.IO.MemoryStream
        value.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        Dim bImage() As Byte = ms.ToArray
        ms.Flush()
        ms.Dispose()
        Return bImage
    End Function

    ''' <summary>
    ''' Always returns a new Bitmap, so the caller disposes both images. Comparing aspect ratios
    ''' pins the side that overflows more to its limit and scales the other.
    ''' </summary>
    Public Shared Function GetResizedImage(ByRef oldImage As Bitmap, maxWidth As Integer, maxHeight As Integer) As Bitmap
        Dim NewBmap As Bitmap = Nothing
        If oldImage.Width > maxWidth Or oldImage.Height > maxHeight Then

            ' calculate the ratio between the old image's width and height
            Dim imageRatio As Decimal = CDec(oldImage.Width) / oldImage.Height ' ie: 800 / 600 = 1.333
            Dim maxRatio As Decimal = CDec(maxWidth) / maxHeight ' ie: 300 / 150 = 2

            ' Exact Decimal equality, so only ratios that divide out identically take this path.
            If imageRatio = maxRatio Then ' Image is same aspect ratio as thumbnail...use the faster GetThumbnailImage()
                NewBmap = oldImage.GetThumbnailImage(maxWidth, maxHeight, Nothing, Nothing)
                ' Image is taller and skinnier than thumbnail, constrain the height to pevent distortion
            ElseIf imageRatio < maxRatio Then
                ' calculate the new width from the new aspect ratio
                Dim newWidth As Integer = CInt(CDec(maxHeight) / oldImage.Height * oldImage.Width)
                ' With limits of 53 by 300, a 40 by 600 picture has ratio 0.0667, below 0.1767, so
                ' it becomes 20 by 300. Because 300 exceeds 150, the Bitmap constructor scales it.
                If maxWidth <= 150 AndAlso maxHeight <= 150 Then
                    NewBmap = oldImage.GetThumbnailImage(newWidth, maxHeight, Nothing, Nothing)
                Else
                    NewBmap = New Bitmap(oldImage, newWidth, maxHeight)
                End If

                ' Image is shorter and wider than thumbnail, constrain the width
            Else
                ' calculate the new hieght
                Dim newHeight As Integer = CInt(CDec(maxWidth) / oldImage.Width * oldImage.Height)
                ' With 53 by 300, an 800 by 600 picture gets CInt(53 / 800 * 600) = 40 as its
                ' height, through the Bitmap constructor.
                If maxWidth <= 150 AndAlso maxHeight <= 150 Then
                    NewBmap = oldImage.GetThumbnailImage(maxWidth, newHeight, Nothing, Nothing)
                Else
                    NewBmap = New Bitmap(oldImage, maxWidth, newHeight)
                End If

            End If

        Else
            ' just fits, return a copy
            NewBmap = New Bitmap(oldImage)
        End If

        ' Pictures already within both limits reach here as a same-size copy.
        Return NewBmap

    End Function

End Class
