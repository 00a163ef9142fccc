' A form that imports manufacturer rows from the QuaneRexManufacturers sheet of an Excel workbook
' into the store database, and can write a template workbook filled with the existing
' manufacturers. The user picks a file and can preview the sheet in gv1. btnLoad then starts a
' background thread running ReadManufacturers, which fills a DataTable from the sheet and hands it
' to ProcessPrices. ProcessPrices looks up each marked row by name, updates or inserts it, and
' writes its URL record. Status lines reach ListView1 only through AddToListview, which moves them
' onto the UI thread. When chkMans is checked, the rows are reported but nothing is saved.
Imports System.Data.SqlClient
Imports QuaneRex.DAL
Imports System.IO
Imports System.Drawing.Imaging
Imports Telerik.WinControls
Imports Telerik.WinControls.UI


Public Class noP_frmImportManufacturers
    Inherits frmCommon
    Private clsconn As New clsConnStrings
    ''' <summary>
    ''' Reads the media setting in the constructor and supplies the per-cell default helpers used in
    ''' ProcessPrices.
    ''' </summary>
    Private commonHelper As New clsCommon


    'docking window
    Private docMenu As ContextMenuStrip

    ''new apis
    Private BAL_Categories As New QuaneRex.BAL.Categories
    Private BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings
    ''' <summary>
    ''' Signature AddToListview uses to re-invoke itself on the UI thread when a worker thread calls
    ''' it.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)
    ''' <summary>
    ''' Holds the import thread started by btnLoad, so the next click can abort it before starting
    ''' another.
    ''' </summary>
    Private demoThread As Threading.Thread = Nothing
    Private svcCat As New QuaneRex.DAL.svcCategory.Nop_Category
    ''' <summary>
    ''' Used for all manufacturer work here: name lookups, update, insert and the template export
    ''' data.
    ''' </summary>
    Private svcMan As New QuaneRex.DAL.svcManufacturer
    ''' <summary>
    ''' Set once in the constructor. It stays True when the setting cannot be read or converted.
    ''' </summary>
    Private gblMediaStoreInDb As Boolean
    Private connString As String = Nothing
    Private svcProduct As New QuaneRex.DAL.svcProduct
    Private svcLanguage As New QuaneRex.DAL.svcLanguage
    Private myImageDir As String = AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    ''' <summary>
    ''' Remembers the last file written by the template or grid export. Nothing shown here reads it
    ''' back.
    ''' </summary>
    Private gblfilename As String = ""
    Private lm As New clsLicMgr
    Private we As New quaneRex.register.quanerex.com.svcSoapClient
    Private gblregno As String

    ''' <summary>
    ''' Copied from frmMDI when the form is built, so a later change there is not seen by this form.
    ''' </summary>
    Private isLicensed As Boolean = False
    Private svcUrlRec As New QuaneRex.BAL.UrlRecord


    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs after InitializeComponent so that the controls of Me already exist when SetLabels
        ' receives the form.
        ClsLanguages.SetLabels(Me)

        Try
            ' A missing value or one that CType cannot turn into Boolean throws, and the catch
            ' below then falls back to True.
            gblMediaStoreInDb = CType(commonHelper.GetSettings("Media.Images.StoreInDB"), Boolean)
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try

        ' Copies the flag from frmMDI at construction time only.
        isLicensed = frmMDI.isLicensed

        'configure the listview to take the status messages
        Call setuplistview(Me.ListView1)

    End Sub


#Region "Preview"

    'connection for bulding the select command 
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As VM.xPort.ExcelClient.ExcelConnection

        ' The format is the file extension without its dot, so C:\data\m.xlsx gives "Data
        ' Source=C:\data\m.xlsx;Format=xlsx;HDR=True;". The connection is returned already open,
        ' and the caller must close it.
        Dim cn As New VM.xPort.ExcelClient.ExcelConnection("Data Source=" + filePath + ";Format=" + format + ";HDR=" + hasHeader.ToString + ";")
        cn.Open()
        Return cn
    End Function


    '
    Public Sub PreviewXLS_And_BindToGrid(ByVal rg As RadGridView, ByVal sheetname As String)


        'First we need to check whether a file is selected to open or not
        If CheckIfFilePresent() = False Then
            ' Without a file name the check has already shown its warning, so the grid is left as
            ' it was.
            Exit Sub
        End If

        'grab the file name/path from the open input box
        Dim filePath As String = txtImport.Text

        Dim ext As String = ""
        Try
            ' GetExtension returns ".xlsx" and Replace strips the dot, giving "xlsx". A name with
            ' no extension gives an empty string; only an exception from GetExtension reaches the
            ' xls fallback.
            ext = Replace(IO.Path.GetExtension(filePath), ".", "")
        Catch ex As Exception
            ext = "xls"
        End Try

        Dim conn As VM.xPort.ExcelClient.ExcelConnection = GetConnection(filePath, ext, True)
        ' The sheet name is passed as the command text, so a workbook without that sheet makes
        ' Fill fail below.
        Dim cmd As New VM.xPort.ExcelClient.ExcelCommand(sheetname, conn)
        Dim da As New VM.xPort.ExcelClient.ExcelDataAdapter(cmd)
        Dim dt As New DataTable

        Try
            da.Fill(dt)
        Catch ex As Exception

            ' The message names the sheet that could not be read, then adds the library's error
            ' text. The grid keeps its old contents.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat1", "") & sheetname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The table's column names come from the sheet's header row, because the connection was
        ' opened with HDR True.
        rg.DataSource = dt
        conn.Close()

    End Sub

    'opens a dialgo window to select a file
    Private Sub btnPreviewBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewBrowser.Click
        ' Only a file that exists can be chosen. The preview button is enabled only after a
        ' choice, although txtImport can still be edited by hand.
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.CheckPathExists = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImport.Text = OpenFileDialog1.FileName.ToString
            btnPreview.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Writes a template workbook of the current manufacturers to a user-chosen .xls or .xlsx path.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        'generate a template
        SaveFileDialog1.FileName = "Manufacturers.xlsx"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            If SaveFileDialog1.FileName.Equals(String.Empty) Then
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Loadfilename", ""))
                Exit Sub
            End If

            Dim filename As String = SaveFileDialog1.FileName
            Dim openExportFile As Boolean = False
            Dim fileInfo As New IO.FileInfo(filename)

            ' Equals compares case-sensitively, so a name ending in ".XLSX" falls through to the
            ' rejection message. An existing file at the chosen path is deleted before the export
            ' writes it again.
            If fileInfo.Extension.Equals(".xls") Or fileInfo.Extension.Equals(".xlsx") Then
                If IO.File.Exists(filename) Then
                    IO.File.Delete(filename)
                End If

                ' openExportFile is False here, yet ExporttoXLXporter still asks the user whether
                ' to open the file.
                Call ExporttoXLXporter(filename, openExportFile)
                gblfilename = filename

                Exit Sub
            End If

            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices4", ""))
        End If


    End Sub


    Private Sub ExporttoXLXporter(ByVal filename As String, ByVal openExportFile As Boolean)
        Dim c As New clsConvertToDataTable

        Dim xpMode As VM.xPort.xpOutputFormat
        Dim xp As New VM.xPort.DS2XL

        ' The output format is always parsed from the fixed text "XLSX", whatever extension the
        ' user chose.
        xpMode = CType([Enum].Parse(GetType(VM.xPort.xpOutputFormat), "XLSX"), VM.xPort.xpOutputFormat)

        Try
            ' --- BASE 
            Dim c1 As List(Of QuaneRex.DAL.ManufacturerImport) = svcMan.GetDataForExport
            ' The manufacturer list is turned into a DataTable by clsConvertToDataTable before
            ' DS2XL writes it to the file.
            xp.Export(c.ManufacturerExportToDataTable(c1), filename, xpMode, True, True)

            MessageBox.Show("Export completed.")
            If RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), "Export to Excel", MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Process.Start opens the file with whatever program the system has associated
                ' with its extension.
                System.Diagnostics.Process.Start(filename)
            End If

        Catch ex As Exception
            ' Any failure, from reading the data to writing the file, ends up in this message box,
            ' and no file is opened.
            MessageBox.Show(ex.Message)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Shows the fixed import sheet in gv1 so the user can check it before loading.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The sheet must be named QuaneRexManufacturers. ReadManufacturers uses the same literal,
        ' so keep the two in step.
        PreviewXLS_And_BindToGrid(gv1, "QuaneRexManufacturers")
    End Sub

    Private Function CheckIfFilePresent() As Boolean
        Dim v As Boolean = True
        ' Trim makes a path made only of spaces count as no file.
        If Len(txtImport.Text.Trim) = 0 Then
            v = False
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""), MsgBoxStyle.Exclamation, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""))
        End If
        Return v
    End Function

#End Region

    Private Sub txtImport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImport.TextChanged

    End Sub

    ''' <summary>
    ''' Starts an import on a worker thread after clearing the previous status lines.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        'import the  data into the target system
        'let's open up the excel file and get it into a dataset first
        'but only if the file is there

        Me.ListView1.Items.Clear()

        Try
            ' A previous import thread, if one is held, is aborted and dropped before a new one
            ' starts. Any exception from Abort is ignored.
            If Not demoThread Is Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
            'do nothing
        End Try

        Try
            ' ReadManufacturers runs off the UI thread, which is why every status line it writes
            ' goes through AddToListview.
            demoThread = New Threading.Thread(AddressOf Me.ReadManufacturers)
            demoThread.Start()
        Catch ex As Exception
            'do nothing, only display the errors
        End Try

    End Sub

    '' main
    Public Sub ReadManufacturers()

        'First we need to check whether a file is selected to open or not
        If CheckIfFilePresent() = False Then
            Exit Sub
        End If

        'grab the file name/path from the open input box
        Dim filePath As String = txtImport.Text

        Dim ext As String = ""
        Try
            ' Same extension handling as the preview: "xlsx" from ".xlsx", and the xls fallback
            ' only when GetExtension throws.
            ext = Replace(IO.Path.GetExtension(filePath), ".", "")
        Catch ex As Exception
            ext = "xls"
        End Try

        Dim conn As VM.xPort.ExcelClient.ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            conn = GetConnection(filePath, ext, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try
        ' The sheet name is hard-coded and must match the one used by btnPreview_Click.
        Dim cmd As New VM.xPort.ExcelClient.ExcelCommand("QuaneRexManufacturers", conn)
        Dim da As New VM.xPort.ExcelClient.ExcelDataAdapter(cmd)
        Dim dt As New DataTable

        Try
            da.Fill(dt)
        Catch ex As Exception

            ' If the sheet cannot be read, the load stops with a message and no status lines are
            ' added.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try


        ''now determine which fields we have 
        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv46", "") & DateTime.Now)
        ' An empty sheet logs a notice and skips processing, but the end line is still written.
        If dt.Rows.Count > 0 Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
            Call ProcessPrices(dt)
        Else
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv47", ""))
        End If

        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv48", "") & DateTime.Now)

        conn.Close()

    End Sub

    ''' <summary>
    ''' Walks every sheet row and, for each marked one, updates or inserts a manufacturer, or only
    ''' reports the action when chkMans is checked.
    ''' </summary>
    Public Sub ProcessPrices(ByVal dt As DataTable)


        If chkMans.Checked Then
            ' Tells the user this run is report-only, because every save below is guarded by
            ' chkMans.Checked = False.
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If

        For Each dr As DataRow In dt.Rows
            ' Only rows whose ProcessThis cell reads exactly True, or 'True with Excel's leading
            ' text apostrophe, are handled. The test is case-sensitive, so "true" or "TRUE" is
            ' skipped.
            If dr("ProcessThis").ToString = "True" Or dr("ProcessThis").ToString = "'True" Then
                ' A row with an empty Name cell is skipped like an unmarked one.
                If IsDBNull(dr("Name")) Then Continue For
                ' The name is the match key. It decides between update and insert and also becomes
                ' the URL record text.
                Dim mName As String = CType(dr("Name"), String)

                '----------------------------------------------------------------------------------------------------------
                Dim dAlllowCustomersToSelectPageSize As String = commonHelper.DefaultToTrue(dr("AllowCustomersToSelectPageSize"))
                Dim dDeleted As String = commonHelper.DefaultToFalse(dr("Deleted"))
                Dim dDescription As String = commonHelper.replNulls(dr("Description"))
                Dim dDisplayOrder As Integer = commonHelper.DefaultTo1(dr("DisplayOrder"))
                Dim dManufacturerTemplateId As Integer = commonHelper.DefaultTo1(dr("ManufacturerTemplateId"))
                Dim dMetaDescription As String = commonHelper.replNulls(dr("MetaDescription"))
                Dim dMetaKeywords As String = commonHelper.replNulls(dr("MetaKeywords"))
                Dim dMetaTitle As String = commonHelper.replNulls(dr("MetaTitle"))
                Dim dPageSize As String = commonHelper.DefaultTo20(dr("PageSize"))
                Dim dPageSizeOptions As String = commonHelper.replNulls(dr("PageSizeOptions"))
                Dim dPriceRanges As String = commonHelper.replNulls(dr("PriceRanges"))
                Dim dPublished As String = commonHelper.DefaultToTrue(dr("Published"))
                Dim dSubjectToAcl As String = commonHelper.DefaultToFalse(dr("SubjectToAcl"))

                ' Any match by name, one or several, sends the row down the update path. No match
                ' means an insert.
                Dim ht As List(Of ManufacturerImport) = svcMan.GetDataByManName(mName)

                If ht.Count > 0 Then
                    'found the manufacturer so update
                    If chkMans.Checked = False Then
                        'ok to save the data
                        Try
                            ' Fetches the stored manufacturer and overwrites every imported field
                            ' from the sheet. CreatedOnUtc is not touched.
                            Dim c As QuaneRex.DAL.Manufacturer = svcMan.GetDataByManNameForUpdate(mName)

                            c.Name = mName
                            c.AllowCustomersToSelectPageSize = Convert.ToBoolean(dAlllowCustomersToSelectPageSize)
                            c.Deleted = Convert.ToBoolean(dDeleted)
                            c.Description = dDescription
                            c.DisplayOrder = Convert.ToInt32(dDisplayOrder)
                            c.ManufacturerTemplateId = Convert.ToInt32(dManufacturerTemplateId)
                            c.MetaDescription = dMetaDescription
                            c.MetaKeywords = dMetaKeywords
                            c.MetaTitle = dMetaTitle
                            c.PageSize = dPageSize
                            c.PageSizeOptions = dPageSizeOptions
                            c.PriceRanges = dPriceRanges
                            c.Published = Convert.ToBoolean(dPublished)
                            c.SubjectToAcl = Convert.ToBoolean(dSubjectToAcl)
                            c.UpdatedOnUtc = Convert.ToDateTime(Now())

                            svcMan.UpdateManufacturer(c)

                            ' update url 
                            Dim ur As New QuaneRex.BAL.UrlRecord
                            ' Writes the URL record for the manufacturer's existing Id, using its
                            ' name as the text.
                            ur.InsertOrUpdateUrlRecord(c.Id, 0, "Manufacturer", mName, "", False)


                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv141", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv129", "") & " " & mName)

                        Catch ex As Exception

                            ' A failure in the update or the URL step logs the row name and error,
                            ' then the loop moves on to the next row.
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv130", "") & " " & mName & " " & ex.Message)

                        End Try
                    Else
                        ' Report-only mode: says the row would have updated an existing
                        ' manufacturer.
                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv142", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv141", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv129", "") & " " & mName)

                    End If
                Else
                    If chkMans.Checked = False Then

                        'Else not found, so insert the new data
                        Try
                            ' A new entity gets both timestamps set to the same time, along with
                            ' all imported fields.
                            Dim c As QuaneRex.DAL.Manufacturer = New QuaneRex.DAL.Manufacturer

                            c.Name = mName
                            c.AllowCustomersToSelectPageSize = Convert.ToBoolean(dAlllowCustomersToSelectPageSize)
                            c.Deleted = Convert.ToBoolean(dDeleted)
                            c.Description = dDescription
                            c.DisplayOrder = Convert.ToInt32(dDisplayOrder)
                            c.ManufacturerTemplateId = Convert.ToInt32(dManufacturerTemplateId)
                            c.MetaDescription = dMetaDescription
                            c.MetaKeywords = dMetaKeywords
                            c.MetaTitle = dMetaTitle
                            c.PageSize = dPageSize
                            c.PageSizeOptions = dPageSizeOptions
                            c.PriceRanges = dPriceRanges
                            c.Published = Convert.ToBoolean(dPublished)
                            c.CreatedOnUtc = Convert.ToDateTime(Now())
                            c.UpdatedOnUtc = Convert.ToDateTime(Now())

                            c.SubjectToAcl = Convert.ToBoolean(dSubjectToAcl)
                            ' InsertManufacturer returns the new Id, which the URL record needs.
                            Dim new_Id As Integer = svcMan.InsertManufacturer(c)

                            ' update url 
                            Dim ur As New QuaneRex.BAL.UrlRecord
                            ur.InsertOrUpdateUrlRecord(new_Id, 0, "Manufacturer", mName, "", False)


                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv140", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv129", "") & " " & mName)

                        Catch ex As Exception

                            ' A failure here logs the name and error, and the remaining rows still
                            ' run.
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv131", "") & " " & mName & " " & ex.Message)

                        End Try
                    Else
                        ' Report-only mode: says the row would have been inserted.
                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv142", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv140", "") & " " & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv129", "") & " " & mName)

                    End If

                End If

            End If
        Next

    End Sub


#Region "Status List and Grid"

    ''' <summary>
    ''' Safe to call from any thread.
    ''' </summary>
    Public Sub AddToListview(ByVal t As String)
        ' Adds a ListViewItem to ListView1.   

        Dim i As New ListViewItem()
        i.Text = t

        ' Off the UI thread, the method calls itself again through Invoke with the same text.
        ' Invoke waits, so the worker blocks until the line is added, and the item built above on
        ' the worker thread is discarded.
        If Me.ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            Me.ListView1.Items.Add(i)
        End If
    End Sub

    ''' <summary>
    ''' Called once from the constructor. Each further call would add another column.
    ''' </summary>
    Public Sub setuplistview(ByVal lv As ListView)
        lv.View = View.Details
        lv.VirtualMode = False

        Dim ch As New ColumnHeader()
        ch.Text = "Import Results"
        ' The text "700" becomes the Integer width through Visual Basic's implicit conversion.
        ch.Width = "700"
        lv.Columns.Add(ch)
    End Sub

    ''' <summary>
    ''' Saves the rows of a grid as tab-separated text, after checking that the grid is not empty
    ''' and that a usable file name was chosen.
    ''' </summary>
    Private Sub ExportWorker(ByVal dg As RadGridView)


        If dg.Rows.Count = 0 Then
            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Info)
            Exit Sub
        End If

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            If SaveFileDialog1.FileName.Equals(String.Empty) Then
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices3", ""))
                Exit Sub
            End If

            Dim filename As String = SaveFileDialog1.FileName
            Dim fileInfo As New IO.FileInfo(filename)


            ' .txt is accepted here as well as .xls and .xlsx, but all three get the same
            ' tab-separated text. An existing file is deleted first.
            If fileInfo.Extension.Equals(".xls") Or fileInfo.Extension.Equals(".xlsx") Or fileInfo.Extension.Equals(".txt") Then
                If IO.File.Exists(filename) Then
                    IO.File.Delete(filename)
                End If

                gblfilename = filename
                Call export_datagridview_to_excel(dg, filename)

                Exit Sub
            End If

            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices4", ""))
        End If


    End Sub

    ''' <summary>
    ''' Writes one header line, then one line per row. Each value, or an empty field for a cell
    ''' holding Nothing, is followed by a tab, so every line ends with a tab.
    ''' </summary>
    Public Sub export_datagridview_to_excel(ByVal dgv As RadGridView, ByVal excel_file As String)
        ' build the output path
        Dim Output As System.IO.StreamWriter
        Output = New System.IO.StreamWriter(excel_file)
        ' write out the col headers
        Dim ColumnCount As Integer
        ColumnCount = dgv.Columns.Count
        For i As Integer = 0 To ColumnCount - 1
            Output.Write(dgv.Columns(i).HeaderText.ToString & vbTab)
        Next
        Output.WriteLine()
        ' now write out the rows
        For i As Integer = 0 To dgv.Rows.Count - 1
            For j As Integer = 0 To ColumnCount - 1
                If Not (dgv.Rows(i).Cells(j).Value Is Nothing) Then
                    Try
                        ' If a value cannot be concatenated, the error is swallowed and that cell
                        ' writes nothing, not even its tab.
                        Output.Write(dgv.Rows(i).Cells(j).Value & vbTab)
                    Catch ex As Exception
                        ' keep going
                    End Try
                Else
                    Output.Write(vbTab)
                End If
            Next
            Output.WriteLine()
        Next
        ' close
        Output.Close()
        RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices5", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Info)
    End Sub

    ''' <summary>
    ''' Exports the grid through Telerik's ExcelML writer to a sheet named Products, including all
    ''' summaries and the grid's visual settings, with at most 65536 rows per sheet.
    ''' </summary>
    Private Sub RunExportToExcelML(ByVal fileName As String, ByRef openExportFile As Boolean, ByVal dg As RadGridView)
        Dim exporter As New Telerik.WinControls.UI.Export.ExportToExcelML(dg)
        exporter.SheetName = "Products"
        exporter.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.ExportAll
        exporter.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
        exporter.ExportVisualSettings = True

        Try

            exporter.RunExport(fileName)
            If RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question) = Windows.Forms.DialogResult.Yes Then
                System.Diagnostics.Process.Start(fileName)
            End If

        Catch exc As IO.IOException
            ' Only IOException is caught, so other export errors go up to the caller.
            RadMessageBox.Show(Me, exc.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid6", ""), MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Error)

        End Try

    End Sub

#End Region

End Class
