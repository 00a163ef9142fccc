' Provides a Windows Forms screen for finding products and maintaining their pictures. The user
' picks a search mode in cmbSearchBy, supplies text or a category or manufacturer, and loads
' matching products into dgProducts. Selecting a product row runs GetImages, which points one
' shared BindingSource at that product's picture rows, and the drImages repeater and the navigator
' both show that source. New images come from a drop on drImages or txtDragDrop, or from the
' browse dialog, and each file becomes a Picture row plus a Product_Picture_Mapping row.
' gblMediaStoreInDb, read once in the constructor, decides whether image bytes live in the
' database or in files under myImageDir that are named from the picture id.
Imports System.IO
Imports System.Collections.Generic
Imports System.Windows.Forms

Public Class noP_MaintImages
    Inherits quaneRex.frmCommon

#Region "Declarations"
    Dim clsconn As New clsConnStrings
    ''' <summary>
    ''' Assigned only in the constructor. True keeps image bytes in the Picture row; False stores an
    ''' empty stub row and writes the bytes to a file in myImageDir. Every add, draw and delete path
    ''' branches on it.
    ''' </summary>
    Dim gblMediaStoreInDb As Boolean
    Dim objCommon As New clsCommon
    ''' <summary>
    ''' Folder under the application base directory. Files in it are named by SetImageName, so a
    ''' full path is this folder plus a name such as "0000042_0.jpeg".
    ''' </summary>
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"

    ''' <summary>
    ''' Runs every picture insert, update, delete and binary lookup on this screen.
    ''' </summary>
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    ''' <summary>
    ''' Supplies the manufacturer list for search mode 5.
    ''' </summary>
    Dim svcLookup As New QuaneRex.DAL.svcLookup
    Dim vwProductImages As New QuaneRex.DAL.vwProductImages
    Dim svcCategory As New QuaneRex.BAL.Categories

#End Region
#Region "Initialization"
    ''' <summary>
    ''' Labels are localized before the search list is filled, because PopulateSearchCriteria
    ''' compares against the same localized texts.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Call ClsLanguages.SetLabels(Me)
        cmbSearchCriteria.Visible = False
        ' Setting SelectedIndex inside this call raises cmbSearchBy_SelectedIndexChanged, so the
        ' inputs start in the state for the first search mode.
        PopulateSearchCriteria()

        ' The setting is converted to Boolean on assignment. A missing setting or a value that
        ' can't convert throws, and the Catch then falls back to database storage.
        Try
            gblMediaStoreInDb = objCommon.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try

    End Sub
    ''' <summary>
    ''' Adds six localized mode texts in a fixed order. The other methods recognise a mode only by
    ''' comparing SelectedItem with these same texts, so the keys must match everywhere they are
    ''' used.
    ''' </summary>
    Sub PopulateSearchCriteria()

        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby6", ""))

        cmbSearchBy.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Resets the input and clears the yellow marking left by imgGetProductTree. Modes 1 to 3 use
    ''' free text, modes 4 and 5 fill cmbSearchCriteria with choices, and mode 6 hides both inputs.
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
            ' Category
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            ' The list is rebuilt on every switch to this mode, so categories added since the last
            ' switch show up.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim svc As New QuaneRex.BAL.Categories
            Dim lst As List(Of QuaneRex.DAL.Category)
            lst = svc.GetDataOrderByActiveOnly()

            For Each item As QuaneRex.DAL.Category In lst
                Dim c As Object
                ' A top-level category shows as "Shoes". A child shows as "Shoes (Clothing)", so
                ' names repeated under different parents can be told apart.
                If item.ParentCategoryName = "" Then
                    c = item.Name
                Else
                    c = item.Name & " (" & item.ParentCategoryName & ")"
                End If
                ' The Id is kept as the item's Value, and imgGetProductTree passes it on as the
                ' search string.
                Me.cmbSearchCriteria.Items.Add(New ComboBoxItem(c, item.Id))
            Next

            ' These name the ComboBoxItem properties that imgGetProductTree also reads (Value and
            ' Display).
            Me.cmbSearchCriteria.ValueMember = "Value"
            Me.cmbSearchCriteria.DisplayMember = "Display"
            ' Manufacturer
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim lst As List(Of QuaneRex.DAL.Manufacturer)
            lst = Me.svcLookup.GetManufacturerActiveOnly

            For Each item As QuaneRex.DAL.Manufacturer In lst
                Me.cmbSearchCriteria.Items.Add(New ComboBoxItem(item.Name, item.Id))
            Next

            Me.cmbSearchCriteria.ValueMember = "Value"
            Me.cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby6", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = False
        End If
    End Sub

