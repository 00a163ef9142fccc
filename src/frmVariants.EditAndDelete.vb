' Handles deleting and editing attribute groups in the hierarchical gvProducts2 grid and keeps the
' group tables (headers, details and their link tables) in step with the per-product attribute
' mappings and values reached through svcAttributes. A group header stands for one product
' attribute and owns detail rows. AddAttributetoProductWorker copies a header's details onto a
' product as attribute values and writes header-to-variant and detail-to-value links.
' btnLoadExisting_Click_1 works in the opposite direction, rebuilding groups from every product's
' existing attributes. Deleting a group row follows those links back to remove product-side values
' when chkApplyChildChangestoProducts is checked, while Panel1 and the search combos handle adding
' attributes and choosing search criteria.
Imports QuaneRex.DAL
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class frmVariants
    Inherits frmCommon


#Region "Gvproducts2"


    ''' <summary>
    ''' Header and detail rows are told apart by which cells they carry: a "ProductAttributeId" cell
    ''' marks a header and a "Name" cell marks a detail. The two checks are independent, so a row
    ''' with both cells runs both branches. Only e.Rows(0) is handled, and e.Cancel is never set, so
    ''' the grid removes the row whatever happens in the database.
    ''' </summary>
    Private Sub gvProducts2_UserDeletingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles gvProducts2.UserDeletingRow

        'This is for deleting QuaneRex header.
        If e.Rows(0).Cells("ProductAttributeId") IsNot Nothing Then
            Dim tmpHeaderId As Integer = e.Rows(0).Cells("Id").Value
            Dim tmpAttributeId As Integer = CType(e.Rows(0), GridViewHierarchyRowInfo).Cells("ProductAttributeId").Value
            ' The first cell's value is taken as the header name, and it is what the variant
            ' lookup below is given.
            Dim tmpHeaderName As String = CType(e.Rows(0), GridViewHierarchyRowInfo).Cells(0).Value

            ' With the checkbox cleared, nothing is deleted from the database for this row. With
            ' it checked, the header and its variant links are deleted even when the user picks
            ' Cancel; Cancel only skips removing the linked product attributes.
            If chkApplyChildChangestoProducts.Checked = True Then
                ' Dialog text and caption come from ClsLanguages keys; only OK goes on to walk
                ' every variant linked to this header name.
                If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                    'user wants to delete the QuaneRexHeader and detail rows, which are now mapped to productVariant rows (this is where one has to delete the mapping and productattributevalues that is related to every productVariant with this group attribute is linked to.

                    Dim m = svcQuaneRexAttr.GetAllAttrHeader_ProductVariant_Mapping_ByfkQuaneRexAttrHeaderid(tmpHeaderName)

                    'this is where one deletes all the rows in pvav mapping and pav.
                    For Each mapping In m
                        Dim tempMappingId As Integer = 0

                        'we pass in the actual attribute id, not the mapping id (as there are 2 different mapping tables we are using, one has the child id that is needed here).
                        Dim tmpMappingRecords = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(mapping.fkProductVariantId, tmpAttributeId)

                        ' A variant with no mapping for this attribute gives Count 0 and is
                        ' skipped.
                        If tmpMappingRecords.Count > 0 Then
                            For Each rec In tmpMappingRecords
                                tempMappingId = rec.Id

                                'we just need the id, (not the productattribute id), in order to delete rows below.

                                'deleting the table rows is done here.
                                svcAttributes.DeleteProductAttributeValuesByProductAttributeMappingId(tempMappingId)
                                ' The values go first because they are located by the mapping id
                                ' that is removed on this line.
                                svcAttributes.DeleteProduct_ProductAttribute_MappingById(tempMappingId)

                            Next
                        End If
                    Next
                End If

                'delete from quanerexheader table.
                svcQuaneRexAttr.DeleteAttrHeader(tmpHeaderId)

                'delete from QuaneRexHeader_PVAV_mapping table
                svcQuaneRexAttr.DeleteAttrHeaderProductVariantMapping_By_QuaneRexAttrHeaderId(tmpHeaderId)
            End If

        End If

        'This is for deleting QuaneRex Detail.
        If e.Rows(0).Cells("Name") IsNot Nothing Then
            ' The detail id is held as a String and passed that way to both detail deletes below.
            Dim tmpDetailId As String = e.Rows(0).Cells("Id").Value
            Dim tmpDetailName As String = e.Rows(0).Cells("Name").Value
            ' The header name comes from the first cell of the parent row, so this branch expects
            ' the detail to sit under a header in the hierarchy; it finds linked variants the same
            ' way the header branch does.
            Dim tmpParentHeaderName As String = CType(e.Rows(0).Parent, GridViewHierarchyRowInfo).Cells(0).Value

            ' Same rule as the header branch: unchecked means no database change, and Cancel still
            ' removes the detail and its mapping but leaves product values in place.
            If chkApplyChildChangestoProducts.Checked = True Then
                If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm4", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                    'user wants to delete the QuaneRexHeader and detail rows, which are now mapped to productVariant rows (this is where one has to delete the mapping and productattributevalues that is related to every productVariant with this group attribute is linked to.

                    Dim m = svcQuaneRexAttr.GetAllAttrHeader_ProductVariant_Mapping_ByfkQuaneRexAttrHeaderid(tmpParentHeaderName)

                    For Each mapping In m
                        ' Product values are matched by variant id and the detail's name, going by
                        ' this call, rather than through the detail-to-value link table; for
                        ' example, deleting detail "Red" targets "Red" values on each variant
                        ' mapped to the group.
                        svcAttributes.DeleteProductAttributeValuesByProductVariantIdandName(mapping.fkProductVariantId, tmpDetailName)
                    Next
                End If

                'delete from quanerexDetail table.
                svcQuaneRexAttr.DeleteAttrDetail(tmpDetailId)

                'delete from QuaneRexDetail_PVAV_mapping table
                svcQuaneRexAttr.DeleteAttrDetailPVAVMapping_By_QuaneRexAttrDetailId(tmpDetailId)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Empty handler, so finishing a cell edit in gvProducts2 saves nothing from here.
    ''' </summary>
    Private Sub gvProducts2_CellEndEdit(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvProducts2.CellEndEdit

    End Sub

    ''' <summary>
    ''' The attribute picked in a group row is kept for gvProducts2_UserAddingRow, which reads it from
    ''' lblhdnSelectedAttributeIdForNewRow; the "Add New" entry (Id 0) opens Panel1.
    ''' </summary>
    Private Sub gvProducts2_CellValueChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles gvProducts2.CellValueChanged
        ' Only a numeric value in the AttributeName column is kept; changes in other columns and
        ' non-numeric text return at once.
        If e.Column.Name <> "AttributeName" OrElse Not IsNumeric(e.Value) Then Exit Sub
        lblhdnSelectedAttributeIdForNewRow.Text = e.Value
        ' The id stays stored for the next added row even when 0 opens Panel1.
        If e.Value = 0 Then Panel1.Visible = True
    End Sub

#End Region

    ''' <summary>
    ''' There is no Handles clause, so this runs only where attached with AddHandler. If sender is
    ''' not a RadDropDownListElement, the cast throws, the error is swallowed and strOption stays
    ''' "", so Panel1 stays hidden.
    ''' </summary>
    Private Sub SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strOption As String = ""
        Try
            strOption = CType(sender, RadDropDownListElement).Text

        Catch ex As Exception

        End Try
        ' The match is on the fixed text "Add New", not on a ClsLanguages lookup.
        If strOption = "Add New" Then
            Panel1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads every group and resets lblPVID to "0", the same work RadButton1_Click does.
    ''' </summary>
    Private Sub btnLoadGVProducts2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadGVProducts2.Click
        BindGVProduct2("All", 0)
        lblPVID.Text = "0"
    End Sub

    ''' <summary>
    ''' Only hides gvProducts; its rows are not cleared.
    ''' </summary>
    Public Sub ClearDatagrid()
        gvProducts.Visible = False
    End Sub

    Public Sub AddAttributetoProductWorker(ByVal tmpProductID As Integer, ByVal tmpProductAttributeId As Integer, ByVal tmpQuaneRexAttrHeaderId As Integer)
        ' Existing values for this product and attribute are cleared first while the mapping rows
        ' are kept, so the header's details replace those values rather than adding to them.
        Dim m = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(tmpProductID, tmpProductAttributeId)

        For Each rec In m
            Dim tmpid As Integer = rec.Id
            svcAttributes.DeleteProductAttributeValuesByProductAttributeMappingId(tmpid)
        Next

        ' Settings for a new mapping are borrowed from mappings of the same attribute on any
        ' product. With several rows the last one wins; for example, display orders 2 then 5 give
        ' 5. With none, the defaults below apply: empty prompt, required, control type 1, display
        ' order 1 and an empty default value.
        Dim tempdata1 = svcAttributes.Get_PVAVMapByProductAttributeId(tmpProductAttributeId)

        Dim tempTextPrompt As String = ""
        Dim tempIsRequired As Boolean = True
        Dim tempAttributeControlTypeId As Integer = 1
        Dim tempDisplayOrder As Integer = 1
        Dim tmpDefaultValue As String = ""

        For Each rec In tempdata1
            tempTextPrompt = rec.TextPrompt
            tempIsRequired = rec.IsRequired
            tempAttributeControlTypeId = rec.AttributeControlTypeId
            tempDisplayOrder = rec.DisplayOrder
            tmpDefaultValue = rec.DefaultValue
        Next

        Dim existingproduct_productAttributeMappingID As Integer = 0
        ' Queried again after the value deletes. An existing mapping is reused, taking the last id
        ' when there are several; otherwise one is inserted and its returned id is used, so every
        ' value below hangs off a single mapping.
        Dim tmpProduct_ProductAttribute_Mapping = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(tmpProductID, tmpProductAttributeId)

        If tmpProduct_ProductAttribute_Mapping.Count > 0 Then
            For Each rec In tmpProduct_ProductAttribute_Mapping
                existingproduct_productAttributeMappingID = rec.Id
            Next
        Else
            Dim ClsProduct_ProductAttribute_Mapping As New Product_ProductAttribute_Mapping
            ClsProduct_ProductAttribute_Mapping.ProductId = tmpProductID
            ClsProduct_ProductAttribute_Mapping.ProductAttributeId = tmpProductAttributeId
            ClsProduct_ProductAttribute_Mapping.TextPrompt = tempTextPrompt
            ClsProduct_ProductAttribute_Mapping.IsRequired = tempIsRequired
            ClsProduct_ProductAttribute_Mapping.AttributeControlTypeId = tempAttributeControlTypeId
            ClsProduct_ProductAttribute_Mapping.DisplayOrder = tempDisplayOrder
            ClsProduct_ProductAttribute_Mapping.DefaultValue = tmpDefaultValue

            existingproduct_productAttributeMappingID = svcAttributes.InsertProduct_ProductAttribute_Mapping(ClsProduct_ProductAttribute_Mapping)
        End If

        Dim tmpAttrDetailRows = svcQuaneRexAttr.GetAllAttrDetailByHeaderId(tmpQuaneRexAttrHeaderId)

        ' Each detail becomes a new product value carrying its display order, preselection, price
        ' and weight adjustments and colour. The returned value id is linked back to the detail so
        ' later deletes can follow it. A header with no details adds no values but still gets the
        ' variant link below.
        For Each rec In tmpAttrDetailRows

            Dim tmpProductAttributeValue As New ProductAttributeValue

            tmpProductAttributeValue.ProductAttributeMappingId = existingproduct_productAttributeMappingID
            tmpProductAttributeValue.DisplayOrder = rec.DisplayOrder
            tmpProductAttributeValue.IsPreSelected = rec.IsPreSelected
            tmpProductAttributeValue.Name = rec.Name
            tmpProductAttributeValue.PriceAdjustment = rec.PriceAdjustment
            tmpProductAttributeValue.WeightAdjustment = rec.WeightAdjustment
            tmpProductAttributeValue.ColorSquaresRgb = rec.ColorSquaresRgb

            Dim tmpAttrDetailId As Integer = svcAttributes.InsertProductAttributeValue(tmpProductAttributeValue)

            Dim tmpAttrDetail_PVAV_Mapping As New QuaneRexAttrDetail_PVAV_Mapping

            tmpAttrDetail_PVAV_Mapping.fkPVAVId = tmpAttrDetailId
            tmpAttrDetail_PVAV_Mapping.fkQuaneRexAttrDetailId = rec.Id

            svcQuaneRexAttr.InsertNewAttrDetail_PVAV_Mapping(tmpAttrDetail_PVAV_Mapping)

        Next
        ' The header-to-variant link is added on each call without checking for an existing one;
        ' gvProducts2_UserDeletingRow reads these links to find the affected variants.
        Dim tmpAttrHeader_ProductVariant_Mapping As New QuaneRexAttrHeader_ProductVariant_Mapping
        tmpAttrHeader_ProductVariant_Mapping.fkQuaneRexAttrHeaderId = tmpQuaneRexAttrHeaderId
        tmpAttrHeader_ProductVariant_Mapping.fkProductVariantId = tmpProductID
        svcQuaneRexAttr.InsertNewAttrHeader_ProductVariant_Mapping(tmpAttrHeader_ProductVariant_Mapping)

    End Sub

    ''' <summary>
    ''' Link tables are emptied before the detail and header tables they point at, and details
    ''' before headers. Only group tables are touched; product mappings and values stay.
    ''' </summary>
    Private Sub DeleteQuaneRexAttrs()
        svcQuaneRexAttr.DeleteAttrDetailPVAVMapping_All()
        svcQuaneRexAttr.DeleteAttrHeaderProductVariantMapping_All()
        svcQuaneRexAttr.DeleteAttrDetailAll()
        svcQuaneRexAttr.DeleteAttrHeaderAll()
    End Sub

    ''' <summary>
    ''' Removes an attribute from a product. For each mapping of the product and attribute pair, it
    ''' deletes the values, then the mapping, then the group entries for that attribute and product.
    ''' With no mapping nothing is deleted, group entries included; with several mappings,
    ''' DeleteQuaneRexTableEntries runs once per mapping.
    ''' </summary>
    Private Sub DeleteMappingForProductandAttributeWorker(ByVal tmpProductID As Integer, ByVal tmpAttributeId As Integer)

        Dim m = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(tmpProductID, tmpAttributeId)

        Dim tempMappingId As Integer = 0

        If m.Count > 0 Then
            For Each rec In m
                tempMappingId = rec.Id

                svcAttributes.DeleteProductAttributeValuesByProductAttributeMappingId(tempMappingId)
                svcAttributes.DeleteProduct_ProductAttribute_MappingById(tempMappingId)
                svcQuaneRexAttr.DeleteQuaneRexTableEntries(tmpAttributeId, tmpProductID)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Fills cmbSearchBy with five localized choices. Selecting index 0 lets
    ''' cmbSearchBy_SelectedIndexChanged set up the matching criteria control when the index
    ''' actually changes.
    ''' </summary>
    Public Sub PopulateSearchCriteria()

        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", ""))
        cmbSearchBy.Items.Add(ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", ""))

        cmbSearchBy.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Choices are told apart by comparing the selected item with the same ClsLanguages texts used
    ''' to fill the list, so both must use the same language code. The first three choices use free
    ''' text in txtSearchBy, and the fourth and fifth fill cmbSearchCriteria.
    ''' </summary>
    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged
        ' Each switch clears the typed text and resets both criteria controls to white.
        txtSearchBy.Text = ""
        cmbSearchCriteria.BackColor = Color.White
        txtSearchBy.BackColor = Color.White


        If cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby1", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby2", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby3", "") Then
            cmbSearchCriteria.Visible = False
            txtSearchBy.Visible = True
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby4", "") Then
            ' Items are cleared before refilling, so switching back and forth does not stack
            ' entries.
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""

            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False

            Dim m = svcCategory.GetDataOrderByActiveOnly()

            For Each rec In m
                Dim tmpDisplay As Object
                ' A category with a parent shows as "Name (Parent)", for example "Shirts
                ' (Clothing)"; a top-level category shows its name alone. Each item keeps the
                ' category Id as its value.
                If rec.ParentCategoryName = "" Then
                    tmpDisplay = rec.Name
                Else
                    tmpDisplay = rec.Name & " (" & rec.ParentCategoryName & ")"
                End If
                cmbSearchCriteria.Items.Add(New ComboBoxItem(tmpDisplay, rec.Id))
            Next

            ' "Display" and "Value" are the ComboBoxItem members that supply the shown text and
            ' the id.
            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"
        ElseIf cmbSearchBy.SelectedItem = ClsLanguages.GetControlText(frmMDI.LanguageCode, "Constant", "dropdownlist", "cmbsearchby5", "") Then
            cmbSearchCriteria.Items.Clear()
            cmbSearchCriteria.Text = ""
            cmbSearchCriteria.Visible = True
            txtSearchBy.Visible = False
            ' Manufacturers are listed by plain name, with their Id as the value.
            Dim m = svcLookup.GetManufacturerActiveOnly()

            For Each rec In m
                cmbSearchCriteria.Items.Add(New ComboBoxItem(rec.Name, rec.Id))
            Next

            cmbSearchCriteria.ValueMember = "Value"
            cmbSearchCriteria.DisplayMember = "Display"

        End If
    End Sub

    ''' <summary>
    ''' Saves a new attribute from Panel1's two text boxes, hides the panel and puts the object at
    ''' index 0 of bsAttributes, so it appears first in controls bound to that source without a
    ''' reload.
    ''' </summary>
    Private Sub btnAddAttrSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAttrSave.Click
        Dim tmpAttribute As New ProductAttribute

        tmpAttribute.Name = txtAddNewAttribute.Text
        tmpAttribute.Description = txtAddNewAttributeDesc.Text

        svcAttributes.InsertAttribute(tmpAttribute)
        Panel1.Visible = False
        bsAttributes.Insert(0, tmpAttribute)

    End Sub

    ''' <summary>
    ''' Hides Panel1 without saving anything.
    ''' </summary>
    Private Sub btnAddAttrClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAttrClose.Click
        Panel1.Visible = False
    End Sub

    Private Sub btnGvProductsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGvProductsRefresh.Click
        BindGVProduct("Normal")
    End Sub

    ''' <summary>
    ''' Rebuilds all group data from product attributes. After confirmation, every group table is
    ''' emptied, and each product mapping becomes a header linked to its product, with each of its
    ''' values turned into a linked detail. On Cancel nothing changes, although lblPVID has already
    ''' been reset.
    ''' </summary>
    Private Sub btnLoadExisting_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadExisting.Click
        lblPVID.Text = "0"
        If (MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm5", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK) Then
            'delete everything in the QuaneRexTables
            DeleteQuaneRexAttrs()

            Dim c = svcProduct.GetProductNameandSkuOnlyWithAttributes(False, " ")

            For Each rec In c

                'this get all the attributes that need to be assigned to that product.
                Dim d = svcAttributes.Get_PVAVMapByProductId(rec.Id)

                ' There is one header per product mapping, so a product with two attributes yields
                ' two groups.
                For Each rec2 In d
                    'hopefully this only returns 1 row
                    Dim tmpAttributes = svcAttributes.GetAttributesById(rec2.ProductAttributeId)
                    Dim tmpattr As String = ""
                    ' The last attribute name returned is kept; with none it stays "" and the
                    ' group name ends in "()".
                    For Each r In tmpAttributes
                        tmpattr = r.Name
                    Next


                    Dim tmpAttrHeader As New QuaneRexAttrHeader

                    tmpAttrHeader.ProductAttributeId = rec2.ProductAttributeId
                    ' For example, product "Tee" with Sku "T-01" and attribute "Color" gives "Tee
                    ' (T-01)(Color)".
                    tmpAttrHeader.GroupName = rec.Name & " (" & rec.Sku & ")" & "(" & tmpattr & ")"
                    tmpAttrHeader.crdate = Now
                    ' The new header id ties the variant link and every detail below to this
                    ' header.
                    Dim tmpAttrHeaderId As Integer = svcQuaneRexAttr.InsertNewAttrHeader(tmpAttrHeader)

                    Dim tmpAttrHeader_ProductVariant_Mapping As New QuaneRexAttrHeader_ProductVariant_Mapping


                    tmpAttrHeader_ProductVariant_Mapping.fkProductVariantId = rec.Id
                    tmpAttrHeader_ProductVariant_Mapping.fkQuaneRexAttrHeaderId = tmpAttrHeaderId
                    svcQuaneRexAttr.InsertNewAttrHeader_ProductVariant_Mapping(tmpAttrHeader_ProductVariant_Mapping)


                    ' Values are read by the mapping's own Id (rec2.Id), not by its attribute id.
                    Dim d2 = svcAttributes.Get_ProductAttributeValueByProductAttributeMappingId(rec2.Id)

                    For Each rec3 In d2

                        Dim tmpQuaneRexAttrDetail As New QuaneRexAttrDetail
                        tmpQuaneRexAttrDetail.fkQuaneRexAttrHeaderId = tmpAttrHeaderId
                        tmpQuaneRexAttrDetail.Name = rec3.Name
                        tmpQuaneRexAttrDetail.DisplayOrder = rec3.DisplayOrder
                        tmpQuaneRexAttrDetail.IsPreSelected = rec3.IsPreSelected
                        tmpQuaneRexAttrDetail.PriceAdjustment = rec3.PriceAdjustment
                        tmpQuaneRexAttrDetail.WeightAdjustment = rec3.WeightAdjustment
                        tmpQuaneRexAttrDetail.ColorSquaresRgb = rec3.ColorSquaresRgb

                        Dim tmpQuaneRexAttrDetailId As Integer = svcQuaneRexAttr.InsertNewAttrDetail(tmpQuaneRexAttrDetail)

                        Dim tmpQuaneRexAttrDetail_PVAV_Mapping As New QuaneRexAttrDetail_PVAV_Mapping

                        tmpQuaneRexAttrDetail_PVAV_Mapping.fkQuaneRexAttrDetailId = tmpQuaneRexAttrDetailId
                        ' The detail is linked to the value it was copied from, the same link
                        ' AddAttributetoProductWorker writes in the other direction.
                        tmpQuaneRexAttrDetail_PVAV_Mapping.fkPVAVId = rec3.Id
                        svcQuaneRexAttr.InsertNewAttrDetail_PVAV_Mapping(tmpQuaneRexAttrDetail_PVAV_Mapping)

                    Next

                Next
            Next
            ' Rebinds only after the whole rebuild, so the grid shows the new groups.
            BindGVProduct2("All", 0)
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, empties every group table while leaving product attributes intact, then
    ''' reloads the grid.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm6", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
            DeleteQuaneRexAttrs()
            BindGVProduct2("All", 0)
            lblPVID.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Performs the same rebuild as btnLoadExisting_Click_1 but has no Handles clause,
    ''' confirmation, prior wipe or rebind. Run against existing group data, it adds a second header
    ''' for each product mapping.
    ''' </summary>
    Private Sub btnLoadExisting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim c = svcProduct.GetProductNameandSkuOnlyWithAttributes(False, " ")

        For Each rec In c

            'this get all the attributes that need to be assigned to that product.
            Dim d = svcAttributes.Get_PVAVMapByProductId(rec.Id)

            For Each rec2 In d
                'hopefully this only returns 1 row
                Dim tmpAttributes = svcAttributes.GetAttributesById(rec2.ProductAttributeId)
                Dim tmpattr As String = ""
                For Each r In tmpAttributes
                    tmpattr = r.Name
                Next


                Dim tmpAttrHeader As New QuaneRexAttrHeader

                tmpAttrHeader.ProductAttributeId = rec2.ProductAttributeId
                tmpAttrHeader.GroupName = rec.Name & " (" & rec.Sku & ")" & "(" & tmpattr & ")"
                tmpAttrHeader.crdate = Now
                Dim tmpAttrHeaderId As Integer = svcQuaneRexAttr.InsertNewAttrHeader(tmpAttrHeader)

                Dim tmpAttrHeader_ProductVariant_Mapping As New QuaneRexAttrHeader_ProductVariant_Mapping


                tmpAttrHeader_ProductVariant_Mapping.fkProductVariantId = rec.Id
                tmpAttrHeader_ProductVariant_Mapping.fkQuaneRexAttrHeaderId = tmpAttrHeaderId
                svcQuaneRexAttr.InsertNewAttrHeader_ProductVariant_Mapping(tmpAttrHeader_ProductVariant_Mapping)


                Dim d2 = svcAttributes.Get_ProductAttributeValueByProductAttributeMappingId(rec2.Id)

                For Each rec3 In d2

                    Dim tmpQuaneRexAttrDetail As New QuaneRexAttrDetail
                    tmpQuaneRexAttrDetail.fkQuaneRexAttrHeaderId = tmpAttrHeaderId
                    tmpQuaneRexAttrDetail.Name = rec3.Name
                    tmpQuaneRexAttrDetail.DisplayOrder = rec3.DisplayOrder
                    tmpQuaneRexAttrDetail.IsPreSelected = rec3.IsPreSelected
                    tmpQuaneRexAttrDetail.PriceAdjustment = rec3.PriceAdjustment
                    tmpQuaneRexAttrDetail.WeightAdjustment = rec3.WeightAdjustment
                    tmpQuaneRexAttrDetail.ColorSquaresRgb = rec3.ColorSquaresRgb

                    Dim tmpQuaneRexAttrDetailId As Integer = svcQuaneRexAttr.InsertNewAttrDetail(tmpQuaneRexAttrDetail)

                    Dim tmpQuaneRexAttrDetail_PVAV_Mapping As New QuaneRexAttrDetail_PVAV_Mapping

                    tmpQuaneRexAttrDetail_PVAV_Mapping.fkQuaneRexAttrDetailId = tmpQuaneRexAttrDetailId
                    tmpQuaneRexAttrDetail_PVAV_Mapping.fkPVAVId = rec3.Id
                    svcQuaneRexAttr.InsertNewAttrDetail_PVAV_Mapping(tmpQuaneRexAttrDetail_PVAV_Mapping)

                Next

            Next
        Next


    End Sub

    ''' <summary>
    ''' Calls ClearDatagrid, which hides gvProducts, before the same "Normal" bind that
    ''' btnGvProductsRefresh_Click performs.
    ''' </summary>
    Private Sub btnGetProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetProducts.Click
        ClearDatagrid()
        BindGVProduct("Normal")
    End Sub

    ''' <summary>
    ''' Loads groups with "BySearch" rather than "All", resetting lblPVID first.
    ''' </summary>
    Private Sub btnGetGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetGroups.Click
        lblPVID.Text = "0"
        BindGVProduct2("BySearch", 0)
    End Sub

    ''' <summary>
    ''' Does the same as btnLoadGVProducts2_Click.
    ''' </summary>
    Private Sub RadButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton1.Click
        BindGVProduct2("All", 0)
        lblPVID.Text = "0"
    End Sub


End Class
