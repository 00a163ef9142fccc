' Imports workbook sheets into catalog data and previews them: the Preview buttons read a named
' sheet into a DataTable and bind it to a grid, and the Load buttons start the matching loader on
' a background thread. DoLoadSpecs reads the Products sheet row by row, looks up the products for
' each SKU and passes each spec column to ProcessSpecs. ProcessSpecs finds or creates the spec
' attribute, then the option, then the product mapping. The loaders share demoThread, and
' DoLoadSpecs and ProcessSpecs share objStreamWriter and tmpSKU, so the writer must be open before
' ProcessSpecs runs and tmpSKU must hold the row's SKU.
Imports QuaneRex.DAL
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes
Imports VM.xPort.ExcelClient
Imports System.Data.SqlClient
Partial Public Class frmImportXLSNew
    Inherits frmCommon

#Region "new stuff"


    ''' <summary>
    ''' Delegate type matching a method that takes one string; a delegate of this shape can be
    ''' passed to Control.Invoke to run a text update on the form's thread.
    ''' </summary>
    Delegate Sub SetTextCallback(text As String)

    ''' <summary>
    ''' Delegate type for parameterless callbacks; it has the same shape as the one on the next
    ''' line.
    ''' </summary>
    Delegate Sub SetUpdateProduct()
    Delegate Sub Setinsertproduct()


    ''' <summary>
    ''' Starts the second attribute loader in the background after the import file is confirmed; the
    ''' list view is then reset and shown a starting message while the thread runs.
    ''' </summary>
    Private Sub btnAttr2Load_Click(sender As Object, e As EventArgs) Handles btnAttr2Load.Click
        If CheckIfFilePresent() = False Then
            Return
        End If

        Try
            ' demoThread is shared by every Load button on the form, so starting this load aborts
            ' whatever load was running, even one from another tab; any error from Abort is
            ' ignored.
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            ' LoadAttr2 runs on a new thread so the form stays responsive; if creating or starting
            ' the thread fails, the error is swallowed and no load runs.
            demoThread = New Threading.Thread(AddressOf LoadAttr2)
            demoThread.Start()
        Catch ex As Exception
        End Try
        setuplistview(ListViewAttr2)

        AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
    End Sub

    Private Sub btnAttr3Preview_Click(sender As Object, e As EventArgs) Handles btnAttr3Preview.Click
        ' The sheet name must match the workbook tab exactly, because it is passed as the command
        ' text for the sheet read.
        PreviewXLS_And_BindToGrid(gvAttr3, "ProductVaraintAttributeDetails")
    End Sub

    ''' <summary>
    ''' Works the same way as the other Load buttons: it checks the file, replaces any running load
    ''' with LoadAttr3, then resets ListViewAttr3 and posts the start message.
    ''' </summary>
    Private Sub btnAttr3Load_Click(sender As Object, e As EventArgs) Handles btnAttr3Load.Click
        If CheckIfFilePresent() = False Then
            Return
        End If

        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New Threading.Thread(AddressOf LoadAttr3)
            demoThread.Start()
        Catch ex As Exception
        End Try
        setuplistview(ListViewAttr3)

        AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
    End Sub

    Private Sub btnSpec1Preview_Click(sender As Object, e As EventArgs) Handles btnSpec1Preview.Click
        ' Reads the Specifications sheet into gvspec1 so the rows can be checked before
        ' btnspec1Load imports them.
        PreviewXLS_And_BindToGrid(gvspec1, "Specifications")

    End Sub

    ''' <summary>
    ''' Starts Loadspec1 on the shared background thread, aborting any load already running, then
    ''' resets ListViewspec1 and posts the start message.
    ''' </summary>
    Private Sub btnspec1Load_Click(sender As Object, e As EventArgs) Handles btnspec1Load.Click
        If CheckIfFilePresent() = False Then
            Return
        End If

        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New Threading.Thread(AddressOf Loadspec1)
            demoThread.Start()
        Catch ex As Exception
        End Try
        setuplistview(ListViewspec1)
        AddToListviewspec1(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
    End Sub

    Private Sub btnSpecPreview2_Click(sender As Object, e As EventArgs) Handles btnspecpreview2.Click
        ' Shows the SpecificationDetails sheet in gvspec2.
        PreviewXLS_And_BindToGrid(gvspec2, "SpecificationDetails")

    End Sub

    ''' <summary>
    ''' Starts Loadspec2 on the shared background thread, replacing any load in progress;
    ''' ListViewspec2 is reset after the thread starts.
    ''' </summary>
    Private Sub btnspec2Load_Click(sender As Object, e As EventArgs) Handles btnspec2load.Click
        If CheckIfFilePresent() = False Then
            Return
        End If

        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New Threading.Thread(AddressOf Loadspec2)
            demoThread.Start()
        Catch ex As Exception
        End Try
        setuplistview(ListViewspec2)
        AddToListviewspec2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
    End Sub

    Private Sub btnSpecPreview3_Click(sender As Object, e As EventArgs) Handles btnSpec3Preview.Click
        ' Shows the ProductToSpecificationMap sheet in gvspec3.
        PreviewXLS_And_BindToGrid(gvspec3, "ProductToSpecificationMap")

    End Sub

    ''' <summary>
    ''' Starts Loadspec3 on the shared background thread, replacing any load in progress, then
    ''' resets ListViewSpec3 and posts the start message.
    ''' </summary>
    Private Sub btnspec3Load_Click(sender As Object, e As EventArgs) Handles btnspec3load.Click
        If CheckIfFilePresent() = False Then
            Return
        End If

        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            demoThread = New Threading.Thread(AddressOf Loadspec3)
            demoThread.Start()
        Catch ex As Exception
        End Try
        setuplistview(ListViewSpec3)
        AddToListviewspec3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv45", ""))
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' Shows the Products sheet, which is the same sheet DoLoadSpecs reads.
        PreviewXLS_And_BindToGrid(radGridPreview, "Products")

    End Sub

    ''' <summary>
    ''' Reads the whole sheet into a new DataTable through ExcelDataAdapter.Fill and binds it to the
    ''' given grid. If the read fails, a message naming the sheet is shown and the method returns
    ''' before binding, so the grid keeps whatever it showed before.
    ''' </summary>
    Sub PreviewXLS_And_BindToGrid(rg As Telerik.WinControls.UI.RadGridView, sheetname As String)
        If CheckIfFilePresent() = False Then
            Return
        End If

        Dim fileName As String = Me.txtImport.Text
        Dim ext As String = ""
        Try
            ' The extension is passed to GetConnection without its dot, so "C:\a\b.xlsx" gives
            ' "xlsx". A name with no extension gives "", and "xls" is used only if GetExtension
            ' throws.
            ext = Replace(Path.GetExtension(fileName), ".", "")
        Catch ex As Exception
            ext = "xls"
        End Try

        Dim myExcelConnection As ExcelConnection = GetConnection(fileName, ext, True)
        Dim myCommand As New ExcelCommand(sheetname, myExcelConnection)

        Dim da As New ExcelDataAdapter(myCommand)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid26", "") & sheetname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid27", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Return

        End Try
        ' Binding happens before Close, and the DataTable holds its own copy of the rows, so the
        ' grid still has its data after the connection is closed.
        rg.DataSource = dt
        myExcelConnection.Close()
    End Sub

    ''' <summary>
    ''' Starts the spec import from the Products sheet. The results button is enabled as soon as the
    ''' import starts, and the label shows a placeholder until the worker posts progress.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If CheckIfFilePresent() = False Then
            Return
        End If
        btnProductViewResults.Enabled = True
        Try
            If demoThread IsNot Nothing Then
                demoThread.Abort()
                demoThread = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            ' DoLoadSpecs runs on the shared demoThread, so starting it aborts any other load
            ' still running.
            demoThread = New Threading.Thread(AddressOf DoLoadSpecs)
            demoThread.Start()
        Catch ex As Exception
        End Try
        Me.Label1.Text = "Preparing to begin...."
    End Sub

    ''' <summary>
    ''' Runs on the background thread. It opens the workbook, counts the Products rows, recreates
    ''' the results file, then walks the rows again and writes spec values for every product that
    ''' matches each row's SKU.
    ''' </summary>
    Private Sub DoLoadSpecs()

        ' The run totals are reset here, so each press of Button3 reports only its own run.
        isLicensed = frmMDI.isLicensed
        intTotExcept = 0
        intTotInserts = 0
        intTotTotals = 0
        intTotUpdates = 0

        Dim fileName As String = Me.txtImport.Text
        Dim ext As String = ""
        Try
            ext = Replace(Path.GetExtension(fileName), ".", "")
        Catch ex As Exception
            ext = "xls"
        End Try

        Dim myExcelConnection As ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            myExcelConnection = GetConnection(fileName, ext, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid7", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The progress list is cleared only after the workbook opens, so a failed open leaves the
        ' previous run's messages in view.
        ClearListView("")
        Dim objCommon As New clsCommon


        Dim myCommand As New ExcelCommand("Products", myExcelConnection)
        Dim objReader As ExcelDataReader
        Try
            objReader = myCommand.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid7", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)

            Return
        End Try
        ' The first reader only counts rows. It is closed before the second ExecuteReader on the
        ' same command starts the real pass from the top.
        Dim intRowCount As Integer = 0
        If objReader.HasRows Then
            While objReader.Read()
                intRowCount += 1
            End While
        End If
        objReader.Close()

        ' Any earlier results file is deleted and a new one is opened for append. objStreamWriter
        ' is a shared field that ProcessSpecs also writes to, so it must be open before the row
        ' loop starts.
        Dim resultsFile As String = tmpResultsFile
        If File.Exists(resultsFile) Then
            File.Delete(resultsFile)
        End If
        ' Create a file to write to.
        objStreamWriter = File.AppendText(resultsFile)

        ' Test-mode runs are marked at the top of both the list view and the results file.
        If chkRunTest.Checked Then
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))

        End If

        AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)

        Dim objReader2 As ExcelDataReader
        objReader2 = myCommand.ExecuteReader()

        ' Every row read counts toward intTotTotals, including the row that stops the loop.
        While objReader2.Read()
            intTotTotals = intTotTotals + 1
            Try
                ' The first row whose ProcessThis cell is empty ends the import, and later rows
                ' are never read. If the sheet has no ProcessThis column, the lookup throws, the
                ' exception is ignored and the row is processed.
                If IsDBNull(objReader2("ProcessThis")) Then
                    Exit While
                End If
            Catch ex As Exception

            End Try
            ' tmpProcessThis is set to "true" just before the test, so every row that reaches this
            ' point is processed.
            tmpProcessThis = "true"
            If LCase(tmpProcessThis) = "true" Then
                ' tmpSKU is a shared field, and ProcessSpecs reads it to label its log lines. Rows
                ' with a blank SKU are skipped.
                tmpSKU = LoadTmpFields(objReader2, "Sku", "replNulls")
                If tmpSKU <> "" Then
                    ' A SKU can match more than one product, and each matching product gets the
                    ' full set of spec values from this row.
                    Dim objList As List(Of DAL.Product) = svcProduct.GetProductDataBySku(tmpSKU)
                    If objList.Count > 0 Then
                        For Each prod In objList
                            'read spec values
                            Dim tmpPid = prod.Id
                            ' Each call pairs a spec name with a sheet column. The first argument
                            ' is the attribute name that is looked up or created, so changing its
                            ' text creates a different attribute. Blank cells are dropped inside
                            ' ProcessSpecs.
                            ProcessSpecs(tmpPid, "Made In USA", LoadTmpFields(objReader2, "ModelMadeInUSA", "replNulls"))
                            ProcessSpecs(tmpPid, "Case Qty", LoadTmpFields(objReader2, "CaseQty", "replNulls"))
                            ProcessSpecs(tmpPid, "Case Weight", LoadTmpFields(objReader2, "CaseWeight", "replNulls"))
                            ProcessSpecs(tmpPid, "Head Kit", LoadTmpFields(objReader2, "HeadKit", "replNulls"))
                            ProcessSpecs(tmpPid, "Replacement Lamp", LoadTmpFields(objReader2, "ReplacementLamp", "replNulls"))
                            ProcessSpecs(tmpPid, "Ballast Kit", LoadTmpFields(objReader2, "BallastKit", "replNulls"))
                            ProcessSpecs(tmpPid, "Parts Breakdown", LoadTmpFields(objReader2, "PartsBreakdown", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Listings", LoadTmpFields(objReader2, "ModelListings", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Length", LoadTmpFields(objReader2, "ModelLength", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Tube", LoadTmpFields(objReader2, "ModelTube", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Voltage", LoadTmpFields(objReader2, "ModelVoltage", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Hertz", LoadTmpFields(objReader2, "ModelHertz", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Amp Draw", LoadTmpFields(objReader2, "ModelAmpDraw", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Amp Capacity", LoadTmpFields(objReader2, "ModelAmpCapacity", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Anti Strobe", LoadTmpFields(objReader2, "ModelAntiStrobe", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Unit Size", LoadTmpFields(objReader2, "ModelUnitSize", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Mount Wings", LoadTmpFields(objReader2, "ModelMountWings", "replNulls"))
                            ProcessSpecs(tmpPid, "Model GFCI Plug", LoadTmpFields(objReader2, "ModelGFCIPlug", "replNulls"))
                            ProcessSpecs(tmpPid, "With Extreme Shield", LoadTmpFields(objReader2, "WithExtremeShield", "replNulls"))
                            ProcessSpecs(tmpPid, "With Switch", LoadTmpFields(objReader2, "WithSwitch", "replNulls"))
                            ProcessSpecs(tmpPid, "With Tool Tap", LoadTmpFields(objReader2, "WithToolTap", "replNulls"))
                            ProcessSpecs(tmpPid, "Model Industrial Description", LoadTmpFields(objReader2, "ModelIndustrialDesc", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Length", LoadTmpFields(objReader2, "CordLength", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Gauge", LoadTmpFields(objReader2, "CordGauge", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Conductor", LoadTmpFields(objReader2, "CordConductor", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Type", LoadTmpFields(objReader2, "CordType", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Plug", LoadTmpFields(objReader2, "CordPlug", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Capacity", LoadTmpFields(objReader2, "CordCapacity", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Information", LoadTmpFields(objReader2, "CordInformation", "replNulls"))
                            ProcessSpecs(tmpPid, "Cord Picture", LoadTmpFields(objReader2, "CordPicture", "replNulls"))
                            ProcessSpecs(tmpPid, "Guard Material", LoadTmpFields(objReader2, "GuardMaterial", "replNulls"))
                            ProcessSpecs(tmpPid, "Guard Information", LoadTmpFields(objReader2, "GuardInformation", "replNulls"))
                            ProcessSpecs(tmpPid, "Guard Picture", LoadTmpFields(objReader2, "GuardPicture", "replNulls"))
                            ProcessSpecs(tmpPid, "Outer Tube Name", LoadTmpFields(objReader2, "OuterTubeName", "replNulls"))
                            ProcessSpecs(tmpPid, "Outer Tube Information", LoadTmpFields(objReader2, "OuterTubeInformation", "replNulls"))
                            ProcessSpecs(tmpPid, "Lamp Type", LoadTmpFields(objReader2, "LampType", "replNulls"))
                            ProcessSpecs(tmpPid, "Lamp Wattage", LoadTmpFields(objReader2, "LampWattage", "replNulls"))
                            ProcessSpecs(tmpPid, "Lamp LUmens", LoadTmpFields(objReader2, "LampLumens", "replNulls"))
                            ProcessSpecs(tmpPid, "Lamp Information", LoadTmpFields(objReader2, "LampInformation", "replNulls"))
                            ProcessSpecs(tmpPid, "Lamp Picture", LoadTmpFields(objReader2, "LampPicture", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Diameter", LoadTmpFields(objReader2, "ReelDiameter", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Width", LoadTmpFields(objReader2, "ReelWidth", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Pig Type", LoadTmpFields(objReader2, "ReelPigType", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Pig Length", LoadTmpFields(objReader2, "ReelPigLength", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Pig Gauge", LoadTmpFields(objReader2, "ReelPigGauge", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Pig Conductor", LoadTmpFields(objReader2, "ReelPigConductor", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Plug", LoadTmpFields(objReader2, "ReelPlug", "replNulls"))
                            ProcessSpecs(tmpPid, "Reel Picture", LoadTmpFields(objReader2, "ReelPicture", "replNulls"))
                            ProcessSpecs(tmpPid, "Tool Tap Capacity", LoadTmpFields(objReader2, "ToolTapCapacity", "replNulls"))
                            ProcessSpecs(tmpPid, "Tool Tap Information", LoadTmpFields(objReader2, "ToolTapInformation", "replNulls"))
                            ProcessSpecs(tmpPid, "Tool Tap Picture", LoadTmpFields(objReader2, "ToolTapPicture", "replNulls"))

                        Next
                    End If

                End If

            End If
        End While
        ' Cleanup happens only when the loop ends normally. An exception from a ProcessSpecs call
        ' or a lookup would skip these three closes.
        objReader2.Close()
        myExcelConnection.Close()
        objStreamWriter.Close()

    End Sub
    ''' <summary>
    ''' Makes sure three records exist for one product and one spec value: the attribute named spec,
    ''' its option named specval, and the map from product pid to that option. Each record is
    ''' created only when its lookup returns nothing, so rerunning the same sheet adds nothing new.
    ''' For example, the first run with "Cord Length" = "25 ft" creates all three records, and a
    ''' second run finds all three and logs nothing.
    ''' </summary>
    Private Sub ProcessSpecs(ByVal pid As Integer, ByVal spec As String, ByVal specval As String)
        Dim svcSpecifications As New DAL.svcSpecifications
        Dim SAid As Integer
        Dim SAOid As Integer
        ' A value that is empty or only spaces writes nothing, so blank cells never create an
        ' empty option or a map.
        If Trim(specval) <> "" Then
            Dim objList As List(Of DAL.SpecificationAttribute) = svcSpecifications.GetSpecAttributeByName(spec)
            If objList.Count = 0 Then
                'add value
                Try
                    ' The new attribute's id is the return value of LoadSpecifications. If
                    ' creation fails, the error goes only to the list view and the method returns,
                    ' because there is no attribute id to attach an option to.
                    SAid = svcSpecifications.LoadSpecifications(spec, 1)
                    AddToListview("Added spec " & spec)
                    objStreamWriter.WriteLine("Added spec " & spec)

                Catch ex As Exception
                    AddToListview("error loading spec " & spec & " " & ex.Message)
                    Return
                End Try
            Else
                ' When several attributes share the name, the loop leaves SAid on the last one in
                ' the list.
                For Each s In objList
                    SAid = s.Id
                Next
            End If
            ' The option is looked up under this attribute only, so the same value text under two
            ' different specs gives two separate options.
            Dim objList2 As List(Of DAL.SpecificationAttributeOption) = svcSpecifications.GetSpecificationAttributeOptionByAttrIdAttrName(SAid, specval)
            If objList2.Count = 0 Then
                'add value
                Try
                    Dim sao As New DAL.SpecificationAttributeOption
                    sao.DisplayOrder = 1
                    sao.Name = specval
                    sao.SpecificationAttributeId = SAid
                    ' InsertSpecificationAttributeOption returns the new option's id, and the map
                    ' below uses it. If the insert fails, the method returns before any map is
                    ' made.
                    SAOid = svcSpecifications.InsertSpecificationAttributeOption(sao)
                    AddToListview("Added specval " & specval & " to spec " & spec)
                    objStreamWriter.WriteLine("Added specval " & specval & " to spec " & spec)


                Catch ex As Exception
                    AddToListview("error loading specval " & specval & " " & ex.Message)
                    Return
                End Try
            Else
                ' When several options match, SAOid is left on the last one.
                For Each p In objList2
                    SAOid = p.Id
                Next
            End If
            'now add product map 
            Dim objList3 As List(Of DAL.Product_SpecificationAttribute_Mapping) = svcSpecifications.GetProductSpecificationMapping(pid, SAOid)
            ' The duplicate check uses pid together with SAOid, so a product can hold several
            ' options of the same spec if the sheet value changes between runs.
            If objList3.Count = 0 Then
                Try
                    'we have to create a map between this record and the specification
                    'http://docs.nopcommerce.com/display/nc/Specifications+%28specification+attributes%29
                    'Specification Attribute is a general entity (e.g. Screen size).
                    'And it can have some options (e.g. 13.3" 14" 15" 16" 17" and so on).
                    'Product to Specification Map is a mapping between product and specification option (e.g. Screen size: 13.3").
                    'this is a map of each pid with each specificationattributeoption

                    Dim obj As New DAL.Product_SpecificationAttribute_Mapping()
                    ' The map is always created with filtering off, shown on the product page,
                    ' display order 1 and no custom value.
                    obj.AllowFiltering = False
                    obj.CustomValue = ""
                    obj.DisplayOrder = 1
                    obj.ProductId = pid
                    obj.ShowOnProductPage = True
                    obj.SpecificationAttributeOptionId = SAOid
                    svcSpecifications.InsertProduct_SpecificationAttribute_Mapping(obj)

                    AddToListview("Added specval " & specval & " and spec " & spec & " to sku " & tmpSKU)
                    objStreamWriter.WriteLine("Added specval " & specval & " and spec " & spec & " to sku " & tmpSKU)

                Catch ex As Exception
                    ' A failed map insert is logged with its option id, product id and SKU and is
                    ' not rethrown, so the remaining specs for the row still run. This error goes
                    ' to the list view only and is not written to the results file.
                    AddToListview("error loading product_spec_map saoid=" & SAOid & " pid=" & pid & " sku=" & tmpSKU & ",   " & ex.Message)
                End Try
            End If
        End If
    End Sub


#End Region





End Class
