' Fills the product quick-entry form's text fields for the selected language, builds a checkable
' category tree and keeps product-category mappings in step with its check boxes, loads attribute
' values into the gvatt grid, and imports images that arrive in a monitored folder. CreateWatcher
' wires a FileSystemWatcher whose events are raised on the form's thread, so watcher_FileCreated
' can save the product, store the picture and refresh the picture list directly. GetCatsThread
' loads gblCategoryTable on a background thread, and GetCats iterates that table, so the table has
' to be loaded before GetCats runs. The isCatPopulated flag is shared by GetCats and
' listCat_ItemCheck so that checks set while the list is being filled are not written to the
' database.
Partial Public Class noP_MaintProductsQuickEntry
    Inherits frmCommon

    ''' <summary>
    ''' Reloads the name, descriptions and meta fields for the language at ddLanguagePosition.
    ''' Position 0 reads the base product record, and any other position reads the localized
    ''' properties for the language id selected in ddLanguage.
    ''' </summary>
    Public Sub LanguageChangeHandler(ByVal ddLanguagePosition As Integer)
        Dim tmpProductID As String = Me.hdnProductID.Text

        Dim tmpProductVariantId As String = Me.tmpProductVariantId
        Dim myLangId As Object = Me.ddLanguage.SelectedValue

        ' Every field is blanked first, so a field with no stored value for the chosen language
        ' shows empty instead of keeping the previous language's text.
        Me.lblConfirmProduct.Text = ""
        Me.tmplblConfirmPV = ""

        Me.NameTextBox1.Text = ""
        Me.ShortDescriptionTextBox.Text = ""
        Me.fck1.HtmlContent = ""

        Me.tmpMetaTitleTextBox = ""
        Me.tmpMetaKeywordsTextBox = ""
        Me.tmpMetaDescriptionTextBox = ""
        Me.tmpSENameTextBox = ""
        Me.NameTextBox1.Text = ""

        Me.fck2.HtmlContent = ""

        ' Nothing is loaded until the hidden product id holds a real value; an empty text or the
        ' literal "hdnProductID" means no product has been saved yet.
        If tmpProductID <> "hdnProductID" And tmpProductID <> "" Then
            Me.pg.Enabled = True

            If ddLanguagePosition = 0 Then
                Dim tmpListofProds2 As List(Of QuaneRex.DAL.Product)
                ' Each returned product is copied into the fields, so with several matches the
                ' last one wins. tmpSENameTextBox and fck2 are not set in this branch and stay
                ' empty.
                tmpListofProds2 = Me.svcProduct.GetProductDataByProductID(tmpProductID)

                For Each tmpProd As QuaneRex.DAL.Product In tmpListofProds2
                    Me.NameTextBox1.Text = tmpProd.Name
                    Me.ShortDescriptionTextBox.Text = tmpProd.ShortDescription
                    Me.fck1.HtmlContent = tmpProd.FullDescription

                    ' gblFullDescription is refreshed only from the base record, never from a
                    ' localized FullDescription.
                    gblFullDescription = tmpProd.FullDescription

                    Me.tmpMetaTitleTextBox = tmpProd.MetaTitle
                    Me.tmpMetaKeywordsTextBox = tmpProd.MetaKeywords
                    Me.tmpMetaDescriptionTextBox = tmpProd.MetaDescription
                Next

            Else
                ' Each localized property is a key/value pair, and keys not listed below are
                ' ignored.
                Dim tmpLocalizedProperties As List(Of QuaneRex.DAL.LocalizedProperty) = Me.svcLanguage.GetLocalizedPropertiesForProductIDandLanguageID(myLangId, tmpProductID, "Product")

                For Each tmpLP As QuaneRex.DAL.LocalizedProperty In tmpLocalizedProperties
                    Dim localeKey1 As String = tmpLP.LocaleKey
                    Select Case localeKey1
                        Case "Name"
                            Me.NameTextBox1.Text = tmpLP.LocaleValue
                        Case "ShortDescription"
                            Me.ShortDescriptionTextBox.Text = tmpLP.LocaleValue
                        Case "FullDescription"
                            Me.fck1.HtmlContent = tmpLP.LocaleValue
                        Case "MetaTitle"
                            Me.tmpMetaTitleTextBox = tmpLP.LocaleValue
                        Case "MetaKeywords"
                            Me.tmpMetaKeywordsTextBox = tmpLP.LocaleValue
                        Case "MetaDescription"
                            Me.tmpMetaDescriptionTextBox = tmpLP.LocaleValue
                        Case "SeName"
                            Me.tmpSENameTextBox = tmpLP.LocaleValue
                    End Select
                Next

                'For the productvariant first entry is Name, second is Description

                Dim tmpLocalizedProperties2 As List(Of QuaneRex.DAL.LocalizedProperty) = Me.svcLanguage.GetLocalizedPropertiesForProductIDandLanguageID(myLangId, tmpProductVariantId, "ProductVariant")

                ' Variant properties are applied after the product ones, so a variant Name, when
                ' present, replaces the product Name in NameTextBox1. The variant Description goes
                ' into fck2.
                For Each tmpLP1 As QuaneRex.DAL.LocalizedProperty In tmpLocalizedProperties2
                    Dim localeKey1 As String = tmpLP1.LocaleKey
                    Select Case localeKey1
                        Case "Name"
                            Me.NameTextBox1.Text = tmpLP1.LocaleValue

                        Case "Description"
                            Me.fck2.HtmlContent = tmpLP1.LocaleValue

                    End Select

                Next

            End If
        End If

    End Sub



    ''' <summary>
    ''' Removing the handler before adding it means repeated calls do not subscribe
    ''' watcher_FileCreated more than once.
    ''' </summary>
    Private Function CreateWatcher()
        RemoveHandler watcher.Created, AddressOf watcher_FileCreated
        AddHandler watcher.Created, AddressOf watcher_FileCreated

        ' Begin watching

        If Me.txtPicFolderMonitor.Text = "" Then
            MessageBox.Show("Please set the directory to monitor for the arrival of new product images")
            Exit Function

        End If
        ' A missing folder is only created here, and raising events is not switched on in that
        ' pass, so CreateWatcher has to run again before watching starts.
        If (System.IO.Directory.Exists(Me.txtPicFolderMonitor.Value)) Then
            watcher.Path = Me.txtPicFolderMonitor.Value
            ' Setting SynchronizingObject to the form makes the watcher raise Created on the UI
            ' thread. That lets the handler update controls and show message boxes.
            watcher.SynchronizingObject = CType(Me, System.ComponentModel.ISynchronizeInvoke)
            watcher.EnableRaisingEvents = True
        Else
            System.IO.Directory.CreateDirectory(Me.txtPicFolderMonitor.Text)

        End If

    End Function

    ''' <summary>
    ''' Runs for each file created in the watched folder, and does its work only when DoSave returns
    ''' "OK". It reads the image, stores it as a picture, maps it to the current product with
    ''' display order 1, moves the original to the backup folder and rebinds the picture list.
    ''' </summary>
    Private Sub watcher_FileCreated(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)

        If DoSave() = "OK" Then
            ' btnPrint stays disabled during the import and is re-enabled on each exit path below.
            Me.btnPrint.Enabled = False

            ' The short pause gives the program writing the file time to finish before the file is
            ' opened.
            System.Threading.Thread.Sleep(400)

            'Get file extension of e 

            Dim myExt As String = System.IO.Path.GetExtension(e.FullPath)

            ' Only .jpg, .jpeg and .png files, in any letter case, are imported. Other files stay
            ' in the folder, but the picture list is still rebound.
            If (LCase(myExt) = ".jpg" Or LCase(myExt) = ".jpeg" Or LCase(myExt) = ".png") Then
                Dim myPVID As String = Me.ProductPictureIDTextbox.Text

                Dim tmpProductID As String = Me.hdnProductID.Text

                Dim newFileStream As System.IO.FileStream = Nothing
                Try
                    ' The file is opened up to three times, 2 seconds apart. If the third attempt
                    ' fails, the handler stops and the file stays in the watched folder.
                    newFileStream = New System.IO.FileStream(e.FullPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                Catch ex As Exception
                    System.Threading.Thread.Sleep(2000)

                    Try
                        newFileStream = New System.IO.FileStream(e.FullPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    Catch ex2 As Exception
                        System.Threading.Thread.Sleep(2000)
                        Try
                            newFileStream = New System.IO.FileStream(e.FullPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        Catch ex3 As Exception
                            MessageBox.Show("Could not open image " & e.Name & ": " & ex3.Message)
                            Me.btnPrint.Enabled = True
                            Exit Sub
                        End Try

                    End Try

                End Try


                ' The buffer is sized from the stream length, so a zero-length file gives an empty
                ' array.
                Dim pictureData(CInt(newFileStream.Length) - 1) As Byte
                newFileStream.Read(pictureData, 0, newFileStream.Length)
                newFileStream.Close()

                Dim myPicID As Integer = 0

                Try
                    ' When media is not stored in the database, a picture row with an empty binary
                    ' and an image/jpeg MIME type is inserted only to get its id. The bytes are
                    ' then written to myImageDir under the name SetImageName builds from that id.
                    If gblMediaStoreInDb = False Then
                        Dim myEmptyByte(-1) As Byte



                        Dim tmpPicture As New QuaneRex.DAL.Picture
                        tmpPicture.PictureBinary = myEmptyByte
                        tmpPicture.MimeType = "image/jpeg"
                        tmpPicture.IsNew = False
                        myPicID = Me.svcProduct.InsertPicture(tmpPicture)

                        Dim newFs As New System.IO.FileStream(myImageDir & SetImageName(myPicID), System.IO.FileMode.Create, System.IO.FileAccess.Write)
                        newFs.Write(pictureData, 0, pictureData.Length)
                        newFs.Flush()
                        newFs.Close()

                    Else
                        ' Otherwise the full bytes go into the database, together with the MIME
                        ' type that a.DetermineImageMimeType returns for the file path.
                        Dim tmpPicture As New QuaneRex.DAL.Picture
                        tmpPicture.PictureBinary = pictureData
                        tmpPicture.MimeType = a.DetermineImageMimeType(e.FullPath)
                        tmpPicture.IsNew = False
                        myPicID = Me.svcProduct.InsertPicture(tmpPicture)

                    End If

                    ' The mapping links the new picture id to the product in hdnProductID. A
                    ' failure in the picture insert or the mapping ends the import and leaves the
                    ' file in the watched folder.
                    Dim tmpPPM As New QuaneRex.DAL.Product_Picture_Mapping
                    tmpPPM.PictureId = myPicID
                    tmpPPM.ProductId = tmpProductID
                    tmpPPM.DisplayOrder = 1

                    Me.svcProduct.InsertProductPicture(tmpPPM)

                Catch ex As Exception
                    MessageBox.Show("Could not add image to product: " & ex.Message)
                    Me.btnPrint.Enabled = True
                    Exit Sub
                End Try

                Try
                    ' An empty or unset PictureFolderBackup skips both the backup and the delete,
                    ' because VB compares a Nothing string as equal to an empty one.
                    If My.Settings.PictureFolderBackup <> Nothing Then
                        'First ensure that directory existsx

                        If (System.IO.Directory.Exists(My.Settings.PictureFolderBackup)) Then

                        Else
                            System.IO.Directory.CreateDirectory(My.Settings.PictureFolderBackup)

                        End If
                        If (System.IO.Directory.Exists(My.Settings.PictureFolderBackup)) Then
                            'Copy image to backup directory
                            Try
                                ' The copy overwrites any backup with the same name and is tried
                                ' up to three times, two seconds apart. The third attempt is not
                                ' wrapped, so its failure falls to the outer Catch, the delete
                                ' never runs and the original stays in place.
                                System.IO.File.Copy(e.FullPath, My.Settings.PictureFolderBackup & "\" & e.Name, True)
                            Catch ex As Exception
                                System.Threading.Thread.Sleep(2000)
                                Try
                                    System.IO.File.Copy(e.FullPath, My.Settings.PictureFolderBackup & "\" & e.Name, True)
                                Catch ex2 As Exception
                                    System.Threading.Thread.Sleep(2000)
                                    System.IO.File.Copy(e.FullPath, My.Settings.PictureFolderBackup & "\" & e.Name, True)
                                End Try

                            End Try

                            Try
                                ' The original is removed from the watched folder only after the
                                ' copy has succeeded, with up to three attempts three seconds
                                ' apart. A failing third attempt also ends in the outer message.
                                System.IO.File.Delete(e.FullPath)
                            Catch ex As Exception
                                System.Threading.Thread.Sleep(3000)
                                Try
                                    System.IO.File.Delete(e.FullPath)
                                Catch ex2 As Exception
                                    System.Threading.Thread.Sleep(3000)
                                    System.IO.File.Delete(e.FullPath)

                                End Try

                            End Try

                        End If

                    End If
                Catch ex As Exception
                    MessageBox.Show("Could not copy image from monitoring folder to backup folder")
                End Try

            End If

            Me.btnPrint.Enabled = True
            ' This also runs when the created file was not an image, since it sits outside the
            ' extension check.
            BindProductPictureList()


        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

    ''' <summary>
    ''' Returns the Name of the last attribute that GetAttributesById returns. An empty list leaves
    ''' the function value at Nothing.
    ''' </summary>
    Public Function GetSelectedAttributeTexttodisplay(ByVal attrId As Integer) As String
        Dim tmpListOfAttr As List(Of QuaneRex.DAL.ProductAttribute) = Me.svcAttributes.GetAttributesById(attrId)

        For Each tmpAttr As QuaneRex.DAL.ProductAttribute In tmpListOfAttr
            GetSelectedAttributeTexttodisplay = tmpAttr.Name
        Next

    End Function

    Private Sub GTINTextBox_LostFocus(sender As Object, e As EventArgs) Handles txtGTIN.LostFocus

    End Sub

    ''' <summary>
    ''' Any earlier loader thread is aborted before a new one starts, so only the latest load writes
    ''' gblCategoryTable. Errors from either step are swallowed.
    ''' </summary>
    Public Sub GetCatsThread()
        Try
            If demoThread Is Nothing Then
            Else
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try

        Try
            demoThread = New System.Threading.Thread(New Threading.ThreadStart(AddressOf LoadGlobalCatTable))
            demoThread.Start()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub LoadGlobalCatTable()
        ' Runs on the thread started by GetCatsThread and replaces the table that GetCats
        ' iterates.
        Me.gblCategoryTable = BAL_Categories.GetDataOrderByName()
    End Sub

    ''' <summary>
    ''' Fills listCat only when it is empty. Then, for a saved product (PID &gt; 0), it resyncs
    ''' every check box with that product's category mappings; with PID 0 it only builds the list.
    ''' </summary>
    Public Sub GetCats(Optional ByVal PID As Integer = 0)

        If listCat.Items.Count = 0 Then
            ' isCatPopulated stays False while items are added, so listCat_ItemCheck does not
            ' write mappings for these initial checks.
            Me.isCatPopulated = False

            For Each tmpCat As QuaneRex.DAL.Category In gblCategoryTable
                Me.gblCatLevel = 0

                ' A top-level entry starts checked when PID already has a mapping to that
                ' category. Entries added by GetCatChildren always start unchecked and depend on
                ' the resync below.
                Dim tmpMapList As List(Of QuaneRex.DAL.Product_Category_Mapping) = BAL_Category_Mappings.GetDataByProductIDCatID(PID, tmpCat.Id)
                Dim myMapExists As Boolean
                If tmpMapList.Count > 0 Then
                    myMapExists = True

                Else
                    myMapExists = False


                End If

                Me.gblCatIndent = ""

                ' Each entry is written as "Name (Id=n)", the format that both the resync and
                ' listCat_ItemCheck parse the id back from.
                Me.listCat.Items.Add(tmpCat.Name & " (Id=" & tmpCat.Id & ")", myMapExists)

                Me.gblCatLevel = 0
                GetCatChildren(tmpCat.Id, PID, Me.gblCatLevel)
            Next
            Me.isCatPopulated = True

        End If

        If PID > 0 Then
            Dim wasCatPopulated As Boolean = Me.isCatPopulated
            ' The flag is lowered during the resync and restored afterwards, so SetItemCheckState
            ' does not insert or delete mappings.
            Me.isCatPopulated = False
            Dim tmpSelectedMapList As List(Of QuaneRex.DAL.Product_Category_Mapping) = BAL_Category_Mappings.GetDataByProductID(PID)
            For y = 0 To listCat.Items.Count - 1

                Dim myMapExists As Boolean = False

                ' Mid is 1-based and IndexOf is 0-based. For "Shoes (Id=5)", IndexOf("Id=") is 7,
                ' so Mid starts at 11 and takes 12 - 11 = 1 character, giving "5" without the
                ' closing bracket.
                Dim tmpCatItem As String = Mid(listCat.Items(y), listCat.Items(y).IndexOf("Id=") + 4, listCat.Items(y).Length - (listCat.Items(y).IndexOf("Id=") + 4))

                Dim thisCatID As Integer = Convert.ToInt32(tmpCatItem)
                Dim tmpList As IEnumerable(Of QuaneRex.DAL.Product_Category_Mapping) = From cat As QuaneRex.DAL.Product_Category_Mapping In tmpSelectedMapList Where cat.CategoryId = thisCatID Select cat

                ' A category is checked exactly when one of the product's mappings has its id;
                ' every other entry is explicitly unchecked.
                If tmpList.Select(Function(cat) cat).Count > 0 Then
                    myMapExists = True

                End If

                Dim myState As CheckState = listCat.GetItemCheckState(y)

                If myMapExists = True Then
                    myState = CheckState.Checked
                Else
                    myState = CheckState.Unchecked

                End If
                listCat.SetItemCheckState(y, myState)
            Next
            Me.isCatPopulated = wasCatPopulated
        End If

    End Sub

    ''' <summary>
    ''' Adds the children of carCatID below their parent, depth first. Each child is indented by
    ''' CatSpaces for the level held in gblCatLevel, a field the recursive calls also change.
    ''' </summary>
    Public Sub GetCatChildren(ByVal carCatID As Integer, ByVal PID As Integer, ByVal tmpLevel As Integer)
        Me.gblCatLevel = tmpLevel
        Dim ListofChildCats As List(Of QuaneRex.DAL.Category) = BAL_Categories.GetDataOrderByParentID(carCatID)
        If Me.gblCatLevel > 0 Then
            Me.gblCatIndent = ""
        End If
        Me.gblCatIndent = CatSpaces(Me.gblCatLevel)
        If ListofChildCats.Count > 0 Then
            ' The level rises only when there are children to add, so the first children of a
            ' top-level category are indented by three spaces.
            Me.gblCatLevel = Me.gblCatLevel + 1
        End If
        For Each tmpCat2 As QuaneRex.DAL.Category In ListofChildCats
            Dim caseverted As Boolean = False

            Me.gblCatIndent = CatSpaces(Me.gblCatLevel)

            Me.listCat.Items.Add(Me.gblCatIndent & tmpCat2.Name & " (Id=" & tmpCat2.Id & ")", caseverted)

            GetCatChildren(tmpCat2.Id, PID, Me.gblCatLevel)

        Next

    End Sub

    ''' <summary>
    ''' Gives three spaces per level for levels 0 to 6; any other level, including deeper ones, gets
    ''' no indent.
    ''' </summary>
    Public Function CatSpaces(ByVal catlevel As Integer) As String
        Dim myIndent As String = ""

        If catlevel = 0 Then
            myIndent = ""
        ElseIf catlevel = 1 Then
            myIndent = "   "
        ElseIf catlevel = 2 Then
            myIndent = "      "
        ElseIf catlevel = 3 Then
            myIndent = "         "
        ElseIf catlevel = 4 Then
            myIndent = "            "
        ElseIf catlevel = 5 Then
            myIndent = "               "
        ElseIf catlevel = 6 Then
            myIndent = "                  "

        End If

        Return myIndent

    End Function

    Private Sub listCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listCat.Click

    End Sub

    ''' <summary>
    ''' Writes each check or uncheck straight to the product's category mappings. A product without
    ''' an id is first saved through DoSave.
    ''' </summary>
    Private Sub listCat_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles listCat.ItemCheck

        If Me.hdnProductID.Text = "" Then
            Me.DoSave()

        End If

        ' Changes made while GetCats fills or resyncs the list arrive with isCatPopulated False
        ' and are not written.
        If isCatPopulated = True Then

            Dim tmpstring3 As String = listCat.Items(e.Index).ToString

            ' The id is taken after the last "=". For "Shoes (Id=5)", LastIndexOf gives 9, Mid
            ' from 11 returns "5)", and dropping the last character leaves "5", which is converted
            ' implicitly to Integer.
            Dim tmpCatItem As String = Mid(tmpstring3, tmpstring3.LastIndexOf("=") + 2, tmpstring3.Length)
            Dim tmpCatName As String = Mid(tmpCatItem, 1, tmpCatItem.Length - 1)

            Dim tmpCatId As Integer = tmpCatName

            ' Only real unchecked-to-checked and checked-to-unchecked transitions are handled.
            ' Setting e.NewValue back to e.CurrentValue cancels the check.
            If e.NewValue = CheckState.Checked And e.CurrentValue = CheckState.Unchecked Then

                'We check if this puts us over the maximum number of categories which can be assigned to product (given 
                'the option of assigning different numbers when printing)

                If (Me.gblTotalCats + 1) > Me.gblMaxCatsToPrint Then
                    ' The box is kept unchecked when one more category would pass the limit:
                    ' gblTotalCats 3 with gblMaxCatsToPrint 3 gives 4 > 3.
                    e.NewValue = e.CurrentValue
                    MessageBox.Show("The maximum number of categories for this product has been reached")

                Else
                    Try
                        ' If the insert throws, the check is reverted the same way and the error
                        ' is shown.
                        Me.BAL_Category_Mappings.InsertProductCategoryMap(Me.hdnProductID.Text, tmpCatId, False, 1)
                    Catch ex As Exception
                        e.NewValue = e.CurrentValue
                        MessageBox.Show("Could not assign category: " & ex.Message)

                    End Try
                End If

            ElseIf e.NewValue = CheckState.Unchecked And e.CurrentValue = CheckState.Checked Then
                ' Unchecking removes this product's mapping to the category, with no limit check.
                Me.BAL_Category_Mappings.DeleteByProductIDCategoryID(Me.hdnProductID.Text, tmpCatId)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds gvatt with one row per attribute value of the product's attribute mappings. Each
    ''' value row repeats its mapping's validation settings, default value and id, and a mapping
    ''' without values adds no row.
    ''' </summary>
    Public Sub BindAttributes(ByVal pvid As Integer)
        AddGvattColumns(Me.gvatt)

        Dim tmplAVMap As List(Of QuaneRex.DAL.Product_ProductAttribute_Mapping) = svcAttributes.Get_PVAVMapByProductId(pvid)


        ' Existing rows are cleared so that rebinding does not stack duplicate rows.
        Me.gvatt.Rows.Clear()

        For Each tmpPVAVMap As QuaneRex.DAL.Product_ProductAttribute_Mapping In tmplAVMap
            For Each tmpAttrValue As QuaneRex.DAL.ProductAttributeValue In tmpPVAVMap.ProductAttributeValues
                Dim newrow As Telerik.WinControls.UI.GridViewRowInfo = Me.gvatt.Rows.NewRow()
                newrow.Cells("colAtId").Value = tmpPVAVMap.ProductAttributeId
                newrow.Cells("colValue").Value = tmpAttrValue.Name
                newrow.Cells("colAttrValueId").Value = tmpAttrValue.Id

                ' cmbattr is given the attribute id, the same value as colAtId.
                newrow.Cells("cmbattr").Value = tmpPVAVMap.ProductAttributeId

                newrow.Cells("colColorSquaresRGB").Value = tmpAttrValue.ColorSquaresRgb
                newrow.Cells("colPriceAdj").Value = tmpAttrValue.PriceAdjustment
                newrow.Cells("colWeightAdj").Value = tmpAttrValue.WeightAdjustment
                newrow.Cells("colQty").Value = tmpAttrValue.Quantity
                newrow.Cells("colCost").Value = tmpAttrValue.Cost
                newrow.Cells("colDisplayOrder").Value = tmpAttrValue.DisplayOrder
                newrow.Cells("colPreSelected").Value = tmpAttrValue.IsPreSelected
                newrow.Cells("colAssociatedProductId").Value = tmpAttrValue.AssociatedProductId

                newrow.Cells("colValidationMinLength").Value = tmpPVAVMap.ValidationMinLength
                newrow.Cells("colValidationMaxLength").Value = tmpPVAVMap.ValidationMaxLength
                newrow.Cells("colValidationFileAllowedExtensions").Value = tmpPVAVMap.ValidationFileAllowedExtensions
                newrow.Cells("colValidationFileMaximumSize").Value = tmpPVAVMap.ValidationFileMaximumSize
                newrow.Cells("colDefaultValue").Value = tmpPVAVMap.DefaultValue

                newrow.Cells("colPVMapId").Value = tmpPVAVMap.Id

                ' AttributeControlTypeId is turned into a display label. Ids other than 1 to 4,
                ' 10, 20, 30 and 40 give an empty type.
                Select Case tmpPVAVMap.AttributeControlTypeId
                    Case 1
                        newrow.Cells("colType").Value = "Dropdown List"
                    Case 2
                        newrow.Cells("colType").Value = "Radio Button List"
                    Case 3
                        newrow.Cells("colType").Value = "Checkbox List"
                    Case 4
                        newrow.Cells("colType").Value = "Textbox"
                    Case 10
                        newrow.Cells("colType").Value = "MultiLine Textbox"
                    Case 20
                        newrow.Cells("colType").Value = "Date Picker"
                    Case 30
                        newrow.Cells("colType").Value = "File Upload"
                    Case 40
                        newrow.Cells("colType").Value = "Color Squares"
                    Case Else
                        newrow.Cells("colType").Value = ""

                End Select

                gvatt.Rows.Add(newrow)

            Next

        Next

    End Sub

End Class
