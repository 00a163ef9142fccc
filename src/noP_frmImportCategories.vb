' Imports category trees from a workbook sheet named Categories into category records. The user
' picks a file and can preview the sheet in a grid; Load then runs ReadCats on a worker thread,
' which fills a DataTable and hands it to ProcessCats. ProcessCats walks the level columns of each
' flagged row from left to right, finding or creating each category under the one found before it.
' CreateImage stores any category picture either in the database or as a file in the application's
' image folder. Progress and errors from the worker reach the list view through AddToListview,
' which marshals onto the UI thread.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports System.ServiceModel
Imports System.Threading
Imports System.Web.Services
Public Class noP_frmImportCategories
    Inherits quaneRex.frmCommon
    Private clsconn As New clsConnStrings()
    Private a As New clsCommon()
    Private docMenu As ContextMenuStrip

    Private BAL_Categories As New BAL.Categories
    Private BAL_Category_Mappings As New BAL.Category_Mappings

    ''' <summary>
    ''' Holds the background loader started by btnLoad, so that a second Load can stop the earlier
    ''' run before starting a new one.
    ''' </summary>
    Private demoThread As Threading.Thread = Nothing
    ''' <summary>
    ''' Has the same signature as AddToListview, so Invoke can call that method back on the UI
    ''' thread.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)
    Private svcCat As New DAL.svcCategory.Nop_Category
    ''' <summary>
    ''' Chooses where CreateImage puts picture bytes: True sends them to the database, False writes
    ''' them to a file in myImageDir.
    ''' </summary>
    Dim gblMediaStoreInDb As Boolean
    Dim connString As String = Nothing

    Dim svcProduct As New DAL.svcProduct
    ''' <summary>
    ''' Ends with a backslash, so CreateImage appends the generated file name directly.
    ''' </summary>
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Dim lm As New clsLicMgr()
    Dim we As New quaneRex.register.quanerex.com.svcSoapClient
    Dim gblregno As String
    Dim svcUrlRec As New BAL.UrlRecord
    Dim isLicensed As Boolean = False
    ''' <summary>
    ''' Loads the image storage setting, reads the licence value and prepares the results list
    ''' before the form is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ClsLanguages.SetLabels(Me)
        Try
            gblMediaStoreInDb = a.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            ' If the setting cannot be read or converted, pictures default to database storage.
            gblMediaStoreInDb = True
        End Try
        gblregno = lm.ReadLicenseForKey("ProductNo")
        setuplistview(Me.ListView1)
    End Sub

    ''' <summary>
    ''' Builds a Data Source, Format and HDR connection string and returns the connection already
    ''' open, so the caller must close it. HDR=True makes the first sheet row supply the column
    ''' names.
    ''' </summary>
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As VM.xPort.ExcelClient.ExcelConnection

        Dim connString As String = "Data Source=" & filePath & ";" & "Format=" & format & ";" & "HDR=" & hasHeader.ToString() & ";"
        Dim conn As New VM.xPort.ExcelClient.ExcelConnection(connString)
        conn.Open()
        Return conn
    End Function
    ''' <summary>
    ''' Reads the named sheet into a new DataTable and binds it to the given grid. It does nothing
    ''' if no file path has been entered.
    ''' </summary>
    Public Sub PreviewXLS_And_BindToGrid(ByVal rg As DataGridView, ByVal sheetname As String)
        If CheckIfFilePresent() = True Then


            Dim fName As String = txtImport.Text
            Dim extention As String = ""
            Try
                ' For "C:\data\cats.xlsx" the format becomes "xlsx". A path with no extension
                ' gives an empty format. "xls" is used only when GetExtension throws.
                extention = Replace(System.IO.Path.GetExtension(fName), ".", "")
            Catch ex As Exception
                extention = "xls"
            End Try

            Dim conn As VM.xPort.ExcelClient.ExcelConnection = GetConnection(fName, extention, True)

            Dim cmdXL As New VM.xPort.ExcelClient.ExcelCommand(sheetname, conn)
            Dim daXL As New VM.xPort.ExcelClient.ExcelDataAdapter(cmdXL)

            Dim dt As New DataTable
            Try
                daXL.Fill(dt)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat1", "") & sheetname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                ' A sheet that is missing or cannot be read leaves the grid unchanged.
                Exit Sub
            End Try

            rg.DataSource = dt

            'finally close the connection
            conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an existing file. Preview stays disabled until a path has been chosen
    ''' here.
    ''' </summary>
    Private Sub btnPreviewBrowser_Click(sender As Object, e As EventArgs) Handles btnPreviewBrowser.Click
        Dim ofd As New OpenFileDialog
        ofd.InitialDirectory = "C:\"
        ofd.AddExtension = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtImport.Text = ofd.FileName.ToString
            btnPreview.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the template workbook that ships beside the executable with its associated program.
    ''' This happens only when the first five characters of the licence value match one of the
    ''' listed codes; any other value does nothing.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        Dim sVersion As String
        Dim lm As New clsLicMgr
        Dim gblregno As String
        gblregno = lm.ReadLicenseForKey("ProductNo")
        Dim sfn As String = Application.StartupPath & "\" & "quaneRexCategoryImportTemplate.xls"
        Try
            ' Mid returns fewer characters, or an empty string, when the licence value is shorter
            ' than five, and such a value matches no case.
            sVersion = Mid(gblregno, 1, 5)
            Select Case sVersion
                Case "NOPFR"
                    Process.Start(sfn)
                Case "NOPFU"
                    Process.Start(sfn)
                Case "NOPPR"
                    Process.Start(sfn)
                Case "NOPIF"
                    Process.Start(sfn)
                Case "NOPIP"
                    Process.Start(sfn)
            End Select
        Catch ex As Exception
            ' Reached when starting the template fails, for example when the file is not in the
            ' startup folder.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid25", ""))
        End Try
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' The sheet name is fixed to Categories, the same sheet that ReadCats imports.
        PreviewXLS_And_BindToGrid(Me.gv1, "Categories")
    End Sub
    ''' <summary>
    ''' Returns False and warns the user when the path box is empty or contains only spaces.
    ''' Otherwise it returns True.
    ''' </summary>
    Private Function CheckIfFilePresent() As Boolean
        CheckIfFilePresent = True
        If Len(Me.txtImport.Text.Trim) = 0 Then
            CheckIfFilePresent = False
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""), vbOKOnly + vbExclamation, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""))
            Exit Function
        End If
    End Function
    Private Sub txtImport_TextChanged(sender As Object, e As EventArgs) Handles txtImport.TextChanged
        ' Wraps Extended Properties in double quote characters because its value contains a
        ' semicolon, which would otherwise end the property.
        connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & txtImport.Text & ";Extended Properties=" & Convert.ToChar(34).ToString & "Excel 12.0;HDR=Yes" & Convert.ToChar(34).ToString
    End Sub

    ''' <summary>
    ''' Clears earlier results, stops any loader that is still running, and starts ReadCats on a new
    ''' thread so the form stays responsive during a long import.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        ListView1.Items.Clear()
        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New System.Threading.Thread(New ThreadStart(AddressOf Me.ReadCats))
            demoThread.Start()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread: it opens the workbook, fills a table from the Categories sheet
    ''' and passes the rows to ProcessCats. Start and finish lines with timestamps bracket the
    ''' results whenever the sheet was read.
    ''' </summary>
    Sub ReadCats()
        If CheckIfFilePresent() = True Then

            Dim fName As String = txtImport.Text
            Dim extention As String = ""
            Try
                extention = Replace(System.IO.Path.GetExtension(fName), ".", "")
            Catch ex As Exception
                extention = "xls"
            End Try

            Dim conn As VM.xPort.ExcelClient.ExcelConnection
            Try
                ' A missing, locked or non-workbook file fails here and ends the load with a message.
                conn = GetConnection(fName, extention, True)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat4", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            End Try

            Dim cmdXL As New VM.xPort.ExcelClient.ExcelCommand("Categories", conn)
            Dim daXL As New VM.xPort.ExcelClient.ExcelDataAdapter(cmdXL)

            Dim dt As New DataTable
            Try
                daXL.Fill(dt)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat4", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            End Try
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv46", "") & Date.Now)
            If dt.Rows.Count > 0 Then
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
                Try
                    ProcessCats(dt)
                Catch ex As Exception
                    ' A database error ends the rows here; it is listed and the finish line follows.
                    AddToListview(ex.Message)
                End Try
            Else
                ' An empty sheet still produces the finish line below.
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv47", ""))
            End If

            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv48", "") & Date.Now)
            'finally close the connection
            conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Each cell in columns 1 to 15 is one level of a path, such as Clothing, then Men, then
    ''' Shirts. PreviousId carries the id of the category found or created at the previous level, so
    ''' the next level is looked up and created under it.
    ''' </summary>
    Sub ProcessCats(ByVal dt As DataTable)
        ' When this box is checked, nothing is inserted and each missing category is only
        ' reported.
        If Me.chkAttr1.Checked = True Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If
        For Each r As DataRow In dt.Rows
            ' Only rows whose ProcessThis column reads "True" are imported; an empty cell skips the
            ' row. The column is found by name, which relies on HDR=True in GetConnection.
            If r("ProcessThis").ToString = "True" Then
                Dim i, PreviousId As Integer
                ' Column ordinals 1 to 15 are used, so the level columns must directly follow the
                ' first column of the sheet.
                For i = 1 To 15
                    Dim parentId As Integer = 0
                    ' Every row starts again at the top of the tree.
                    If i = 1 Then PreviousId = 0
                    If Not IsDBNull(r(i)) Then
                        If Len(Trim(r(i))) > 0 Then
                            ' For "Shirts;C:\img\shirts.jpg;3" the name is Shirts, the picture
                            ' path is the second part and the display order is 3. For "Shirts"
                            ' alone, indexing the second part throws; the Try keeps the name and
                            ' leaves the other two values empty.
                            Dim temp() As String = Split(a.replNulls(r(i)), ";")
                            Dim catName As String = "", catPictureLoc As String = "", catOrder As String = ""
                            Try
                                catName = temp(0)
                                catPictureLoc = temp(1)
                                catOrder = temp(2)
                            Catch ex As Exception
                            End Try
                            'get parent id
                            Dim j As Integer, parentCatName As String = ""
                            ' A first-level category has no parent name, so the parent search is
                            ' skipped.
                            If i = 1 Then
                                parentCatName = catName
                            Else
                                ' Looks up the previous column's name under the current
                                ' PreviousId. When it matches, both parentId and PreviousId move
                                ' to that category.
                                For j = 1 To (i - 1)
                                    Dim temp2() As String = Split(a.replNulls(r(i - 1)), ";")
                                    Try
                                        parentCatName = temp2(0)
                                        Dim parentPictureLoc As String = temp2(1)
                                        Dim parentOrder As String = temp2(2)
                                    Catch ex As Exception
                                    End Try
                                    Dim lc2 As List(Of DAL.Category) = svcCat.GetDataByCatNameParentId(parentCatName, PreviousId)
                                    If lc2.Count > 0 Then
                                        For Each cx As DAL.Category In lc2
                                            parentId = cx.Id
                                            PreviousId = cx.Id
                                        Next
                                    End If
                                Next
                            End If


                            'look for category name with parent id
                            Dim lc As List(Of DAL.Category) = svcCat.GetDataByCatNameParentId(catName, PreviousId)
                            ' When several categories match the name and parent, the Id of the
                            ' last one in the list is kept.
                            If lc.Count > 0 Then
                                For Each c As DAL.Category In lc
                                    parentId = c.Id
                                    PreviousId = c.Id
                                Next
                            Else
                                'category name with parent id does not exist, so create it
                                Dim n As New DAL.Category
                                ' A category is created only when no category with this name
                                ' exists under PreviousId, so running the same sheet again does
                                ' not add duplicates at a level that already exists.
                                n.AllowCustomersToSelectPageSize = True
                                n.PageSizeOptions = "4, 2, 8, 12, 25, 50, 100"

                                n.Name = catName
                                n.CategoryTemplateId = 1
                                n.CreatedOnUtc = Date.UtcNow
                                n.Deleted = False
                                n.Description = ""
                                Try
                                    ' An empty or non-numeric order, such as the missing third
                                    ' part in "Shirts", makes the conversion throw, and display
                                    ' order 1 is used instead.
                                    n.DisplayOrder = Convert.ToInt32(catOrder)
                                Catch ex As Exception
                                    n.DisplayOrder = 1
                                End Try
                                n.MetaDescription = catName
                                n.MetaKeywords = catName
                                n.MetaTitle = catName
                                n.PageSize = 4
                                ' First-level categories are created at the root; deeper levels go
                                ' under the category reached at the previous level.
                                If i = 1 Then
                                    n.ParentCategoryId = 0
                                Else
                                    n.ParentCategoryId = PreviousId
                                End If

                                n.Published = True
                                n.ShowOnHomePage = True
                                n.UpdatedOnUtc = Date.UtcNow
                                If Me.chkAttr1.Checked = False Then
                                    If catPictureLoc <> "" Then
                                        Dim imgNameNoExt As String = IO.Path.GetFileNameWithoutExtension(catPictureLoc.Trim)
                                        ' A picture path that does not exist is reported, and the
                                        ' category is still created without a picture.
                                        If System.IO.File.Exists(catPictureLoc) Then
                                            n.PictureId = CreateImage(catPictureLoc, imgNameNoExt)
                                        Else
                                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv49", "") & catPictureLoc)
                                        End If
                                    End If
                                    Try
                                        ' InsertCategory returns the new id. It is stored as the
                                        ' category's URL record and becomes the parent for the
                                        ' next column.
                                        parentId = svcCat.InsertCategory(n)
                                        'add to urlrecord
                                        svcUrlRec.InsertOrUpdateUrlRecord(parentId, 0, "Category", catName, "", False)

                                        PreviousId = parentId
                                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv50", "") & catName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv91", "") & n.ParentCategoryId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv37", ""))
                                    Catch ex As Exception
                                        ' When the insert fails, PreviousId is not moved, so the
                                        ' next level is looked up under the last category that did
                                        ' succeed.
                                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv51", "") & catName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv72", "") & ex.Message)
                                    End Try
                                Else
                                    ' In report-only mode PreviousId stays on the last existing
                                    ' ancestor, so deeper missing levels are also reported under
                                    ' that ancestor.
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv50", "") & catName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv36", ""))
                                End If

                            End If

                        End If
                    Else
                        ' A null cell ends this row's levels. Setting i to 16 makes Next step past
                        ' 15. A cell holding only spaces is skipped, and reading continues with
                        ' the next column.
                        i = 16
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Safe to call from either thread. On the worker thread it calls itself through Invoke, which
    ''' waits for the UI thread, so lines appear in the order they were sent.
    ''' </summary>
    Public Sub AddToListview(t As String)
        Dim it As New ListViewItem
        it.Text = t
        If ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            ListView1.Items.Add(it)
        End If
    End Sub
    ''' <summary>
    ''' Shows the list as a single 700-pixel column. AddToListview adds plain text items to it.
    ''' </summary>
    Public Sub setuplistview(ByVal lv As ListView)

        lv.View = View.Details  'details property

        lv.VirtualMode = False
        Dim NameHeader As New ColumnHeader
        NameHeader.Text = "Import Results"
        NameHeader.Width = "700"
        lv.Columns.Add(NameHeader)
    End Sub
    ''' <summary>
    ''' Reads the whole file into memory, then stores it according to gblMediaStoreInDb. Returns the
    ''' new picture id, or 0 when the outer Try fails, because the function then ends without a
    ''' Return.
    ''' </summary>
    Public Function CreateImage(ByVal myImage As String, ByVal imgNameNoExt As String) As Integer
        Dim fs As FileStream = Nothing
        Dim bindata() As Byte = Nothing

        Try
            fs = New FileStream(myImage, FileMode.Open, FileAccess.Read)
            ' The buffer is sized to the file length so that one Read can fill it.
            ReDim bindata(fs.Length - 1)
            fs.Read(bindata, 0, fs.Length)
            fs.Close()
        Catch ex As Exception
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv52", "") & myImage & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
        End Try

        Dim picid As Integer = 0

        Try
            ' File mode: a picture record with empty bytes is inserted first to obtain an id, and
            ' the real bytes are then written to a file whose name comes from that id.
            If gblMediaStoreInDb = False Then
                Dim mtextB() As Byte = New Byte() {}
                Try
                    Dim mpic As New DAL.Picture
                    mpic.PictureBinary = mtextB
                    mpic.MimeType = "image/jpeg"
                    mpic.IsNew = False

                    mpic.SeoFilename = imgNameNoExt
                    picid = svcProduct.InsertPicture(mpic)
                    Dim ss As String = "Creating Image at" + myImageDir & "\" & SetImageName(picid)
                    ' FileMode.Create overwrites any existing file with the same generated name.
                    Dim fStream As New System.IO.FileStream(myImageDir & SetImageName(picid), IO.FileMode.Create, System.IO.FileAccess.Write)
                    fStream.Write(bindata, 0, bindata.Length)
                    fStream.Flush()
                    fStream.Close()
                    ss = "Created Image at" + myImageDir & "\" & SetImageName(picid)
                    AddToListview(ss)
                Catch ex As Exception
                End Try

            Else
                'add image to database with first image
                Dim um As String = "Storing Image in database  " & myImage
                ' Database mode keeps the bytes in the record itself, with the MIME type taken
                ' from the file path.
                Dim mpic2 As New DAL.Picture
                mpic2.PictureBinary = bindata
                mpic2.MimeType = a.DetermineImageMimeType(myImage)
                mpic2.IsNew = False
                mpic2.SeoFilename = imgNameNoExt
                picid = svcProduct.InsertPicture(mpic2)
                um = "Stored Image " & myImage & " in database "
                AddToListview(um)
            End If
            Return picid
        Catch ex As Exception
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv92", "") & myImage & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv21", "") & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Pads an id to seven digits and adds "_0.jpeg", so 42 becomes "0000042_0.jpeg". Ids of seven
    ''' or more digits are used unchanged, so 12345678 becomes "12345678_0.jpeg".
    ''' </summary>
    Public Function SetImageName(ByVal f As String)
        If Len(f) = 1 Then
            SetImageName = "000000" & f & "_0.jpeg"
        ElseIf Len(f) = 2 Then
            SetImageName = "00000" & f & "_0.jpeg"
        ElseIf Len(f) = 3 Then
            SetImageName = "0000" & f & "_0.jpeg"
        ElseIf Len(f) = 4 Then
            SetImageName = "000" & f & "_0.jpeg"
        ElseIf Len(f) = 5 Then
            SetImageName = "00" & f & "_0.jpeg"
        ElseIf Len(f) = 6 Then
            SetImageName = "0" & f & "_0.jpeg"
        Else
            SetImageName = f & "_0.jpeg"
        End If
    End Function
End Class
