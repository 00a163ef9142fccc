' Provides a Windows Forms screen for maintaining manufacturer records. A tree lists the
' manufacturers returned by the lookup service. Clicking a node loads that record into the edit
' fields, and Save updates that record or inserts a new one. lblPID holds the shared state: empty
' means a new record, a numeric value means the selected one, and SetTreeview uses it to reselect
' the node after a reload. Images added by drag-and-drop or the file dialog become Picture rows
' whose id goes into PictureIdTextBox and is saved with the manufacturer; the
' Media.Images.StoreInDB setting decides whether the bytes go in the row or in an id-named file.
Imports System.Linq
Imports QuaneRex.DAL
Imports QuaneRex.BAL


Public Class frmMaintManufacturers

    ''' <summary>
    ''' Removes the form from the shared FormsCollection.Forms list, undoing the add in the Load
    ''' handler.
    ''' </summary>
    Private Sub noP_MaintValueTables_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        FormsCollection.Forms.Remove(Me)

    End Sub

    Private bsSetting As New BindingSource
    Private svcLookup As New svcLookup
    ''' <summary>
    ''' Holds the list last loaded by SetTreeview; each reload replaces it.
    ''' </summary>
    Private tblmanufacturers As List(Of Manufacturer)
    Private clsconn As New clsConnStrings()

    ''' <summary>
    ''' True keeps picture bytes in the Picture row. False writes them to a file under myImageDir
    ''' named by SetImageNameForVariant, and the row gets an empty binary. It is read by RenderImage
    ''' and both image-adding handlers.
    ''' </summary>
    Private gblMediaStoreInDb As Boolean

    ''' <summary>
    ''' Folder for file-stored images; the trailing backslash lets a file name be appended directly.
    ''' </summary>
    Private myImageDir As String = AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Private objCommon As New clsCommon

    Private svcMan As New svcManufacturer
    Private svcProduct As New svcProduct
    Private svcUrlRec As New UrlRecord

    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()
        lblConfirm.Text = ""

        ' Applies localized text to the form's controls.
        My.Forms.ClsLanguages.SetLabels(Me)

        ' Add any initialization after the InitializeComponent() call.


        Try
            ' If the setting is missing or not a Boolean, the conversion throws and the catch
            ' falls back to database storage.
            gblMediaStoreInDb = CType(objCommon.GetSettings("Media.Images.StoreInDB"), Boolean)
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try

        ' The tree and template list are filled before ClearFields, which selects the first
        ' template and so needs the list loaded.
        SetTreeview()
        BindManufacturerTemplate()
        ClearFields()



    End Sub
    Private Sub noP_MaintValueTables_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        FormsCollection.Forms.Add(Me)

    End Sub

    ''' <summary>
    ''' ValueMember Id is the value that SelectedValue is matched against ManufacturerTemplateId,
    ''' both when a record is loaded and when it is saved.
    ''' </summary>
    Sub BindManufacturerTemplate()
        Dim tbl As List(Of ManufacturerTemplate) = svcLookup.GetManufacturerTemplateAll()

        manTemplateList.DataSource = tbl
        '
        manTemplateList.ValueMember = "Id"
        manTemplateList.DisplayMember = "Name"

    End Sub

    Public Sub SetTreeview()

        tvMan.Nodes.Clear()
        For Each oldNode As TreeNode In tvMan.Nodes
            oldNode.Remove()
        Next

        tblmanufacturers = svcLookup.GetManufacturerAll()

        For Each row As Manufacturer In tblmanufacturers

            Dim tnChild As New TreeNode()
            tnChild.Text = String.Empty
            ' Manufacturer "Acme" with Id 12 shows as "Acme (ID=12) ". Its Name "12" is the key
            ' used by the click handler, by RemoveByKey in delete and by the lblPID comparison
            ' below.
            tnChild.Text = row.Name & " (ID=" & row.Id & ") "
            tnChild.Name = row.Id
            tvMan.Nodes.Add(tnChild)
            Dim tempnode As TreeNode
            tempnode = tvMan.Nodes(tvMan.Nodes.Count - 1)

            ' Reselects the node for the record in lblPID, so a saved or inserted manufacturer
            ' stays highlighted after a reload; when lblPID is empty, no node matches.
            If tnChild.Name = lblPID.Text Then
                tvMan.SelectedNode = tnChild

            End If

        Next

        tvMan.Refresh()


        ' SelectedNode is Nothing when no node matched, and the empty catch absorbs the resulting
        ' exception.
        Try
            tvMan.SelectedNode.EndEdit(True)
        Catch ex As Exception

        End Try


        ' Sorting uses the node text, so the tree is ordered by name, not id.
        tvMan.Sort()


    End Sub

    Private Sub tvman_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvMan.NodeMouseClick



        Dim id As Integer
        Dim sName As Integer
        ' Node Name holds the id as a string and is converted implicitly to Integer.
        id = e.Node.Name
        sName = e.Node.Name

        ' A numeric lblPID sends the next Save down the update branch for this record.
        lblPID.Text = id
        ' Reloads the template list before SelectedValue is set from the record below.
        BindManufacturerTemplate()

        ' Each returned item overwrites the fields. If nothing matches, the fields keep their
        ' previous contents.
        Dim tblMan As List(Of DAL.Manufacturer) = svcMan.GetDataByManID(lblPID.Text)

        For Each r As DAL.Manufacturer In tblMan

            lblConfirm.Text = ""
            IdTextBox.Text = r.Id
            NameTextBox.Text = r.Name
            DescriptionTextBox.Text = r.Description
            MetaDescriptionTextBox.Text = r.MetaDescription
            MetaKeywordsTextBox.Text = r.MetaKeywords
            MetaTitleTextBox.Text = r.MetaTitle
            manTemplateList.SelectedValue = r.ManufacturerTemplateId

            AllowCustomersToSelectPageSizeCheckBox.Checked = r.AllowCustomersToSelectPageSize
            DisplayOrderTextBox.Text = r.DisplayOrder
            PageSizeTextBox.Text = r.PageSize
            PageSizeOptionsTextBox.Text = r.PageSizeOptions
            chkAcl.Checked = r.SubjectToAcl
            PriceRangesTextBox.Text = r.PriceRanges
            PublishedCheckBox.Checked = r.Published
            PictureIdTextBox.Text = r.PictureId
            ' Looks up the slug with entity id, language 0 and "Manufacturer", the same keys that
            ' Save passes to InsertOrUpdateUrlRecord.
            SeNameTextBox.Text = svcProduct.GetSlugByEntID_EntName_Language(r.Id, 0, "Manufacturer")
            RenderImage()

        Next
    End Sub

    ''' <summary>
    ''' Shows the picture whose id is in PictureIdTextBox in a 108 by 81 zoomed box, or hides the
    ''' box for id "0" or blank. In file mode it tries the id-named file first and falls back to the
    ''' row binary; in database mode it decodes the binary directly.
    ''' </summary>
    Sub RenderImage()
        tmpSkuPictureBox.Visible = False
        Dim stopid As String = PictureIdTextBox.Text
        With tmpSkuPictureBox
            .Size = New Size(108, 81)
            .SizeMode = PictureBoxSizeMode.Zoom

            ' "0" is the no-picture value written by ClearFields and the delete menu.
            If stopid.Trim <> "0" And stopid.Trim <> "" Then
                tmpSkuPictureBox.Visible = True
                Dim tbl As List(Of DAL.Picture) = svcProduct.GetAllPictureDataByID(stopid)
                ' The box stays hidden unless a picture loads, including when the lookup returns
                ' no rows.
                .Visible = False
                For Each r As DAL.Picture In tbl

                    'have row and can now get Picture data

                    If Not gblMediaStoreInDb Then

                        Dim fname As String
                        fname = r.Id
                        fname = SetImageNameForVariant(fname)

                        Dim myImage As Bitmap = Nothing
                        Try
                            ' Copying into a new Bitmap and then disposing the file-based one
                            ' releases the file, which a Bitmap loaded from a path keeps open.
                            ' Later uploads can then overwrite that file.
                            Using fileImage As New Bitmap(myImageDir & fname)
                                myImage = New Bitmap(fileImage)
                            End Using
                        Catch ex As Exception

                        End Try


                        Try
                            ' Turns a failed file load into an exception, so the catch tries the
                            ' stored binary instead.
                            If myImage Is Nothing Then Throw New System.IO.FileNotFoundException(fname)
                            ' Disposes the previously shown image before replacing it.
                            If .Image IsNot Nothing Then .Image.Dispose()
                            .Image = myImage
                            myImage = Nothing
                            .Visible = True
                        Catch ex As Exception
                            ' Falls back only when the row has bytes; otherwise the box stays
                            ' hidden.
                            If r.PictureBinary IsNot Nothing AndAlso r.PictureBinary.Length > 0 Then
                                Dim ms As New System.IO.MemoryStream(r.PictureBinary)
                                Dim bm As New System.Drawing.Bitmap(ms)
                                .Image = bm

                                .Visible = True
                            End If
                        End Try


                    Else

                        ' The MemoryStream is left open, which a Bitmap built from a stream needs
                        ' for as long as the image is in use.
                        Dim ms As New System.IO.MemoryStream(r.PictureBinary)
                        Dim bm As New System.Drawing.Bitmap(ms)
                        .Image = bm

                        .Visible = True

                    End If


                Next

            Else

                .Visible = False

            End If

        End With
    End Sub

    
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SetTreeview()
    End Sub


    ''' <summary>
    ''' Reads each dropped file whole and stores it as a new Picture row, whose id becomes the
    ''' form's picture; when several files are dropped, the last successful one wins. The
    ''' manufacturer references the picture only after Save writes PictureId.
    ''' </summary>
    Private Sub txtAddImage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragDrop
        Dim stopid As String = PictureIdTextBox.Text
        Dim sID As String = lblPID.Text


        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            Dim MyFiles() As String
            ' Assign the files to an array.
            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            ' Loop through the array and add the files to the list.
            For i = 1 To MyFiles.Length
                Dim fs As New System.IO.FileStream(MyFiles(i - 1), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' An upper bound of Length - 1 gives an array of exactly fs.Length bytes.
                Dim bytes(fs.Length - 1) As Byte
                fs.Read(bytes, 0, fs.Length)
                fs.Close()

                Dim lastid As Integer = 0

                Try

                    ' File mode inserts the row first, with an empty binary, to obtain its id,
                    ' then writes the bytes to a file named from it. For id 42 the file is
                    ' "0000042_0.jpeg".
                    If Not gblMediaStoreInDb Then
                        Dim buffer As Byte()
                        buffer = New Byte() {}
                        Try
                            Dim npic As New Picture
                            npic.PictureBinary = buffer
                            npic.MimeType = "image/jpeg"
                            npic.IsNew = False
                            lastid = svcProduct.InsertPicture(npic)
                            Dim tfs As New System.IO.FileStream(myImageDir & SetImageNameForVariant(lastid), IO.FileMode.Create, IO.FileAccess.Write)
                            tfs.Write(bytes, 0, bytes.Length)
                            tfs.Flush()
                            tfs.Close()
                        Catch ex As Exception
                            lblConfirm.Text = "Error - Message is " & ex.Message
                            ' Rethrowing reaches the outer empty catch. PictureIdTextBox keeps its
                            ' old value and the loop moves on to the next file.
                            Throw
                        End Try

                    Else
                        Dim npic As New Picture
                        npic.PictureBinary = bytes
                        ' In database mode the MIME type comes from the file name; file mode
                        ' always records image/jpeg.
                        npic.MimeType = objCommon.DetermineImageMimeType(MyFiles(i - 1))
                        npic.IsNew = False
                        lastid = svcProduct.InsertPicture(npic)
                    End If

                    ' Reached only when the insert succeeded.
                    PictureIdTextBox.Text = lastid
                    RenderImage()

                Catch ex As Exception

                End Try

            Next

        End If


    End Sub

    Private Sub txtAddImage_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragEnter
        ' The Copy effect is what allows the DragDrop event to fire on this control.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub txtAddImage_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub
    ''' <summary>
    ''' Returns the result of SetImageName unchanged.
    ''' </summary>
    Function SetImageNameForVariant(ByVal f As String)
        Dim srtmsg As Object = SetImageName(f)
        Return srtmsg
    End Function
    ''' <summary>
    ''' Left-pads the id with zeros to seven characters and appends "_0.jpeg". For example, "5"
    ''' gives "0000005_0.jpeg" and "1234" gives "0001234_0.jpeg". Seven or more characters are used
    ''' as is, so "12345678" gives "12345678_0.jpeg".
    ''' </summary>
    Function SetImageName(ByVal f As String)
        Dim fname As Object
        If Len(f) = 1 Then
            fname = "000000" & f & "_0.jpeg"
        ElseIf Len(f) = 2 Then
            fname = "00000" & f & "_0.jpeg"
        ElseIf Len(f) = 3 Then
            fname = "0000" & f & "_0.jpeg"
        ElseIf Len(f) = 4 Then
            fname = "000" & f & "_0.jpeg"
        ElseIf Len(f) = 5 Then
            fname = "00" & f & "_0.jpeg"
        ElseIf Len(f) = 6 Then
            fname = "0" & f & "_0.jpeg"
        Else
            fname = f & "_0.jpeg"
        End If
        Return fname
    End Function

    Private Sub tmpSkuPictureBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tmpSkuPictureBox.MouseClick
        ' A right click opens the delete menu at the cursor; a left click does nothing.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                conMenuImageDelete.TopLevel = True
                conMenuImageDelete.Show(Control.MousePosition.X, Control.MousePosition.Y)
            Case Windows.Forms.MouseButtons.Left
        End Select
    End Sub

    Private Sub conMenuImageDelete_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles conMenuImageDelete.ItemClicked

        ' Only unlinks the picture by setting its id to 0 and hiding the box. No Picture row is
        ' removed here, and the change lasts only once Save writes PictureId.
        If e.ClickedItem.Name = "ToolDelete" Then
            Dim sid As String = lblPID.Text

           
            PictureIdTextBox.Text = 0
            tmpSkuPictureBox.Hide()
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnErrors As Boolean = False
        ' All checks always run, so every message can appear before the save is refused.
        If Not IsNumeric(DisplayOrderTextBox.Text) Then
            MsgBox(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "Manufacturers", "lblm1", ""), MsgBoxStyle.OkOnly)
            blnErrors = True
        End If

        If Len(NameTextBox.Text) = 0 Then
            MsgBox(My.Forms.ClsLanguages.GetControlText(My.Forms.frmMDI.LanguageCode, "System.Message", "Manufacturers", "lblm2", ""), MsgBoxStyle.OkOnly)
            blnErrors = True
        End If

        If Not IsNumeric(PageSizeTextBox.Text) Then
            MsgBox("Page size must be a number.", MsgBoxStyle.OkOnly)
            blnErrors = True
        End If

        ' If any check failed, nothing is written and the fields stay as entered.
        If blnErrors = False Then


            'existing manufacturer
            If IsNumeric(lblPID.Text) Then

                ' Fetches the stored record, copies every edited field onto it, and then saves it
                ' through UpdateManufacturer.
                Dim cman As DAL.Manufacturer = svcMan.GetDataByManIDForUpdate(lblPID.Text)
                cman.Name = NameTextBox.Text
                cman.Description = DescriptionTextBox.Text
                cman.MetaDescription = MetaDescriptionTextBox.Text
                cman.MetaKeywords = MetaKeywordsTextBox.Text
                cman.MetaTitle = MetaTitleTextBox.Text

                cman.AllowCustomersToSelectPageSize = AllowCustomersToSelectPageSizeCheckBox.Checked
                ' Text assigned to numeric properties is converted implicitly; the checks above
                ' cover DisplayOrder and PageSize.
                cman.DisplayOrder = DisplayOrderTextBox.Text
                cman.PageSize = PageSizeTextBox.Text
                cman.PageSizeOptions = PageSizeOptionsTextBox.Text
                cman.ManufacturerTemplateId = manTemplateList.SelectedValue
                cman.PriceRanges = PriceRangesTextBox.Text
                cman.Published = PublishedCheckBox.Checked
                cman.SubjectToAcl = chkAcl.Checked

                cman.PictureId = PictureIdTextBox.Text
                cman.UpdatedOnUtc = Date.UtcNow

                ' Runs before UpdateManufacturer and outside its Try, so an exception here leaves
                ' the handler before the update runs.
                svcUrlRec.InsertOrUpdateUrlRecord(lblPID.Text, 0, "Manufacturer", NameTextBox.Text, SeNameTextBox.Text, False)

                Try

                    svcMan.UpdateManufacturer(cman)
                    lblConfirm.Text = "Changes Were Saved Sucessfully"
                    ' lblPID still holds the id, so SetTreeview reselects the edited node.
                    SetTreeview()
                Catch ex As Exception
                    lblConfirm.Text = "Error - Message is " & ex.Message
                End Try

           
            Else

                Dim nman As New DAL.Manufacturer

                nman.Name = NameTextBox.Text
                nman.Description = DescriptionTextBox.Text
                nman.MetaDescription = MetaDescriptionTextBox.Text
                    nman.MetaKeywords = MetaKeywordsTextBox.Text
                    nman.MetaTitle = MetaTitleTextBox.Text

                    nman.ManufacturerTemplateId = manTemplateList.SelectedValue
                    nman.AllowCustomersToSelectPageSize = AllowCustomersToSelectPageSizeCheckBox.Checked
                    nman.DisplayOrder = DisplayOrderTextBox.Text
                    nman.PageSize = PageSizeTextBox.Text
                    nman.PageSizeOptions = PageSizeOptionsTextBox.Text
                    nman.SubjectToAcl = chkAcl.Checked
                    nman.PriceRanges = PriceRangesTextBox.Text
                    nman.Published = PublishedCheckBox.Checked
                    nman.PictureId = PictureIdTextBox.Text
                    ' CreatedOnUtc is set only on insert; updates change only UpdatedOnUtc.
                    nman.CreatedOnUtc = Date.UtcNow
                    nman.UpdatedOnUtc = Date.UtcNow

                Try
                    ' Putting the new id in lblPID makes the next Save an update and supplies the
                    ' id for the URL record and for the tree reselect.
                    lblPID.Text = svcMan.InsertManufacturer(nman)
                    lblConfirm.Text = "Record Was Added Sucessfully"

                    ' Written after the insert because it needs the newly returned id.
                    svcUrlRec.InsertOrUpdateUrlRecord(lblPID.Text, 0, "Manufacturer", NameTextBox.Text, SeNameTextBox.Text, False)



                    SetTreeview()

                Catch ex As Exception
                    lblConfirm.Text = "Error - Message is " & ex.Message
                End Try

            End If


        Else
            'validation errors and no save

        End If

    End Sub

    ''' <summary>
    ''' Deletes through the service first, then removes the node by its id key, then clears the
    ''' fields, which empties lblPID. If the delete throws, the tree and fields are left as they
    ''' were.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If IsNumeric(lblPID.Text) Then


            Try
                svcMan.DeleteByManufacturerID(lblPID.Text)
                tvMan.Nodes.RemoveByKey(lblPID.Text)
                ClearFields()


            Catch ex As Exception

                lblConfirm.Text = "Error - Message is " & ex.Message
            End Try

        Else
            lblConfirm.Text = "Nothing to Delete.  Select a manufacturer."

        End If


    End Sub

    ''' <summary>
    ''' Resets the form to new-record defaults: display order 1, page size 10, published, and
    ''' picture 0. The empty lblPID sends the next Save down the insert branch.
    ''' </summary>
    Sub ClearFields()

       
        lblPID.Text = ""
        IdTextBox.Text = ""
        NameTextBox.Text = ""
        DescriptionTextBox.Text = ""
        MetaDescriptionTextBox.Text = ""
        MetaKeywordsTextBox.Text = ""
        MetaTitleTextBox.Text = ""
        chkAcl.Checked = False
        ' Index 0 selects the first template in the list.
        manTemplateList.SelectedIndex = 0
        AllowCustomersToSelectPageSizeCheckBox.Checked = False
        ' Numbers assigned to Text are stored as their string forms.
        DisplayOrderTextBox.Text = 1
        PageSizeTextBox.Text = 10
        PageSizeOptionsTextBox.Text = "4, 2, 8, 12, 25, 50, 100"
        PriceRangesTextBox.Text = ""
        PublishedCheckBox.Checked = True

        SeNameTextBox.Text = ""
        PictureIdTextBox.Text = 0
        lblConfirm.Text = ""

        tmpSkuPictureBox.Visible = False
        ' Clears the selection so no node suggests that a record is being edited.
        tvMan.SelectedNode = Nothing


    End Sub

    ''' <summary>
    ''' Starts a new record by resetting the fields.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        ClearFields()
    End Sub


    ''' <summary>
    ''' Adds an image chosen in a dialog, storing it the same way as the drop handler does.
    ''' </summary>
    Private Sub btnImage_Click(sender As Object, e As EventArgs) Handles btnImage.Click
        Dim oFile As New OpenFileDialog

        oFile.Title = "Browse for Image Files"
        oFile.Filter = "JPG Files|*.jpg|JPEG Files|*.jpeg|GIF Files|*.gif|PNG Files|*.png"
        oFile.AddExtension = True
        oFile.Multiselect = False
        oFile.InitialDirectory = "c:\"
        If oFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim stopid As String = PictureIdTextBox.Text
            Dim sID As String = lblPID.Text

            ' With Multiselect off, FileNames holds at most one path.
            For Each strFile As String In oFile.FileNames
                Dim fs As New System.IO.FileStream(strFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim bytes(fs.Length - 1) As Byte
                fs.Read(bytes, 0, fs.Length)
                fs.Close()
                Dim lastid As Integer = 0
                Try

                    If Not gblMediaStoreInDb Then
                        Dim buffer As Byte()
                        buffer = New Byte() {}
                        Try
                            Dim npic As New Picture
                            npic.PictureBinary = buffer
                            npic.MimeType = "image/jpeg"
                            npic.IsNew = False

                            lastid = svcProduct.InsertPicture(npic)

                            ' Names the file from the new row's id, the same scheme RenderImage
                            ' uses to read it back.
                            Dim tfs As New System.IO.FileStream(myImageDir & SetImageNameForVariant(lastid), IO.FileMode.Create, IO.FileAccess.Write)
                            tfs.Write(bytes, 0, bytes.Length)
                            tfs.Flush()
                            tfs.Close()
                        Catch ex As Exception
                            lblConfirm.Text = "Error - Message is " & ex.Message
                            Throw
                        End Try

                    Else
                        Dim npic As New Picture
                        npic.PictureBinary = bytes
                        npic.MimeType = objCommon.DetermineImageMimeType(strFile)
                        npic.IsNew = False
                        lastid = svcProduct.InsertPicture(npic)
                    End If


                    ' Reached only after a successful insert; RenderImage then shows the new
                    ' picture.
                    PictureIdTextBox.Text = lastid

                    RenderImage()
                Catch ex As Exception

                End Try

            Next

        End If


    End Sub
End Class
