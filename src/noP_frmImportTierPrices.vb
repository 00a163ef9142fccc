' Exports existing tier prices to an Excel workbook, previews the "QuaneRexTierPrices" sheet of a
' chosen workbook in a grid, and imports that sheet into the product service. btnLoad_Click starts
' ReadPrices on a background thread. ReadPrices opens the workbook through GetConnection, fills a
' DataTable and hands it to ProcessPrices, which updates matching tier prices or adds new ones row
' by row. Results go to ListView1 through AddToListview, which switches to the UI thread when
' called from the worker. When chkTiers is checked, the import writes nothing to the product
' service and only logs what it would do; txtImport holds the workbook path that preview and
' import share.
Imports System.IO
Imports VM.xPort.ExcelClient
Imports Telerik.WinControls.UI
Imports VM.xPort
Imports Telerik.WinControls
Imports System.Threading

Public Class noP_frmImportTierPrices

    Dim clsconn As New clsConnStrings
    Dim commonHelper As New clsCommon
    Private docMenu As ContextMenuStrip
    Private BAL_Categories As New QuaneRex.BAL.Categories
    Private BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings
    ''' <summary>
    ''' Holds the running import thread so that a new load can abort it before starting another.
    ''' </summary>
    Dim demoThread As System.Threading.Thread = Nothing
    Dim svcCat As New QuaneRex.DAL.svcCategory.Nop_Category
    Dim gblMediaStoreInDb As Boolean
    Dim connString As String = Nothing
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim svcLanguage As New QuaneRex.DAL.svcLanguage
    Dim myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory + "WebSiteImages\"
    ''' <summary>
    ''' Records the path of the most recent export, set by btnGenerate_Click and ExportWorker.
    ''' </summary>
    Dim gblfilename As String = ""
    Dim lm As New clsLicMgr
    Dim we As New register.quanerex.com.svcSoapClient
    Dim gblregno As String
    Dim isLicensed As Boolean = False

    Public Sub New()
        InitializeComponent()
        ClsLanguages.SetLabels(Me)
        Try
            ' The setting is converted to Boolean; if GetSettings throws or the value cannot be
            ' converted, the flag defaults to True.
            gblMediaStoreInDb = (commonHelper.GetSettings("Media.Images.StoreInDB"))
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try
        ' The license flag is copied once, when the form is built, so later changes to
        ' frmMDI.isLicensed are not seen by this form.
        isLicensed = frmMDI.isLicensed
        ' Adds the single results column; calling setuplistview again would add a second column.
        setuplistview(ListView1)
    End Sub
   
    ''' <summary>
    ''' Builds the connection string from its parts and returns it already open, so the caller owns
    ''' it and must Close it. For "C:\p.xlsx", "xlsx" and True the string is "Data
    ''' Source=C:\p.xlsx;Format=xlsx;HDR=True;".
    ''' </summary>
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As ExcelConnection
        ' Specify the format of the Excel and Header accordingly
        Dim excelConnection As New VM.xPort.ExcelClient.ExcelConnection("Data Source=" + filePath + ";Format=" + format + ";HDR=" + hasHeader.ToString() + ";")
        excelConnection.Open()
        Return excelConnection
    End Function
    Public Sub PreviewXLS_And_BindToGrid(ByVal rg As DataGridView, ByVal sheetname As String)
        If CheckIfFilePresent() Then
            Dim filePath As String = txtImport.Text
            Dim format As String = ""
            Try
                ' The format is the extension without its dot, so "prices.xlsx" gives "xlsx" and a
                ' name with no extension gives an empty format; the "xls" fallback applies only
                ' when GetExtension throws.
                format = Replace(System.IO.Path.GetExtension(filePath), ".", "")
            Catch ex As Exception
                format = "xls"
            End Try

            Dim excelConnection As ExcelConnection = GetConnection(filePath, format, True)
            Dim excelCommand As New ExcelCommand(sheetname, excelConnection)
            Dim dataAdapter As New ExcelDataAdapter(excelCommand)
            Dim dt As New DataTable
            Try
                dataAdapter.Fill(dt)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat1", "") & sheetname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), System.Windows.Forms.MessageBoxButtons.OK)
                ' Exit Sub skips the Close further down, so the connection is closed here before
                ' leaving.
                excelConnection.Close()
                Exit Sub
            End Try

            ' With HDR=True the first sheet row becomes the grid's column headers.
            rg.DataSource = dt
            excelConnection.Close()
        Else
        End If
      
    End Sub
   
    Private Sub btnPreviewBrowser_Click(sender As System.Object, e As System.EventArgs) Handles btnPreviewBrowser.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.CheckPathExists = True
        Dim res As DialogResult = OpenFileDialog1.ShowDialog()
        ' Cancelling leaves the previous path and the Preview button state unchanged.
        If res = DialogResult.OK Then
            txtImport.Text = OpenFileDialog1.FileName.ToString
            btnPreview.Enabled = True
        Else
        End If
    End Sub
   
    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click
        SaveFileDialog1.FileName = "TierPrices.xlsx"
        Dim res As DialogResult = SaveFileDialog1.ShowDialog()
        If res = DialogResult.OK Then
            If SaveFileDialog1.FileName.Equals(String.Empty) Then
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Loadfilename", ""))
            Else

                Dim fileName As String = SaveFileDialog1.FileName
                Dim openExportFile As Boolean = False
                Dim fi As New FileInfo(fileName)
                ' The comparison is case-sensitive, so a name such as "PRICES.XLSX" is rejected
                ' with a message.
                If fi.Extension.Equals(".xls") Or fi.Extension.Equals(".xlsx") Then
                    ' An existing file is deleted first so the exporter always writes a fresh
                    ' workbook.
                    If File.Exists(fileName) Then
                        File.Delete(fileName)
                    End If
                    Me.ExporttoXLXporter(fileName, openExportFile)
                    gblfilename = fileName
                Else
                    RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices4", ""))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fetches all tier prices with their product and variant data, turns them into a DataTable and
    ''' writes it with DS2XL. The format is fixed to XLSX even when the chosen name ends in ".xls".
    ''' Any failure is shown as a plain message, and on success the user may open the file with its
    ''' associated program.
    ''' </summary>
    Private Sub ExporttoXLXporter(ByVal filename As String, ByVal openExportFile As Boolean)
       
        Dim c As New clsConvertToDataTable
        Dim xlx As New DS2XL
        Dim outputFormat As xpOutputFormat = CType([Enum].Parse(GetType(xpOutputFormat), "XLSX"), xpOutputFormat)
        Try
            Dim FilteredTierPrices As System.Collections.Generic.List(Of QuaneRex.DAL.TierPriceImport) = svcProduct.GetTierPricesWithProductAndProductVariant
            xlx.Export(c.TierPriceExportToDataTable(FilteredTierPrices), filename, outputFormat, True, True)
            System.Windows.Forms.MessageBox.Show("Export completed.")
            Dim dialogResult As DialogResult = RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), "Export to Excel", System.Windows.Forms.MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question)
            If dialogResult = System.Windows.Forms.DialogResult.Yes Then
                Process.Start(filename)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

    End Sub
    Private Sub btnPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnPreview.Click
        ' Preview reads the same sheet name that ReadPrices imports, so what the grid shows is
        ' what the import will process.
        PreviewXLS_And_BindToGrid(gv1, "QuaneRexTierPrices")
    End Sub
    Private Function CheckIfFilePresent() As Boolean
        Dim flag As Boolean = True
        ' Only checks that the path box is not blank; whitespace counts as blank, and whether the
        ' file exists is left to GetConnection.
        If Len(Me.txtImport.Text.Trim) = 0 Then
            flag = False
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""), MsgBoxStyle.Exclamation, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""))
        End If

        Return flag
    End Function
    Private Sub txtImport_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtImport.TextChanged

    End Sub
    Private Sub btnLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnLoad.Click
        ListView1.Items.Clear()
        Try
            ' A load still running is aborted before the new one starts, so that two imports do
            ' not write at the same time; errors from Abort or Start are swallowed.
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New System.Threading.Thread(AddressOf ReadPrices)
            demoThread.Start()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the "QuaneRexTierPrices" sheet, the same one Preview shows. With HDR=True the first
    ''' row supplies the column names that ProcessPrices looks up.
    ''' </summary>
    Public Sub ReadPrices()
        If CheckIfFilePresent() Then
            Dim dt As New DataTable
            Dim filePath As String = txtImport.Text
            Dim format As String = ""
            Try
                format = Replace(System.IO.Path.GetExtension(filePath), ".", "")
            Catch ex As Exception
                format = "xls"
            End Try

            Dim excelConnection As ExcelConnection
            Try
                ' A missing, locked or non-workbook file fails here and ends the load with a message.
                excelConnection = GetConnection(filePath, format, True)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            End Try
            Try
            ' The Try/Finally closes the connection on every path after it opened, including the
            ' Exit Sub after a failed Fill.
            Dim excelCommand As New ExcelCommand("QuaneRexTierPrices", excelConnection)
            Dim dataAdapter As New ExcelDataAdapter(excelCommand)

            Try
                dataAdapter.Fill(dt)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), System.Windows.Forms.MessageBoxButtons.OK)

                Exit Sub
            End Try
            ' The log always gets a start and an end timestamp, with either the processing message
            ' or the no-rows message between them.
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv46", "") & DateTime.Now)
            If dt.Rows.Count > 0 Then
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
                ProcessPrices(dt)
            Else
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv47", ""))
            End If
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv48", "") & DateTime.Now)
            Finally
                excelConnection.Close()
            End Try
        Else

        End If

    End Sub

    ''' <summary>
    ''' Works through the rows in order and treats each one on its own: a row is written only when
    ''' its quantity, price and ProductId all pass. Matching tier prices are updated, and a new one
    ''' is added when none match. chkTiers turns every write into a log line.
    ''' </summary>
    Sub ProcessPrices(ByVal dt As DataTable)
        If chkTiers.Checked = True Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If
        Dim QuantityIsOK As Boolean = False
        Dim PriceIsOK As Boolean = False
        For Each dr As DataRow In dt.Rows
            ' Only rows whose ProcessThis cell reads "True" or "'True" are imported; every other
            ' value, an empty cell too, skips the row without a log entry.
            If dr("ProcessThis").ToString = "True" Or dr("ProcessThis").ToString = "'True" Then
                Dim ProductId As Integer = 0
                Dim CustomerRoleId As Object
                Dim Quantity As String = ""
                Dim CustomerRoleName As String = ""
                Dim Price As String = ""
                ' Both flags are reset for each row so that a valid value from an earlier row
                ' cannot carry over.
                QuantityIsOK = False
                PriceIsOK = False

                Try
                    ' A DBNull or non-numeric cell makes Convert throw, which leaves QuantityIsOK
                    ' False and skips the row without a log entry.
                    Quantity = CStr(Convert.ToInt32(dr("Quantity")))
                    QuantityIsOK = True
                Catch ex As Exception
                End Try
                Try
                    ' The price goes through Decimal and back to a string; the comparison with 0
                    ' converts it again, so "12.5" passes while "0" or "-3" leaves PriceIsOK
                    ' False.
                    Price = CStr(Convert.ToDecimal(dr("Price")))
                    If Price > 0 Then
                        PriceIsOK = True
                    Else
                        PriceIsOK = False
                    End If
                Catch ex As Exception
                End Try


                Try
                    ' A numeric CustomerRoleId is used directly. Otherwise, an empty cell
                    ' included, the role is looked up by the CustomerRoleName column, and if that
                    ' also throws the role becomes 0. For example, an empty id with the name
                    ' "Wholesale" takes whatever id the service returns for that name.
                    CustomerRoleId = Convert.ToInt32(dr("CustomerRoleId"))
                Catch ex As Exception
                    Try
                        CustomerRoleName = Convert.ToString(dr("CustomerRoleName"))
                        CustomerRoleId = svcProduct.GetCustomerRoleIdByCustomerRoleName(CustomerRoleName)
                    Catch ex2 As Exception
                        CustomerRoleId = 0
                    End Try
                End Try

                ' Rows that reach this point but fail a check are skipped silently; the log only
                ' records rows that were written or previewed.
                If QuantityIsOK And PriceIsOK And Not IsDBNull(dr("ProductId")) Then
                    ProductId = dr("ProductId")

                    Dim TierPrice As New QuaneRex.DAL.TierPrice
                    Dim GotPrice As List(Of QuaneRex.DAL.TierPrice)
                    ' Looks up tier prices for this product, quantity and role. Every match is
                    ' updated to the new price, so duplicates in the store all receive the same
                    ' value.
                    GotPrice = svcProduct.GetTierPricesByProductIdAndQuantity(ProductId, Quantity, CustomerRoleId)
                    If GotPrice.Count > 0 Then
                        For Each gblprice As QuaneRex.DAL.TierPrice In GotPrice
                            If chkTiers.Checked = False Then
                                Try
                                    svcProduct.UpdateTierPrice(gblprice.Id, Convert.ToDecimal(Price))
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv68", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv69", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity)
                                Catch ex As Exception
                                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv71", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv76", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv72", "") & ex.Message)
                                End Try

                            Else
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv68", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv73", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity)
                            End If
                        Next
                    Else
                        ' No match was found, so a new tier price is built from the row's values.
                        TierPrice.ProductId = ProductId
                        ' A role of 0, from a failed lookup or the cell itself, leaves
                        ' CustomerRoleId unset on the new tier price.
                        If CustomerRoleId > 0 Then
                            Try
                                TierPrice.CustomerRoleId = Convert.ToInt32(CustomerRoleId)
                            Catch ex As Exception
                            End Try
                        End If
                        TierPrice.Price = Convert.ToDecimal(Price)
                        TierPrice.Quantity = Convert.ToInt32(Quantity)
                        If chkTiers.Checked = False Then
                            Try
                                svcProduct.AddTierPrice(TierPrice)
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv68", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv74", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity)
                            Catch ex As Exception
                                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv75", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv76", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv72", "") & ex.Message)
                            End Try
                        Else
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv68", "") & ProductId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv73", "") & Price & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv70", "") & Quantity)
                        End If
                        ' The product's tier-price flag is set only on the add path, and only
                        ' outside the chkTiers preview mode.
                        If chkTiers.Checked = False Then
                            svcProduct.UpdateHasTierPrices(True, ProductId)
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The worker thread calls this method; when InvokeRequired, it re-enters itself on the UI
    ''' thread through Invoke, which blocks until the item has been added, so log lines keep their
    ''' order.
    ''' </summary>
    Sub AddToListview(ByVal t As String)
        Dim lvi As New ListViewItem
        lvi.Text = t
        If (ListView1.InvokeRequired) Then
            Dim d As New SetTextCallback(AddressOf AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            Me.ListView1.Items.Add(lvi)
        End If
    End Sub
    ''' <summary>
    ''' Its signature matches AddToListview so that AddToListview can be passed to Invoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    ''' <summary>
    ''' Sets up a details view with one 700-pixel column, in which each log line is one item.
    ''' </summary>
    Sub setuplistview(ByVal lv As ListView)
        'listview setup for single column report
        lv.View = View.Details
        lv.VirtualMode = False
        Dim ch As New ColumnHeader
        ch.Text = "Import Results"
        ch.Width = "700"
        lv.Columns.Add(ch)


    End Sub
    ''' <summary>
    ''' Checks that the grid has rows and asks for a file name, then writes the grid as
    ''' tab-separated text. That text is written even when the extension chosen is ".xls" or
    ''' ".xlsx", and an existing file is deleted first.
    ''' </summary>
    Private Sub ExportWorker(ByVal dg As RadGridView)
        If dg.Rows.Count <> 0 Then
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName.Equals(String.Empty) Then
                    RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices3", ""))
                Else

                    Dim fileName As String = SaveFileDialog1.FileName
                    Dim fi As New FileInfo(fileName)
                    If fi.Extension.Equals(".xls") Or fi.Extension.Equals(".xlsx") Or fi.Extension.Equals(".txt") Then
                        If File.Exists(fileName) Then
                            File.Delete(fileName)
                        End If
                        gblfilename = fileName
                        Me.export_datagridview_to_excel(dg, fileName)
                    Else
                        RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices4", ""))
                    End If
                End If
            End If
        Else
            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), System.Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Exclamation)

        End If
    End Sub
    ''' <summary>
    ''' Writes one header line and then one line per grid row. Each cell is followed by a tab, so
    ''' every line ends in a tab. A Nothing cell writes only its tab to keep the columns aligned:
    ''' headers A and B with the row (5, Nothing) give "A\tB\t" and then "5\t\t".
    ''' </summary>
    Public Sub export_datagridview_to_excel(ByVal dgv As RadGridView, ByVal excel_file As String)
        ' Write the column headings:
        With dgv
            ' StreamWriter with only a path creates or overwrites the file.
            Dim sw As New StreamWriter(excel_file)

            Dim num_cols As Integer = dgv.Columns.Count
            For c As Integer = 0 To num_cols - 1
                sw.Write(dgv.Columns(c).HeaderText.ToString & vbTab)
            Next
            sw.WriteLine()
            ' Write the rows:
            Dim num_rows As Integer = dgv.Rows.Count
            For r As Integer = 0 To num_rows - 1
                For c As Integer = 0 To num_cols - 1
                    If Not dgv.Rows(r).Cells(c).Value Is Nothing Then
                        sw.Write(dgv.Rows(r).Cells(c).Value & vbTab)
                    Else
                        sw.Write(vbTab)
                    End If
                Next
                sw.WriteLine()
            Next
            sw.Close()
            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices5", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), System.Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Exclamation)
        End With
    End Sub
    ''' <summary>
    ''' Exports the grid through Telerik's ExcelML exporter to a sheet named "Products". Summaries
    ''' and visual settings are included, and rows beyond 65536 go to further sheets. Only
    ''' IOException is caught and shown; any other exception reaches the caller.
    ''' </summary>
    Private Sub RunExportToExcelML(ByVal fileName As String, ByRef openExportFile As Boolean, ByVal dg As RadGridView)
        Dim exporter As New Telerik.WinControls.UI.Export.ExportToExcelML(dg)
        exporter.SheetName = "Products"
        exporter.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.ExportAll
        exporter.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
        exporter.ExportVisualSettings = True
        Try
            exporter.RunExport(fileName)
            ' After a successful export the user is asked whether to open the file with its
            ' associated program.
            Dim dialogResult As DialogResult = RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid2", ""), System.Windows.Forms.MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question)
            If dialogResult = System.Windows.Forms.DialogResult.Yes Then
                Process.Start(fileName)
            End If
        Catch ex As IOException
            RadMessageBox.Show(Me, ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid6", ""), MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try
    End Sub

End Class
