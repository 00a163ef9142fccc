' Imports one product's data into the catalog. It finds or creates the product by SKU, rebuilds
' its category mappings and attaches its pictures; with chkRunTest ticked it only checks those
' inputs. Much of the input comes from form-level state rather than parameters: tmpSKU, the image
' name list and folder, the overwrite flag, the cached category table gbltblCategory, the error
' counter intTotExcept and the log writer objStreamWriter, which must already be open. Each
' message goes both to that log and to the on-screen list, with text looked up from ClsLanguages
' by message key. Live category and image work needs a product Id such as the one ProductMainLogic
' returns through retProductId.
Imports System.Web.Services.Protocols
Imports QuaneRex.DAL
Imports System.IO
Imports System
Imports System.Drawing.Imaging
Imports QuaneRex.BAL
Imports QuaneRex.DAL.svcProduct
Imports QuaneRex.DAL.Product
Partial Public Class frmImportXLSNew
    Inherits frmCommon

    ''' <summary>
    ''' Inside ProcessCategoryMap this field is hidden by the parameter of the same name, so that
    ''' method works only on the array it is passed.
    ''' </summary>
    Dim tmpCategoryArray As Array

    ''' <summary>
    ''' Looks the product up by the shared tmpSKU. With no match it inserts; otherwise every match
    ''' is updated and retProductId ends up holding the Id of the last one, so a duplicated SKU
    ''' updates every copy but reports only one Id.
    ''' </summary>
    Public Sub ProductMainLogic(ByRef retProductId As Object)

        ' determine if Insert or update
        Dim lstProduct As List(Of Product) = New svcProduct().GetProductDataBySku(tmpSKU)

        ' An empty result is the only case that inserts; retProductId is passed on ByRef so
        ' InsertProduct can set it, while this method sets it only for existing products.
        If lstProduct.Count = 0 Then
            InsertProduct(retProductId)
        Else

            ' Only 1 record
            For Each objProduct1 As Product In lstProduct

                UpdateProduct(objProduct1.Id)
                retProductId = objProduct1.Id

            Next

        End If

    End Sub

    ''' <summary>
    ''' Test mode only reports bad entries and writes nothing to the database. Live mode clears the
    ''' product's category mappings and inserts one mapping per valid Id, so the given array becomes
    ''' the product's whole category set. Entries are trimmed and blank ones skipped; for example {"
    ''' 5", "", "abc"} checks "5", ignores the blank and reports "abc". Each reported problem adds
    ''' one to intTotExcept.
    ''' </summary>
    Public Sub ProcessCategoryMap(ByVal tmpCategoryArray As Array, ByVal ProductID As Integer)
        ' Pre process - validate that all categories exist on nopC before running - this validates all fields first
        ' then user can re import again and just do the delta
        Dim strRetCode As String
        strRetCode = ""
        Dim i As Integer = 0
        Dim viCatID As String = ""
        If chkRunTest.Checked = True Then
            Do While i <= tmpCategoryArray.Length - 1
                ' Array elements come back as Object, so Trim is called late-bound and each
                ' element must have a Trim member, as a String does.
                viCatID = tmpCategoryArray(i).trim
                If viCatID <> "" Then
                    If IsNumeric(viCatID) = False Then
                        ' not number must be a string
                        strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv96", "") & viCatID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv97", "") & tmpSKU
                        intTotExcept = intTotExcept + 1
                        objStreamWriter.WriteLine(strRetCode)
                        AddToListview(strRetCode)

                    Else

                        ' A numeric Id passes only if it is in the cached gbltblCategory table;
                        ' the check makes no database call of its own.
                        If (From c In gbltblCategory Where c.Id = viCatID Select c).ToList.Count <= 0 Then
                            strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv99", "") & viCatID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv100", "") & tmpSKU
                            intTotExcept = intTotExcept + 1
                            objStreamWriter.WriteLine(strRetCode)
                            AddToListview(strRetCode)

                        End If
                    End If

                End If
                i = i + 1

            Loop
        Else
            ' delete all Category first then set all

            Try
                ' Clearing first makes a re-import replace the mappings rather than add to them.
                ' If the delete throws, the error is logged and the inserts below still run.
                BAL_Category_Mappings.DeleteByProductID(ProductID)
            Catch ex As Exception
                strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv101", "") & tmpSKU & ex.Message
                intTotExcept = intTotExcept + 1
                objStreamWriter.WriteLine(strRetCode)
                AddToListview(strRetCode)

            End Try

            Do While i <= tmpCategoryArray.Length - 1
                viCatID = tmpCategoryArray(i).trim
                If viCatID <> "" Then
                    If IsNumeric(viCatID) = True Then
                        If (From c In gbltblCategory Where c.Id = viCatID Select c).ToList.Count > 0 Then
                            Try
                                BAL_Category_Mappings.InsertProductCategoryMap(ProductID, viCatID, False, 0)
                                strRetCode = tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv121", "") & viCatID
                                ' Successful inserts are logged only when chkOnlyShowErrors is
                                ' clear, while failures are always logged and counted.
                                If chkOnlyShowErrors.Checked = False Then
                                    objStreamWriter.WriteLine(strRetCode)
                                    AddToListview(strRetCode)

                                End If

                            Catch ex As Exception
                                strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv112", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv103", "")
                                intTotExcept = intTotExcept + 1
                                objStreamWriter.WriteLine(strRetCode)
                                AddToListview(strRetCode)

                            End Try

                        Else
                            strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv99", "") & viCatID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv100", "") & tmpSKU
                            intTotExcept = intTotExcept + 1
                            objStreamWriter.WriteLine(strRetCode)
                            AddToListview(strRetCode)

                        End If
                    Else
                        ' In live mode a non-numeric entry uses its own message key, which quotes
                        ' the SKU but not the entry, unlike the test-mode message.
                        strRetCode = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv105", "") & tmpSKU
                        intTotExcept = intTotExcept + 1
                        objStreamWriter.WriteLine(strRetCode)
                        AddToListview(strRetCode)
                    End If

                End If
                i = i + 1
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Works through the shared tmpImageNameArray for one product. Entries containing "http:" are
    ''' treated as URLs; any other entry is joined to tmpImagePath with a backslash, so "shoe.jpg"
    ''' with folder "C:\img" gives "C:\img\shoe.jpg". Test mode checks only local files; live mode
    ''' adds new pictures and, when tmpOverWriteImages is set, replaces ones the product already has
    ''' under the same base name. Image problems are logged but do not add to intTotExcept.
    ''' </summary>
    Public Sub ProcessImages(ByVal ProductID As Integer)
        'Make sure all images exist in the temp image path
        Dim fs As FileStream = Nothing
        Dim fileDataByte As Byte() = Nothing

        Dim i As Integer = 0
        Dim fullimagepath As String = ""

        If chkRunTest.Checked = True Then
            ' Test Mode find all errors in image paths provided
            Do While i <= tmpImageNameArray.Length - 1
                If tmpImageNameArray(i).ToString <> "" Then
                    If InStr(tmpImageNameArray(i).ToString, "http:") > 0 Then
                        fullimagepath = tmpImageNameArray(i).trim
                    Else
                        fullimagepath = tmpImagePath & "\" &
                                                     tmpImageNameArray(i).trim

                    End If
                    If Len(fullimagepath.Trim) > 0 Then
                        If InStr(fullimagepath, "http://") = 0 Then
                            If System.IO.File.Exists(fullimagepath.Trim) = True Then

                                Try
                                    ' Opening and reading the whole file catches files that exist
                                    ' but cannot be read, which File.Exists alone would pass.
                                    fs = New FileStream(fullimagepath, FileMode.Open, FileAccess.Read)
                                    ' VB array bounds give the last index. A file larger than
                                    ' Integer.MaxValue makes CInt throw, and the Catch below logs it.
                                    fileDataByte = New [Byte](CInt(fs.Length) - 1) {}
                                    fs.Read(fileDataByte, 0, CInt(fs.Length))
                                    fs.Close()
                                Catch ex As Exception
                                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & " Name = " & fullimagepath & " error is " & ex.Message)
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & " Name = " & fullimagepath & " error is " & ex.Message)
                                End Try
                            Else
                                ' A missing local file is reported with the SKU and the full
                                ' joined path.
                                objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv80", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & fullimagepath & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv80", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & fullimagepath & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                            End If


                        End If


                    End If

                End If
                i = i + 1
            Loop
        Else

            Do While i <= tmpImageNameArray.Length - 1
                If tmpImageNameArray(i).ToString <> "" Then
                    If InStr(tmpImageNameArray(i).ToString, "http:") > 0 Then
                        fullimagepath = tmpImageNameArray(i).trim
                    Else
                        fullimagepath = tmpImagePath & "\" &
                                                     tmpImageNameArray(i).trim
                    End If
                    If Len(fullimagepath.Trim) > 0 Then
                        Dim filenameNoExt As String = Path.GetFileNameWithoutExtension(fullimagepath.Trim)
                        Dim intPictureID As Integer = VerifyImageExistsInNopC(ProductID, filenameNoExt, tmpOverWriteImages)
                        ' A non-zero Id means the product already has a picture with this name; if
                        ' tmpOverWriteImages is off, the entry is then skipped without any log
                        ' line.
                        If intPictureID <> 0 Then
                            If tmpOverWriteImages = True Then    ' Don't do anything with the file if we are not re-importing the file
                                ' The existing product picture is removed only when a local file
                                ' or URL is there to replace it.
                                ' Don't replace the image if it doesn't exist on hard drive.
                                If InStr(fullimagepath, "http://") = 0 Then
                                    If System.IO.File.Exists(fullimagepath.Trim) = True Then
                                        svcProduct.DeleteAllProductPicturesByProductIDandPictureID(ProductID, intPictureID)
                                        CreateImageandMap(fullimagepath.Trim, ProductID, filenameNoExt, True)
                                    Else
                                        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))

                                    End If

                                Else
                                    ' In the URL branch the old picture is deleted before
                                    ' getImageByUrl runs, and the local path it returns is what
                                    ' CreateImageandMap stores.
                                    svcProduct.DeleteAllProductPicturesByProductIDandPictureID(ProductID, intPictureID)
                                    Dim strImageUrl As String = fullimagepath.Trim
                                    Dim strImageFileName As String = Mid(fullimagepath.Trim, InStrRev(fullimagepath.Trim, "/") + 1)
                                    Dim strImageLocalPath As String
                                    strImageLocalPath = getImageByUrl(strImageUrl, strImageFileName)
                                    CreateImageandMap(strImageLocalPath.Trim, ProductID, filenameNoExt, True)
                                End If
                            End If
                        Else
                            ' A picture the product does not yet have is added from disk when the
                            ' file exists, or downloaded first when the entry is a URL.
                            If InStr(fullimagepath, "http://") = 0 Then
                                If System.IO.File.Exists(fullimagepath.Trim) = True Then
                                    CreateImageandMap(fullimagepath.Trim, ProductID, filenameNoExt, True)
                                Else
                                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & " for SKU " & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & " for SKU " & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))

                                End If

                            Else
                                Dim strImageUrl As String = fullimagepath.Trim
                                Dim strImageFileName As String = Mid(fullimagepath.Trim, InStrRev(fullimagepath.Trim, "/") + 1)
                                Dim strImageLocalPath As String
                                strImageLocalPath = getImageByUrl(strImageUrl, strImageFileName)
                                CreateImageandMap(strImageLocalPath.Trim, ProductID, filenameNoExt, True)
                            End If
                        End If
                    End If
                End If
                i = i + 1
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Follows the same test and live paths as ProcessImages, but uses the folder and names passed
    ''' in. In live mode it never looks for or deletes existing pictures: each usable entry goes
    ''' straight to CreateImageandMap with product Id 0 and False. Messages still quote the shared
    ''' tmpSKU.
    ''' </summary>
    Public Function ImageUpload(ByVal locImagePath As String, ByVal locImageNameArray As Array) As Integer


        'Make sure all images exist in the temp image path
        Dim fs As FileStream = Nothing
        Dim fileDataByte As Byte() = Nothing

        Dim i As Integer = 0
        Dim fullimagepath As String = ""
        ' Every CreateImageandMap call overwrites this, so the function returns the Id from the
        ' last entry that reached that call, or 0 in test mode or when no entry did.
        Dim intFirstCreatedImageID As Integer = 0
        If chkRunTest.Checked = True Then
            ' Test Mode find all errors in image paths provided
            Do While i <= locImageNameArray.Length - 1
                If locImageNameArray(i).ToString <> "" Then
                    If InStr(locImageNameArray(i).ToString, "http:") > 0 Then
                        fullimagepath = locImageNameArray(i).trim
                    Else
                        fullimagepath = locImagePath & "\" &
                                                     locImageNameArray(i).trim

                    End If
                    If Len(fullimagepath.Trim) > 0 Then
                        If InStr(fullimagepath, "http://") = 0 Then
                            If System.IO.File.Exists(fullimagepath.Trim) = True Then

                                Try
                                    fs = New FileStream(fullimagepath, FileMode.Open, FileAccess.Read)
                                    fileDataByte = New [Byte](CInt(fs.Length) - 1) {}
                                    fs.Read(fileDataByte, 0, CInt(fs.Length))
                                    fs.Close()
                                Catch ex As Exception
                                    objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & " Name = " & fullimagepath & " error is " & ex.Message)
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") & tmpSKU & " Name = " & fullimagepath & " error is " & ex.Message)
                                End Try
                            Else
                                objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv80", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & fullimagepath & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv80", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") & fullimagepath & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                            End If
                        End If

                    End If

                End If
                i = i + 1
            Loop
        Else

            Do While i <= locImageNameArray.Length - 1
                If locImageNameArray(i).ToString <> "" Then
                    If InStr(locImageNameArray(i).ToString, "http:") > 0 Then
                        fullimagepath = locImageNameArray(i).trim
                    Else
                        fullimagepath = locImagePath & "\" &
                                                     locImageNameArray(i).trim

                    End If
                    If Len(fullimagepath.Trim) > 0 Then
                        Dim filenameNoExt As String = Path.GetFileNameWithoutExtension(fullimagepath.Trim)
                        ' Don't replace the image if it doesn't exist on hard drive.
                        If InStr(fullimagepath, "http://") = 0 Then
                            If System.IO.File.Exists(fullimagepath.Trim) = True Then
                                intFirstCreatedImageID = CreateImageandMap(fullimagepath.Trim, 0, filenameNoExt, False)
                            Else
                                objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv23", "") & fullimagepath.Trim & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv22", ""))

                            End If

                        Else
                            Dim strImageUrl As String = fullimagepath.Trim
                            Dim strImageFileName As String = Mid(fullimagepath.Trim, InStrRev(fullimagepath.Trim, "/") + 1)
                            Dim strImageLocalPath As String
                            strImageLocalPath = getImageByUrl(strImageUrl, strImageFileName)
                            intFirstCreatedImageID = CreateImageandMap(strImageLocalPath.Trim, 0, filenameNoExt, False)
                        End If

                    End If

                End If
                i = i + 1
            Loop


        End If
        ImageUpload = intFirstCreatedImageID
    End Function


    ''' <summary>
    ''' Returns the Id of the last picture in the list svcProduct gives for this product and base
    ''' name, or 0 when the list is empty; ProcessImages treats any non-zero result as already
    ''' attached.
    ''' </summary>
    Function VerifyImageExistsInNopC(ByVal ProductID As Integer, ByVal filenameNoExt As String, ByVal OverWriteImages As Boolean) As Integer
        ' Check to see if any pics exist exactly. if no pictures exist then 0 if exists then the Id of the pictures
        Dim lstPictures As List(Of Picture)
        Dim intPictureId As Integer = 0
        lstPictures = svcProduct.GetAllPictureDataByProductIDPictureName(ProductID, filenameNoExt)
        If lstPictures.Count = 0 Then
            intPictureId = 0
        Else
            For Each objPicture As Picture In lstPictures

                intPictureId = objPicture.Id
            Next

        End If

        Return intPictureId
    End Function

    ''' <summary>
    ''' Same lookup as VerifyImageExistsInNopC but by picture name alone, across all products, again
    ''' returning the last matching Id or 0.
    ''' </summary>
    Function VerifyImageExistsInPicturesTable(ByVal filenameNoExt As String) As Integer
        ' Check to see if any pics exist exactly. if no pictures exist then 0 if exists then the Id of the pictures
        Dim lstPictures As List(Of Picture)
        Dim intPictureId As Integer = 0
        lstPictures = svcProduct.GetAllPictureDataByPictureName(filenameNoExt)
        If lstPictures.Count = 0 Then
            intPictureId = 0
        Else
            For Each objPicture As Picture In lstPictures

                intPictureId = objPicture.Id
            Next

        End If

        Return intPictureId
    End Function

End Class
