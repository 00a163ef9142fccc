' Imports attribute data from the Excel workbook named in txtImport through
' QuaneRex.DAL.svcAttributes, with each Load method reading one source. LoadAttr2 reads
' ProductVariantToAttributeMap and maps attributes to products. LoadAttr3 reads
' ProductVaraintAttributeDetails, uploads each row's images and loads attribute values. Both
' follow the same path: open a connection, clear their ListView, reset the results file through
' the shared objStreamWriter, then walk the rows until ProcessThis is blank, listing one outcome
' per row. The Clear and AddTo helpers send ListView updates to the UI thread when called from
' another thread.
Imports VM.xPort.ExcelClient
Imports System.IO

Partial Public Class frmImportXLSNew
    Inherits quaneRex.frmCommon

#Region "Load atttributes section"

    ''' <summary>
    ''' Holds the ProcessImages value of the row LoadAttr3 is currently loading, defaulting to
    ''' false; as a field it keeps the last row's value after the loop ends.
    ''' </summary>
    Dim tmpImageProcessInd As String


    ''' <summary>
    ''' When chkAttr2 is checked, rows are only listed and no data call is made; otherwise each row
    ''' whose ProcessThis is true goes to LoadAttributesToProducts and its outcome is listed.
    ''' </summary>
    Public Sub LoadAttr2()

        'Loads the attributes tab control
        Dim GetFilePath As String = txtImport.Text
        Dim GetFileExt As String = ""

        Try
            ' Path.GetExtension keeps the dot, so a path ending in .xlsx gives xlsx here; a path
            ' that makes GetExtension throw falls back to xls.
            GetFileExt = Replace(Path.GetExtension(GetFilePath), ".", "")
        Catch
            GetFileExt = "xls"
        End Try

        Dim cn As ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            cn = GetConnection(GetFilePath, GetFileExt, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid15", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try
        ' The list is cleared only after the connection opens, so a failed open leaves the
        ' previous run's entries on screen.
        ClearListViewAttr2("")

        Dim cm As New clsCommon

        Dim cmd As ExcelCommand
        ' This one command is executed twice below, once to count rows and once to load them.
        cmd = New ExcelCommand("ProductVariantToAttributeMap", cn)
        Dim rdr As ExcelDataReader
        Try
            rdr = cmd.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid15", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        Dim rowcount As Integer = 0

        ' A first pass counts the rows into rowcount; the reader is then closed and the command
        ' run again so the second reader starts back at the first row.
        If rdr.HasRows Then
            While rdr.Read()
                rowcount += 1

            End While
        End If

        rdr.Close()
        Dim rdr2 As ExcelDataReader

        rdr2 = cmd.ExecuteReader()
        Dim t = tmpResultsFile
        Try

            ' Deleting first lets AppendText start an empty file; if the delete fails the error is
            ' swallowed and the new lines are appended after the old content.
            If File.Exists(t) Then
                File.Delete(t)
            End If
        Catch exception As Exception
        End Try

        ' objStreamWriter is a class-level field; it stays open for the whole load and is closed
        ' and set to Nothing at the end of this method.
        objStreamWriter = File.AppendText(t)

        ' Write the values to the file.
        If chkAttr2.Checked = True Then

            ' The lv5 line goes to both the list and the results file, but only when chkAttr2 is
            ' checked.
            AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If

        AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)

        While rdr2.Read()

            ' intTotTotals counts every row read, including the blank row that stops the loop, and
            ' is not reset here, so it keeps adding up across loads.
            intTotTotals += 1

            'If blank exit out
            If IsDBNull(rdr2.Item("ProcessThis")) = True Then Exit While

            ' Rows after the first blank ProcessThis are never read. Only a value that lowercases
            ' to "true" is processed, and any other text, such as "false" or "no", skips the row
            ' without a list entry.
            tmpProcessThis = LoadTmpFields(rdr2, "ProcessThis", "DefaultToTrue")

            If LCase(tmpProcessThis) = "true" Then
                Dim ProductSku As Object = LoadTmpFields(rdr2, "Product", "replNulls")
                Dim AttributeName As Object = LoadTmpFields(rdr2, "Attribute", "replNulls")
                Dim TextPrompt As Object = LoadTmpFields(rdr2, "TextPrompt", "replNulls")
                Dim IsRequired As Object = LoadTmpFields(rdr2, "IsRequired", "replNulls")
                Dim AttributeControlTypeId As Object = LoadTmpFields(rdr2, "AttributeControlTypeID", "replNulls")
                Dim DisplayOrder As Object = LoadTmpFields(rdr2, "DisplayOrder", "replNulls")
                Dim ProductSkuPrimaryKey As Object = LoadTmpFields(rdr2, "hdnProductSku", "replNulls")
                Dim SkuPrimaryKey As Object = LoadTmpFields(rdr2, "hdnSku", "replNulls")
                Dim AttributePrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "replNulls")
                Dim ProductAttributeMappingIdPrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "DefaultTo0")
                Dim SpecificationAttributeOptionIdPrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "DefaultTo0")

                Dim AttributeOptionPrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "replNulls")
                Dim AttributeValuePrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "DefaultTo0")
                Dim DefaultValue As Object = LoadTmpFields(rdr2, "DefaultValue", "replNulls")

                Dim objData As New QuaneRex.DAL.svcAttributes()
                ' With chkAttr2 checked, the row is only listed with the lv44 wording and
                ' svcAttributes is not called.
                If chkAttr2.Checked = True Then

                    AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv84", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv44", "") & ProductSku)

                Else
                    Try

                        ' The call returns a count. Above zero is listed with lv85 as loaded,
                        ' while zero or less is listed with the lv87 and lv86 not-loaded wording.
                        If objData.LoadAttributesToProducts(DisplayOrder, IsRequired, SkuPrimaryKey, AttributePrimaryKey, TextPrompt, AttributeControlTypeId, ProductAttributeMappingIdPrimaryKey, SpecificationAttributeOptionIdPrimaryKey, AttributeOptionPrimaryKey, AttributeValuePrimaryKey, DefaultValue) > 0 Then
                            AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv84", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv85", "") & ProductSku)
                        Else
                            AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv87", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & ProductSku)
                        End If
                    Catch ex As Exception
                        ' A failing row is listed with the not-loaded message and the error text,
                        ' and the loop carries on with the next row.
                        AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv87", "") & AttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & ProductSku & " " & ex.Message)
                        Exit Try
                    End Try

                End If

            End If

        End While
        rdr2.Close()

        ' The closing lv39 line goes only to the list, not to the results file.
        AddToListviewAttr2(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        objStreamWriter.Close()
        objStreamWriter = Nothing
    End Sub

    ''' <summary>
    ''' t is ignored when clearing; the parameter lets the method match SetTextCallback so it can
    ''' pass itself to Invoke.
    ''' </summary>
    Public Sub ClearListViewAttr3(t As String)

        If ListViewAttr3.InvokeRequired Then
            ' It's on a different thread, so use Invoke.
            Dim x As New SetTextCallback(AddressOf ClearListViewAttr3)
            ' Invoke waits until the UI thread has run this same method, where InvokeRequired is
            ' false and the items are cleared.
            Me.Invoke(x, New Object() {(t)})

        Else

            ' It's on the same thread, no need for Invoke.
            ListViewAttr3.Items.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Adds one line of text to ListViewAttr3 and can be called from any thread, which is how the
    ''' load loops report each row.
    ''' </summary>
    Public Sub AddToListviewAttr3(t As String)

        'Instantiate a ListViewItem object and intialize it in a single statement.
        Dim toAdd As ListViewItem = New ListViewItem()
        ' Set the appropriate property values for toAdd.
        toAdd.Text = t

        ' Make sure a ListView control can be updated from a different thread.
        If ListViewAttr3.InvokeRequired Then
            ' It's on a different thread, so use Invoke.
            Dim x As New SetTextCallback(AddressOf AddToListviewAttr3)
            ' The item built above is dropped on this path, and the call on the UI thread builds
            ' its own item from t.
            Me.Invoke(x, New Object() {(t)})

        Else

            ' It's on the same thread, no need for Invoke.
            ListViewAttr3.Items.Add(toAdd)

        End If

    End Sub

    ''' <summary>
    ''' When chkAttr3 is checked, rows are only listed. Otherwise each row whose ProcessThis is true
    ''' has its images uploaded and goes to LoadAttributesDetailsToProducts, with the outcome
    ''' listed.
    ''' </summary>
    Public Sub LoadAttr3()

        'Loads the attributes tab control
        Dim tmpAttributeName As String = ""

        Dim GetFilePath As String = txtImport.Text
        Dim GetFileExt As String = ""

        Try
            GetFileExt = Replace(Path.GetExtension(GetFilePath), ".", "")
        Catch
            GetFileExt = "xls"
        End Try

        Dim cn As ExcelConnection
        Try
            ' A missing, locked or non-workbook file fails here and ends the load with a message.
            cn = GetConnection(GetFilePath, GetFileExt, True)
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid16", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try
        ClearListViewAttr3("")

        Dim cm As New clsCommon

        Dim cmd As ExcelCommand
        ' Same two-pass pattern as LoadAttr2: count the rows, close the reader, then execute again
        ' for the loading pass.
        cmd = New ExcelCommand("ProductVaraintAttributeDetails", cn)
        Dim rdr As ExcelDataReader
        Try
            rdr = cmd.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid16", "") & ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid14", ""), MessageBoxButtons.OK)
            Exit Sub
        End Try

        Dim rowcount As Integer = 0

        If rdr.HasRows Then
            While rdr.Read()
                rowcount += 1

            End While
        End If

        rdr.Close()
        Dim rdr2 As ExcelDataReader

        rdr2 = cmd.ExecuteReader()
        Dim t = tmpResultsFile
        Try

            If File.Exists(t) Then
                File.Delete(t)
            End If
        Catch exception As Exception
        End Try

        ' The results file is shared with LoadAttr2 through tmpResultsFile and objStreamWriter, so
        ' running this load replaces that load's file.
        objStreamWriter = File.AppendText(t)

        ' Write the values to the file.
        If chkAttr3.Checked = True Then

            AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
            objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv5", ""))
        End If

        AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)
        objStreamWriter.WriteLine(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv6", "") & Now)

        While rdr2.Read()

            ' As in LoadAttr2, each row read is counted and the first blank ProcessThis ends the
            ' loop.
            intTotTotals += 1

            'If blank exit out
            If IsDBNull(rdr2.Item("ProcessThis")) = True Then Exit While

            tmpProcessThis = LoadTmpFields(rdr2, "ProcessThis", "DefaultToTrue")

            If LCase(tmpProcessThis) = "true" Then

                Dim ProductSku As Object = LoadTmpFields(rdr2, "ProductNameAttribute", "replNulls")
                tmpAttributeName = LoadTmpFields(rdr2, "AttributeName", "replNulls")
                ' Double quotes are stored as &quot;, so 12" Pipe becomes 12&quot; Pipe. The list
                ' messages show the same encoded name.
                tmpAttributeName = Replace(tmpAttributeName, ControlChars.Quote, "&quot;")

                ' Missing adjustments, flags, cost, quantity and ids default to 0, while a missing
                ' DisplayOrder defaults to 1.
                Dim AttributeValueAMTAdj As Object = LoadTmpFields(rdr2, "PriceAdjustment", "DefaultTo0")
                Dim AttributeValueWeightAdj As Object = LoadTmpFields(rdr2, "WeightAdjustment", "DefaultTo0")
                Dim PreSelected As Object = LoadTmpFields(rdr2, "IsPreSelected", "DefaultTo0")
                Dim DisplayOrder As Object = LoadTmpFields(rdr2, "DisplayOrder", "DefaultTo1")

                Dim SkuPrimaryKey As Object = LoadTmpFields(rdr2, "hdnSku", "replNulls")
                Dim AttributeValuePrimaryKey As Object = LoadTmpFields(rdr2, "hdnAttr", "replNulls")
                Dim ColorSquaresRGB As Object = LoadTmpFields(rdr2, "ColorSquaresRgb", "replNulls")
                Dim AttributeValueTypeId As Object = LoadTmpFields(rdr2, "AttributeValueTypeId", "DefaultTo0")
                Dim AttributeValueCost As Object = LoadTmpFields(rdr2, "Cost", "DefaultTo0")
                Dim AttributeValueAssociatedProductId As Object = LoadTmpFields(rdr2, "AssociatedProductId", "DefaultTo0")
                Dim AttributeValueQty As Object = LoadTmpFields(rdr2, "Qty", "DefaultTo0")

                'build images array
                'images retrieved as semicolon delim
                tmpImageProcessInd = LoadTmpFields(rdr2, "ProcessImages", "DefaultToFalse")
                ' tmpImagePath and tmpImageNameArray are class-level, so each row overwrites the
                ' previous row's values before ImageUpload reads them.
                tmpImagePath = LoadTmpFields(rdr2, "ImagePath", "replNulls")

                If tmpImagePath.Trim <> "" Then
                    ' One trailing separator is removed, so C:\img\ becomes C:\img and a/b/
                    ' becomes a/b, while C:\img is left as it is.
                    If Mid(tmpImagePath, Len(tmpImagePath), 1) = "\" Or Mid(tmpImagePath, Len(tmpImagePath), 1) = "/" Then
                        tmpImagePath = Mid(tmpImagePath, 1, Len(tmpImagePath) - 1)
                    End If
                End If

                ' Image names come as one semicolon-separated cell, so a.jpg;b.jpg becomes a
                ' two-element array.
                tmpImageNameArray = Split(LoadTmpFields(rdr2, "ImageName", "replNulls"), ";")

                ' The upload runs before the chkAttr3 check, so it happens for every processed row
                ' in either branch, and its integer result is passed on to
                ' LoadAttributesDetailsToProducts.
                Dim SQLImageStatusResults As Integer = ImageUpload(tmpImagePath, tmpImageNameArray)

                Dim objData As New QuaneRex.DAL.svcAttributes()
                If chkAttr3.Checked = True Then

                    AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv88", "") & tmpAttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv44", "") & ProductSku)

                Else
                    Try

                        ' Above zero is listed with lv85 as loaded, while zero or less is listed
                        ' with the lv89 and lv86 not-loaded wording.
                        If objData.LoadAttributesDetailsToProducts(DisplayOrder, PreSelected, tmpAttributeName, SkuPrimaryKey, AttributeValuePrimaryKey, AttributeValueAMTAdj, AttributeValueWeightAdj, ColorSquaresRGB, AttributeValueCost, AttributeValueQty, SQLImageStatusResults, AttributeValueAssociatedProductId, AttributeValueTypeId) > 0 Then
                            AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv88", "") & tmpAttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv85", "") & ProductSku)
                        Else
                            AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv89", "") & tmpAttributeName & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv86", "") & ProductSku)
                        End If
                    Catch ex As Exception
                        ' A failing row shows a modal box naming its sku and attribute value keys.
                        ' The loop waits until it is dismissed and then carries on with the next
                        ' row, with no list entry for that row.
                        MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid17", "") & ex.Message & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid18", "") & SkuPrimaryKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid19", "") & AttributeValuePrimaryKey & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid20", ""))
                        Exit Try
                    End Try

                End If

            End If

        End While
        rdr2.Close()

        ' The closing lv39 line goes only to the list, before the results file is closed.
        AddToListviewAttr3(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv39", ""))
        objStreamWriter.Close()
        objStreamWriter = Nothing

    End Sub

    ''' <summary>
    ''' Same pattern as ClearListViewAttr3: t is unused and exists only to fit SetTextCallback for
    ''' Invoke.
    ''' </summary>
    Public Sub ClearListViewspec1(t As String)

        If ListViewspec1.InvokeRequired Then
            ' It's on a different thread, so use Invoke.
            Dim x As New SetTextCallback(AddressOf ClearListViewspec1)
            ' Invoke waits until the UI thread has re-run this method and cleared ListViewspec1.
            Me.Invoke(x, New Object() {(t)})

        Else

            ' It's on the same thread, no need for Invoke.
            ListViewspec1.Items.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Adds one line of text to ListViewspec1 and can be called from any thread.
    ''' </summary>
    Public Sub AddToListviewspec1(t As String)

        'Instantiate a ListViewItem object and intialize it in a single statement.
        Dim toAdd As ListViewItem = New ListViewItem()
        ' Set the appropriate property values for toAdd.
        toAdd.Text = t

        ' Make sure a ListView control can be updated from a different thread.
        If ListViewspec1.InvokeRequired Then
            ' It's on a different thread, so use Invoke.
            Dim x As New SetTextCallback(AddressOf AddToListviewspec1)
            ' On this path the item built above is discarded, and the call on the UI thread
            ' creates a new one from t.
            Me.Invoke(x, New Object() {(t)})

        Else

            ' It's on the same thread, no need for Invoke.
            ListViewspec1.Items.Add(toAdd)

        End If

    End Sub

#End Region

End Class
