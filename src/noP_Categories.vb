' Maintains a category tree in a Windows Forms editor: categories are loaded from the business
' layer into tvCat, and clicking a node fills the edit fields from the stored record. Save writes
' the fields back, or inserts a new record, and then rebuilds the tree. The tree's context menus
' add and delete categories, and label edits rename them. lblPID holds the selected category id
' and is shared by most handlers; an empty lblPID means the fields describe a new record. Images
' come from a file dialog or a drag-drop, and gblMediaStoreInDb decides whether their bytes are
' kept in the picture record or written as files under myImageDir.
Imports System.IO
Imports QuaneRex.DAL
Public Class noP_Categories
    Dim clsconn As New clsConnStrings
    Dim a As New clsCommon
    ''' <summary>
    ''' One context menu shared by every tree node. It is set in ContextMenuSetup, so it stays
    ''' Nothing until that runs.
    ''' </summary>
    Dim docMenu As ContextMenuStrip
    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings
    ''' <summary>
    ''' True keeps image bytes in the picture record; False keeps only a placeholder record and
    ''' writes the bytes to a file named from the picture id.
    ''' </summary>
    Dim gblMediaStoreInDb As Boolean
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim dal_categories As New QuaneRex.DAL.svcCategory.Nop_Category
    ''' <summary>
    ''' Image folder under the application's base directory. RenderImage reads from it and the
    ''' upload handlers write to it.
    ''' </summary>
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Dim svcUrlRec As New QuaneRex.BAL.UrlRecord

    ''' <summary>
    ''' Order matters here. The menu must exist before SetTreeview, because each node takes docMenu.
    ''' The template list must be bound before ClearFields, which selects the first template in it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblConfirm.Text = ""
        ClsLanguages.SetLabels(Me)
        SplitPanel2.BackColor = Color.White
        frmLoading.StartPosition = FormStartPosition.CenterScreen
        frmLoading.FormBorderStyle = FormBorderStyle.FixedToolWindow
        frmLoading.Show()
        frmLoading.lblStatus.Text = "Loading Categories"
        frmLoading.lblStatus.Refresh()
        FormsCollection.Forms.Add(Me)
        ContextMenuSetup()
        BindCategoryTemplate()
        SetTreeview()
        ClearFields()
        ' Read after the tree is built, so any image rendered before this line sees the default
        ' False. If the setting cannot be read or converted to Boolean, database storage is
        ' assumed.
        Try
            gblMediaStoreInDb = a.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try
        frmLoading.Close()

    End Sub

    ''' <summary>
    ''' Binds the template list's data source. ClearFields relies on this, because it selects index
    ''' 0 of the list.
    ''' </summary>
    Public Sub BindCategoryTemplate()
        Dim da As New QuaneRex.DAL.svcCategory.Nop_Category
        bsCategoryTemplate.DataSource = da.GetCategoryTemplateData()

    End Sub
    ''' <summary>
    ''' Only "Add Subcategory" and "Delete" are put on the menu. ContextMenuStrip1_ItemClicked
    ''' dispatches on these exact texts, so renaming an item here also means changing the string
    ''' compared there.
    ''' </summary>
    Public Sub ContextMenuSetup()
        docMenu = ContextMenuStrip1
        Dim miAddSub As New ToolStripMenuItem
        miAddSub.Text = "Add Subcategory"
        Dim miDelSub As New ToolStripMenuItem
        miDelSub.Text = "Delete"
        Dim miRename As New ToolStripMenuItem
        docMenu.Items.AddRange(New ToolStripItem() {miAddSub, miDelSub})
    End Sub


    ''' <summary>
    ''' Rebuilds the whole tree from the database. Each node's Text is "Name (ID=n) " and its Name
    ''' is the id as a string; tvCat_AfterLabelEdit and tvCat_MouseDown parse that text format, and
    ''' other handlers read Name. If a node's id equals lblPID it becomes the selection again, so a
    ''' save or refresh keeps the user's place.
    ''' </summary>
    Public Sub SetTreeview()
        tvCat.Nodes.Clear()
        For Each n As TreeNode In tvCat.Nodes
            n.Remove()
        Next
        Dim mylist As List(Of QuaneRex.DAL.Category) = BAL_Categories.GetDataOrderByName()

        ' Each category returned by GetDataOrderByName becomes a root node, and GetTreeChildren
        ' then fills in its subtree.
        For Each eachcat In mylist
            Dim mynode As New TreeNode
            mynode.Text = String.Empty
            mynode.Text = eachcat.Name & " (ID=" & eachcat.Id & ") "
            mynode.Name = eachcat.Id
            mynode.ContextMenuStrip = docMenu
            tvCat.Nodes.Add(mynode)
            Dim myi As Integer = tvCat.Nodes.Count - 1
            Dim curnode As TreeNode = tvCat.Nodes(myi)
            If mynode.Name = lblPID.Text Then
                tvCat.SelectedNode = mynode
            End If

            GetTreeChildren(curnode, eachcat.Id)
        Next
        tvCat.Refresh()
        ' This throws when no node is selected, so the exception is swallowed.
        Try
            tvCat.SelectedNode.EndEdit(True)
        Catch ex As Exception

        End Try
        ' Sorts every level alphabetically by node text, which puts the database ordering aside.
        tvCat.Sort()

    End Sub
    ''' <summary>
    ''' Recursively adds the categories whose parent is carCatID under curnode, depth first. This
    ''' costs one query per node, and the tree's depth sets the recursion depth.
    ''' </summary>
    Public Sub GetTreeChildren(ByVal curnode As TreeNode, ByVal carCatID As Int32)

        Dim mylist As List(Of QuaneRex.DAL.Category) = BAL_Categories.GetDataOrderByParentID(carCatID)

        For Each eachcat In mylist
            Dim mynode As New TreeNode
            mynode.NodeFont = New Font("Arial", 8)
            mynode.Text = String.Empty
            mynode.Text = eachcat.Name & " (ID=" & eachcat.Id & ") "
            mynode.Name = eachcat.Id
            mynode.ContextMenuStrip = docMenu
            curnode.Nodes.Add(mynode)
            Dim myi As Integer = curnode.Nodes.Count - 1
            Dim chilnode As TreeNode = curnode.Nodes(myi)
            If mynode.Name = lblPID.Text Then
                tvCat.SelectedNode = mynode
            End If
            GetTreeChildren(chilnode, eachcat.Id)
        Next

    End Sub
    ''' <summary>
    ''' Shows the DisplayOrder of the category with this id. If several rows come back, the last one
    ''' wins. On any error the label keeps its old value.
    ''' </summary>
    Private Sub RefreshDisplayOrder(ByVal catid As Int32)
        Dim mylist As List(Of QuaneRex.DAL.Category)
        Try
            mylist = BAL_Categories.GetDataOrderByCatID(catid)
            For Each eachcat In mylist
                lblDBDisplayOrder.Text = eachcat.DisplayOrder
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The node's Name holds the category id. lblPID is set to it, and Save, Delete and the context
    ''' menu then act on this id.
    ''' </summary>
    Private Sub tvCat_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvCat.NodeMouseClick
        Dim mytmpId As Int32 = CInt(e.Node.Name)
        Dim tmpId As Int32 = CInt(e.Node.Name)
        lblPID.Text = mytmpId
        tvCat.SelectedNode = e.Node
        Dim mye As New QuaneRex.DAL.svcCategory.Nop_Category
        Dim mylist As List(Of QuaneRex.DAL.Category) = mye.GetDataByCatID(mytmpId)
        Dim eachcat As New QuaneRex.DAL.Category
        eachcat = BAL_Categories.GetDataByCatIDForUpdate(mytmpId)

        lblConfirm.Text = ""
        Me.IdTextBox.Text = eachcat.Id
        Me.NameTextBox.Text = eachcat.Name
        Me.DescriptionTextBox.Text = eachcat.Description
        Me.MetaDescriptionTextBox.Text = eachcat.MetaDescription
        Me.MetaKeywordsTextBox.Text = eachcat.MetaKeywords
        Me.MetaTitleTextBox.Text = eachcat.MetaTitle
        catTemplateList.SelectedValue = eachcat.CategoryTemplateId
        Me.AllowCustomersToSelectPageSizeCheckBox.Checked = eachcat.AllowCustomersToSelectPageSize
        Me.DisplayOrderTextBox.Text = eachcat.DisplayOrder
        Me.PageSizeTextBox.Text = eachcat.PageSize
        Me.PageSizeOptionsTextBox.Text = eachcat.PageSizeOptions
        Me.ParentCategoryIdTextBox.Text = eachcat.ParentCategoryId
        Me.PriceRangesTextBox.Text = eachcat.PriceRanges
        Me.PublishedCheckBox.Checked = eachcat.Published
        chkShowInTopMenu.Checked = eachcat.IncludeInTopMenu
        Me.ShowOnHomePageCheckBox.Checked = eachcat.ShowOnHomePage
        Me.PictureIdTextBox.Text = eachcat.PictureId
        ' The search-engine name is read from the URL slug store, with entity name "Category" and
        ' language 0, the same keys that btnSave writes with.
        Me.SeNameTextBox.Text = svcProduct.GetSlugByEntID_EntName_Language(eachcat.Id, 0, "Category")
        RenderImage()

        For Each eachcat In mylist
        Next
    End Sub

    ''' <summary>
    ''' Shows the picture whose id is in PictureIdTextBox, at a fixed 108x81 zoomed size. An id of
    ''' "0" or blank hides the box. If several picture rows are returned, each one overwrites the
    ''' image, so the last is shown.
    ''' </summary>
    Sub RenderImage()
        tmpSkuPictureBox.Visible = False
        Dim tmppicid As String = PictureIdTextBox.Text
        Dim mypicbox As PictureBox = tmpSkuPictureBox
        mypicbox.Size = New Size(108, 81)
        mypicbox.SizeMode = PictureBoxSizeMode.Zoom
        If tmppicid.Trim <> "0" And tmppicid.Trim <> "" Then
            tmpSkuPictureBox.Visible = True
            Dim mypic As List(Of QuaneRex.DAL.Picture) = svcProduct.GetAllPictureDataByID(tmppicid)

            mypicbox.Visible = False

            For Each eachItem As QuaneRex.DAL.Picture In mypic
                If gblMediaStoreInDb = True Then
                    ' Database storage: the bitmap is decoded straight from the stored bytes.
                    Dim myStream As New MemoryStream(eachItem.PictureBinary)
                    Dim myImg As New Bitmap(myStream)
                    mypicbox.Image = myImg
                    mypicbox.Visible = True

                Else
                    ' File storage: the file name comes from the picture id. For example, id 42
                    ' gives WebSiteImages\0000042_0.jpeg.
                    Dim myimage As String = eachItem.Id
                    myimage = SetImageNameForVariant(myimage)
                    Dim img As Bitmap = Nothing
                    ' If the file is missing or unreadable, img stays Nothing, and the next block
                    ' shows the box with no image.
                    Try
                        img = New Bitmap(myImageDir & myimage)
                    Catch ex As Exception
                    End Try
                    Try
                        mypicbox.Image = img
                        img = Nothing
                        mypicbox.Visible = True
                    Catch ex As Exception
                        Dim myStream As New MemoryStream(eachItem.PictureBinary)
                        Dim myImg As New Bitmap(myStream)
                        mypicbox.Image = myImg
                        mypicbox.Visible = True

                    End Try

                End If

            Next

        Else
            mypicbox.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Renames the category after an inline label edit. If the edit is cancelled, e.Label is
    ''' Nothing, Trim throws, newName stays Nothing and nothing is saved.
    ''' </summary>
    Private Sub tvCat_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvCat.AfterLabelEdit
        Dim newName As String = Nothing
        Try
            newName = e.Label.Trim
        Catch err As Exception

        End Try
        If newName Is Nothing Then

        Else
            Dim myTreeNode As TreeNode = e.Node
            Dim tmpCatId As Int32 = e.Node.Name
            Dim myIntStr As Int32 = 0
            ' Removes the "(ID=n)" suffix if the user kept it. For example, "Boots (ID=12) " finds
            ' the last "(" at position 7, and Mid(1, 6) gives "Boots ", which is trimmed to
            ' "Boots".
            If InStr(newName, "ID=") > 0 Then
                myIntStr = InStrRev(newName, "(")
                newName = Mid(newName, 1, myIntStr - 1)
            End If
            Try
                Dim tmpcat As QuaneRex.DAL.Category = BAL_Categories.GetDataByCatIDForUpdate(tmpCatId)
                tmpcat.Name = newName.Trim
                BAL_Categories.UpdateCategory(tmpcat)
                tvCat.Refresh()
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Categories1", "") & ex.Message)
            End Try

        End If
        Try
            tvCat.SelectedNode.EndEdit(True)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SetTreeview()
    End Sub

    ''' <summary>
    ''' Takes the id from the node text rather than from Name. For "Shoes (ID=12) " (length 14),
    ''' "ID=" is found at position 8, so Mid starts at 11 and runs to the end, giving "12) ";
    ''' removing ")" leaves "12 ", trailing space included.
    ''' </summary>
    Private Sub tvCat_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim myp As Point = New Point(e.X, e.Y)
        tvCat.SelectedNode = tvCat.GetNodeAt(myp)
        Dim newText As String = Mid(tvCat.SelectedNode.Text, InStr(tvCat.SelectedNode.Text, "ID=") + 3, Len(tvCat.SelectedNode.Text) - 2)
        newText = Replace(newText, ")", "")

        RefreshDisplayOrder(newText)
        lblPID.Text = newText
    End Sub

    ''' <summary>
    ''' Acts on the category in lblPID, which tvCat_NodeMouseClick sets. If lblPID is empty,
    ''' converting it to Int32 throws here, before any branch runs.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim myMenu As String = e.ClickedItem.Text
        Dim mypID As Int32 = lblPID.Text
        Dim newNode As TreeNode = tvCat.SelectedNode
        Dim newID As Int32 = 0
        If myMenu = "Add Subcategory" Then
            Try
                ' Inserts a child of mypID with name "New Category", using the positional defaults
                ' of InsertCategory. A failure shows a message and stops, so no node is added for
                ' a record that was not created.
                newID = BAL_Categories.InsertCategory("New Category", False, "", "3", "", "", "", "", mypID, "0", "10", "", True, False, "0", Now, Now)

            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Categories2", "") & ex.Message)
                Exit Sub
            End Try
            Try
                Dim mytmpnode As New TreeNode
                mytmpnode.Text = String.Empty
                mytmpnode.Text = "New Category" & " (ID=" & newID & ") "
                mytmpnode.Name = newID
                mytmpnode.ContextMenuStrip = docMenu
                Try
                    ' The new node is added under the selected node without reloading or
                    ' re-sorting, so it stays at the end until the next SetTreeview.
                    newNode.Nodes.Add(mytmpnode)
                Catch ex As Exception
                    MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Categories3", "") & ex.Message)
                End Try


            Catch ex As Exception
            End Try

        ElseIf myMenu = "Delete" Then
            If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Categories4", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Deletes in this order: child categories by parent id, then this category's
                    ' mappings, then the category. Failures in the first two steps are ignored.
                    ' Only a failure in the last step stops the handler before the node is
                    ' removed.
                    BAL_Categories.DeleteByParentCategoryID(CInt(lblPID.Text))
                Catch ex As Exception

                End Try
                Try
                    BAL_Category_Mappings.DeleteByCategoryID(CInt(lblPID.Text))
                Catch ex As Exception

                End Try
                Try
                    BAL_Categories.DeleteByCategoryID(CInt(lblPID.Text))
                Catch ex As Exception
                    MessageBox.Show("Could not delete the category.  Error is " & ex.Message)
                    Exit Sub
                End Try
                tvCat.SelectedNode.Remove()
                ClearFields()
            End If

        ElseIf myMenu = "Rename" Then
            tvCat.SelectedNode.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' Adds a top-level category with parent "0". newID stays 0 if the insert fails, and then
    ''' nothing is added to the tree.
    ''' </summary>
    Private Sub ConTreeViewGlobal_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ConTreeViewGlobal.ItemClicked
        Dim myMenu As String = e.ClickedItem.Text
        Dim newName As String
        Dim newID As Int32 = 0
        If myMenu = "Add Top Level Category" Then
            Try
                newID = BAL_Categories.InsertCategory("New Category", False, "", "3", "", "", "", "", "0", "0", "10", "", True, False, "0", Now, Now)
            Catch ex As Exception
                MessageBox.Show("Could not create the category.  Error is " & ex.Message)
            End Try

            If newID > 0 Then
                Try
                    Dim mytmpnode As New TreeNode
                    mytmpnode.Text = String.Empty
                    mytmpnode.Text = "New Category" & " (ID=" & newID & ") "
                    mytmpnode.Name = newID
                    Try
                        tvCat.Nodes.Add(mytmpnode)
                    Catch ex As Exception
                        MessageBox.Show("Could not show the new category.  Error is " & ex.Message)
                    End Try

                Catch ex As Exception
                End Try
                ' Reloads the tree from the database, which clears the node added just above and
                ' rebuilds it in sorted order.
                SetTreeview()
            End If


        End If

        Try
            tvCat.SelectedNode.EndEdit(True)
        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Uploads each dropped file as a new picture. PictureIdTextBox is overwritten per file, so
    ''' after several files only the last picture id remains. The id is stored on the category only
    ''' when Save is pressed.
    ''' </summary>
    Private Sub txtAddImage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragDrop
        Dim tmppicid As String = PictureIdTextBox.Text
        Dim tmpcatID As String = lblPID.Text
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim myFiles() As String
            ' Assign the files to an array.
            myFiles = e.Data.GetData(DataFormats.FileDrop)
            ' The loop runs from 1, so array access uses i - 1.
            For i = 1 To myFiles.Length
                Dim objFileStream As System.IO.FileStream
                objFileStream = New System.IO.FileStream((myFiles(i - 1)), _
                    IO.FileMode.Open, IO.FileAccess.Read)
                ' Now read data in from the file now that you have the file size
                Dim arrImage(CInt(objFileStream.Length) - 1) As Byte
                objFileStream.Read(arrImage, 0, CInt(objFileStream.Length))
                objFileStream.Close()
                Dim myint As Int32 = 0
                Try
                    If gblMediaStoreInDb = False Then
                        ' File storage: a picture record with empty bytes and a jpeg MIME type is
                        ' inserted only to get an id. The real bytes are then written to the file
                        ' named from that id. If either step fails, the message is shown and the
                        ' next file is processed.
                        Dim myb() As Byte = {}
                        Try
                            Dim tmppic As New QuaneRex.DAL.Picture
                            tmppic.PictureBinary = myb
                            tmppic.MimeType = "image/jpeg"

                            tmppic.IsNew = False
                            myint = svcProduct.InsertPicture(tmppic)
                            Dim objFStream As New System.IO.FileStream((myImageDir & SetImageNameForVariant(myint)), _
                                System.IO.FileMode.Create, System.IO.FileAccess.Write)
                            objFStream.Write(arrImage, 0, arrImage.Length)
                            objFStream.Flush()
                            objFStream.Close()
                        Catch ex As Exception
                            MessageBox.Show("Could not save the image file.  Error is " & ex.Message)
                            Continue For
                        End Try


                    Else
                        ' Database storage: the bytes are kept in the record, and the MIME type is
                        ' derived from the file path.
                        Dim mypic As New QuaneRex.DAL.Picture
                        mypic.PictureBinary = arrImage
                        mypic.MimeType = a.DetermineImageMimeType((myFiles(i - 1)))

                        mypic.IsNew = False
                        myint = svcProduct.InsertPicture(mypic)
                    End If


                    PictureIdTextBox.Text = myint

                    RenderImage()
                Catch ex As Exception

                End Try
            Next i
        End If
    End Sub

    Private Sub txtAddImage_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub txtAddImage_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAddImage.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Passes the value through SetImageName unchanged. Callers pass an Integer picture id, which
    ''' is converted to String on the call.
    ''' </summary>
    Public Function SetImageNameForVariant(ByVal f As String)
        Dim outputname As Object
        outputname = SetImageName(f)
        Return outputname
    End Function
    ''' <summary>
    ''' Left-pads the id with zeros to seven characters and appends "_0.jpeg". For example, "7"
    ''' gives "0000007_0.jpeg" and "12345" gives "0012345_0.jpeg". Ids of seven or more characters
    ''' are used unpadded.
    ''' </summary>
    Public Function SetImageName(ByVal f As String)
        Dim outputname As Object
        If Len(f) = 1 Then
            outputname = "000000" & f & "_0.jpeg"
        ElseIf Len(f) = 2 Then
            outputname = "00000" & f & "_0.jpeg"
        ElseIf Len(f) = 3 Then
            outputname = "0000" & f & "_0.jpeg"
        ElseIf Len(f) = 4 Then
            outputname = "000" & f & "_0.jpeg"
        ElseIf Len(f) = 5 Then
            outputname = "00" & f & "_0.jpeg"
        ElseIf Len(f) = 6 Then
            outputname = "0" & f & "_0.jpeg"
        Else
            outputname = f & "_0.jpeg"
        End If
        Return outputname
    End Function

    ''' <summary>
    ''' A right-click opens the image menu at the cursor's screen position. A left-click does
    ''' nothing.
    ''' </summary>
    Private Sub tmpSkuPictureBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tmpSkuPictureBox.MouseClick

        Select Case e.Button

            Case Windows.Forms.MouseButtons.Right

                Debug.Print("Right Col")
                conMenuImageDelete.TopLevel = True
                conMenuImageDelete.Show(MousePosition.X, MousePosition.Y)
                Debug.Print("done Right")
            Case Windows.Forms.MouseButtons.Left

                Exit Select

        End Select
    End Sub

    ''' <summary>
    ''' Only resets PictureIdTextBox to 0 and hides the image. This handler removes no picture
    ''' record or file, and the category keeps its old picture id until Save writes the 0.
    ''' </summary>
    Private Sub conMenuImageDelete_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles conMenuImageDelete.ItemClicked
        If e.ClickedItem.Name = "ToolDelete" Then
            Dim tmpcatid As String = lblPID.Text
            Dim tmppicid As String = 0
            PictureIdTextBox.Text = tmppicid
            tmpSkuPictureBox.Hide()

        End If

    End Sub

    ''' <summary>
    ''' All four checks run, so every invalid field gets its own message before the single exit.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myexit As Boolean = False
        If IsNumeric(ParentCategoryIdTextBox.Text) = False Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "Categories", "lblm1", ""))
            myexit = True
        End If
        If IsNumeric(DisplayOrderTextBox.Text) = False Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "Categories", "lblm2", ""))
            myexit = True
        End If
        If IsNumeric(PageSizeTextBox.Text) = False Then
            MsgBox("Page size must be a number.")
            myexit = True
        End If
        If Len(NameTextBox.Text) = 0 Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "Categories", "lblm3", ""))
            myexit = True
        End If
        If myexit = True Then
            Exit Sub
        End If

        ' A numeric lblPID means an existing category, set by a node click or a previous insert.
        ' An empty lblPID, as set by ClearFields, means a new record.
        If IsNumeric(lblPID.Text) Then  'it it a number then it is a RECORD
            Dim oldRec As QuaneRex.DAL.Category
            oldRec = BAL_Categories.GetDataByCatIDForUpdate(lblPID.Text)
            Dim clsURL As New QuaneRex.BAL.UrlRecord
            ' In the update branch the URL record is written before the category update, so it is
            ' kept even if UpdateCategory then fails.
            clsURL.InsertOrUpdateUrlRecord(lblPID.Text, 0, "Category", NameTextBox.Text, SeNameTextBox.Text, False)
            oldRec.IncludeInTopMenu = chkShowInTopMenu.Checked
            oldRec.Name = NameTextBox.Text
            oldRec.Description = DescriptionTextBox.Text
            oldRec.MetaDescription = MetaDescriptionTextBox.Text
            oldRec.MetaKeywords = MetaKeywordsTextBox.Text
            oldRec.MetaTitle = MetaTitleTextBox.Text
            oldRec.CategoryTemplateId = CInt(catTemplateList.SelectedValue)
            oldRec.AllowCustomersToSelectPageSize = AllowCustomersToSelectPageSizeCheckBox.Checked
            oldRec.DisplayOrder = CInt(DisplayOrderTextBox.Text)
            oldRec.PageSize = CInt(PageSizeTextBox.Text)
            oldRec.PageSizeOptions = PageSizeOptionsTextBox.Text
            ' The parent id text is converted implicitly. It passed IsNumeric above, but a decimal
            ' or out-of-range value can still fail here, outside the Try.
            oldRec.ParentCategoryId = ParentCategoryIdTextBox.Text
            oldRec.PriceRanges = PriceRangesTextBox.Text
            oldRec.Published = PublishedCheckBox.Checked
            oldRec.ShowOnHomePage = ShowOnHomePageCheckBox.Checked
            oldRec.PictureId = PictureIdTextBox.Text
            oldRec.UpdatedOnUtc = Date.UtcNow
            Try
                BAL_Categories.UpdateCategory(oldRec)
                lblConfirm.Text = "Changes Were Saved Sucessfully"
                SetTreeview()
            Catch ex As Exception
                lblConfirm.Text = "Error - Message is " & ex.Message
            End Try

        Else    'It is not a record becasue it is not a number - this is a NEW record
            Dim newrec As New QuaneRex.DAL.Category
            newrec.Name = NameTextBox.Text
            newrec.IncludeInTopMenu = chkShowInTopMenu.Checked
            newrec.Description = DescriptionTextBox.Text
            newrec.MetaDescription = MetaDescriptionTextBox.Text
            newrec.MetaKeywords = MetaKeywordsTextBox.Text
            newrec.MetaTitle = MetaTitleTextBox.Text
            newrec.CategoryTemplateId = CInt(catTemplateList.SelectedValue)
            newrec.AllowCustomersToSelectPageSize = AllowCustomersToSelectPageSizeCheckBox.Checked
            newrec.DisplayOrder = CInt(DisplayOrderTextBox.Text)
            newrec.PageSize = CInt(PageSizeTextBox.Text)
            newrec.PageSizeOptions = PageSizeOptionsTextBox.Text
            newrec.ParentCategoryId = ParentCategoryIdTextBox.Text
            newrec.PriceRanges = PriceRangesTextBox.Text
            newrec.Published = PublishedCheckBox.Checked
            newrec.ShowOnHomePage = ShowOnHomePageCheckBox.Checked
            newrec.PictureId = PictureIdTextBox.Text
            newrec.CreatedOnUtc = Date.UtcNow
            newrec.UpdatedOnUtc = Date.UtcNow
            Try
                ' lblPID takes the new id, so a second Save on the same fields updates this record
                ' instead of inserting again. SetTreeview then reselects it.
                lblPID.Text = dal_categories.InsertCategory(newrec)
                svcUrlRec.InsertOrUpdateUrlRecord(lblPID.Text, 0, "Category", NameTextBox.Text, SeNameTextBox.Text, False)
                lblConfirm.Text = "Record Was Added Sucessfully"
                SetTreeview()
            Catch ex As Exception
                lblConfirm.Text = "Error - Message is " & ex.Message
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Same three-step delete as the context menu. Here every step's failure is ignored, and the
    ''' tree is reloaded instead of removing one node.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Categories4", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "mdi4", ""), MessageBoxButtons.YesNoCancel) = Windows.Forms.DialogResult.Yes Then
            If IsNumeric(lblPID.Text) Then  'delete last category/record
                Try

                    Try
                        BAL_Categories.DeleteByParentCategoryID(CInt(lblPID.Text))
                    Catch ex As Exception

                    End Try
                    Try
                        BAL_Category_Mappings.DeleteByCategoryID(CInt(lblPID.Text))
                    Catch ex As Exception

                    End Try
                    Try
                        BAL_Categories.DeleteByCategoryID(CInt(lblPID.Text))
                    Catch ex As Exception

                    End Try


                    ' SetTreeview runs before ClearFields, so the reload still sees the deleted id
                    ' in lblPID.
                    SetTreeview()
                    ClearFields()
                Catch ex As Exception
                    lblConfirm.Text = "Error - Message is " & ex.Message
                End Try
            Else
                lblConfirm.Text = "Nothing to Delete.  Select a category"
            End If

        End If
    End Sub


    ''' <summary>
    ''' Returns the form to new-record mode. Clearing lblPID is what makes btnSave insert, and
    ''' PictureIdTextBox set to 0 makes RenderImage show nothing.
    ''' </summary>
    Sub ClearFields()
        lblPID.Text = ""
        Me.IdTextBox.Text = ""
        Me.NameTextBox.Text = ""
        Me.DescriptionTextBox.Text = ""
        Me.MetaDescriptionTextBox.Text = ""
        Me.MetaKeywordsTextBox.Text = ""
        chkShowInTopMenu.Checked = False
        Me.MetaTitleTextBox.Text = ""
        ' The first template is the default.
        catTemplateList.SelectedIndex = 0
        Me.AllowCustomersToSelectPageSizeCheckBox.Checked = 0
        Me.DisplayOrderTextBox.Text = 1
        Me.PageSizeTextBox.Text = 10
        Me.PageSizeOptionsTextBox.Text = "4, 2, 8, 12, 25, 50, 100"
        Me.ParentCategoryIdTextBox.Text = ""
        Me.PriceRangesTextBox.Text = ""
        Me.PublishedCheckBox.Checked = True
        Me.SeNameTextBox.Text = ""
        Me.ShowOnHomePageCheckBox.Checked = False
        Me.PictureIdTextBox.Text = 0
        lblConfirm.Text = ""
        tmpSkuPictureBox.Visible = False
        tvCat.SelectedNode = Nothing
    End Sub

    Private Sub RadButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton1.Click
        ClearFields()
    End Sub

    Private Sub IdLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SplitPanel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitPanel2.Click

    End Sub

    ''' <summary>
    ''' Same upload path as the drag-drop handler, but for one file picked in a dialog. Multiselect
    ''' is off, so FileNames holds a single entry.
    ''' </summary>
    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click
        Dim objDialog As New OpenFileDialog
        objDialog.Title = "Browse for Image Files"
        objDialog.Filter = "JPG Files|*.jpg|JPEG Files|*.jpeg|GIF Files|*.gif|PNG Files|*.png"
        objDialog.AddExtension = True
        objDialog.Multiselect = False
        objDialog.InitialDirectory = "c:\"
        If objDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim tmppicid As String = PictureIdTextBox.Text
            Dim mypath As String = lblPID.Text

            For Each filename As String In objDialog.FileNames
                Dim objFileStream As System.IO.FileStream
                objFileStream = New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read)
                ' Now read data in from the file now that you have the file size
                Dim arrImage(CInt(objFileStream.Length) - 1) As Byte
                objFileStream.Read(arrImage, 0, CInt(objFileStream.Length))
                objFileStream.Close()
                Dim myint As Int32 = 0
                Try
                    ' File storage: a placeholder record supplies the id that names the file
                    ' written below. A write failure shows a message and skips to the next file.
                    If gblMediaStoreInDb = False Then
                        Dim myb() As Byte = {}
                        Try
                            Dim tmppic As New QuaneRex.DAL.Picture
                            tmppic.PictureBinary = myb
                            tmppic.MimeType = "image/jpeg"

                            tmppic.IsNew = False
                            myint = svcProduct.InsertPicture(tmppic)
                            Dim objFStream As New System.IO.FileStream((myImageDir & SetImageNameForVariant(myint)), _
                                System.IO.FileMode.Create, System.IO.FileAccess.Write)
                            objFStream.Write(arrImage, 0, arrImage.Length)
                            objFStream.Flush()
                            objFStream.Close()
                        Catch ex As Exception
                            MessageBox.Show("Could not save the image file.  Error is " & ex.Message)
                            Continue For
                        End Try


                    Else
                        Dim mypic As New QuaneRex.DAL.Picture
                        mypic.PictureBinary = arrImage
                        mypic.MimeType = a.DetermineImageMimeType(filename)
                        mypic.IsNew = False
                        myint = svcProduct.InsertPicture(mypic)
                    End If

                    PictureIdTextBox.Text = myint
                    RenderImage()
                Catch ex As Exception

                End Try
            Next filename
        End If
    End Sub

End Class
