' Handles the picture, image-download, store and manufacturer steps for one product row of a
' spreadsheet import, reporting each success or failure to both the log writer objStreamWriter and
' the form's list view. CreateImageandMap stores a local image file either as an empty picture
' record plus a file named from the new record ID, or with its bytes in the record, and can map it
' to the product. getImageByUrl downloads an image into myImageDir and returns its path.
' ProcessStoreList and ProcessManufacturerMap turn delimited ID arrays into mappings. Messages use
' the shared tmpSKU and tmpName of the current row, and objStreamWriter is written without a null
' check, so it must be open before any of these methods run.
Imports System.Data.Entity
Imports QuaneRex.DAL
Imports System.Drawing.Drawing2D
Imports System.Net
Imports System.Drawing
Imports System.IO

Partial Public Class frmImportXLSNew

    Inherits frmCommon

    ''' <summary>
    ''' ProcessStoreList declares a parameter with this same name, so inside that method the
    ''' parameter hides this field.
    ''' </summary>
    Private tmpLimitedToStores As Boolean
    ''' <summary>
    ''' Hidden inside ProcessStoreList by its parameter of the same name.
    ''' </summary>
    Dim tmpStoreArray As Array

    ''' <summary>
    ''' Import log file; almost every message written here is also added to the list view.
    ''' </summary>
    Private objStreamWriter As StreamWriter



    ''' <summary>
    ''' Returns the new picture ID and, when blnMap is True, also inserts a product-picture mapping
    ''' with DisplayOrder 1; if anything in the second Try throws, the error is logged and the
    ''' function ends without a Return, so the caller gets 0.
    ''' </summary>
    Public Function CreateImageandMap(ByVal myImage As String, ByVal ProductID As Integer, ByVal imgNameNoExt As String, ByVal blnMap As Boolean) As Integer
        Dim fs As FileStream = Nothing
        Dim imgByte() As Byte = Nothing
        Dim intPictureID As Integer

        Try
            ' A read failure is only logged; execution continues into the second block with
            ' imgByte still Nothing, where the failure surfaces again and is caught there.
            fs = New FileStream(myImage, FileMode.Open, FileAccess.Read)
            ' The upper bound is Length - 1, so a 2048-byte file gives indices 0 to 2047, exactly
            ' one slot per byte.
            ReDim imgByte(fs.Length - 1)
            fs.Read(imgByte, 0, fs.Length)
            fs.Close()
        Catch ex As Exception
            objStreamWriter.WriteLine(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") + tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") + myImage + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") + ex.Message)
            AddToListview(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv20", "") + tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") + myImage + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") + ex.Message)
        End Try

        intPictureID = 0

        Try

            If gblMediaStoreInDb = False Then
                ' A bound of -1 makes a zero-length array rather than Nothing, so the record holds
                ' no image data and the file on disk carries the image.
                Dim emptyByte(-1) As Byte
                'This is all we need to do! Create an empty picture and use the ID in the map table
                Dim newPic As New Picture()
                newPic.PictureBinary = emptyByte
                ' In this mode the MIME type is always image/jpeg, whatever format the source file
                ' has.
                newPic.MimeType = "image/jpeg"
                newPic.IsNew = False
                newPic.SeoFilename = imgNameNoExt
                ' The record must be inserted first because the output file name is built from the
                ' ID it returns.
                intPictureID = svcProduct.InsertPicture(newPic)
                Dim m As String = "Creating Image at" + myImageDir + "\" & SetImageName(intPictureID) & "for SKU " & tmpSKU
                ' This may run on a worker thread, so the label is updated through Invoke on the
                ' UI thread when required.
                If Label1.InvokeRequired Then
                    Dim d As New SetTextCallback(AddressOf SetText)
                    Me.Invoke(d, New Object() {m})
                Else
                    Label1.Text = m
                End If


                ' The path is plain concatenation, so the file lands inside the directory only if
                ' myImageDir ends with a separator; FileMode.Create overwrites any file already
                ' there.
                Using objImageWriter As New FileStream(Me.myImageDir & SetImageName(intPictureID), FileMode.Create, FileAccess.Write)
                    objImageWriter.Write(imgByte, 0, imgByte.Length)
                    objImageWriter.Flush()
                    objImageWriter.Close()
                End Using
                m = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv122", "") + myImageDir + "\" & SetImageName(intPictureID) & My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv81", "") & tmpSKU
                objStreamWriter.WriteLine(m)

                AddToListview(m)
            Else
                Dim tmp As String
                tmp = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv106", "") + tmpSKU
                If Label1.InvokeRequired Then
                    Dim d As New SetTextCallback(AddressOf SetText)
                    Me.Invoke(d, New Object() {tmp})
                Else
                    Label1.Text = tmp
                End If

                ' Database mode keeps the bytes in the record and derives the MIME type from the
                ' file path.
                Dim myPic As New Picture()
                myPic.PictureBinary = imgByte
                myPic.MimeType = a.DetermineImageMimeType(myImage.Trim)
                myPic.IsNew = False
                myPic.SeoFilename = imgNameNoExt
                intPictureID = svcProduct.InsertPicture(myPic)
                tmp = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv123", "") + myImage + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv124", "") + tmpSKU

                objStreamWriter.WriteLine(tmp)

                AddToListview(tmp)

            End If
            'map it

            If blnMap = True Then
                Dim newProductPicMap As New Product_Picture_Mapping

                newProductPicMap.PictureId = intPictureID
                newProductPicMap.ProductId = ProductID
                newProductPicMap.DisplayOrder = 1
                svcProduct.InsertProductPicture(newProductPicMap)

            End If

            ' Only reached when both the insert and the optional mapping succeed.
            Return intPictureID
        Catch ex As Exception
            ' This message uses tmpName, while the read-failure message above uses the file path.
            objStreamWriter.WriteLine(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv24", "") + tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") + tmpName + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") + ex.Message)
            AddToListview(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv24", "") + tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv30", "") + tmpName + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") + ex.Message)

        End Try
    End Function
    ''' <summary>
    ''' filename is ByRef: it is cut to its last path segment, then prefixed with myImageDir; the
    ''' return value is the saved path, "NOTFOUND" when no response or image could be obtained, or
    ''' the Boolean False converted to the string "False" for an unsupported content type.
    ''' </summary>
    Public Function getImageByUrl(ByVal url As String, ByRef filename As String) As String
        Dim request As WebRequest = Nothing
        Dim webres As WebResponse = Nothing
        Dim stream As Stream = Nothing
        Dim myreader As StreamReader = Nothing

        If InStrRev(filename, "/") > 0 Then
            filename = Mid(filename, InStrRev(filename, "/") + 1)
        End If
        If InStrRev(filename, "\") > 0 Then
            filename = Mid(filename, InStrRev(filename, "\") + 1)
        End If
        Dim mimeType As String
        'this url doesn't exist:
        getImageByUrl = "NOTFOUND"
        Try
            Try
                ' Creation errors such as an unsupported URI are swallowed, leaving request
                ' Nothing and the result "NOTFOUND".
                request = WebRequest.Create(url)
            Catch ex As Exception
            End Try
            If request IsNot Nothing Then
                Try
                    ' One retry after a 5-second pause; a second failure is logged as "404 Not
                    ' Found" whatever the actual cause.
                    webres = request.GetResponse
                Catch ex As Exception
                    'lets try it again, so sleep 5 seconds
                    Try
                        System.Threading.Thread.Sleep(5000)
                        webres = request.GetResponse
                    Catch ex2 As Exception
                        objStreamWriter.WriteLine("404 Not Found - " + url + " - error is " + ex2.Message)
                        AddToListview("404 Not Found - " + url + " - error is " + ex2.Message)
                    End Try

                End Try
                If webres IsNot Nothing Then
                    stream = webres.GetResponseStream()
                    If stream Is Nothing Then
                        'try again
                        System.Threading.Thread.Sleep(5000)
                        stream = webres.GetResponseStream()

                    End If
                    'Try to figure out if it is an image at all?
                    mimeType = webres.Headers("Content-type")
                    Try
                        ' The reader wraps the same stream and is only kept so the Finally block
                        ' can close it.
                        myreader = New StreamReader(stream)
                        Dim tmpImg As Image = Nothing

                        'Because of async possible issues, if it fails, sleep for 5 seconds, and try again!
                        Try
                            ' Decoding is retried once after 5 seconds; a second failure goes to
                            ' the outer Catch, which logs it and exits with "NOTFOUND".
                            tmpImg = Image.FromStream(stream)


                        Catch ex As Exception
                            System.Threading.Thread.Sleep(5000)
                            tmpImg = Image.FromStream(stream)
                        End Try
                        ' The directory is added before the format check, so the caller's variable
                        ' holds the full path even when the result is "False".
                        filename = Me.myImageDir + filename
                        If tmpImg Is Nothing Then
                            getImageByUrl = False
                            Exit Function
                        End If
                        Try
                            If mimeType = "image/jpeg" OrElse mimeType = "image/jpg" Then
                                tmpImg.Save(filename, System.Drawing.Imaging.ImageFormat.Jpeg)
                            ElseIf mimeType = "image/png" Then
                                tmpImg.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
                            ElseIf mimeType = "image/gif" Then
                                tmpImg.Save(filename, System.Drawing.Imaging.ImageFormat.Gif)
                            Else
                                getImageByUrl = False
                                Exit Function
                            End If
                        Finally
                            ' Runs even on the Exit Function in the Else branch, so the decoded
                            ' image is always disposed.
                            tmpImg.Dispose()
                        End Try
                        ' Success: the caller receives the full saved path.
                        getImageByUrl = filename

                    Catch ex As Exception
                        objStreamWriter.WriteLine("Possible Image Not Found - " + url + " - error is " + ex.Message)
                        AddToListview("Possible Image Not Found - " + url + " - error is " + ex.Message)
                        Exit Function
                    End Try

                End If
            End If
        Finally
            ' Every exit path, including the Exit Function calls above, passes through here to
            ' close the response, stream and reader.
            If webres IsNot Nothing Then
                webres.Close()
            End If
            If stream IsNot Nothing Then
                stream.Close()
            End If
            If myreader IsNot Nothing Then
                myreader.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Parameters are untyped and late-bound; a Boolean False and the text "false" both match the
    ''' check below because ToString of False gives "False".
    ''' </summary>
    Public Sub ProcessStoreList(ByVal tmpStoreArray, ByVal retProductID, ByVal tmpLimitedToStores)
        Dim tmpSingleStore As String
        Dim myStoreId As Integer

        ' The unlimited case deletes the product's store mappings for this entity type and inserts
        ' nothing; the limited case only adds mappings and leaves existing ones as they are.
        If LCase(tmpLimitedToStores.ToString.Trim) = "false" Then
            'for this type
            svcStore.DeleteEntityInAllStores(retProductID, "Product")
            Exit Sub
        End If
        For Each tmpSingleStore In tmpStoreArray
            Try
                ' CInt rounds rather than rejects decimals, so " 2.6" maps store 3, while text
                ' such as "x" throws and is reported by the outer Catch.
                myStoreId = CInt(tmpSingleStore.Trim)
                Try

                    Dim newStoreMapping = New StoreMapping()

                    newStoreMapping.EntityId = retProductID
                    newStoreMapping.EntityName = "Product"
                    newStoreMapping.StoreId = myStoreId
                    svcStore.InsertStoreMap(newStoreMapping)
                Catch ex As Exception
                    ' When an inner exception exists its full ToString is logged instead of the
                    ' outer message; store errors go only to the list view and do not count in
                    ' intTotExcept.
                    If ex.InnerException IsNot Nothing Then
                        AddToListview("Problem adding store map, error is " + ex.InnerException.ToString)
                    Else
                        AddToListview("Problem adding store map, error is " + ex.Message)
                    End If
                End Try

            Catch ex As Exception
                AddToListview("Store Id " + tmpSingleStore.Trim + " not numeric for product " + tmpSKU)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' With chkRunTest checked, each non-empty ID is only validated against gbltblManufacturers and
    ''' nothing is written; otherwise existing manufacturer mappings are replaced by the valid IDs,
    ''' with empty entries skipped silently. Example in normal mode with {"4","abc","99"} and no
    ''' manufacturer 99: the mappings are cleared and 4 inserted, then "abc" and "99" each log an
    ''' error, adding 2 to intTotExcept.
    ''' </summary>
    Public Sub ProcessManufacturerMap(ByVal tmpmanufacturerArray As Array, ByVal ProductID As Integer)
        Dim tmpManufacturerID As String
        Dim exceptionText As String = ""
        tmpManufacturerID = ""
        Dim arr As Integer
        Dim blnMapsDeleted As Boolean = False
        If Me.chkRunTest.Checked Then
            For arr = 0 To tmpmanufacturerArray.Length - 1
                tmpManufacturerID = tmpmanufacturerArray(arr).trim

                If tmpManufacturerID <> "" Then
                    If Not IsNumeric(tmpManufacturerID) Then
                        exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv107", "") + tmpManufacturerID + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv108", "") + tmpSKU
                        intTotExcept = intTotExcept + 1
                        objStreamWriter.WriteLine(exceptionText)
                        AddToListview(exceptionText)
                    Else
                        Dim manufacturerRecord = (From manRec In gbltblManufacturers
                                                  Where manRec.Id = tmpManufacturerID
                                                  Select manRec).ToList

                        If manufacturerRecord.Count <= 0 Then
                            exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv109", "") + tmpManufacturerID + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv110", "") + tmpSKU
                            intTotExcept = intTotExcept + 1
                            objStreamWriter.WriteLine(exceptionText)
                            AddToListview(exceptionText)
                        End If
                    End If
                End If

            Next
            ' Test mode ends here without touching the database.
            Exit Sub
        End If
        For arr = 0 To tmpmanufacturerArray.Length - 1
            tmpManufacturerID = tmpmanufacturerArray(arr).trim

            If tmpManufacturerID <> "" Then
                If IsNumeric(tmpManufacturerID) Then
                    Dim manufacturerRecord = (From manRec In gbltblManufacturers
                                        Where manRec.Id = tmpManufacturerID
                                        Select manRec).ToList

                    If manufacturerRecord.Count > 0 Then
                        'delete any mappings and insert
                        Try
                            ' The first valid id deletes every manufacturer mapping of the
                            ' product, so after the loop every valid id in the array stays
                            ' mapped.
                            If Not blnMapsDeleted Then
                                ' If this delete throws, blnMapsDeleted stays False, so the next
                                ' valid ID tries the delete again and the failing ID is not
                                ' inserted.
                                Me.svcProduct.DeleteAllProductManufacturerByProductID(ProductID)
                                blnMapsDeleted = True
                            End If
                            Try
                                Dim newProdManufacturerMap As New Product_Manufacturer_Mapping


                                newProdManufacturerMap.ProductId = ProductID
                                newProdManufacturerMap.ManufacturerId = CInt(tmpManufacturerID)
                                newProdManufacturerMap.IsFeaturedProduct = False
                                newProdManufacturerMap.DisplayOrder = 0
                                Me.svcProduct.InsertProductManufacturer(newProdManufacturerMap)


                                Dim mySuccess As String = tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv111", "") + tmpManufacturerID
                                ' Success lines are suppressed when only errors are shown; error
                                ' messages are always written.
                                If Me.chkOnlyShowErrors.Checked = False Then
                                    objStreamWriter.WriteLine(mySuccess)
                                    AddToListview(mySuccess)

                                End If
                            Catch ex As Exception
                                ' A failed insert is counted and logged, and the loop continues
                                ' with the remaining IDs.
                                exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv112", "") + tmpSKU + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv113", "")
                                intTotExcept = intTotExcept + 1
                                objStreamWriter.WriteLine(exceptionText)
                                AddToListview(exceptionText)
                            End Try
                        Catch ex As Exception
                            ' Reached when the delete fails.
                            exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv114", "") + tmpSKU + ex.Message
                            intTotExcept = intTotExcept + 1
                            objStreamWriter.WriteLine(exceptionText)
                            AddToListview(exceptionText)
                        End Try

                    Else
                        ' Numeric but not present in gbltblManufacturers; if no ID passes, the
                        ' product's existing mappings stay untouched.
                        exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv109", "") + tmpManufacturerID + My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv110", "") + tmpSKU
                        intTotExcept = intTotExcept + 1
                        objStreamWriter.WriteLine(exceptionText)
                        AddToListview(exceptionText)
                    End If
                Else
                    ' This message names only the SKU, not the rejected ID, unlike the test-mode
                    ' message for the same case.
                    exceptionText = My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "lv", "lv116", "") + tmpSKU
                    intTotExcept = intTotExcept + 1
                    objStreamWriter.WriteLine(exceptionText)
                    AddToListview(exceptionText)
                End If
            End If

        Next

    End Sub
End Class
