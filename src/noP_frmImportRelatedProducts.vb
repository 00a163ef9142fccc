' Windows form that imports related-product links from a spreadsheet sheet named "RelatedProducts"
' into the product store. The user picks a file and can preview the sheet in a grid. Loading runs
' on a background thread that reads the same sheet, resolves each parent SKU and its related SKUs
' to product ids, and inserts any link that does not yet exist. Every step is logged to a
' one-column list view through AddToListview, which hands work from the worker thread to the UI
' thread. When chkAttr1 is checked, the run only logs the links it would create.
Imports System
Imports System.Data
Imports System.IO
Imports VM.xPort.ExcelClient

Public Class noP_frmImportRelatedProducts
    Inherits quaneRex.frmCommon
    Dim clsconn As New clsConnStrings()
    Dim common As New clsCommon()
    Private docMenu As ContextMenuStrip
    ''' <summary>
    ''' Holds the current background load so that a later click on Load can abort it before starting
    ''' a new one.
    ''' </summary>
    Private demoThread As Threading.Thread = Nothing

    Dim svcProd As New QuaneRex.DAL.Product
    Dim gblMediaStoreInDb As Boolean
    Dim connString As String = Nothing
    ''' <summary>
    ''' Data service used for SKU lookups, the duplicate-link check and inserts of related products.
    ''' </summary>
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim lm As New clsLicMgr
    Dim we As New quaneRex.register.quanerex.com.svcSoapClient
    Dim gblregno As String
    Dim svcUrlRec As New QuaneRex.BAL.UrlRecord
    Dim isLicensed As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' If the setting cannot be read or converted, images are treated as stored in the
        ' database.
        Try
            gblMediaStoreInDb = common.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try


        'Add any initialization after the InitializeComponent() call.
        gblregno = lm.ReadLicenseForKey("ProductNo")
        setuplistview(Me.ListView1)

    End Sub
    ''' <summary>
    ''' The connection string joins data source, format and header flag, so ("C:\a.xlsx", "xlsx",
    ''' True) gives "Data Source=C:\a.xlsx;Format=xlsx;HDR=True;". The connection is returned open,
    ''' and the caller must close it.
    ''' </summary>
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As ExcelConnection
        Dim conn As New ExcelConnection("Data Source=" + filePath + ";Format=" + format _
        + ";HDR=" + hasHeader.ToString() + ";")
        conn.Open()
        Return conn
    End Function

    ''' <summary>
    ''' Fills the given grid from the named sheet of the file in txtImport. A blank path stops at
    ''' the check with a message. A failed fill shows a message and closes the connection before
    ''' leaving.
    ''' </summary>
    Sub PreviewXLS_And_BindToGrid(ByVal rg As DataGridView, ByVal sheetname As String)
        If CheckIfFilePresent() Then

            Dim fileName As String
            Dim ext As String
            fileName = txtImport.Text
            ext = ""
            Try
                ' The extension with its dot removed becomes the format, so ".xls" gives "xls". A
                ' name with no extension gives an empty format. The "xls" fallback applies only
                ' when GetExtension throws.
                ext = Replace(Path.GetExtension(fileName), ".", "")
            Catch ex As Exception
                ext = "xls"
            End Try

            Dim conn As ExcelConnection = GetConnection(fileName, ext, True)
            Dim cmd As New ExcelCommand(sheetname, conn)
            Dim adapter As New ExcelDataAdapter(cmd)
            Dim tbl As New DataTable()
            Try
                adapter.Fill(tbl)
            Catch ex As Exception
                MessageBox.Show("Please Select a Valid File", "ERROR", MessageBoxButtons.OK)
                conn.Close()
                Exit Sub
            End Try
            rg.DataSource = tbl
            conn.Close()
        End If


    End Sub
    Private Sub btnPreviewBrowser_Click(sender As System.Object, e As System.EventArgs) Handles btnPreviewBrowser.Click

        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "C:\"
        openFileDialog1.AddExtension = True
        openFileDialog1.CheckFileExists = True
        openFileDialog1.CheckPathExists = True



        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            txtImport.Text = openFileDialog1.FileName.ToString
            ' Preview stays usable only once a file has been chosen.
            btnPreview.Enabled = True
        End If



    End Sub
    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click
        ' These locals hide the form fields of the same names, so the license key is read again on
        ' every click.
        Dim lm As New clsLicMgr
        Dim gblregno As String
        gblregno = lm.ReadLicenseForKey("ProductNo")
        Dim fname As String
        fname = Application.StartupPath + "\quaneRexRelatedProductsImportTemplate.xls"
        Try
            ' Only the first five characters of the key are compared. The template opens only for
            ' the five listed prefixes, and any other key does nothing.
            Select Case Mid(gblregno, 1, 5)
                Case "NOPFR"
                    Process.Start(fname)
                Case "NOPFU"
                    Process.Start(fname)
                Case "NOPPR"
                    Process.Start(fname)
                Case "NOPIF"
                    Process.Start(fname)
                Case "NOPIP"
                    Process.Start(fname)
            End Select
        Catch ex As Exception
            ' Process.Start throws when the template next to the executable is missing or has no
            ' associated program. Both texts come from the language tables.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid25", ""))
        End Try

    End Sub


    Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
        PreviewXLS_And_BindToGrid(gv1, "RelatedProducts")


    End Sub


    ''' <summary>
    ''' Only checks that the path text is not blank. Whether the file exists is found out later,
    ''' when the connection opens.
    ''' </summary>
    Private Function CheckIfFilePresent() As Boolean

        CheckIfFilePresent = True
        If Len(txtImport.Text.Trim) = 0 Then
            CheckIfFilePresent = False
            MessageBox.Show("Please Select a Valid File", "ERROR", MessageBoxButtons.OK)
        End If


    End Function

    Private Sub txtImport_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtImport.TextChanged
        ' Convert.ToChar(34) is a double quote, so the extended properties value is wrapped in
        ' quotes inside the connection string.
        connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & txtImport.Text & ";Extended Properties=" & Convert.ToChar(34).ToString & "Excel 12.0;HDR=Yes" & Convert.ToChar(34).ToString
    End Sub

    Private Sub btnLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnLoad.Click

        ' The log is cleared before the new run starts writing to it.
        ListView1.Items.Clear()

        Try
            ' Errors from stopping an earlier load are swallowed so that a new load can still
            ' start.
            If Not demoThread Is Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex3 As Exception

        End Try


        Try
            demoThread = New Threading.Thread(AddressOf ReadRelatedProducts)
            demoThread.Start()
        Catch ex4 As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by btnLoad_Click. It opens the file, reads the
    ''' "RelatedProducts" sheet into a table and passes non-empty tables to ProcessRelatedProducts,
    ''' logging start and end times around the work.
    ''' </summary>
    Public Sub ReadRelatedProducts()

        If CheckIfFilePresent() Then


            Dim fileName As String
            Dim ext As String
            fileName = txtImport.Text
            ext = ""
            Try
                ext = Replace(Path.GetExtension(fileName), ".", "")
            Catch ex As Exception
                ext = "xls"
            End Try
            Dim conn As ExcelConnection
            Try
                ' A missing, locked or non-workbook file fails here and ends the load with a message.
                conn = GetConnection(fileName, ext, True)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat4", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            End Try
            Try
            Dim cmd As New ExcelCommand("RelatedProducts", conn)
            Dim adapter As New ExcelDataAdapter(cmd)
            Dim tbl As New DataTable()
            Try
                adapter.Fill(tbl)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat4", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)

                Exit Sub
            End Try
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv46", "") & Now())
            If tbl.Rows.Count > 0 Then
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
                ProcessRelatedProducts(tbl)
            Else
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv47", ""))

            End If

            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv48", "") & Now())
            Finally
                ' The Finally closes the connection on every exit after it opened, including the
                ' early exit when the fill fails.
                conn.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Each row marked ProcessThis = "True" names a parent SKU. Columns 2 to 21, taken by index,
    ''' hold related SKUs. The column index becomes the link's DisplayOrder.
    ''' </summary>
    Public Sub ProcessRelatedProducts(ByVal dt As DataTable)

        Dim gblid As Integer

        Dim relFound As Boolean

        Dim AttrPos1 As Integer


        If chkAttr1.Checked Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))

        End If

        For Each dr As DataRow In dt.Rows
            ' The cell's text must be exactly "True". Any other value, including "true" or "1",
            ' skips the row.
            If dr("ProcessThis").ToString() = "True" Then
                AttrPos1 = 1

                gblid = 0

                Select Case AttrPos1
                    Case 1
                        ' get the parentID
                        gblid = GetProductIdBySku(dr("ParentProductSku").ToString().Trim)
                        If gblid > 0 Then
                            AttrPos1 = 2

                        Else
                            ' Setting the position to 23 keeps the column loop below from running,
                            ' so an unknown parent skips the whole row.
                            AttrPos1 = 23
                            AddToListview("Parent Product Not Valid, cannot find Sku " + dr("ParentProductSku").ToString().Trim)

                        End If
                    Case Else

                End Select
                ' With the parent found, the position starts at 2 and reaches at most 21. For
                ' example, SKUs in columns 2 and 3 with a null in column 4 produce links with
                ' display orders 2 and 3, then the row ends.
                While AttrPos1 < 22
                    ' we take the whole row
                    Dim p As Integer = 0
                    If gblid > 0 Then
                        If Not IsDBNull(dr(AttrPos1)) Then
                            ' A blank or whitespace cell is skipped, and the scan moves on to the
                            ' next column.
                            If Len(Trim(dr(AttrPos1))) > 0 Then

                                p = GetProductIdBySku(dr(AttrPos1).ToString().Trim)

                                ' Links already stored are left alone, so running the same sheet
                                ' again creates no duplicates.
                                relFound = AlreadyExists(gblid, p)
                                If relFound = False Then
                                    ' A checked chkAttr1 turns the run into a dry run that only
                                    ' logs each link.
                                    If chkAttr1.Checked = False Then
                                        ' insert into related product table
                                        If p > 0 Then

                                            Dim Obj As New QuaneRex.DAL.RelatedProduct

                                            Obj.DisplayOrder = AttrPos1
                                            Obj.ProductId1 = gblid
                                            Obj.ProductId2 = p
                                            Obj.Product1Name = ""
                                            Obj.Product2Name = ""


                                            Try
                                                svcProduct.InsertRelatedProduct(Obj)
                                                AddToListview("Created Relationship, Parent " & dr("ParentProductSku").ToString().Trim & ", Related " & dr(AttrPos1).ToString().Trim)
                                            Catch ex As Exception
                                                If ex.InnerException IsNot Nothing Then
                                                    ' The inner exception is logged in full when
                                                    ' present, since it usually holds the store's own
                                                    ' error.
                                                    AddToListview("Error Creating Relationship, error is " & ex.InnerException.ToString)
                                                Else
                                                    AddToListview("Error Creating Relationship, error is " & ex.Message)
                                                End If


                                            End Try
                                        End If
                                    Else
                                        AddToListview("Would Have Created Relationship, Parent " & dr("ParentProductSku").ToString().Trim & ", Related " & dr(AttrPos1).ToString().Trim)

                                    End If
                                End If
                            End If

                        Else
                            ' A null cell ends the row: 23 plus the increment below gives 24,
                            ' which exits the loop.
                            AttrPos1 = 23
                        End If


                        AttrPos1 = AttrPos1 + 1
                    End If

                End While
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the id of the first product matching the SKU. When there is no match it logs the SKU
    ''' and returns 0, which callers treat as not found.
    ''' </summary>
    Function GetProductIdBySku(ByVal Sku As String) As Integer
        Dim searchandid As Integer = 0

        Dim GBLsvcPid As List(Of QuaneRex.DAL.Product)
        GBLsvcPid = svcProduct.GetProductDataBySku(Sku)
        If GBLsvcPid.Count > 0 Then
            searchandid = GBLsvcPid.Item(0).Id
        Else
            AddToListview("Could not find sku " & Sku)

        End If
        Return searchandid
    End Function
    ''' <summary>
    ''' Any nonzero value from the service counts as an existing parent-child link.
    ''' </summary>
    Function AlreadyExists(ByVal parProdID As Integer, ByVal curProdID As Integer) As Boolean
        ' we check to see if the related product mapping already exists
        Dim x As Integer
        Dim gotler As Boolean

        x = svcProduct.GetRelatedProductDataByParentAndChild(parProdID, curProdID)

        If x = 0 Then
            gotler = False
        Else
            gotler = True

        End If
        Return gotler
    End Function

    Public Sub AddToListview(ByVal t As String)

        Dim item As New ListViewItem

        item.Text = t

        ' Called from the worker thread, it calls itself again through the delegate on the UI
        ' thread. Invoke waits until the item is added, so log lines stay in order.
        If Me.ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            Me.ListView1.Items.Add(item)


        End If

    End Sub

    ''' <summary>
    ''' Sets up the list view as the log: details view with a single "Import Results" column 700
    ''' pixels wide.
    ''' </summary>
    Public Sub setuplistview(ByVal lv As ListView)
        lv.View = View.Details

        lv.VirtualMode = False

        ' DISPLAY COLUMN HEADERS

        Dim header As ColumnHeader = New ColumnHeader

        header.Text = "Import Results"

        header.Width = "700"
        lv.Columns.Add(header)

    End Sub

    ''' <summary>
    ''' Matches the signature of AddToListview, so that method can be passed to Invoke.
    ''' </summary>
    Delegate Sub SetTextCallback([text] As String)

End Class
