' Handles the variant form's product-grid deletions, the attribute "manage elements" editor panel,
' two filter checkboxes that exclude each other, and a grid row behaviour that starts
' drag-and-drop. The delete handler works through the selected grid rows by hierarchy level and
' rebinds the grid once at the end. Manage Elements fills the panel from the first mapping for the
' attribute id held in lblProductAttributeId. Save writes the panel back to every mapping of that
' attribute, and Close clears and hides the panel. Control types are translated between numeric
' ids and dropdown text by two if-chains that must stay in step.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Themes

Partial Public Class frmVariants
    Inherits quaneRex.frmCommon

    ''' <summary>
    ''' Removes attribute mappings for each selected row of gvProducts, choosing what to remove from
    ''' the row's hierarchy level, and rebinds the grid in "Normal" mode only if at least one
    ''' removal ran.
    ''' </summary>
    Private Sub btnGvProductsDelete_Click(sender As Object, e As EventArgs) Handles btnGvProductsDelete.Click
        ' Holds the parent id of the last level-2 row handled; it is copied to lblPVID after every
        ' row, so a level-1 or level-4 row keeps whatever value was there before.
        Dim intMPAVId As Integer = 0
        ' Set once anything is removed, so the grid is rebound either at the end or just before
        ' the cancel exit.
        Dim delYes As Boolean = False
        ' Remembers that the user already confirmed, so later product rows in the same selection
        ' skip the prompt.
        Dim bolDelAllVars As Boolean = False


        For Each rw As Telerik.WinControls.UI.GridViewRowInfo In gvProducts.SelectedRows
            If rw.HierarchyLevel = 1 Then 'delete all variants

                ' The confirmation appears once per click and covers every product row selected.
                ' Cancel leaves at once, rebinding the grid first if earlier rows in this loop
                ' were already removed.
                If bolDelAllVars = False Then
                    If MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm7", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""), MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                        bolDelAllVars = True
                    Else
                        If delYes Then
                            Call BindGVProduct("Normal")
                        End If
                        Exit Sub
                    End If
                End If

                ' Product level: the row's Id goes to GetProductDataById, and each returned item's
                ' Id is used as a variant id. The chain is variant, then its header mappings, then
                ' their headers, then each header's ProductAttributeId, and each resulting pair is
                ' deleted. For example, one variant with two header mappings of one attribute each
                ' gives two deletions.
                Dim lsp = svcProduct.GetProductDataById(CType(DirectCast(rw, GridViewHierarchyRowInfo).Cells("Id").Value, Integer))
                For Each prod In lsp
                    Dim ProductVariantId As Integer = prod.Id

                    Dim lpvavm = svcQuaneRexAttr.GetAllAttrHeader_ProductVariant_Mapping_ByfkProductVariantId(ProductVariantId)
                    For Each pvavm In lpvavm

                        ' The header id is nullable, and reading Value requires it to be set. If
                        ' it is not set, an InvalidOperationException ends the handler with
                        ' earlier deletions already made and the grid not rebound.
                        Dim quaneRexAttrHeaderId As Integer = pvavm.fkQuaneRexAttrHeaderId.Value
                        Dim lnaah = svcQuaneRexAttr.GetAllAttrHeaderById(quaneRexAttrHeaderId)
                        For Each naah In lnaah

                            Dim ProductAttributeId As Integer = naah.ProductAttributeId.Value
                            DeleteMappingForProductandAttributeWorker(ProductVariantId, ProductAttributeId)

                        Next
                    Next
                Next
                delYes = True

            ElseIf rw.HierarchyLevel = 2 Then
                ' Attribute level: the parent row's Id is the variant id and this row's attrId
                ' cell is the attribute id. The attribute id passes through
                ' lblProductGridSelectedAttributeId, so the label afterwards shows the last
                ' attribute handled.
                intMPAVId = CType(DirectCast(DirectCast(rw, GridViewHierarchyRowInfo).Parent, GridViewHierarchyRowInfo).Cells("Id").Value, Integer)
                lblProductGridSelectedAttributeId.Text = CStr(rw.Cells("attrId").Value)
                DeleteMappingForProductandAttributeWorker(intMPAVId, CInt(lblProductGridSelectedAttributeId.Text))
                delYes = True

                delYes = True

            ElseIf rw.HierarchyLevel = 4 Then
                ' Level-4 rows are never deleted; each one shows this message. Rows at any other
                ' level, such as 3, are passed over silently.
                MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm9", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "attrm92", ""))
            End If
            lblPVID.Text = CStr(intMPAVId)
        Next

        If delYes Then
            Call BindGVProduct("Normal")
        End If
    End Sub
    ''' <summary>
    ''' Fills the editor panel from the first mapping returned for the attribute. With no mapping,
    ''' the panel shows an empty prompt and default value, display order 1, required checked, zeros
    ''' in the size and length boxes, and the first control-type item.
    ''' </summary>
    Private Sub btnManageElements_Click(sender As Object, e As EventArgs) Handles btnManageElements.Click
        lblSelectCT.Visible = False
        Dim ActControlId As Integer
        Dim maxfilesizeb As Integer
        Dim maxlengthb As Integer
        Dim minlengthb As Integer
        Dim FileAllowExtnb As String
        Dim TextPromptb As String = ""
        Dim IsRequiredb As Boolean = True
        Dim DisplayOrderb As Integer = 1

        lblConfirmManageElements.Visible = False
        ' The success text is preset here and the label stays hidden until Save runs.
        lblConfirmManageElements.Text = "Your Settings Were Saved Successfully"
        Dim Dtb As String = ""

        Dim lpa = svcAttributes.Get_PVAVMapByProductAttributeId(CInt(lblProductAttributeId.Text))
        If lpa.Count <> 0 Then
            For Each pa In lpa
                TextPromptb = pa.TextPrompt
                IsRequiredb = pa.IsRequired
                ActControlId = pa.AttributeControlTypeId
                DisplayOrderb = CType(clscommon.DefaultTo1(pa.DisplayOrder), Integer)
                FileAllowExtnb = CType(clscommon.replNulls(pa.ValidationFileAllowedExtensions), String)
                maxfilesizeb = CType(clscommon.DefaultTo0(pa.ValidationFileMaximumSize), Integer)
                maxlengthb = CType(clscommon.DefaultTo0(pa.ValidationMaxLength), Integer)
                minlengthb = CType(clscommon.DefaultTo0(pa.ValidationMinLength), Integer)
                Dtb = pa.DefaultValue
                Exit For
            Next
        End If

        lblDefaultValue.Text = Dtb
        Me.txtTextPrompt.Text = TextPromptb
        Me.txtDisplayOrder.Text = CStr(DisplayOrderb)
        Me.txtValidationAllowedFileExtensions.Text = FileAllowExtnb
        Me.txtValidationMaxFileSize.Text = CStr(maxfilesizeb)
        Me.txtValidationMaxLength.Text = CStr(maxlengthb)
        Me.txtValidationMinLength.Text = CStr(minlengthb)
        Me.chkIsRequired.Checked = IsRequiredb

        ' Ids map to dropdown values as 1, 2, 3, 4, 10, 20, 30 and 40. An id of 0 selects the
        ' first item, which Save treats as "no type chosen". Any other id leaves the dropdown's
        ' selection unchanged.
        If ActControlId = "1" Then
            Me.ddControlType.SelectedValue = "DropDown List"
        ElseIf ActControlId = "2" Then
            Me.ddControlType.SelectedValue = "Radio Button List"
        ElseIf ActControlId = "3" Then
            Me.ddControlType.SelectedValue = "Checkbox List"
        ElseIf ActControlId = "4" Then
            Me.ddControlType.SelectedValue = "Text Box"
        ElseIf ActControlId = "10" Then
            Me.ddControlType.SelectedValue = "MultiLine Textbox"
        ElseIf ActControlId = "20" Then
            Me.ddControlType.SelectedValue = "Date Picker"
        ElseIf ActControlId = "30" Then
            Me.ddControlType.SelectedValue = "File Upload"
        ElseIf ActControlId = "40" Then
            Me.ddControlType.SelectedValue = "Color Squares"
        ElseIf ActControlId = "0" Then
            Me.ddControlType.SelectedIndex = 0
        End If

        Me.pnlAttributeElements.Visible = True
    End Sub
    ''' <summary>
    ''' Saves the panel to every mapping of the attribute. If the dropdown is still on its first
    ''' item, nothing is saved and lblSelectCT prompts for a type.
    ''' </summary>
    Private Sub btnManageElementsSave_Click(sender As Object, e As EventArgs) Handles btnManageElementsSave.Click
        Dim controlTypeId As Integer
        Dim maxfilesize As Integer
        Dim maxlength As Integer
        Dim minlength As Integer
        Dim FileAllowExtn As String
        Dim DefaultValue As String = ""
        Dim saveFailed As Boolean = False

        If Me.ddControlType.SelectedIndex <> 0 Then
            lblSelectCT.Visible = False
            ' Mappings are read again here instead of being reused from Manage Elements, so the
            ' save covers whatever mappings exist at this moment. If there are none, the user is
            ' asked to relate the attribute to a product first.
            Dim lpa = svcAttributes.Get_PVAVMapByProductAttributeId(CInt(lblProductAttributeId.Text))
            If lpa.Count > 0 Then
                For Each pa In lpa

                    ' The item text picks the id, so "Date Picker" gives 20. This chain must match
                    ' the one in btnManageElements_Click, or a saved type would reload as a
                    ' different item.
                    If Me.ddControlType.SelectedItem.Text = "DropDown List" Then
                        controlTypeId = "1"
                    ElseIf Me.ddControlType.SelectedItem.Text = "Radio Button List" Then
                        controlTypeId = "2"
                    ElseIf Me.ddControlType.SelectedItem.Text = "Checkbox List" Then
                        controlTypeId = "3"
                    ElseIf Me.ddControlType.SelectedItem.Text = "Text Box" Then
                        controlTypeId = "4"
                    ElseIf Me.ddControlType.SelectedItem.Text = "MultiLine Textbox" Then
                        controlTypeId = "10"
                    ElseIf Me.ddControlType.SelectedItem.Text = "Date Picker" Then
                        controlTypeId = "20"
                    ElseIf Me.ddControlType.SelectedItem.Text = "File Upload" Then
                        controlTypeId = "30"
                    ElseIf Me.ddControlType.SelectedItem.Text = "Color Squares" Then
                        controlTypeId = "40"
                    ElseIf Me.ddControlType.SelectedIndex = 0 Then
                        lblSelectCT.Visible = True
                    End If

                    ' The panel values are read on every pass, so each mapping receives the same
                    ' settings. The display order is normalised in the text box itself, so the
                    ' user sees the value that was saved.
                    Me.txtDisplayOrder.Text = clscommon.DefaultTo1(Me.txtDisplayOrder.Text)
                    FileAllowExtn = CType(clscommon.replNulls(Me.txtValidationAllowedFileExtensions.Text), String)
                    ' The default value comes from lblDefaultValue, which Manage Elements filled,
                    ' so the save writes back the value that was loaded rather than anything the
                    ' user typed.
                    DefaultValue = CType(clscommon.replNulls(Me.lblDefaultValue.Text), String)
                    maxfilesize = CType(clscommon.DefaultTo0(Me.txtValidationMaxFileSize.Text), Integer)
                    maxlength = CType(clscommon.DefaultTo0(Me.txtValidationMaxLength.Text), Integer)
                    minlength = CType(clscommon.DefaultTo0(Me.txtValidationMinLength.Text), Integer)

                    If lblSelectCT.Visible = False Then
                        Try
                            ' Display order is parsed from the text box, which DefaultTo1 above
                            ' set to 1 when it was empty or not a number.
                            svcAttributes.UpdateProduct_ProductAttribute_Mapping(pa.ProductId, pa.ProductAttributeId, CStr(Me.txtTextPrompt.Text), Me.chkIsRequired.Checked, controlTypeId, CInt(Me.txtDisplayOrder.Text), minlength, maxlength, FileAllowExtn, maxfilesize, DefaultValue)
                            ' Once any mapping fails, saveFailed stays set for the rest of this
                            ' click, so a later success cannot overwrite the error text.
                            If Not saveFailed Then
                                lblConfirmManageElements.Text = "Your Settings Were Saved Successfully"
                            End If
                            lblConfirmManageElements.Visible = True
                            lblSelectCT.Visible = False
                        Catch ex As Exception
                            saveFailed = True
                            lblConfirmManageElements.Visible = True
                            lblConfirmManageElements.Text = ex.Message
                        End Try
                    End If

                Next
            Else
                lblConfirmManageElements.Text = "Please relate this attribute to a product first"
                lblConfirmManageElements.Visible = True
                Exit Sub
            End If
        Else
            lblSelectCT.Visible = True
            lblConfirmManageElements.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Clears the editable fields and hides the panel; lblDefaultValue and lblConfirmManageElements
    ''' keep their current contents.
    ''' </summary>
    Private Sub btnManageElementsClose_Click(sender As Object, e As EventArgs) Handles btnManageElementsClose.Click
        Me.txtTextPrompt.Text = ""
        Me.txtDisplayOrder.Text = ""
        Me.chkIsRequired.Checked = False
        Me.txtValidationAllowedFileExtensions.Text = ""
        Me.txtValidationMaxFileSize.Text = ""
        Me.txtValidationMaxLength.Text = ""
        Me.txtValidationMinLength.Text = ""
        Me.ddControlType.SelectedIndex = 0

        Me.pnlAttributeElements.Visible = False
    End Sub

    ''' <summary>
    ''' These two checkboxes exclude each other: checking one unchecks the other. Unchecking
    ''' triggers nothing further because the guard requires the box to be checked.
    ''' </summary>
    Private Sub chkShowProductsThatUseAttribute_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowProductsThatUseAttribute.CheckedChanged
        If chkShowProductsThatUseAttribute.Checked AndAlso chkSelectEachAttrGroup.Checked Then
            chkSelectEachAttrGroup.Checked = False
        End If
    End Sub

    Private Sub chkSelectEachAttrGroup_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectEachAttrGroup.CheckedChanged
        If chkSelectEachAttrGroup.Checked AndAlso chkShowProductsThatUseAttribute.Checked Then
            chkShowProductsThatUseAttribute.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web address through the system's default handler.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("http://www.youtube.com/examplechannel/")
    End Sub

End Class

''' <summary>
''' Grid row behaviour that starts the grid's drag-and-drop service when the left mouse button is
''' pressed over a data row.
''' </summary>
Public Class MyGridDataRowBehavior
    Inherits GridDataRowBehavior

    Protected Overrides Function OnMouseDownLeft(e As MouseEventArgs) As Boolean
        ' Presses that are not over a data row, such as on header rows, give Nothing here and
        ' start no drag.
        Dim row As GridDataRowElement = TryCast(Me.GetRowAtPoint(e.Location), GridDataRowElement)
        If row IsNot Nothing Then
            Me.GridViewElement.GetService(Of RadGridViewDragDropService)().Start(row)
        End If

        ' The base handling still runs after the drag service starts, and its result is returned.
        Return MyBase.OnMouseDownLeft(e)
    End Function


End Class
