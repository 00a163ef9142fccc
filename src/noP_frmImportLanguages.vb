' Imports the product translations listed on a workbook sheet named "Languages" into localized
' product properties, one field at a time, and logs each outcome as a line in ListView1. Preview
' binds the same sheet to a grid. Load starts a background thread running ReadCats, which reads
' the sheet and passes the rows to ProcessLang. ProcessLang checks each marked row's language and
' SKU, then calls ProcessLanguageValue for every field, and that method inserts or updates the
' value. When chkAttr1 is checked, the run only reports what it would do and writes nothing.
' AddToListview moves log lines from the worker thread onto the UI thread.
Imports VM.xPort.Ds2xl
Imports VM.xPort.ExcelClient
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlServerCe
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Grid
Imports Telerik.WinControls
Imports Telerik.WinControls.Layouts
Imports TelerikData
Imports Telerik.WinControls.Enumerations
Imports Telerik.Collections
Imports Telerik.Charting
Imports Telerik.WinControls.Data

Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Tree
Imports Telerik.WinControls.UI.Menu
Imports TreeViewMS.RadTreeViewApp

Public Class noP_frmImportLanguages 
#Region "Declarations"
    Dim clsconn As New clsConnStrings
    Dim clsCom As New clsCommon
    Private docMenu As ContextMenuStrip
    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings
    ''' <summary>
    ''' Holds the thread of the most recent Load run, so a new Load can abort a run that is still
    ''' going before starting another.
    ''' </summary>
    Private demoThread As System.Threading.Thread = Nothing
    Dim svcCat As New QuaneRex.DAL.svcCategory.Nop_Category
    Dim gblMediaStoreInDb As Boolean
    Dim connString As String = Nothing
    Dim svcProduct As New QuaneRex.DAL.svcProduct
    Dim svcLanguage As New QuaneRex.DAL.svcLanguage
    Dim svcUrlRec As New QuaneRex.BAL.UrlRecord
    Dim myImageDir As String = AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    'lic-----------
    Dim lm As New clsLicMgr
    Dim we As New register.quanerex.com.svcSoapClient
    Dim gblregno As String
    ''' <summary>
    ''' Copied from frmMDI once in the constructor. It chooses which product lookup ProcessLang uses
    ''' and which not-found message it logs.
    ''' </summary>
    Dim isLicensed As Boolean = False
