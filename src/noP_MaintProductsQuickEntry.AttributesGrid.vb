' Supports a product quick-entry form by building and handling its attribute grid and by switching
' its download and recurring options. AddGvattColumns creates named columns, and gvatt_CellEndEdit
' reads those same names to save each edited row through svcAttributes. An edit on an existing
' attribute value updates that value and its product-attribute mapping. An edit on a new row
' reuses or creates the mapping and inserts the value, then writes the new ids into hidden
' columns, so the next edit of that row takes the update path. Deleting a row deletes its
' attribute value, and the two checkbox handlers show the download tab's controls or enable the
' recurring cycle fields.
Imports Telerik.WinControls.UI
Imports quaneRex.clsCommon
Imports QuaneRex.DAL
Imports QuaneRex.BAL
Imports System.Web.Services


Partial Public Class noP_MaintProductsQuickEntry
    Inherits frmCommon

    ''' <summary>
    ''' Grid template that is refreshed after an edit copies the type and validation settings across
    ''' rows of the same attribute.
    ''' </summary>
    Friend WithEvents gvAttrMaster As Telerik.WinControls.UI.MasterGridViewTemplate

    ''' <summary>
    ''' Column names are the keys used for every cell lookup in this form. Errors are ignored; a
    ''' failure while loading the attribute list leaves the name column without choices.
    ''' </summary>
    Sub AddGvattColumns(ByVal gv As RadGridView)
        Try
            ''''add the gv columns that are in the gridview config dialog
            Dim column1 As New GridViewTextBoxColumn("colAtId", "colAtId")
            column1.HeaderText = "AttributeId"
            column1.IsVisible = False
            gv.Columns.Add(column1)
            'cmbAttr
            Dim cmbAttrx As New GridViewComboBoxColumn("cmbattr", "cmbattr")
            Try
                ' With Id as the value member, the cmbattr cell holds the attribute Id rather than
                ' the shown name, and the edit handler compares and saves that Id.
                cmbAttrx.DataSource = svcAttributes.GetAttributes()
            Catch exAttr As Exception
            End Try
            cmbAttrx.ValueMember = "Id"
            cmbAttrx.DisplayMember = "Name"
            cmbAttrx.HeaderText = "Name"
            cmbAttrx.Width = "30"
            gv.Columns.Add(cmbAttrx)
            Dim column2 As New GridViewTextBoxColumn("colValue", "colValue")
            column2.HeaderText = "Value"
            gv.Columns.Add(column2)
            Dim column3 As New GridViewTextBoxColumn("colColorSquaresRGB", "colColorSquaresRGB")
            column3.HeaderText = "Color Squares RGB"
            gv.Columns.Add(column3)
            Dim column4 As New GridViewTextBoxColumn("colPriceAdj", "colPriceAdj")
            column4.HeaderText = "Price Adj"
            gv.Columns.Add(column4)
            Dim column5 As New GridViewTextBoxColumn("colWeightAdj", "colWeightAdj")
            column5.HeaderText = "Weight Adj"
            gv.Columns.Add(column5)
            Dim column6 As New GridViewTextBoxColumn("colCost", "colCost")
            column6.HeaderText = "Cost"
            gv.Columns.Add(column6)
            Dim column7 As New GridViewTextBoxColumn("colQty", "colQty")
            column7.HeaderText = "Qty"
            gv.Columns.Add(column7)
            Dim column8 As New GridViewTextBoxColumn("colDisplayOrder", "colDisplayOrder")
            column8.HeaderText = "Disp Order"
            gv.Columns.Add(column8)
            Dim column9 As New GridViewCheckBoxColumn("colPreSelected", "colPreSelected")
            column9.HeaderText = "Pre Select?"
            gv.Columns.Add(column9)
            Dim column10 As New GridViewTextBoxColumn("colAssociatedProductId", "colAssociatedProductId")
            column10.HeaderText = "Assoc Prod Id"
            gv.Columns.Add(column10)
            Dim column11 As New GridViewComboBoxColumn("colType", "colType")
            ' These eight strings must match exactly the ones compared in gvatt_CellEndEdit, where
            ' each becomes a control type id; any other text maps to 0.
            column11.DataSource = New String() {"Dropdown List", "Radio Button List", "Checkbox List", "Textbox", "MultiLine Textbox", "Date Picker", "File Upload", "Color Squares"}
            column11.FieldName = "colType"
            column11.HeaderText = "Type"
            gv.Columns.Add(column11)
            Dim column12 As New GridViewTextBoxColumn("colValidationMinLength", "colValidationMinLength")
            column12.HeaderText = "ValidationMinLength"
            gv.Columns.Add(column12)
            Dim column13 As New GridViewTextBoxColumn("colValidationMaxLength", "colValidationMaxLength")
            column13.HeaderText = "ValidationMaxLength"
            gv.Columns.Add(column13)
            Dim column14 As New GridViewTextBoxColumn("colValidationFileAllowedExtensions", "colValidationFileAllowedExtensions")
            column14.HeaderText = "ValidationFileAllowedExtensions"
            gv.Columns.Add(column14)
            Dim column15 As New GridViewTextBoxColumn("colValidationFileMaximumSize", "colValidationFileMaximumSize")
            column15.HeaderText = "ValidationFileMaximumSize"
            gv.Columns.Add(column15)
            Dim column16 As New GridViewTextBoxColumn("colDefaultValue", "colDefaultValue")
            column16.HeaderText = "Default Value"
            gv.Columns.Add(column16)
            ' Hidden id columns (colAtId above, colAttrValueId and colPVMapId) start empty and are
            ' filled by the edit handler once the row has been inserted.
            Dim columnAV As New GridViewTextBoxColumn("colAttrValueId", "colAttrValueId")
            columnAV.HeaderText = "Attribute Value Id"
            columnAV.IsVisible = False
            gv.Columns.Add(columnAV)
            Dim columnPvMap As New GridViewTextBoxColumn("colPVMapId", "colPVMapId")
            columnPvMap.HeaderText = "colPVMapId"
            columnPvMap.IsVisible = False
            gv.Columns.Add(columnPvMap)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub gvatt_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvatt.CellEndEdit
        ' The row is processed only when hdnProductID holds a product id; before that, ending an
        ' edit writes nothing to the attribute tables.
        If hdnProductID.Text <> "" Then DoSave()

        Dim value As Object = e.Row.Cells("colValue").Value
        Dim attvalueid As Object = e.Row.Cells("colAttrValueId").Value
        Dim AtID As Object = e.Row.Cells("cmbattr").Value
        Dim PVMapId As Object = e.Row.Cells("colPVMapId").Value
        Dim colColorSquaresRGB As Object = e.Row.Cells("colColorSquaresRGB").Value
        Dim colPriceAdj As Object = e.Row.Cells("colPriceAdj").Value
        Dim colWeightAdj As Object = e.Row.Cells("colWeightAdj").Value
        Dim colQty As Object = e.Row.Cells("colQty").Value
        Dim colCost As Object = e.Row.Cells("colCost").Value
        Dim colDisplayOrder As Object = e.Row.Cells("colDisplayOrder").Value
        Dim colPreSelected As Object = e.Row.Cells("colPreSelected").Value
        Dim colAssociatedProductId As Object = e.Row.Cells("colAssociatedProductId").Value
        ' The three numeric validation fields are passed through a.DefaultTo0 and are held as
        ' Double, while the two text fields are passed through a.replNulls.
        Dim ValidationMinLength As Double = a.DefaultTo0(e.Row.Cells("colValidationMinLength").Value)
        Dim ValidationMaxLength As Double = a.DefaultTo0(e.Row.Cells("colValidationMaxLength").Value)
        Dim ValidationFileAllowedExtensions As Object = a.replNulls(e.Row.Cells("colValidationFileAllowedExtensions").Value)
        Dim ValidationFileMaximumSize As Double = a.DefaultTo0(e.Row.Cells("colValidationFileMaximumSize").Value)
        Dim DefaultValue As Object = a.replNulls(e.Row.Cells("colDefaultValue").Value)
        Dim iGetProductAttrMapValue As Integer
        Dim GetPVAVMap As List(Of Product_ProductAttribute_Mapping)
        Dim obj As Product_ProductAttribute_Mapping
        Dim obj2 As QuaneRex.DAL.ProductAttributeValue

        ''if product has been created then...
        If hdnProductID.Text <> "" Then
            'get AttributeControlTypeId based on dropdowlist selection in grid view
            Dim selectednametype As String = e.Row.Cells("colType").Value
            ' Maps the shown type text to the stored control type id, for example "MultiLine
            ' Textbox" gives 10 and "Color Squares" gives 40, while an empty or unknown cell gives
            ' 0.
            Dim iAttributeControlTypeID As Integer = 0

            If selectednametype = "Dropdown List" Then
                iAttributeControlTypeID = 1
            ElseIf selectednametype = "Radio Button List" Then
                iAttributeControlTypeID = 2
            ElseIf selectednametype = "Checkbox List" Then
                iAttributeControlTypeID = 3
            ElseIf selectednametype = "Textbox" Then
                iAttributeControlTypeID = 4
            ElseIf selectednametype = "MultiLine Textbox" Then
                iAttributeControlTypeID = 10
            ElseIf selectednametype = "Date Picker" Then
                iAttributeControlTypeID = 20
            ElseIf selectednametype = "File Upload" Then
                iAttributeControlTypeID = 30
            ElseIf selectednametype = "Color Squares" Then
                iAttributeControlTypeID = 40
            Else
                iAttributeControlTypeID = 0
            End If

            ''update Attribute Value info in database if Attribute Value Id exists
            If Not e.Row.Cells("colAttrValueId").Value = Nothing Then
                ' The value's own fields are saved by its id, and the control type and validation
                ' fields are then saved on the mapping found through colPVMapId.
                svcAttributes.UpdateProductAttributeValue_Name_ById(attvalueid, value, colColorSquaresRGB, colPriceAdj, colWeightAdj, colQty, colCost, colDisplayOrder, colPreSelected, colAssociatedProductId)
                GetPVAVMap = svcAttributes.Get_PVAVMapById(PVMapId)
                For Each obj In GetPVAVMap
                    ''updates the Product Attribute mapping info (control type info) in DB
                    svcAttributes.UpdateProduct_ProductAttribute_MappingById(PVMapId, obj.TextPrompt, obj.IsRequired, iAttributeControlTypeID, obj.DisplayOrder, ValidationMinLength, ValidationMaxLength, ValidationFileAllowedExtensions, ValidationFileMaximumSize, DefaultValue)
                    ' A mapping's settings are shared by every value of that attribute, so each
                    ' grid row with the same cmbattr Id is given the new type and validation cells
                    ' to keep the rows consistent.
                    For Each vrow As GridViewRowInfo In (Me.gvatt.Rows)
                        'update the rows of the same attribute in the gridview
                        If vrow.Cells("cmbattr").Value = AtID Then
                            vrow.Cells("colType").Value = selectednametype
                            vrow.Cells("colDefaultValue").Value = DefaultValue
                            vrow.Cells("colValidationMinLength").Value = ValidationMinLength
                            vrow.Cells("colValidationMaxLength").Value = ValidationMaxLength
                            vrow.Cells("colValidationFileAllowedExtensions").Value = ValidationFileAllowedExtensions
                            vrow.Cells("colValidationFileMaximumSize").Value = ValidationFileMaximumSize
                        End If
                    Next
                    Me.gvAttrMaster.Refresh()
                Next

            ElseIf Not e.Row.Cells("cmbattr").Value = Nothing Then
                'add AttributeValue to PVAV_Mapping and ProductAttributeValue...
                Dim colNameValue As String = value
                iGetProductAttrMapValue = 0
                ' Reuses the product's existing mapping for this attribute so that several values
                ' share one mapping. If the lookup returns more than one, the loop keeps the Id of
                ' the last.
                GetPVAVMap = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(hdnProductID.Text, AtID)
                If GetPVAVMap.Count > 0 Then
                    For Each obj In GetPVAVMap
                        iGetProductAttrMapValue = obj.Id
                    Next
                Else
                    '''INSERT new PVAVMapping
                    '''get return value of id
                    obj = New Product_ProductAttribute_Mapping
                    obj.AttributeControlTypeId = iAttributeControlTypeID
                    ' A new mapping starts at display order 1 and is not required. Its control
                    ' type and validation limits come from the row being edited.
                    obj.DisplayOrder = 1
                    obj.IsRequired = False
                    obj.ProductId = hdnProductID.Text
                    obj.ProductAttributeId = AtID
                    obj.ValidationFileAllowedExtensions = ValidationFileAllowedExtensions
                    obj.ValidationFileMaximumSize = ValidationFileMaximumSize
                    obj.ValidationMaxLength = ValidationMaxLength
                    obj.ValidationMinLength = ValidationMinLength
                    'create new entry and save new entry Id
                    Try
                        ' If this insert throws, the error is shown and the mapping id stays 0,
                        ' so no attribute value is inserted below.
                        iGetProductAttrMapValue = svcAttributes.InsertProduct_ProductAttribute_Mapping(obj)
                        'Update colType of the rows with this attribute
                        For Each vrow As GridViewRowInfo In (Me.gvatt.Rows)
                            If vrow.Cells("cmbattr").Value = AtID Then
                                vrow.Cells("colType").Value = selectednametype
                            End If
                        Next
                        Me.gvAttrMaster.Refresh()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

                ' The new value takes its fields from the row's cells, and its
                ' AttributeValueTypeId is set to the control type id worked out above.
                obj2 = New ProductAttributeValue
                obj2.ProductAttributeMappingId = iGetProductAttrMapValue
                obj2.Name = colNameValue
                obj2.ColorSquaresRgb = colColorSquaresRGB
                obj2.PriceAdjustment = colPriceAdj
                obj2.WeightAdjustment = colWeightAdj
                obj2.IsPreSelected = colPreSelected
                obj2.DisplayOrder = colDisplayOrder
                obj2.AssociatedProductId = colAssociatedProductId
                obj2.AttributeValueTypeId = iAttributeControlTypeID
                obj2.Cost = colCost
                obj2.Quantity = colQty

                'insert new attribute value row and use its id
                If iGetProductAttrMapValue <> 0 Then
                    attvalueid = svcAttributes.InsertProductAttributeValue(obj2)
                    e.Row.Cells("colAttrValueId").Value = attvalueid
                    e.Row.Cells("colAtId").Value = AtID
                    e.Row.Cells("colPVMapId").Value = iGetProductAttrMapValue
                End If
            End If
        End If
    End Sub

    Private Sub gvatt_UserAddingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles gvatt.UserAddingRow
    End Sub

    Private Sub gvatt_UserDeletingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles gvatt.UserDeletingRow
        ''DELETE the attribute value of the row
        Dim iRowAttId As Integer = e.Rows(0).Cells("colAtId").Value
        Dim iRowVAId As Integer = e.Rows(0).Cells("colAttrValueId").Value
        Try
            ' Only the attribute value is deleted; its mapping stays. If the delete fails, the
            ' error is shown and the row stays in the grid, because the event is cancelled.
            svcAttributes.DeleteProductAttributeValuesById(iRowVAId)
        Catch ex As Exception
            e.Cancel = True
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Any exception while switching the tab is discarded, so the checkbox state can change even
    ''' when the tab's contents fail to update.
    ''' </summary>
    Private Sub chkIsDownload_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkIsDownload.CheckedChanged
        Try
            If chkIsDownload.Checked Then
                toggleDownloadTab("show")
            Else
                toggleDownloadTab("hide")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Takes "show" or "hide". The four file name and URL fields are always cleared first, so
    ''' "hide" leaves them empty and "show" fills them again, and any other text only clears them.
    ''' </summary>
    Sub toggleDownloadTab(ByVal func As String)
        Dim strDownloadID As String = Me.lblhdnDownloadID.Text
        Dim strSampleDownloadID As String = Me.lblhdnSampleDownloadID.Text
        lblSampleDownloadFile.Text = "" 'used to hold Sample Downloaded filename
        txtSampleDownloadURL.Text = "" 'used to hold Sample Download File Product Url
        lblDownloadFile.Text = "" 'used to store fullname of Downloaded file
        txtDownloadURL.Text = ""  'used to store Download File Product URL

        If func = "show" Then
            Dim ctl As Control
            'show downloadable product tab
            For Each ctl In pgDownload.Controls
                ctl.Visible = True
            Next
            Me.lblhdnSampleDownloadID.Visible = False
            Me.lblhdnDownloadID.Visible = False
            Me.DownloadActivationTypeTextBox.Visible = False
            ''Show download file and sample download file
            Dim dl, sampledl As List(Of Download)
            Dim dlItem As Download
            Try
                ' Looks up the main download by the id kept in the hidden label. If several come
                ' back, the last one's file name and URL remain, and a failed lookup leaves both
                ' fields blank.
                dl = svcProduct.GetAllDownloadByID(strDownloadID)
                If dl.Count > 0 Then
                    For Each dlItem In dl
                        lblDownloadFile.Text = dlItem.Filename + dlItem.Extension
                        txtDownloadURL.Text = dlItem.DownloadUrl
                    Next
                End If
            Catch ex As Exception

            End Try
            Try
                ' The sample download is looked up the same way from its own hidden id, and a
                ' failure here does not affect the main download fields.
                sampledl = svcProduct.GetAllDownloadByID(strSampleDownloadID)
                If sampledl.Count > 0 Then
                    For Each dlItem In sampledl
                        lblSampleDownloadFile.Text = dlItem.Filename + dlItem.Extension
                        txtSampleDownloadURL.Text = dlItem.DownloadUrl
                    Next
                End If
            Catch ex As Exception

            End Try
        ElseIf func = "hide" Then
            'hide downloadable product tab
            Dim ctl As Control
            For Each ctl In pgDownload.Controls
                ctl.Visible = False
            Next
            ' Label33DL and the checkbox stay visible after everything else is hidden, so the user
            ' can tick the box again to reopen the tab.
            CType(pgDownload.Controls("Label33DL"), Label).Visible = True
            chkIsDownload.Visible = True
        End If
    End Sub

    Private Sub chkIsRecurring_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkIsRecurring.CheckedChanged
        Try
            ' The three cycle fields are editable only while the product is marked recurring, and
            ' unticking disables them without clearing their text.
            If chkIsRecurring.Checked Then
                txtCyclePeriod.Enabled = True
                txtCycleLength.Enabled = True
                txtTotalCycles.Enabled = True
            Else
                txtCyclePeriod.Enabled = False
                txtCycleLength.Enabled = False
                txtTotalCycles.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
