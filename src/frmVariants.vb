' Declares the controls of the frmVariants form as WithEvents fields, plus two private helper
' fields. It also overrides Dispose so the designer component container is released along with the
' form. The form's behaviour lives in the other half of this partial class, which reaches these
' controls through the fields.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.ServiceModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVariants
    Inherits quaneRex.frmCommon

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so it is checked first; managed cleanup runs only on an
        ' explicit Dispose, not from finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs even when disposing is False, so frmCommon and Form still release
        ' their own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the partial class bind to these controls' events. Each
    ''' field stays Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents txtValidationMinLength As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkIsRequired As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents txtTextPrompt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ddControlType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnManageElements As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblSelectCT As System.Windows.Forms.Label
    Friend WithEvents lblConfirmManageElements As System.Windows.Forms.Label
    Friend WithEvents lblProductGridSelectedAttributeId As System.Windows.Forms.Label
    Friend WithEvents btnGvProductsDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowProductsThatUseAttribute As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblValidationMaxFileSize As System.Windows.Forms.Label
    Friend WithEvents txtValidationMaxFileSize As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblValidationAllowedFileExtensions As System.Windows.Forms.Label
    Friend WithEvents txtValidationAllowedFileExtensions As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblValidationMaxLength As System.Windows.Forms.Label
    Friend WithEvents txtValidationMaxLength As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDisplayOrder As System.Windows.Forms.Label
    Friend WithEvents txtDisplayOrder As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDefaultValue As System.Windows.Forms.Label
    Friend WithEvents txtDefaultValue As Telerik.WinControls.UI.RadTextBox

    ''' <summary>
    ''' Dim at class level is Private, and this field is not assigned here.
    ''' </summary>
    Dim objCommon As clsCommon
    ''' <summary>
    ''' No WithEvents, so this menu's events can only be wired with AddHandler.
    ''' </summary>
    Private docMenu As ContextMenuStrip



End Class