#End Region
    ''' <summary>
    ''' Translates the form's labels, reads the media setting and snapshots the license flag. It
    ''' then adds the single results column that the import log is written into.
    ''' </summary>
    Sub New()
        InitializeComponent()

        ClsLanguages.SetLabels(Me)
        Try
            ' If reading or converting the setting throws, the form falls back to True.
            gblMediaStoreInDb = clsCom.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True
        End Try
        isLicensed = frmMDI.isLicensed

        setuplistview(ListView1)

    End Sub
    ''' <summary>
    ''' Builds the connection string from its parts and opens the connection before returning it, so
    ''' each caller owns the close. For example, ("C:\in\lang.xlsx", "xlsx", True) gives "Data
    ''' Source=C:\in\lang.xlsx;Format=xlsx;HDR=True;", and HDR=True makes the first row supply the
    ''' column names.
    ''' </summary>
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As ExcelConnection
        Dim con As New ExcelConnection("Data Source=" + filePath + ";Format=" + format + ";HDR=" + hasHeader.ToString + ";")
        con.Open()
        Return con
    End Function
    ''' <summary>
    ''' Reads the named sheet into a new DataTable and binds it to the given grid. It does nothing
    ''' once CheckIfFilePresent has reported a blank path.
    ''' </summary>
    Public Sub PreviewXLS_And_BindToGrid(ByVal rg As System.Windows.Forms.DataGridView, ByVal sheetname As String)

        If CheckIfFilePresent() = True Then
            Dim filepath As String = txtImport.Text

            Dim ext As String = ""
            Try
                ' The format comes from the file extension without its dot, so "lang.xlsx" gives
                ' "xlsx". The fallback "xls" is used only when GetExtension throws. A path with no
                ' extension gives an empty format.
                ext = Replace(IO.Path.GetExtension(filepath), ".", "")
            Catch ex As Exception
                ext = "xls"
            End Try
            ' The connection is opened here, outside the Try below. Only a failure while filling
            ' the table is reported by this method.
            Dim con As ExcelConnection = GetConnection(filepath, ext, True)
            Dim cmd As New ExcelCommand(sheetname, con)
            Dim da As New ExcelDataAdapter(cmd)
            Dim dt As New DataTable
            Try
                da.Fill(dt)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat1", "") & sheetname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat2", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                ' Closed on the error path too, before leaving, because GetConnection left the
                ' connection open.
                con.Close()
                Exit Sub
            End Try

            rg.DataSource = dt
            con.Close()
        End If
    End Sub
    ''' <summary>
    ''' Open browser or file explorer to search for other .XLS files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnPreviewBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewBrowser.Click
        ' The dialog starts at C:\ and accepts only an existing file. Choosing one fills the path
        ' box and enables Preview.
        Dim ofb As New OpenFileDialog
        ofb.InitialDirectory = "C:\"
        ofb.AddExtension = True
        ofb.CheckFileExists = True
        ofb.CheckPathExists = True
        If ofb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImport.Text = ofb.FileName.ToString
            btnPreview.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the template workbook stored beside the executable with whatever program the system
    ''' associates with it. That happens only when the first five characters of the licensed
    ''' ProductNo match one of the listed prefixes. For example, "ABCDE123" yields "ABCDE", which
    ''' matches none, so nothing opens and no message appears.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Dim l As New clsLicMgr
        Dim regNo As String = l.ReadLicenseForKey("ProductNo")
        Dim docDest As String = Application.StartupPath & "\quaneRexLanguageImportTemplate.xls"
        Try
            Dim s As String = Mid(regNo, 1, 5)
            Select Case s
                Case "NOPFR"
                    Process.Start(docDest)
                Case "NOPFU"
                    Process.Start(docDest)
                Case "NOPPR"
                    Process.Start(docDest)
                Case "NOPIF"
                    Process.Start(docDest)
                Case "NOPIP"
                    Process.Start(docDest)
            End Select
        Catch ex As Exception
            ' Reached when Process.Start throws, for example when the template file is not in the
            ' startup folder.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportCat3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid25", ""))
        End Try
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Previews the same fixed sheet name that ReadCats imports, so the grid shows exactly the
        ' rows a load would read.
        PreviewXLS_And_BindToGrid(gv1, "Languages")
    End Sub
    ''' <summary>
    ''' Checks only that the path box is not blank; spaces alone count as blank. It does not check
    ''' that the file exists. When the box is blank it shows a warning and returns False.
    ''' </summary>
    Private Function CheckIfFilePresent() As Boolean

        Dim flgok As Boolean = True
        If Len(txtImport.Text.Trim) = 0 Then
            flgok = False
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel", ""), MsgBoxStyle.Exclamation, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6", ""))
        End If

        Return flgok

    End Function

    Private Sub txtImport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImport.TextChanged

    End Sub

    ''' <summary>
    ''' Clears the previous log, aborts any earlier run still held in demoThread, and starts
    ''' ReadCats on a new thread. Errors from aborting or starting the thread are swallowed.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ListView1.Items.Clear()
        Try
            If Not demoThread Is Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New System.Threading.Thread(AddressOf ReadCats)
            demoThread.Start()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by btnLoad_Click. It brackets the import with start and
    ''' end log lines that carry timestamps. An empty sheet logs a no-rows line and skips
    ''' ProcessLang, but it still logs the end line.
    ''' </summary>
    Public Sub ReadCats()
        If CheckIfFilePresent() = True Then
            Dim filepath As String = txtImport.Text

            Dim ext As String = ""
            Try
                ext = Replace(IO.Path.GetExtension(filepath), ".", "")
            Catch ex As Exception
                ext = "xls"
            End Try
            Dim con As ExcelConnection
            Try
                ' A missing, locked or non-workbook file fails here and ends the load with a message.
                con = GetConnection(filepath, ext, True)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang1", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            End Try
            ' The sheet name is fixed, so a workbook whose sheet is named differently fails in
            ' Fill below.
            Dim cmd As New ExcelCommand("Languages", con)
            Dim da As New ExcelDataAdapter(cmd)
            Dim dt As New DataTable
            Try
                da.Fill(dt)
            Catch ex As Exception
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "ImportLang1", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
                Exit Sub
            Finally
                ' The Finally closes the connection both after a successful fill and when the
                ' Catch leaves with Exit Sub.
                con.Close()
            End Try
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv46", "") & System.DateTime.Now)
            If dt.Rows.Count > 0 Then
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
                ProcessLang(dt)
            Else
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv47", ""))

            End If

            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv48", "") & System.DateTime.Now)

        End If
    End Sub
    ''' <summary>
    ''' Handles only rows whose ProcessThis cell is not DBNull and equals "True"; every other row is
    ''' passed over without a log line. Each handled row yields one language id, one SKU and nine
    ''' text values that go to the database through ProcessLanguageValue.
    ''' </summary>
    Public Sub ProcessLang(ByVal dt As DataTable)

        If chkAttr1.Checked = True Then

            ' In report-only mode this notice is logged once, before any row is handled.
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If
        Dim cmn As New clsCommon
        For Each row As DataRow In dt.Rows
            ' DBNull is tested first because AndAlso short-circuits, so the comparison never runs
            ' on an empty cell.
            If Not IsDBNull(row("ProcessThis")) AndAlso row("ProcessThis") = "True" Then
                Dim LanguageId As Integer = 0
                Dim SKU As String = ""
                Dim ProductName As String = ""
                Dim ProductShortDescription As String = ""
                Dim ProductFullDescription As String = ""
                Dim MetaKeyWords As String = ""
                Dim MetaDescription As String = ""
                Dim MetaTitle As String = ""
                Dim SearchEngineName As String = ""
                Dim VariantName As String = ""
                Dim VariantDescription As String = ""
                Try


                    ' If any cell fails to read, the error is shown and the row is skipped.
                    LanguageId = (row("LanguageId"))
                    SKU = cmn.replNulls(row("SKU"))
                    ProductName = cmn.replNulls(row("ProductName"))
                    ProductShortDescription = cmn.replNulls(row("ProductShortDescription"))
                    ProductFullDescription = cmn.replNulls(row("ProductFullDescription"))
                    MetaKeyWords = cmn.replNulls(row("MetaKeyWords"))
                    MetaDescription = cmn.replNulls(row("MetaDescription"))
                    MetaTitle = cmn.replNulls(row("MetaTitle"))
                    SearchEngineName = cmn.replNulls(row("SearchEngineName"))
                    VariantName = cmn.replNulls(row("VariantName"))
                    VariantDescription = cmn.replNulls(row("VariantDescription"))
                Catch ex As Exception
                    MsgBox(" Error Encountered.   Error is " & ex.Message)
                    Continue For

                End Try
                'now validate language
                If svcLanguage.GetLanguagesByID(LanguageId).Count > 0 Then
                    'validate the product exists
                    Dim svcProd As List(Of QuaneRex.DAL.Product)
                    ' A licensed run looks products up by SKU with GetProductDataBySku. An
                    ' unlicensed run uses GetDataOrderBySkuNL. Both return a list.
                    If isLicensed = True Then

                        svcProd = svcProduct.GetProductDataBySku(SKU)
                    Else
                        svcProd = svcProduct.GetDataOrderBySkuNL(False, SKU, False)
                    End If
                    ' Every product in the list gets the values, so a SKU matched by two products
                    ' writes each field twice, once per product id. An empty list logs a not-found
                    ' line whose wording depends on the license.
                    If svcProd.Count > 0 Then
                        For Each p As QuaneRex.DAL.Product In svcProd
                            'Add or update the  locale values
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "Name", ProductName, SKU)
                            ' Seven fields are stored under the group "Product" and two under
                            ' "ProductVariant", and all nine are keyed by the product's Id. A
                            ' failure in one field is logged inside ProcessLanguageValue, so the
                            ' remaining fields still run.
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "ShortDescription", ProductShortDescription, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "FullDescription", ProductFullDescription, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "MetaTitle", MetaTitle, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "MetaKeywords", MetaKeyWords, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "MetaDescription", MetaDescription, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "Product", "SeName", SearchEngineName, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "ProductVariant", "Name", VariantName, SKU)
                            ProcessLanguageValue(LanguageId, p.Id, "ProductVariant", "Description", VariantDescription, SKU)
                            ' The URL record is written only in a live run. It receives both the
                            ' product name and the search engine name, even when either cell was
                            ' empty.
                            If chkAttr1.Checked = False Then
                                svcUrlRec.InsertOrUpdateUrlRecord(p.Id, LanguageId, "Product", ProductName, SearchEngineName, False)
                            End If

                        Next
                    Else
                        'product not found - message depends on license

                        If isLicensed = False Then
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv53", "") & SKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv54", "")) 
                        Else
                            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv55", "") & SKU & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv54", "")) 
                        End If

                    End If
                Else
                    ' An unknown language id logs a line and skips the whole row before any
                    ' product lookup.
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv58", "") & LanguageId & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv54", ""))
                End If
        

            End If

        Next

    End Sub
    'validate the requested language value does not yet exist
    Public Sub ProcessLanguageValue(ByVal langID As Integer, ByVal EntityID As Integer, ByVal LocaleKeyGroup As String, ByVal _
       LocaleKey As String, ByVal LocaleKeyValue As String, ByVal tmpsku As String)
        ' Looks up an existing value by language, entity id, key group and key. No match leads to
        ' the insert path, and any match leads to the update path.
        Dim lv As List(Of QuaneRex.DAL.LocalizedProperty) 
        lv = svcLanguage.GetLocalizedPropertiesForProductIDandLanguageIDandLocale(langID, EntityID, LocaleKeyGroup, LocaleKey)

        If lv.Count = 0 Then 'must add
            ' Report-only mode logs a would-add line even when the value is blank, although a live
            ' run would skip that blank value.
            If chkAttr1.Checked = True Then
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv59", "") & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue)
            Else
                ' In a live run a value that is blank after trimming is not inserted and produces
                ' no log line.
                If Len(LocaleKeyValue.Trim) > 0 Then
                    Try
                        ' Insert and update failures are caught and logged rather than rethrown,
                        ' so one bad field never stops the rest of the import.
                        svcLanguage.InsertLocaleProperty(langID, EntityID, LocaleKeyGroup, LocaleKey, LocaleKeyValue) 
                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv63", "") & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue)
                    Catch ex As Exception
                        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv64", "") & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue) 

                    End Try
                End If
            End If
        Else

            ' The update path has no blank check, so an empty cell is passed to
            ' UpdateLocaleProperty just like any other text.
            If chkAttr1.Checked = True Then
                AddToListview("Locale Value would have been updated, language id =" & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue) 
            Else
                Try
                    svcLanguage.UpdateLocaleProperty(langID, EntityID, LocaleKeyGroup, LocaleKey, LocaleKeyValue) 
                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv66", "") & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue) 
                Catch ex As Exception

                    AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv67", "") & langID & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv60", "") & tmpsku & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv61", "") & LocaleKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv62", "") & LocaleKeyValue) 

                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' When called from the worker thread, the method re-calls itself through Invoke, which blocks
    ''' the worker until the UI thread has added the line. Log lines therefore appear in the order
    ''' the import produced them.
    ''' </summary>
    Public Sub AddToListview(ByVal t As String)
        Dim lvi As New ListViewItem
        lvi.Text = t
        If ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf Me.AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            ListView1.Items.Add(lvi)
        End If
    End Sub
    ' This delegate allows us to call a method to update a control 
    ' from a thread that does not own that control.
    Public Delegate Sub SetTextCallback(ByVal text As String)

    ''' <summary>
    ''' Switches the list to details view and adds a single 700-pixel "Import Results" column. Each
    ''' call adds one more column, so the constructor makes the only call.
    ''' </summary>
    Public Sub setuplistview(ByVal lv As ListView)
        With lv
            .View = View.Details
            .VirtualMode = False

        End With
        Dim ch As New ColumnHeader
        ch.Text = "Import Results"
        ch.Width = "700"

        lv.Columns.Add(ch)


    End Sub
End Class
