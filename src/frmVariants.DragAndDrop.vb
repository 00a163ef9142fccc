' Two linked hierarchical Telerik grids are managed here. gvProducts shows products, then their
' attributes, then attribute values, and its child levels load on demand. gvProducts2 shows
' attribute headers with their details. A mouse down on gvProducts2 stores the header and product
' attribute ids in hidden labels and starts a drag. Dropping on gvProducts links that attribute to
' each selected product through AddAttributetoProductWorker. Selecting in gvProducts records the
' product id in lblPVID and rebinds gvProducts2. Rows a user adds to gvProducts2 are inserted
' through svcQuaneRexAttr, and a new detail can also be copied to every product mapped to its
' header.
Imports Telerik.WinControls.UI
Imports QuaneRex.DAL
Imports System.Data.SqlClient
Partial Public Class frmVariants
    Inherits frmCommon


#Region "Variable Declaration"
    ''quaneRexAttribute 
#End Region

#Region "Controls"
#End Region

#Region "Gridview 1 RowSourceNeeded"
    ''' <summary>
    ''' Fills a child level of gvProducts only when it is expanded. A parent bound to a Product gets
    ''' one row per attribute. A parent that is an attribute row gets one row per value of that
    ''' attribute for the owning product. Rows reach the grid only through e.SourceCollection.
    ''' </summary>
    Private Sub gvProducts_RowSourceNeeded(ByVal sender As Object, ByVal e As GridViewRowSourceNeededEventArgs) Handles gvProducts.RowSourceNeeded


        If TypeOf e.ParentRow.DataBoundItem Is Product Then
            Dim bindingSource As New BindingSource()

            Dim productId As Integer = CType(e.ParentRow.DataBoundItem, Product).Id
            bindingSource.DataSource = svcProduct.GetProductDataById(productId)

            e.Template.Rows.Clear()

            ' The product id is passed as the variant id. Each attribute row keeps its name and id
            ' in the ProductAttributeName and AttrId cells, which SelectionChanged reads back as
            ' attrId on levels 2 and 3.
            Dim dAttrValues As List(Of ProductAttribute) = svcAttributes.Get_ProductAttributeByProductVariantId(productId)
            For Each att As ProductAttribute In dAttrValues
                Dim row As GridViewRowInfo = e.Template.Rows.NewRow()
                row.Cells("ProductAttributeName").Value = att.Name
                row.Cells("AttrId").Value = att.Id
                e.SourceCollection.Add(row)
            Next
        ElseIf (TypeOf e.ParentRow Is GridViewHierarchyRowInfo AndAlso (e.ParentRow.Cells("Sku") Is Nothing) AndAlso (Not e.ParentRow.Cells("ProductAttributeName") Is Nothing)) Then

            ' This branch is taken for an attribute row: a hierarchy row with a
            ' ProductAttributeName cell and no Sku cell. The attribute id is the parent row's
            ' first cell. Unary plus on the Object value, then the assignment, converts it to
            ' Integer.
            Dim currentAttributeId As Integer = +e.ParentRow.Cells(0).Value
            ' An attribute row's parent is the product row, so the product id comes from that
            ' row's Id cell.
            Dim currentProductId As Integer = CType(CType(e.ParentRow.Parent, GridViewHierarchyRowInfo).Cells("Id").Value, Integer)

            e.Template.Rows.Clear()

            ' Both ids are needed because the values of one attribute differ per product.
            ' ProductAttributeMappingId and Id are kept on each row so the row can be traced to
            ' its stored record.
            Dim dAttrValues As List(Of ProductAttributeValue) = svcAttributes.GetProductAttributeValuesFromProductId_and_ProductAttributeId(currentProductId, currentAttributeId)
            For Each attVal As ProductAttributeValue In dAttrValues
                Dim row As GridViewRowInfo = e.Template.Rows.NewRow()
                row.Cells("ProductAttributeMappingId").Value = attVal.ProductAttributeMappingId
                row.Cells("Name").Value = attVal.Name
                row.Cells("PriceAdjustment").Value = attVal.PriceAdjustment
                row.Cells("WeightAdjustment").Value = attVal.WeightAdjustment
                row.Cells("ColorSquaresRgb").Value = attVal.ColorSquaresRgb
                row.Cells("IsPreSelected").Value = attVal.IsPreSelected
                row.Cells("DisplayOrder").Value = attVal.DisplayOrder
                row.Cells("Id").Value = attVal.Id
                e.SourceCollection.Add(row)
            Next
        End If

    End Sub
#End Region

#Region "GridView Helper Functions"
    ''' <summary>
    ''' For each selected row, walks up to the product row according to hierarchy level to get the
    ''' product id. It also records which attribute, if any, the row belongs to: "0" for a product
    ''' row, its own attrId for an attribute row, and its parent's attrId for a value row. lblPVID
    ''' is overwritten on each pass, so with several selected rows the last one wins. With no
    ''' selection pvid stays 0, lblPVID is left unchanged, and gvProducts2 is rebound with 0.
    ''' </summary>
    Private Sub gvProducts_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gvProducts.SelectionChanged
        Dim attributeId As String
        attributeId = lblProductAttributeId.Text  '4=color, 5 = Size
        Dim quaneRexAttributeHeaderId As String
        quaneRexAttributeHeaderId = lblQuaneRexHeaderId.Text


        Dim pvid As Integer = 0

        For Each row As GridViewRowInfo In Me.gvProducts.SelectedRows
            If row.HierarchyLevel = 1 Then
                lblProductGridSelectedAttributeId.Text = "0"
                pvid = row.Cells("Id").Value() 'implicitly converted to integer, until Option Strict On
                Dim pvName As String = row.Cells("Name").Value()

            ElseIf row.HierarchyLevel = 2 Then

                ' A level 2 row is an attribute row, so its direct parent is the product row.
                pvid = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                lblProductGridSelectedAttributeId.Text = row.Cells("attrId").Value

            ElseIf row.HierarchyLevel = 3 Then
                ' A level 3 row is a value row; two parents up is the product row.
                pvid = CType(CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                lblProductGridSelectedAttributeId.Text = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("attrId").Value
            End If
            lblPVID.Text = CStr(pvid)
        Next


        ''each time someone selects a variant or product attribute from gvProducts the quaneRexAttribyteHeaders should show what is applicable
        ''following conditions must have been met: 
        ''a. variant must be selected (has all its selected in the header. or none in the header)
        ''b. product attribute must be selected (has all its selected in the header)

        BindGVProduct2("ByPVId", pvid)
    End Sub
#End Region

#Region "Drag Drop from gridview1 to gridview2" ''works great

    ''' <summary>
    ''' Runs while gvProducts2.DoDragDrop is still executing in the MouseDown handler.
    ''' lblProductAttributeId therefore already holds the dragged attribute. The header id is worked
    ''' out again from gvProducts2's current row.
    ''' </summary>
    Public Sub gvproducts_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles gvProducts.DragDrop ''
        ''in addition to dragging, drop must happen
        Dim attributeId As String
        attributeId = Me.lblProductAttributeId.Text  '4=color, 5 = Size

        Dim newQuaneRexHeaderId As Integer = 0

        ' Cells(1) holds the header id on a detail row. A header row with children uses its first
        ' detail row, and a header row without children uses its own Id in Cells(0).
        If gvProducts2.CurrentRow.ChildRows.Count > 0 Then
            newQuaneRexHeaderId = gvProducts2.CurrentRow.ChildRows(0).Cells(1).Value
        ElseIf gvProducts2.CurrentRow.HierarchyLevel = 1 Then
            newQuaneRexHeaderId = gvProducts2.CurrentRow.Cells(0).Value
        Else
            newQuaneRexHeaderId = gvProducts2.CurrentRow.Cells(1).Value
        End If



        ''add something here about what to if chkshowProducts is checked. Just bypass in that case.
        ''but ey introduce a customerInputBox for pvid/Id the selected variant value from source gridview (gvProducts) 

        Dim productCurrentTitle As String = ""

        Dim productId As Integer = 0

        If gvProducts.SelectedRows.Count > 0 Then
            ' Each selected row, whatever its level, is resolved to its product id, and the worker
            ' is called once per row. Selecting a product and two of its attribute rows therefore
            ' calls AddAttributetoProductWorker three times for the same product.
            For Each row As GridViewRowInfo In Me.gvProducts.SelectedRows
                If row.HierarchyLevel = 1 Then
                    productId = row.Cells("Id").Value
                    productCurrentTitle = row.Cells("Name").Value

                    Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)

                ElseIf row.HierarchyLevel = 2 Then

                    productId = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                    Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)

                ElseIf row.HierarchyLevel = 3 Then
                    productId = CType(CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                    Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)
                End If
            Next
        Else
            ''currentRowIsSelected
            Dim row As GridViewRowInfo = Me.gvProducts.CurrentRow
            ' With no selection the current row is used instead, resolved to its product in the
            ' same way as the loop above.
            If row.HierarchyLevel = 1 Then
                productId = row.Cells("Id").Value
                productCurrentTitle = row.Cells("Name").Value

                Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)

            ElseIf row.HierarchyLevel = 2 Then

                productId = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)

            ElseIf row.HierarchyLevel = 3 Then
                productId = CType(CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value()
                Me.AddAttributetoProductWorker(productId, attributeId, newQuaneRexHeaderId)
            End If
        End If

        ' Rebinds once, after every worker call, so the grid shows all products changed by this
        ' drop.
        BindGVProduct("Normal")

    End Sub

    ''' <summary>
    ''' In WinForms a DragDrop event fires only if DragEnter left an effect other than None. Setting
    ''' Copy here lets either grid accept a drop. The gvProducts2 DragDrop handler below does
    ''' nothing, so dropping back onto the source changes nothing.
    ''' </summary>
    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles gvProducts2.DragEnter, gvProducts.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles gvProducts2.DragDrop
        ''no point in adding a drag drop into gvproducts2

    End Sub
#End Region

#Region "Gridview 2 (QuaneRexAttributeHeader/Detail) RowSourcNeeded"
    ''' <summary>
    ''' Saves the clicked cell's value, as label text, before any edit.
    ''' </summary>
    Private Sub gvProducts2_CellClick(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles gvProducts2.CellClick
        Me.lblCellOrigValue.Text = e.Value
    End Sub

    ''' <summary>
    ''' Loads the detail rows of the header bound to the expanded parent row. The header id comes
    ''' from the parent's QuaneRexAttrHeader.Id.
    ''' </summary>
    Private Sub gvProducts2_RowSourceNeeded(ByVal sender As Object, ByVal e As GridViewRowSourceNeededEventArgs) Handles gvProducts2.RowSourceNeeded

        Dim bindingSource As New BindingSource()

        ' The parent row must be bound to a QuaneRexAttrHeader. Any other bound item makes this
        ' cast throw.
        Dim AttrHeaderId As Integer = CType(e.ParentRow.DataBoundItem, QuaneRexAttrHeader).Id
        bindingSource.DataSource = svcQuaneRexAttr.GetAllAttrDetailByHeaderId(AttrHeaderId)

        ' DataSource is typed Object. Assigning it back to a List(Of QuaneRexAttrDetail) only
        ' works when the service returns that list type; any other type throws here.
        Dim atts As List(Of QuaneRexAttrDetail) = bindingSource.DataSource
        e.Template.Rows.Clear()
        For Each attr As QuaneRexAttrDetail In atts
            Dim row As GridViewRowInfo = e.Template.Rows.NewRow()
            row.Cells("Id").Value = attr.Id
            ' A detail row keeps its header id in this column. The drop handler reads it as
            ' Cells(1), so the template's column order must keep it in second place.
            row.Cells("fkQuaneRexAttrHeaderId").Value = attr.fkQuaneRexAttrHeaderId
            row.Cells("Name").Value = attr.Name
            row.Cells("WeightAdjustment").Value = attr.WeightAdjustment
            row.Cells("PriceAdjustment").Value = attr.PriceAdjustment
            ' If assigning the color fails, the cell falls back to an empty string, so the
            ' remaining details still load.
            Try
                row.Cells("ColorSquaresRgb").Value = attr.ColorSquaresRgb
            Catch ex As Exception
                row.Cells("ColorSquaresRgb").Value = ""
            End Try

            row.Cells("IsPreSelected").Value = attr.IsPreSelected
            row.Cells("DisplayOrder").Value = attr.DisplayOrder
            e.SourceCollection.Add(row)
        Next
    End Sub

    Private Sub GetAttributeValuesChildRows()

    End Sub

#End Region

#Region " Row Validating"
    Private Sub gvProducts2_CellValidating(ByVal sender As Object, ByVal e As CellValidatingEventArgs) Handles gvProducts2.CellValidating
        ''This Can be Used to validate mask or Regex inputs
        If TypeOf e.Column Is GridViewComboBoxColumn Then
            If CType(e.Column, GridViewComboBoxColumn).Name = "AttributeName" Then
                Try
                    Dim comboColumn As GridViewComboBoxColumn = DirectCast(e.Column, GridViewComboBoxColumn)
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub
#End Region

#Region "Helper Methods"
    Private Sub gvProducts2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles gvProducts2.MouseDown ''this is a record's Header
        ''basically initiate a drag drop


        Try

            ' Everything below runs inside a Try whose Catch ignores all exceptions. A failure,
            ' for example a Nothing current row at HasChildRows, silently skips the drag, the
            ' button update and the rebind.
            Dim headerCurrentRow As GridViewDataRowInfo = gvProducts2.CurrentRow ''always return a header
            Dim masterHeaderId As Integer = 0

            ' A row with children, or a top-level row, takes its own first cell as the header id.
            ' Any other row is treated as a detail row, and the header id is read from its parent.
            If headerCurrentRow.HasChildRows() OrElse Not TypeOf headerCurrentRow.Parent Is GridViewDataRowInfo Then
                masterHeaderId = headerCurrentRow.Cells(0).Value

            Else
                masterHeaderId = CType(headerCurrentRow.Parent, GridViewDataRowInfo).Cells(0).Value
            End If

            Dim productAttributeId As Integer = 0

            ' The id is stored as label text so other handlers can read it after this method
            ' starts the drag.
            Me.lblQuaneRexHeaderId.Text = masterHeaderId

            ' For a header row, both values come from the first selected row, not from the loop
            ' variable. For a detail row they come from its parent header's second cell. Selecting
            ' two details under one header sets the same value twice. With a mixed selection, the
            ' last row processed wins.
            For Each row As GridViewRowInfo In Me.gvProducts2.SelectedRows
                If row.HierarchyLevel = 1 Then
                    Me.lblProductAttributeId.Text = Me.gvProducts2.SelectedRows(0).Cells(1).Value
                    productAttributeId = Me.gvProducts2.SelectedRows(0).Cells("AttributeName").Value
                    ''this is not header row. header is automatically selected if children are selected
                ElseIf row.HierarchyLevel = 2 Then  ''value is the automatically selected row's MasterHeader
                    Me.lblProductAttributeId.Text = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells(1).Value
                    productAttributeId = CType(CType(row, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells(1).Value
                End If
            Next

            ' DoDragDrop does not return until the drag ends, so gvproducts_DragDrop runs inside
            ' this call and reads lblQuaneRexHeaderId and lblProductAttributeId, which are set
            ' above. Anything the drop handler needs must be set before this call.
            Me.gvProducts2.DoDragDrop(masterHeaderId, DragDropEffects.Copy)
            ' Runs after the drag ends. Exactly one selected row enables the button, titled with
            ' the attribute's name. If several attributes come back, the last name wins; if none
            ' come back, the button keeps its previous text and state.
            If Me.gvProducts2.SelectedRows.Count = 1 Then
                Dim pas As List(Of ProductAttribute) = svcAttributes.GetAttributesById(productAttributeId)
                For Each pa As ProductAttribute In pas
                    Me.btnManageElements.Text = "Manage " & pa.Name
                    Me.btnManageElements.Enabled = True
                Next
            Else
                Me.btnManageElements.Text = "Manage"
                Me.btnManageElements.Enabled = False
            End If

            ' When the checkbox is on, gvProducts is reloaded to follow the attribute chosen here.
            If Me.chkShowProductsThatUseAttribute.Checked Then
                Me.BindGVProduct("ByAttributeId")
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub gvProducts2_CurrentRowChanged(ByVal sender As Object, ByVal e As CurrentRowChangedEventArgs) Handles gvProducts2.CurrentRowChanged
    End Sub

    ''' <summary>
    ''' Which branch runs depends on which cells the new row has. A header template has
    ''' ProductAttributeId, so a new header is inserted. A detail template has Name, so a new detail
    ''' is inserted. Each branch checks its own cell independently.
    ''' </summary>
    Private Sub gvProducts2_UserAddingRow(ByVal sender As Object, ByVal e As GridViewRowCancelEventArgs) Handles gvProducts2.UserAddingRow

        If Not e.Rows(0).Cells("ProductAttributeId") Is Nothing Then
            ' The hidden label text is converted to Integer implicitly; text that is not numeric
            ' throws here.
            Dim productAttributeId As Integer = lblhdnSelectedAttributeIdForNewRow.Text
            Dim modelAttrGroupName As String = e.Rows(0).Cells("GroupName").Value
            ''add new adminATtrHeader
            Dim hdr As New QuaneRexAttrHeader
            hdr.ProductAttributeId = productAttributeId
            hdr.GroupName = modelAttrGroupName
            hdr.crdate = Now()
            Dim AttrHeaderId As Integer = svcQuaneRexAttr.InsertNewAttrHeader(hdr)
            ' Writing the new id back matters: the detail branch later reads a header's id from
            ' the parent row's first cell when children are added.
            e.Rows(0).Cells("Id").Value = AttrHeaderId

        End If
        If Not e.Rows(0).Cells("Name") Is Nothing Then
            ''add a new attr based on user entry
            Dim pvavName As String = ""
            Dim ColorSquaresRgb As String = ""
            Dim weightAdjustment As String = "0"
            Dim PriceAdjustment As String = "0"
            Dim DisplayOrder As String = "1"
            Dim IsPreSelected As String = "False"
            Dim P_headerId As String = ""
            Dim LoopCounter As Integer = 0
            Dim newAttrValueId As Integer
            ' Each cell read has its own Try. A value that cannot be read or converted to String
            ' falls back to a default, so the insert still happens.
            Try
                pvavName = e.Rows(0).Cells("Name").Value
            Catch ex As Exception
                pvavName = ""
            End Try
            Try
                ColorSquaresRgb = e.Rows(0).Cells("ColorSquaresRgb").Value
            Catch ex As Exception
                ColorSquaresRgb = ""
            End Try
            Try
                weightAdjustment = e.Rows(0).Cells("WeightAdjustment").Value
            Catch ex As Exception
                ''This field is not null and cant be null
                weightAdjustment = 0
            End Try
            Try
                PriceAdjustment = e.Rows(0).Cells("PriceAdjustment").Value
            Catch ex As Exception
                PriceAdjustment = 0
            End Try
            Try
                DisplayOrder = e.Rows(0).Cells("DisplayOrder").Value
            Catch ex As Exception
                DisplayOrder = 1
            End Try
            Try
                IsPreSelected = e.Rows(0).Cells("IsPreSelected").Value
            Catch ex As Exception
                IsPreSelected = "False"
            End Try


            ' In VB a String compared with Nothing equals the empty string. A blank cell therefore
            ' also gets the default; for example an empty WeightAdjustment becomes "0".
            If weightAdjustment = Nothing Then weightAdjustment = 0
            If PriceAdjustment = Nothing Then PriceAdjustment = 0
            If DisplayOrder = Nothing Then DisplayOrder = 1
            If IsPreSelected = Nothing Then IsPreSelected = "False"

            ' The header id comes from the parent header's first cell. The parent's third cell,
            ' kept in LoopCounter, is used below as the product attribute id for every product
            ' mapping.
            P_headerId = CType(e.Rows(0).Parent, GridViewHierarchyRowInfo).Cells(0).Value
            LoopCounter = CType(e.Rows(0).Parent, GridViewHierarchyRowInfo).Cells(2).Value


            Dim AttrDet As New QuaneRexAttrDetail
            ' The string fields are converted implicitly to the detail's numeric and Boolean
            ' types. Text such as "abc" in DisplayOrder throws here, outside any Try, and the
            ' exception leaves the handler.
            AttrDet.DisplayOrder = DisplayOrder
            AttrDet.IsPreSelected = CBool(IsPreSelected)
            AttrDet.Name = pvavName
            AttrDet.PriceAdjustment = PriceAdjustment
            AttrDet.WeightAdjustment = weightAdjustment
            AttrDet.ColorSquaresRgb = ColorSquaresRgb
            AttrDet.fkQuaneRexAttrHeaderId = System.Convert.ToInt32(P_headerId)


            ' The detail is stored first. Its new id is written into the row and is linked to
            ' variants below.
            Dim QuaneRexAttrDetailId As Integer = svcQuaneRexAttr.InsertNewAttrDetail(AttrDet)
            e.Rows(0).Cells("Id").Value = QuaneRexAttrDetailId
            ' A mapping is written only when lblPVID holds a selected id: neither "0" nor the
            ' literal text lblpvid. Resetting it to 0 afterwards means the next added row creates
            ' no mapping unless a new selection in gvProducts sets the label again.
            If lblPVID.Text <> "0" And Not lblPVID.Text.Trim.ToLower = "lblpvid" Then
                ''only save attrheaderDetail_pvavmapping if attr is added through choicing a variant and attr
                ''that is, when you choice only product Attribute from graid then add to it, it should not save
                ''saving to the mapping table. 
                Dim QuaneRexAttrDetail_PVAV_Mapping As New QuaneRexAttrDetail_PVAV_Mapping
                QuaneRexAttrDetail_PVAV_Mapping.fkPVAVId = lblPVID.Text
                QuaneRexAttrDetail_PVAV_Mapping.fkQuaneRexAttrDetailId = QuaneRexAttrDetailId
                svcQuaneRexAttr.InsertNewAttrDetail_PVAV_Mapping(QuaneRexAttrDetail_PVAV_Mapping)
                lblPVID.Text = 0
            End If


            ' Copies the new detail to each product variant mapped to the header. Each product
            ' must have a product-attribute mapping for attribute LoopCounter; an existing one is
            ' reused, otherwise one is inserted. Then a ProductAttributeValue is inserted and
            ' linked to the detail. A header mapped to three products yields three values and
            ' three links.
            If chkApplyChildChangestoProducts.Checked Then  ''
                ''if parent flow is checked and is addingattr to product then do these
                Dim NavMapList As List(Of QuaneRexAttrHeader_ProductVariant_Mapping) = svcQuaneRexAttr.GetAllAttrHeader_ProductVariant_Mapping_ByfkQuaneRexAttrHeaderid(P_headerId)

                For Each NavMap As QuaneRexAttrHeader_ProductVariant_Mapping In NavMapList
                    Dim productId As Integer = NavMap.fkProductVariantId
                    ' Settings of existing mappings for this attribute serve as a template; the
                    ' last one returned wins. With none, the new mapping gets an empty prompt,
                    ' required, control type 1, display order 1 and an empty default value.
                    Dim product_ProductAttribute_Mapping As List(Of Product_ProductAttribute_Mapping) = svcAttributes.Get_PVAVMapByProductAttributeId(LoopCounter)
                    Dim TextPrompt As String = ""
                    Dim IsRequired As Boolean = True
                    Dim AttributeControlTypeId As Integer = 1
                    Dim childDisplayOrder As Integer = 1
                    Dim DefaultValue As String = ""

                    For Each pAttrMapping As Product_ProductAttribute_Mapping In product_ProductAttribute_Mapping
                        TextPrompt = pAttrMapping.TextPrompt
                        IsRequired = pAttrMapping.IsRequired
                        AttributeControlTypeId = pAttrMapping.AttributeControlTypeId
                        childDisplayOrder = pAttrMapping.DisplayOrder
                        DefaultValue = pAttrMapping.DefaultValue
                    Next


                    Dim Product_ProductAttribute_MappingId As Integer = 0 ''if product_ProductAttribute_Mapping doesn't exist this should be 0, so insert one
                    Dim fk_Product_ProductAttribute_MappingId As List(Of Product_ProductAttribute_Mapping) = svcAttributes.Get_PVAVMapByProductIdandProductAttributeId(productId, LoopCounter)

                    ' If several mappings come back, the last one's Id is used.
                    If fk_Product_ProductAttribute_MappingId.Count > 0 Then
                        ''it should be 1 atmost count
                        For Each pm As Product_ProductAttribute_Mapping In fk_Product_ProductAttribute_MappingId
                            Product_ProductAttribute_MappingId = pm.Id
                        Next
                    Else
                        ''insert and get the id.
                        Dim productPA_Mapping As New Product_ProductAttribute_Mapping
                        productPA_Mapping.ProductId = productId
                        productPA_Mapping.ProductAttributeId = LoopCounter
                        productPA_Mapping.TextPrompt = TextPrompt
                        productPA_Mapping.IsRequired = IsRequired
                        productPA_Mapping.AttributeControlTypeId = AttributeControlTypeId
                        productPA_Mapping.DisplayOrder = childDisplayOrder
                        productPA_Mapping.DefaultValue = DefaultValue
                        Product_ProductAttribute_MappingId = svcAttributes.InsertProduct_ProductAttribute_Mapping(productPA_Mapping)
                    End If

                    e.Rows(0).Cells("fkQuaneRexAttrHeaderId").Value = AttrDet.fkQuaneRexAttrHeaderId
                    Dim p_attrVal As New ProductAttributeValue
                    p_attrVal.ProductAttributeMappingId = Product_ProductAttribute_MappingId
                    p_attrVal.DisplayOrder = DisplayOrder
                    p_attrVal.IsPreSelected = CBool(IsPreSelected)
                    p_attrVal.Name = pvavName
                    p_attrVal.PriceAdjustment = PriceAdjustment
                    p_attrVal.ColorSquaresRgb = ColorSquaresRgb
                    p_attrVal.WeightAdjustment = weightAdjustment
                    newAttrValueId = svcAttributes.InsertProductAttributeValue(p_attrVal)


                    Dim QuaneRexAttrDetail_PVAV_Mapping As New QuaneRexAttrDetail_PVAV_Mapping
                    QuaneRexAttrDetail_PVAV_Mapping.fkPVAVId = newAttrValueId
                    QuaneRexAttrDetail_PVAV_Mapping.fkQuaneRexAttrDetailId = QuaneRexAttrDetailId
                    svcQuaneRexAttr.InsertNewAttrDetail_PVAV_Mapping(QuaneRexAttrDetail_PVAV_Mapping)

                    ' The normalized values are written back into the new row, so defaults such as
                    ' "0" replace blanks there too. This only happens when at least one product
                    ' mapping exists.
                    e.Rows(0).Cells("Name").Value = pvavName
                    e.Rows(0).Cells("WeightAdjustment").Value = weightAdjustment
                    e.Rows(0).Cells("PriceAdjustment").Value = PriceAdjustment
                    e.Rows(0).Cells("ColorSquaresRgb").Value = ColorSquaresRgb
                    e.Rows(0).Cells("IsPreSelected").Value = IsPreSelected
                    e.Rows(0).Cells("DisplayOrder").Value = DisplayOrder
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Refreshes the first template so ids and values written during UserAddingRow appear in the
    ''' grid.
    ''' </summary>
    Private Sub gvProducts2_UserAddedRow(ByVal sender As Object, ByVal e As GridViewRowEventArgs) Handles gvProducts2.UserAddedRow
        ''rows have been added, in order that UserAddingRow events fire.
        ''we want to automatically insert to product

        ''after adding the variantAttrValueto Product and Also to quaneRexAttrDetail table
        ''then we have to insert the new attrValue record to quaneRexAttrDetail
        ''upon insert, we have to update the row/cell below

        Me.gvProducts2.Templates(0).Refresh()

    End Sub

    Private Sub gvProducts2_CellEditorInitialized(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles gvProducts2.CellEditorInitialized
        If TypeOf e.Column Is GridViewComboBoxColumn Then
            If CType(e.Column, GridViewComboBoxColumn).Name = "AttributeName" Then
            End If
        End If
    End Sub
#End Region


End Class