#End Region
#Region "Images"

    ''' <summary>
    ''' Builds prdSearch from the mode: the typed text for modes 1 to 3, "dummy" for mode 6 so the
    ''' blank check passes, and the selected item's Value for modes 4 and 5. With no criteria item
    ''' selected, cCrit is Nothing, reading Display throws, and the Catch leaves prdSearch blank. A
    ''' blank or whitespace search marks both inputs yellow and runs no query.
    ''' </summary>
    Sub imgGetProductTree()
        Dim prds As New List(Of QuaneRex.DAL.Product)
        Dim mySearchString As String = txtSearchBy.Text
        Dim c As New clsProduct
        Dim prdSearch As String = ""
        Dim bSource As BindingSource

        Try
            If (cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "")) Then
                prdSearch = txtSearchBy.Text
            ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby6", "") Then
                prdSearch = "dummy"
            ElseIf (cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Or cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "")) Then
                Dim cCrit As ComboBoxItem
                cCrit = CType(cmbSearchCriteria.SelectedItem, ComboBoxItem)
                Dim selText As String = cCrit.Display
                prdSearch = cCrit.Value
            End If
        Catch ex As Exception

        End Try
        If prdSearch.Trim = "" Then
            Me.cmbSearchCriteria.BackColor = System.Drawing.Color.Yellow
            Me.txtSearchBy.BackColor = System.Drawing.Color.Yellow
        Else
            ' The localized mode text is passed as the first argument, so the product query
            ' receives the same text the user sees.
            prds = c.GetProductSelectedEF(cmbSearchBy.SelectedItem, prdSearch, False, False, False)
            ' A Nothing result leaves the grid bound to its previous list.
            If prds Is Nothing Then
                Me.drImages.Refresh()
                Exit Sub
            End If
            bSource = New BindingSource()
            bSource.DataSource = prds
            Me.dgProducts.DataSource = bSource
            Try
                ' Selecting the first row raises SelectionChanged, which loads that product's
                ' images. An empty result makes Rows(0) throw, and the empty Catch ignores it.
                Me.dgProducts.Rows(0).Selected = True
            Catch ex As Exception

            End Try
        End If



    End Sub
    ''' <summary>
    ''' Reads the ID cell of the first selected row. With no selection the index throws and the
    ''' Catch returns quietly, and a non-numeric ID does nothing. The database branch queries with
    ''' binaries and binds PictureBox2.Image. The file branch skips the binaries and leaves image
    ''' loading to drImages_DrawItem. Each branch tests a control it binds itself, and since
    ''' gblMediaStoreInDb never changes after construction, each form binds through one branch only.
    ''' </summary>
    Sub GetImages()
        ' One BindingSource for every call, so the template bindings made on the first call follow
        ' the product shown now.
        Static bSource As New BindingSource
        Dim lst As List(Of QuaneRex.DAL.vwProductImages)

        Try
            If IsNumeric(dgProducts.SelectedRows(0).Cells("ID").Value) Then
                If gblMediaStoreInDb = True Then
                    lst = vwProductImages.GetAllvwProductImagesByProductID(dgProducts.SelectedRows(0).Cells("ID").Value)
                    bSource.DataSource = lst
                    ' Bindings are added only on the first call. Later calls only change the list
                    ' of the shared BindingSource.
                    If Me.PictureBox2.DataBindings.Count = 0 Then
                        Me.PictureBox2.DataBindings.Add("Image", bSource, "PictureBinary")
                        Me.lblPictureID.DataBindings.Add("Text", bSource, "PictureID")
                        Me.lblProductID.DataBindings.Add("Text", bSource, "ProductID")
                        Me.lblProductPictureID.DataBindings.Add("Text", bSource, "ProductPictureID")
                        Me.numDisplayOrder.DataBindings.Add("Value", bSource, "DisplayOrder")
                        Me.txtImageAlt.DataBindings.Add("Text", bSource, "AltAttribute")
                        Me.txtImageTitle.DataBindings.Add("Text", bSource, "TitleAttribute")
                    End If
                    ' A fixed 120x90 box with Zoom scales every picture to fit and keeps its
                    ' aspect ratio.
                    Me.PictureBox2.Size = New Size(120, 90)
                    Me.PictureBox2.SizeMode = PictureBoxSizeMode.Zoom
                    ' The repeater and the navigator share bSource, so they follow one current
                    ' position. CurrentItem, used by Save and delete, is the item the navigator
                    ' points at.
                    Me.drImages.DataSource = bSource
                    Me.imgBindingNavigator.BindingSource = bSource
                Else
                    lst = vwProductImages.GetAllvwProductImagesByProductIDNoBinary(dgProducts.SelectedRows(0).Cells("ID").Value)
                    bSource.DataSource = lst
                    If Me.lblPictureID.DataBindings.Count = 0 Then
                        Me.lblPictureID.DataBindings.Add("Text", bSource, "PictureID")
                        Me.lblProductID.DataBindings.Add("Text", bSource, "ProductID")
                        Me.lblProductPictureID.DataBindings.Add("Text", bSource, "ProductPictureID")
                        Me.numDisplayOrder.DataBindings.Add("Value", bSource, "DisplayOrder")
                        Me.txtImageAlt.DataBindings.Add("Text", bSource, "AltAttribute")
                        Me.txtImageTitle.DataBindings.Add("Text", bSource, "TitleAttribute")
                    End If
                    Me.PictureBox2.Size = New Size(120, 90)
                    Me.PictureBox2.SizeMode = PictureBoxSizeMode.Zoom
                    Me.drImages.DataSource = bSource
                    Me.imgBindingNavigator.BindingSource = bSource
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selecting the whole clicked row keeps SelectedRows(0), which GetImages and the add handlers
    ''' read, on the clicked product.
    ''' </summary>
    Private Sub dgProducts_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgProducts.CellClick
        ' Ensure the row index is not -1.
        If e.RowIndex >= 0 Then
            dgProducts.Rows(e.RowIndex).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Also fires when the grid is rebound, so the image list follows every change of product.
    ''' </summary>
    Private Sub dgProducts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgProducts.SelectionChanged
        GetImages()
    End Sub 'dgProducts_SelectionChanged

    ''' <summary>
    ''' Every dropped file is added to the selected product. Reading the file happens before the
    ''' Try, so an unreadable file or a dropped folder throws out of the handler. A failed insert
    ''' for one file is swallowed, and the loop goes on to the next file.
    ''' </summary>
    Private Sub drImages_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
   Handles drImages.DragDrop

        ' A drop with no product selected gets the same message as the browse button.
        If dgProducts.SelectedRows.Count = 0 Then
            MessageBox.Show("Please select a product first", "No Product Selected")
            Exit Sub
        End If
        ' The cell value is converted to Integer here and reused for every file in this drop.
        Dim prodid As Integer = dgProducts.SelectedRows(0).Cells("ID").Value

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            MyFiles = e.Data.GetData(DataFormats.FileDrop)

            For x As Integer = 1 To MyFiles.Length
                Dim fs As New FileStream(MyFiles(x - 1), FileMode.Open, FileAccess.Read)
                ' The upper bound is Length - 1, so the array holds exactly Length bytes. A
                ' 2048-byte file gives img_bytes(2047), which one Read call fills.
                Dim img_bytes(fs.Length - 1) As Byte
                fs.Read(img_bytes, 0, fs.Length)
                fs.Close()

                Dim intPictureId As Integer = 0
                Try
                    ' File mode: the Picture row gets a zero-length array and a fixed "image/jpeg"
                    ' type whatever the file is. The new id from InsertPicture becomes the file
                    ' name, so id 42 is written as "0000042_0.jpeg".
                    If gblMediaStoreInDb = False Then
                        Dim pic As QuaneRex.DAL.Picture
                        Dim picBytes(-1) As Byte

                        Try
                            pic = New QuaneRex.DAL.Picture
                            pic.PictureBinary = picBytes
                            pic.MimeType = "image/jpeg"
                            pic.IsNew = False
                            intPictureId = svcProduct.InsertPicture(pic)
                            '1. write the picturebinary into the database table (at least a stub)
                            '2. write the file on disk
                            Dim fswrite As New FileStream(myImageDir & SetImageName(intPictureId), FileMode.Create, FileAccess.Write)
                            fswrite.Write(img_bytes, 0, img_bytes.Length)
                            fswrite.Flush()
                            fswrite.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        ' Database mode: the whole file goes into the row, and the MIME type comes
                        ' from the file name.
                        Dim pic As New QuaneRex.DAL.Picture
                        pic.PictureBinary = img_bytes
                        pic.MimeType = objCommon.DetermineImageMimeType(MyFiles(x - 1))
                        pic.IsNew = False
                        intPictureId = svcProduct.InsertPicture(pic)
                    End If
                    ' Links the picture to the product. Each new image starts at display order 1
                    ' until it is changed and saved.
                    Dim pic2 As New QuaneRex.DAL.Product_Picture_Mapping
                    pic2.PictureId = intPictureId
                    pic2.ProductId = prodid
                    pic2.DisplayOrder = 1
                    svcProduct.InsertProductPicture(pic2)
                Catch ex As Exception

                End Try
            Next
            'refresh images
            GetImages()
        End If
    End Sub
    ''' <summary>
    ''' Copy is offered for any dragged data. The DragDrop handler then accepts only file lists.
    ''' </summary>
    Sub drImages_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drImages.DragEnter

        e.Effect = DragDropEffects.Copy

    End Sub
    Private Sub drImages_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drImages.DragOver

        e.Effect = DragDropEffects.Copy

    End Sub
    ''' <summary>
    ''' Runs for each repeater item as it is drawn. The item's ProductPictureID text goes into its
    ''' btnDelete Tag, which is how btnDelete_Click knows which mapping to delete.
    ''' </summary>
    Private Sub drImages_DrawItem(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterItemEventArgs) Handles drImages.DrawItem

        CType(e.DataRepeaterItem.Controls("btnDelete"), Telerik.WinControls.UI.RadButton).Tag = CType(e.DataRepeaterItem.Controls("lblProductPictureID"), Label).Text
        If gblMediaStoreInDb = False Then
            Dim pbImage As PictureBox
            Dim strPictureID As String
            pbImage = e.DataRepeaterItem.Controls("PictureBox2")

            strPictureID = CType(e.DataRepeaterItem.Controls("lblPictureID"), Label).Text
            ' Builds the same padded name the add handlers used when they wrote the file. A
            ' missing file leaves the picture box unchanged.
            strPictureID = SetImageName(strPictureID)

            If System.IO.File.Exists(myImageDir & strPictureID) Then
                Try
                    ' A copy is shown, so the file is released and can be deleted later.
                    Using myImage As New Bitmap(myImageDir & strPictureID)
                        pbImage.Image = New Bitmap(myImage)
                    End Using
                Catch ex As Exception
                End Try
            End If
        Else
            Dim strPictureID As String
            Dim strProductID As String
            Dim lstPix As List(Of QuaneRex.DAL.Picture)
            Dim pixPictureBinary As PictureBox

            strPictureID = CType(e.DataRepeaterItem.Controls("lblPictureID"), Label).Text
            strProductID = CType(e.DataRepeaterItem.Controls("lblProductID"), Label).Text

            ' Fetches the binary again for just this item's product and picture id, since the
            ' bound list may not carry the image for this item.
            lstPix = svcProduct.GetAllPictureDataByProductIDPictureID(strProductID, strPictureID)

            pixPictureBinary = e.DataRepeaterItem.Controls("PictureBox2")

            ' If several rows come back, each one replaces the image, so the last row is the one
            ' shown.
            For Each imageQueue As QuaneRex.DAL.Picture In lstPix

                ' The stream is not closed, because a Bitmap built from a stream needs that stream
                ' for as long as the bitmap lives.
                Dim ms As New MemoryStream(imageQueue.PictureBinary)
                Dim newBitmap As New Bitmap(ms)
                pixPictureBinary.Size = New Size(120, 90)
                pixPictureBinary.SizeMode = PictureBoxSizeMode.Zoom
                pixPictureBinary.Image = newBitmap
                newBitmap = Nothing
            Next
        End If

    End Sub
    ''' <summary>
    ''' Left-pads the id to seven characters with zeros and appends "_0.jpeg". For example, "42"
    ''' (length 2) gets five zeros and becomes "0000042_0.jpeg", while seven or more characters pass
    ''' through unpadded. Integer callers are converted to String first, so Len counts digits.
    ''' </summary>
    Function SetImageName(ByVal f As String)
        Select Case Len(f)
            Case 1
                Return "000000" & f & "_0.jpeg"
            Case 2
                Return "00000" & f & "_0.jpeg"
            Case 3
                Return "0000" & f & "_0.jpeg"
            Case 4
                Return "000" & f & "_0.jpeg"
            Case 5
                Return "00" & f & "_0.jpeg"
            Case 6
                Return "0" & f & "_0.jpeg"
            Case Else
                Return f & "_0.jpeg"
        End Select

    End Function
    Private Sub drImages_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles drImages.Enter

    End Sub
    Private Sub drImages_ItemsRemoved(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterAddRemoveItemsEventArgs) Handles drImages.ItemsRemoved

    End Sub
    ''' <summary>
    ''' Acts on the repeater's current item. The mapping rows are deleted first, then the file (in
    ''' file mode) or the Picture row (in database mode). The label texts are converted to Integer
    ''' before the Try, so blank text throws outside it.
    ''' </summary>
    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        Dim pictureDisplayOrder, intProductPictureID, intPictureId, strProductID As Integer

        pictureDisplayOrder = Convert.ToInt32(CType(drImages.CurrentItem.Controls("numDisplayOrder"), NumericUpDown).Value)
        intProductPictureID = CType(drImages.CurrentItem.Controls("lblProductPictureID"), Label).Text
        intPictureId = CType(drImages.CurrentItem.Controls("lblPictureID"), Label).Text
        strProductID = CType(drImages.CurrentItem.Controls("lblProductID"), Label).Text

        Try
            svcProduct.DeleteAllProductPicturesByProductPictureID(intProductPictureID)
            If gblMediaStoreInDb = False Then
                Dim strPictureID As String
                strPictureID = SetImageName(intPictureId)
                Try
                    ' A failure here, such as a missing or locked file, is ignored, and the
                    ' mapping delete above has already run.
                    System.IO.File.Delete(myImageDir & strPictureID)
                Catch ex As Exception
                End Try
            Else
                Try
                    svcProduct.DeleteAllPicturesByID(intPictureId)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try



    End Sub
    ''' <summary>
    ''' Saves only the repeater's current item: the display order goes to its mapping and the alt
    ''' and title text to its Picture row. The ItemCount check makes sure CurrentItem exists.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click

        Dim row As Integer = 0
        If Me.drImages.ItemCount > 0 Then

            Dim pictureDisplayOrder, intProductPictureID, intPictureId, strProductID As Integer, strTitle, strAlt As String
            pictureDisplayOrder = Convert.ToInt32(CType(drImages.CurrentItem.Controls("numDisplayOrder"), NumericUpDown).Value)
            intProductPictureID = CType(drImages.CurrentItem.Controls("lblProductPictureID"), Label).Text
            intPictureId = CType(drImages.CurrentItem.Controls("lblPictureID"), Label).Text
            strProductID = CType(drImages.CurrentItem.Controls("lblProductID"), Label).Text

            strTitle = CType(drImages.CurrentItem.Controls("txtImageTitle"), TextBox).Text
            strAlt = CType(drImages.CurrentItem.Controls("txtImageAlt"), TextBox).Text
            Try

                ' Each update has its own Try, so a failed display-order update does not stop the
                ' title and alt update. Each failure shows its message.
                svcProduct.UpdateProductPictureDisplayOrder(pictureDisplayOrder, intProductPictureID)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Try
                svcProduct.UpdatePictureByID(intPictureId, strAlt, strTitle)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            row = row + 1
        End If
    End Sub

    ''' <summary>
    ''' initDataGrid runs after the bind, because the grid's columns exist only once the product
    ''' list is bound.
    ''' </summary>
    Private Sub btnLoadProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadProducts.Click
        imgGetProductTree()
        initDataGrid()
    End Sub
    ''' <summary>
    ''' Walks the columns from last to first (the bound -1 + 1 is 0). Only "Name" (300 wide) and
    ''' "SKU" (100 wide) stay visible. ID is hidden but still readable through Cells("ID").
    ''' </summary>
    Sub initDataGrid()
        For i As Integer = Me.dgProducts.Columns.Count - 1 To -1 + 1 Step -1
            If Me.dgProducts.Columns(i).HeaderText = "Name" Then
                Me.dgProducts.Columns(i).Visible = True
                Me.dgProducts.Columns(i).Width = 300
            ElseIf Me.dgProducts.Columns(i).HeaderText = "SKU" Then
                Me.dgProducts.Columns(i).Width = 100
                Me.dgProducts.Columns(i).Visible = True
            Else
                Me.dgProducts.Columns(i).Visible = False
            End If

        Next i
    End Sub

    ''' <summary>
    ''' Second drop target with the same add steps as drImages_DragDrop. The same steps also appear
    ''' in btnImgBrowse_Click, so a change to how images are stored must be made in all three
    ''' handlers.
    ''' </summary>
    Private Sub txtDragDrop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles txtDragDrop.DragDrop
        If dgProducts.SelectedRows.Count = 0 Then
            MessageBox.Show("Please select a product first", "No Product Selected")
            Exit Sub
        End If
        Dim prodid As Integer = dgProducts.SelectedRows(0).Cells("ID").Value
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            MyFiles = e.Data.GetData(DataFormats.FileDrop)

            For x As Integer = 1 To MyFiles.Length
                Dim fs As New FileStream(MyFiles(x - 1), FileMode.Open, FileAccess.Read)
                Dim img_bytes(fs.Length - 1) As Byte
                fs.Read(img_bytes, 0, fs.Length)
                fs.Close()

                Dim intPictureId As Integer = 0
                Try
                    ' Same file-mode path as in drImages_DragDrop: a stub Picture row first, then
                    ' the bytes written under the padded id name.
                    If gblMediaStoreInDb = False Then
                        Dim pic As QuaneRex.DAL.Picture
                        Dim picBytes(-1) As Byte

                        Try
                            pic = New QuaneRex.DAL.Picture
                            pic.PictureBinary = picBytes
                            pic.MimeType = "image/jpeg"
                            pic.IsNew = False
                            intPictureId = svcProduct.InsertPicture(pic)
                            '1. write the picturebinary into the database table (at least a stub)
                            '2. write the file on disk
                            Dim fswrite As New FileStream(myImageDir & SetImageName(intPictureId), FileMode.Create, FileAccess.Write)
                            fswrite.Write(img_bytes, 0, img_bytes.Length)
                            fswrite.Flush()
                            fswrite.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        Dim pic As New QuaneRex.DAL.Picture
                        pic.PictureBinary = img_bytes
                        pic.MimeType = objCommon.DetermineImageMimeType(MyFiles(x - 1))
                        pic.IsNew = False
                        intPictureId = svcProduct.InsertPicture(pic)
                    End If
                    Dim pic2 As New QuaneRex.DAL.Product_Picture_Mapping
                    pic2.PictureId = intPictureId
                    pic2.ProductId = prodid
                    pic2.DisplayOrder = 1
                    svcProduct.InsertProductPicture(pic2)

                Catch ex As Exception

                End Try
            Next
            'refresh images
            GetImages()
        End If


    End Sub
    ''' <summary>
    ''' Lets the user pick several files, but the filter shows one extension group at a time. The
    ''' guard checks only that the grid has rows. Each chosen file is stored the same way as in the
    ''' drop handlers.
    ''' </summary>
    Private Sub btnImgBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImgBrowse.Click

        Dim prodid As Integer
        If dgProducts.Rows.Count = 0 Then
            MessageBox.Show("Please select a product first", "No Product Selected")
            Exit Sub
        End If

        Dim MyFiles As OpenFileDialog = New OpenFileDialog
        MyFiles.Title = "Browse for Image Files"
        MyFiles.Filter = "JPG Files|*.jpg|JPEG Files|*.jpeg|GIF Files|*.gif|PNG Files|*.png"
        MyFiles.AddExtension = True
        MyFiles.Multiselect = True
        MyFiles.InitialDirectory = "c:\"
        ' if they clicked OK in the dialog box...
        If MyFiles.ShowDialog() = DialogResult.OK Then
            ' The product is read only after OK, so the dialog can be cancelled without touching
            ' the selection.
            prodid = dgProducts.SelectedRows(0).Cells("ID").Value
            For Each filename As String In MyFiles.FileNames
                Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
                Dim img_bytes(fs.Length - 1) As Byte
                fs.Read(img_bytes, 0, fs.Length)
                fs.Close()

                Dim intPictureId As Integer = 0
                Try
                    If gblMediaStoreInDb = False Then
                        Dim pic As QuaneRex.DAL.Picture
                        Dim picBytes(-1) As Byte

                        Try
                            pic = New QuaneRex.DAL.Picture
                            pic.PictureBinary = picBytes
                            pic.MimeType = "image/jpeg"
                            pic.IsNew = False
                            intPictureId = svcProduct.InsertPicture(pic)
                            '1. write the picturebinary into the database table (at least a stub)
                            '2. write the file on disk
                            Dim fswrite As New FileStream(myImageDir & SetImageName(intPictureId), FileMode.Create, FileAccess.Write)
                            fswrite.Write(img_bytes, 0, img_bytes.Length)
                            fswrite.Flush()
                            fswrite.Close()
                        Catch ex As Exception
                        End Try

                    Else
                        Dim pic As New QuaneRex.DAL.Picture
                        pic.PictureBinary = img_bytes
                        pic.MimeType = objCommon.DetermineImageMimeType(filename)
                        pic.IsNew = False
                        intPictureId = svcProduct.InsertPicture(pic)
                    End If
                    Dim pic2 As New QuaneRex.DAL.Product_Picture_Mapping
                    pic2.PictureId = intPictureId
                    pic2.ProductId = prodid
                    pic2.DisplayOrder = 1
                    svcProduct.InsertProductPicture(pic2)

                Catch ex As Exception

                End Try

            Next
        End If
        ' Runs even when the dialog is cancelled, which simply reloads the current product's
        ' images.
        GetImages()

    End Sub

    Private Sub txtDragDrop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles txtDragDrop.DragEnter

        ' Offers Copy for any dragged data. txtDragDrop_DragDrop then takes only file drops.
        e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub txtDragDrop_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
   Handles txtDragDrop.DragOver

        e.Effect = DragDropEffects.Copy

    End Sub


    ''' <summary>
    ''' The Tag holds the ProductPictureID text set in drImages_DrawItem and is converted to Integer
    ''' here. This path calls only the mapping delete, not the picture or file delete that the
    ''' navigator's delete item also runs. Failures are swallowed, and the images are reloaded
    ''' either way.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Dim myButton As Telerik.WinControls.UI.RadButton = CType(sender, Telerik.WinControls.UI.RadButton)
            svcProduct.DeleteAllProductPicturesByProductPictureID(CType(myButton.Tag, Integer))
        Catch ex As Exception

        End Try
        GetImages()

    End Sub
#End Region


End Class
