Partial Class noP_MaintProductsQuickEntry
    Inherits quaneRex.frmCommon

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents Office2010BlueTheme1 As Telerik.WinControls.Themes.Office2010BlueTheme
    Friend WithEvents chkDeletedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetProducts As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearchBy As System.Windows.Forms.TextBox
    Friend WithEvents cmbSearchCriteria As System.Windows.Forms.ComboBox
    Friend WithEvents gvProducts As Telerik.WinControls.UI.RadGridView
    Friend WithEvents conMenuImageDelete2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuitem2delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDownload As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileSampleDownload As System.Windows.Forms.OpenFileDialog
    Friend WithEvents conMenuImageDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents RadSplitContainerHorizontal As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel3 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents pnlProducts As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lblConfirmProduct As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtAddproductImage As System.Windows.Forms.TextBox
    Friend WithEvents btnproductdelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnProductSubmit As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnProductClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents hdnProductID As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductPictureIDTextbox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ShortDescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ddLanguage As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ShortDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel1 As System.Windows.Forms.Label
    Friend WithEvents pg As Telerik.WinControls.UI.RadPageView
    Friend WithEvents pgSpecs As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents pgFile As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents txtPicFolderMonitor As Telerik.WinControls.UI.RadBrowseEditor
    Friend WithEvents txtPicFolderBackup As Telerik.WinControls.UI.RadBrowseEditor
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnStorePictures As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnPrint As Telerik.WinControls.UI.RadButton
    Friend WithEvents lcPic As Telerik.WinControls.UI.RadListControl
    Friend WithEvents btnDeletePicture As Telerik.WinControls.UI.RadButton
    Friend WithEvents pgAttr As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents pgCat As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents listCat As System.Windows.Forms.CheckedListBox
    Friend WithEvents gvAttrTemplate As Telerik.WinControls.UI.MasterGridViewTemplate
    Friend WithEvents gvatt As Telerik.WinControls.UI.RadGridView
    Friend WithEvents btnImgBrowse As Telerik.WinControls.UI.RadButton
    Friend WithEvents pgProduct As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents cmbTaxCategoryID As System.Windows.Forms.ComboBox
End Class
