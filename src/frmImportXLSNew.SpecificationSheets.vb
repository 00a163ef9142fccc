' Loads specification data from three sheets of the workbook named in txtImport: Specifications,
' SpecificationDetails and ProductToSpecificationMap. Each row whose ProcessThis value reads as
' true is either only listed, when that sheet's check box is ticked, or passed to
' svcSpecifications, and the outcome is shown through thread-aware clear and add helpers for that
' sheet's list view. Each load follows the same steps: open a connection, count rows with one
' reader, execute a fresh reader, delete the shared results file, then process rows until the
' first null ProcessThis cell. The button handlers start background workers through the shared
' demoThread field, open template workbooks or the results file, and preview sheets into grids.
Imports VM.xPort.ExcelClient
Imports VM.xPort.Ds2xl
Imports QuaneRex.DAL
Imports QuaneRex.BAL
Imports System.IO

Partial Public Class frmImportXLSNew
    Inherits quaneRex.frmCommon

    ''' <summary>
    ''' Filled by the product import handler with the category list from BAL_Categories.GetData, on
    ''' the UI thread, just before the DoAddUpdate worker starts.
    ''' </summary>
    Dim gbltblCategory As List(Of Category)
    ''' <summary>
    ''' Holds the latest background worker. Each start handler aborts and clears any existing thread
    ''' before it assigns a new one.
    ''' </summary>
    Dim demoThread As System.Threading.Thread


    ''' <summary>
    ''' Reads the Specifications sheet and sends each processed row's Name and DisplayOrder to
    ''' LoadSpecifications. Unlike the other two loads, it also copies its start lines to the
    ''' results file and closes that writer in a Finally block.
    ''' </summary>
    Sub Loadspec1()

        Dim strFileName As String
        Dim extension As String
        Dim excelConnection As ExcelConnection
        Dim oExcelCommand As ExcelCommand
        Dim excelReader As ExcelDataReader

        strFileName = txtImport.Text

        extension = ""



        ' For "C:\data\book.xlsx", GetExtension returns ".xlsx" and Replace strips the dot, giving
        ' "xlsx". Only an exception falls back to "xls"; a path with no extension yields an empty
        ' string.
        Try
            extension = Replace(IO.Path.GetExtension(strFileName), ".", "")
        Catch ex As Exception
            extension = "xls"
        End Try

        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            excelConnection = GetConnection(strFileName, extension, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid21", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The list is cleared only after the connection opens, so a failed open leaves the
        ' previous run's lines on screen.
        ClearListViewspec1("")

        Dim c As New clsCommon

        ' the commands
        oExcelCommand = New ExcelCommand("Specifications", excelConnection)
        ' the reader
        Try
            ' This fails when the workbook has no sheet the command can read under this name; the
            ' load then stops before anything is listed.
            excelReader = oExcelCommand.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid21", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The data reader only moves forward, so after this counting pass it is closed and a
        ' second reader is executed for the processing loop.
        Dim intRowCount As Integer = 0
        If excelReader.HasRows = True Then
            Do While excelReader.Read
                intRowCount = intRowCount + 1
            Loop
        End If
        excelReader.Close()
        excelReader = oExcelCommand.ExecuteReader()

        Dim tmpResultsFile As String = Me.tmpResultsFile
        ' Deleting first makes AppendText start a new file. A failed delete, for example when the
        ' file is open elsewhere, is ignored, and the lines are then appended to the old contents.
        Try
            If System.IO.File.Exists(tmpResultsFile) = True Then
                System.IO.File.Delete(tmpResultsFile)
            End If
        Catch ex As Exception

        End Try
        ' AppendText creates the file when it is missing. The writer is stored in the shared
        ' objStreamWriter field rather than in a local.
        objStreamWriter = File.AppendText(tmpResultsFile)
        Try

        ' A ticked check box makes this a listing-only run: rows are shown with the lv36 text and
        ' LoadSpecifications is never called.
        If chkspec1load.Checked = True Then
            AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If


        ' Now() is appended to the start text, so both the list and the file record when the run
        ' began.
        AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())

        ' intTotTotals is a shared counter that this method never resets, so it keeps growing
        ' across loads. It also counts the row that ends the loop.
        Do While excelReader.Read()
            intTotTotals = intTotTotals + 1

            ' The first row whose ProcessThis cell is null ends the sheet. Rows after it are never
            ' read, even if they hold data.
            If IsDBNull(excelReader.Item("ProcessThis")) = True Then
                Exit Do
            End If

            ' LCase makes the test case-insensitive, so "TRUE" and "True" both qualify. Any other
            ' value skips the row without a message.
            tmpProcessThis = LoadTmpFields(excelReader, "ProcessThis", "DefaultToTrue")

            If LCase(tmpProcessThis) = "true" Then


                ' Both values stay as Object and go to LoadSpecifications unchanged, in the order
                ' name, then display order.
                Dim tmpName As Object = LoadTmpFields(excelReader, "Name", "replNulls")
                Dim tmpOrder As Object = LoadTmpFields(excelReader, "DisplayOrder", "replNulls")

                ' A new service object is made for each processed row.
                Dim _BALSpecifications As New QuaneRex.DAL.svcSpecifications

                If chkspec1load.Checked = True Then
                    AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv40", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv36", ""))
                Else

                    Try
                        ' A result above zero counts as loaded. Zero or less gets the lv41
                        ' message. An exception is listed with the lv41 message and its text, and
                        ' the loop goes on.
                        If _BALSpecifications.LoadSpecifications(tmpName, tmpOrder) > 0 Then
                            AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv40", "") & tmpName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv37", ""))
                        Else
                            AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpName)
                        End If
                    Catch ex As Exception
                        AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpName & " " & ex.Message)
                    End Try


                End If

            End If

        Loop


        excelReader.Close()


        ' This closing line is added only when the loop finishes. An exception from the reader
        ' skips it, although the Finally block still closes the writer.
        AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        Finally
            ' The writer is closed whether the loop ends normally or an exception leaves it.
            objStreamWriter.Close()
            objStreamWriter = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' When a worker thread calls this, InvokeRequired is true, so the method calls itself again
    ''' through Invoke on the UI thread, and that second call clears the items. The unused string
    ''' parameter lets it fit the SetTextCallback delegate.
    ''' </summary>
    Public Sub ClearListViewspec2(ByVal t As String)
        If Me.ListViewspec2.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf ClearListViewspec2)
            Me.Invoke(d, New Object() {t})

        Else
            Me.ListViewspec2.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The ListViewItem built before the thread check is used only on the UI thread. A
    ''' worker-thread call hands just the string to Invoke, and the re-entered call builds its own
    ''' item.
    ''' </summary>
    Public Sub AddToListviewspec2(ByVal t As String)

        Dim lvi As New ListViewItem
        lvi.Text = t

        If Me.ListViewspec2.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListviewspec2)
            Me.Invoke(d, New Object() {t})

        Else
            Me.ListViewspec2.Items.Add(lvi)

        End If

    End Sub

    ''' <summary>
    ''' Reads the SpecificationDetails sheet and sends the specification name, detail name and
    ''' display order of each processed row to LoadSpecificationDetails. Lines go only to
    ''' ListViewspec2; nothing is written to the results file.
    ''' </summary>
    Sub Loadspec2()

        Dim strFileName As String
        Dim extension As String
        Dim excelConnection As ExcelConnection
        Dim oExcelCommand As ExcelCommand
        Dim excelReader As ExcelDataReader

        strFileName = txtImport.Text

        extension = ""

        Try
            ' The extension rules match the Specifications load: the dot is stripped, and "xls" is
            ' used only when GetExtension throws.
            extension = Replace(IO.Path.GetExtension(strFileName), ".", "")
        Catch ex As Exception
            extension = "xls"
        End Try

        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            excelConnection = GetConnection(strFileName, extension, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid22", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The list is cleared only after the connection opens, so a failed open keeps the earlier
        ' lines.
        ClearListViewspec2("")

        Dim c As New clsCommon

        ' the commands
        oExcelCommand = New ExcelCommand("SpecificationDetails", excelConnection)
        ' the reader
        Try
            excelReader = oExcelCommand.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid22", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The count needs a reader of its own because the reader only moves forward; the
        ' processing loop uses the second reader.
        Dim intRowCount As Integer = 0
        If excelReader.HasRows = True Then
            Do While excelReader.Read
                intRowCount = intRowCount + 1
            Loop
        End If
        excelReader.Close()
        excelReader = oExcelCommand.ExecuteReader()

        ' The shared results file is deleted here as in the other loads, but this method adds no
        ' lines to it.
        Dim tmpResultsFile As String = Me.tmpResultsFile
        Try
            If System.IO.File.Exists(tmpResultsFile) = True Then
                System.IO.File.Delete(tmpResultsFile)
            End If
        Catch ex As Exception

        End Try

        Try

        Catch ex As Exception

        End Try

        ' chkspec2 selects listing-only mode, and each processed row is then shown with the lv43
        ' joiner and no service call.
        If chkspec2.Checked = True Then
            AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If


        AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())

        Do While excelReader.Read()
            intTotTotals = intTotTotals + 1

            ' As in the other sheets, the first null ProcessThis cell ends the whole loop.
            If IsDBNull(excelReader.Item("ProcessThis")) = True Then
                Exit Do
            End If

            tmpProcessThis = LoadTmpFields(excelReader, "ProcessThis", "DefaultToTrue")

            If LCase(tmpProcessThis) = "true" Then

                Dim tmpSpecName As Object = LoadTmpFields(excelReader, "Specification", "replNulls")
                Dim tmpSpecDetailName As Object = LoadTmpFields(excelReader, "Name", "replNulls")
                ' DisplayOrder is read with "DefaultTo1", while the Specifications sheet uses
                ' "replNulls" for the same column.
                Dim tmpSpecDetailOrder As Object = LoadTmpFields(excelReader, "DisplayOrder", "DefaultTo1")
                Dim hdnSpecName As Object = LoadTmpFields(excelReader, "hdnSpecName", "replNulls")
                Dim hdnSpecDetailName As Object = LoadTmpFields(excelReader, "hdnSpecDetail", "replNulls")

                Dim _BALSpecifications As New QuaneRex.DAL.svcSpecifications

                If chkspec2.Checked = True Then
                    AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv90", "") & tmpSpecDetailName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv43", "") & tmpSpecName)
                Else

                    Try
                        ' A result above zero counts as loaded and is shown with the lv85 joiner.
                        ' Zero or less gets lv41 and lv86, with both names in the message.
                        If _BALSpecifications.LoadSpecificationDetails(tmpSpecName, tmpSpecDetailName, tmpSpecDetailOrder) > 0 Then
                            AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv90", "") & tmpSpecDetailName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv85", "") & tmpSpecName)
                        Else
                            AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpSpecDetailName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & tmpSpecName)
                        End If
                    Catch ex As Exception
                        ' An exception is listed with the same failure text plus its message, and
                        ' the loop moves to the next row.
                        AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpSpecDetailName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & tmpSpecName & " " & ex.Message)
                    End Try


                End If

            End If

        Loop

        excelReader.Close()


        ' The closing line is added only when the loop finishes without an exception from the
        ' reader.
        AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        objStreamWriter = Nothing

    End Sub

    ''' <summary>
    ''' This works like the ListViewspec2 clear helper: a call from a worker thread re-enters
    ''' through Invoke, so the clear runs on the UI thread.
    ''' </summary>
    Public Sub ClearListViewspec3(ByVal t As String)
        If Me.ListViewSpec3.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf ClearListViewspec3)
            Me.Invoke(d, New Object() {t})

        Else
            Me.ListViewSpec3.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' A worker-thread call passes only the text to Invoke. The item added to ListViewSpec3 is the
    ''' one built by the UI-thread call.
    ''' </summary>
    Public Sub AddToListviewspec3(ByVal t As String)

        Dim lvi As New ListViewItem
        lvi.Text = t

        If Me.ListViewSpec3.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListviewspec3)
            Me.Invoke(d, New Object() {t})

        Else
            Me.ListViewSpec3.Items.Add(lvi)

        End If

    End Sub

    ''' <summary>
    ''' Reads the ProductToSpecificationMap sheet and sends nine values of each processed row to
    ''' LoadSpecificationProductDetails. ProductName appears only in the list messages and is never
    ''' sent to the service.
    ''' </summary>
    Sub Loadspec3()

        Dim strFileName As String
        Dim extension As String
        Dim excelConnection As ExcelConnection
        Dim oExcelCommand As ExcelCommand
        Dim excelReader As ExcelDataReader

        strFileName = txtImport.Text

        extension = ""

        Try
            ' The same extension rules apply here: the dot is stripped, with "xls" as the fallback
            ' only on an exception.
            extension = Replace(IO.Path.GetExtension(strFileName), ".", "")
        Catch ex As Exception
            extension = "xls"
        End Try

        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            excelConnection = GetConnection(strFileName, extension, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid23", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ClearListViewspec3("")

        Dim c As New clsCommon

        ' the commands
        oExcelCommand = New ExcelCommand("ProductToSpecificationMap", excelConnection)
        ' the reader
        Try
            excelReader = oExcelCommand.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid23", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The rows are counted with one reader, which is then closed and executed again, because a
        ' spent reader cannot be rewound.
        Dim intRowCount As Integer = 0
        If excelReader.HasRows = True Then
            Do While excelReader.Read
                intRowCount = intRowCount + 1
            Loop
        End If
        excelReader.Close()
        excelReader = oExcelCommand.ExecuteReader()

        Dim tmpResultsFile As String = Me.tmpResultsFile
        Try
            If System.IO.File.Exists(tmpResultsFile) = True Then
                System.IO.File.Delete(tmpResultsFile)
            End If
        Catch ex As Exception

        End Try

        Try

        Catch ex As Exception

        End Try

        If chkspec3.Checked = True Then
            AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If


        AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now())

        Do While excelReader.Read()
            intTotTotals = intTotTotals + 1

            If IsDBNull(excelReader.Item("ProcessThis")) = True Then
                Exit Do
            End If

            ' Only a case-insensitive "true" sends the row on; any other value skips it silently.
            tmpProcessThis = LoadTmpFields(excelReader, "ProcessThis", "DefaultToTrue")

            If LCase(tmpProcessThis) = "true" Then


                Dim tmpSpec As Object = LoadTmpFields(excelReader, "Specification", "replNulls")
                Dim tmpProductName As Object = LoadTmpFields(excelReader, "ProductName", "replNulls")
                Dim tmpDisplayOrder As Object = LoadTmpFields(excelReader, "DisplayOrder", "DefaultTo1")
                Dim tmpAllowFiltering As Object = LoadTmpFields(excelReader, "AllowFiltering", "replNulls")
                Dim tmpShowOnProductPage As Object = LoadTmpFields(excelReader, "ShowOnProductPage", "replNulls")
                Dim hdnSpecName As Object = LoadTmpFields(excelReader, "hdnSpecName", "replNulls")
                Dim hdnSpecDetailName As Object = LoadTmpFields(excelReader, "hdnSpecDetail", "replNulls")
                ' The hdnSku, hdnSpecDetail and hdnSpecName columns are what identify the mapping
                ' to the service, along with the visible Specification value.
                Dim hdnSkuName As Object = LoadTmpFields(excelReader, "hdnSku", "replNulls")
                Dim tmpCustomValue As Object = LoadTmpFields(excelReader, "CustomValue", "replNulls")
                ' AttributeTypeId is read with "DefaultTo0" and DisplayOrder with "DefaultTo1".
                ' The other columns use "replNulls".
                Dim tmpAttributeTypeId As Object = LoadTmpFields(excelReader, "AttributeTypeId", "DefaultTo0")

                Dim _BALSpecifications As New QuaneRex.DAL.svcSpecifications

                ' chkspec3 makes this a listing-only run, pairing each specification with its
                ' product name and the lv44 joiner.
                If chkspec3.Checked = True Then
                    AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv40", "") & tmpSpec & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv44", "") & tmpProductName)
                Else

                    Try
                        ' The arguments are passed by position: spec, order, sku, detail, spec
                        ' name, filtering flag, product-page flag, custom value, attribute type. A
                        ' result above zero counts as loaded.
                        If _BALSpecifications.LoadSpecificationProductDetails(tmpSpec, tmpDisplayOrder, hdnSkuName, hdnSpecDetailName, hdnSpecName, tmpAllowFiltering, tmpShowOnProductPage, tmpCustomValue, tmpAttributeTypeId) > 0 Then
                            AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv40", "") & tmpSpec & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv85", "") & tmpProductName)
                        Else
                            AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpSpec & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & tmpProductName)
                        End If
                    Catch ex As Exception
                        ' A failed row is listed with the exception text, and the loop goes on to
                        ' the next row.
                        AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv41", "") & tmpSpec & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & tmpProductName & " " & ex.Message)
                    End Try


                End If

            End If

        Loop


        excelReader.Close()


        AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        objStreamWriter = Nothing

    End Sub

    ''' <summary>
    ''' The first five characters of the licensed ProductNo key choose the basic or the advanced
    ''' template in the startup folder. Windows then opens the chosen file with whatever program is
    ''' set for .xls files.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click
        Dim _lm As New clsLicMgr

        Dim pKey As String = _lm.ReadLicenseForKey("ProductNo")
        Dim strFileNameBasic As String = Application.StartupPath & "\quaneRexTemplateBasic.xls"
        Dim strFileNameAdv As String = Application.StartupPath & "\quaneRexTemplateAdv.xls"

        Try

            ' A key prefix that matches no case opens nothing and shows no message. Only an
            ' exception, such as a missing template file, shows the LoadGrid24 message.
            Select Case Mid(pKey, 1, 5)
                Case "NOPFR"
                    System.Diagnostics.Process.Start(strFileNameBasic)
                Case "NOPFU"
                    System.Diagnostics.Process.Start(strFileNameBasic)
                Case "NOPPR"
                    System.Diagnostics.Process.Start(strFileNameAdv)
                Case "NOPIF"
                    System.Diagnostics.Process.Start(strFileNameBasic)
                Case "NOPIP"
                    System.Diagnostics.Process.Start(strFileNameAdv)
            End Select

        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid24", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid25", ""))
        End Try

    End Sub

    ''' <summary>
    ''' The manufacturer and category lists are fetched on the UI thread and stored in form fields
    ''' before the DoAddUpdate worker starts.
    ''' </summary>
    Private Sub btnProductImport_Click_1(sender As System.Object, e As System.EventArgs) Handles btnProductImport.Click

        If CheckIfFilePresent() = False Then
            Exit Sub
        End If

        btnProductViewResults.Enabled = True

        Dim tbl As List(Of Manufacturer) = svcProduct.GetAllManufacturer
        gbltblManufacturers = tbl

        Dim tblc As List(Of Category) = BAL_Categories.GetData()
        gbltblCategory = tblc

        ' An earlier worker is aborted and the field cleared before a new thread is assigned. Any
        ' exception from the abort is ignored.
        Try
            If demoThread Is Nothing = False Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception

        End Try


        ' If the thread cannot be created or started, the exception is ignored and the label below
        ' is still set.
        Try
            demoThread = New System.Threading.Thread(AddressOf DoAddUpdate)
            demoThread.Start()
        Catch ex As Exception

        End Try


        Label1.Text = "Preparing to begin...."

    End Sub

    ''' <summary>
    ''' Resets the import tab: the status label is cleared, View Results is disabled until the next
    ''' import, chkRunTest is ticked, and the file path and ListView1 are emptied.
    ''' </summary>
    Private Sub btnProductClear_Click(sender As System.Object, e As System.EventArgs) Handles btnProductClear.Click
        Label1.Text = ""
        btnProductViewResults.Enabled = False
        chkRunTest.Checked = True

        txtImport.Text = ""
        ListView1.Items.Clear()

    End Sub

    ''' <summary>
    ''' Opens the shared results file with the program Windows associates with its extension.
    ''' </summary>
    Private Sub btnProductViewResults_Click(sender As System.Object, e As System.EventArgs) Handles btnProductViewResults.Click
        System.Diagnostics.Process.Start(tmpResultsFile)

    End Sub

    ''' <summary>
    ''' Shows the ProductAttributes sheet of the chosen workbook in gvAttr1 without loading it.
    ''' </summary>
    Private Sub btnAttr1Preview_Click(sender As System.Object, e As System.EventArgs) Handles btnAttr1Preview.Click
        PreviewXLS_And_BindToGrid(gvAttr1, "ProductAttributes")
    End Sub

    ''' <summary>
    ''' Follows the same steps as the product import: check the file, abort and replace any worker,
    ''' then start LoadAttr1. The list view is set up and given its start message after the thread
    ''' has started.
    ''' </summary>
    Private Sub btnAttr1Load_Click(sender As System.Object, e As System.EventArgs) Handles btnAttr1Load.Click
        If CheckIfFilePresent() = False Then
            Exit Sub
        End If

        Try
            If demoThread Is Nothing = False Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception

        End Try

        Try
            demoThread = New System.Threading.Thread(AddressOf LoadAttr1)
            demoThread.Start()
        Catch ex As Exception

        End Try

        setuplistview(ListViewAttr1)
        AddToListviewAttr1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))

    End Sub

    ''' <summary>
    ''' Shows the ProductVariantToAttributeMap sheet in gvAttr2 without loading it.
    ''' </summary>
    Private Sub btnAttr2Preview_Click(sender As System.Object, e As System.EventArgs) Handles btnAttr2Preview.Click
        PreviewXLS_And_BindToGrid(gvAttr2, "ProductVariantToAttributeMap")

    End Sub

End Class 'frmImportXLSNew
