' Loads a range of product records into a grid and writes them to a file the user picks. Checking
' chk counts the product records and sets the upper bound of the range. That bound is capped at
' 100 when the licence value for "ProductNo" ends in "T" or equals "Empty". btnLoad fills the grid
' for the From–To range. RadButton1 requires a loaded grid, asks for an .xls or .xlsx path, and
' re-queries the same range through ExporttoXLXporter, which writes XLSX from a DataTable. Other
' routines export the grid as tab-separated text or through the grid's ExcelML exporter, and then
' offer to open the result.
Imports QuaneRex.DAL.vwExcelExport
Imports QuaneRex.BAL
Imports Telerik.WinControls
Imports Telerik.WinControls.Localization
Imports VM.xPort
Imports System.IO
Imports System.ComponentModel
Imports Telerik.Data

Public Class frmExportToExcel


    ''' <summary>
    ''' Shared data-access object for counting, loading and XLSX export. Every product query here
    ''' passes False plus the current txtFrom/txtTo values.
    ''' </summary>
    Dim svcExp As New QuaneRex.DAL.vwExcelExport



    Private openExportFile As Boolean = False

    ''' <summary>
    ''' Path of the last file chosen for export, which bg_RunWorkerCompleted offers to open. The
    ''' text path sets it before writing; RadButton1 sets it after exporting.
    ''' </summary>
    Private gblfilename As String = ""


    Private Sub frmExportToExcel_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsLanguages.SetLabels(Me)
        ' When this changes the toggle state it raises chk_ToggleStateChanged, so the record count
        ' and the txtTo limit are set as the form opens.
        chk.Checked = True
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        ' Both spin values are converted to Int32. The grid shows exactly the list returned for
        ' that range.
        dg.DataSource = svcExp.GetProductsForExport(False, Convert.ToInt32(txtFrom.Value), Convert.ToInt32(txtTo.Value))
    End Sub

    Private Sub chk_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chk.ToggleStateChanged
        ' Runs on every toggle, whether checked or unchecked, so the count and limit are refreshed
        ' each time.
        Dim totrecords As Integer = svcExp.GetTotalRecs()
        Dim strNo As String
        Dim ln As New clsLicMgr
        lblTotal.Text = "You have " & totrecords & " product records in the database"
        If totrecords > 0 Then
            strNo = ln.ReadLicenseForKey("ProductNo")
            ' Mid with start Len(strNo) and length 1 takes the last character, so a value ending
            ' in "T" matches. In that case txtTo is fixed at 100 and cannot go higher. Otherwise
            ' txtTo becomes the full count; for example, 250 records gives 250.
            If Mid(strNo, Len(strNo), 1) = "T" Or strNo = "Empty" Then
                txtTo.Value = 100
                txtTo.Maximum = 100
            Else
                txtTo.Value = totrecords
            End If

        End If

    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs)
        ' With an empty grid there is nothing to write, so the user is warned and no file dialog
        ' opens.
        If dg.Rows.Count = 0 Then


            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ExportXLS", "LoadGrid2", ""), MessageBoxButtons.OK, RadMessageIcon.Exclamation)
            Exit Sub
        End If

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            If SaveFileDialog1.FileName.Equals(String.Empty) Then
                RadMessageBox.SetThemeName(Me.dg.ThemeName)
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "loadfilename", ""))
                Exit Sub
            End If

            Dim fileName As String = SaveFileDialog1.FileName

            Dim fInfo As New System.IO.FileInfo(fileName)
            ' Unlike RadButton1, this path also accepts .txt. The content written is tab-separated
            ' text whatever the extension.
            If fInfo.Extension.Equals(".xls") Or fInfo.Extension.Equals(".xlsx") Or fInfo.Extension.Equals(".txt") Then

                'Check If File Exists for deletion.
                If System.IO.File.Exists(fileName) = True Then

                    ' Any existing file at the path is removed before the new export is written.
                    System.IO.File.Delete(fileName)

                End If
                gblfilename = fileName
                export_datagridview_to_excel(dg, fileName)
            Else
                RadMessageBox.SetThemeName(Me.dg.ThemeName)
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGridInvalid", ""))
                Exit Sub
            End If
        End If
    End Sub

    Public Sub export_datagridview_to_excel(ByVal dgv As Telerik.WinControls.UI.RadGridView, ByVal excel_file As String)
        ' Writes one header line of column HeaderText values, then one line per grid row, with a
        ' tab after every value. With 3 columns, each line therefore carries 3 tabs, including a
        ' trailing one.
        Dim sw As New StreamWriter(excel_file)
        Dim total_colomn As Integer = dgv.Columns.Count 'Total colomn of data gridview.
        For data_col As Integer = 0 To total_colomn - 1 'Execute writing colomn header.
            sw.Write(dgv.Columns(data_col).HeaderText.ToString & vbTab)
        Next
        sw.WriteLine()

        'Below code is to execute writing rows.
        For data_row As Integer = 0 To dgv.Rows.Count - 1
            For data_col As Integer = 0 To total_colomn - 1
                ' A Nothing cell still emits a tab, so later values stay under the right header.
                If dgv.Rows(data_row).Cells(data_col).Value IsNot Nothing Then
                    sw.Write(dgv.Rows(data_row).Cells(data_col).Value & vbTab)
                Else
                    sw.Write(vbTab)
                End If
            Next
            sw.WriteLine()
        Next

        ' Closing flushes the buffered text to disk before the completion message is shown.
        sw.Close()
        RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid4", ""), "Export to Excel", MessageBoxButtons.OK, RadMessageIcon.Exclamation)
    End Sub
    Private Sub UpdateProgressBarValue(ByVal sender As Object, ByVal args As EventArgs)
        ' Only ProgressEventArgs updates the bar; other argument types are ignored. Values above
        ' 100 are clamped, so 130 shows as 100.
        Dim progressArgs As ProgressEventArgs = TryCast(args, ProgressEventArgs)

        If progressArgs IsNot Nothing Then
            If progressArgs.ProgressValue <= 100 Then
                Me.RadProgressBar1.Text = "Exporting....."
                Me.RadProgressBar1.Value1 = progressArgs.ProgressValue
            Else
                Me.RadProgressBar1.Value1 = 100
            End If
        End If
    End Sub
    Private Sub bg_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' The bar is reset to empty before the user is asked whether to open the file.
        RadProgressBar1.Value1 = 0

        RadMessageBox.SetThemeName(Me.dg.ThemeName)
        Try
            If RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), "Export to Excel", MessageBoxButtons.YesNo, RadMessageIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Process.Start on a file path opens it with the application associated with
                    ' its extension. Any failure is reported with the exception message instead of
                    ' propagating.
                    Process.Start(gblfilename)
                Catch ex As Exception
                    RadMessageBox.Show(String.Format("The file cannot be opened on your system." & vbLf & "Error message: {0}", ex.Message), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid5", ""), MessageBoxButtons.OK, RadMessageIcon.[Error])
                End Try
            End If

        Catch ex As IO.IOException
            RadMessageBox.SetThemeName(Me.dg.ThemeName)
            RadMessageBox.Show(Me, ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid6", ""), MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try

    End Sub
    Private Sub RunExportToExcelML(ByVal fileName As String, ByRef openExportFile As Boolean)
        ' Exports the grid as it is shown, including visual settings and all summaries, to a sheet
        ' named "Products".
        Dim exporter As New Telerik.WinControls.UI.Export.ExportToExcelML(dg)

        exporter.SheetName = "Products"

        exporter.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.ExportAll
        exporter.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
        exporter.ExportVisualSettings = True
        Try
            ' Only IOException is caught, for example when the target file is locked. The open
            ' prompt appears only after RunExport returns.
            exporter.RunExport(fileName)

            RadMessageBox.SetThemeName(Me.dg.ThemeName)

            If RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), "Export to Excel", MessageBoxButtons.YesNo, RadMessageIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Process.Start(fileName)
            End If

        Catch ex As IO.IOException
            RadMessageBox.SetThemeName(Me.dg.ThemeName)
            RadMessageBox.Show(Me, ex.Message, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid6", ""), MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try


    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        ' Suggests a default name before the dialog opens; the user may still change it.
        SaveFileDialog1.FileName = "Products.xlsx"
        If dg.Rows.Count = 0 Then


            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "LoadGrid3", ""), "Export to Excel", MessageBoxButtons.OK, RadMessageIcon.Exclamation)
            Exit Sub
        End If
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            If SaveFileDialog1.FileName.Equals(String.Empty) Then
                RadMessageBox.SetThemeName(Me.dg.ThemeName)
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Loadfilename", ""))
                Exit Sub
            End If


            Dim fileName As String = SaveFileDialog1.FileName
            Dim openExportFile As Boolean = False
            Dim fInfo As New System.IO.FileInfo(fileName)


            ' Only Excel extensions are accepted here, so a .txt name falls through to the
            ' invalid-type message.
            If fInfo.Extension.Equals(".xls") Or fInfo.Extension.Equals(".xlsx") Then

                'Check If File Exists for deletion.
                If System.IO.File.Exists(fileName) = True Then

                    System.IO.File.Delete(fileName)

                End If
                ' The export runs before gblfilename is updated, so the field keeps the previous
                ' path if this call throws.
                ExporttoXLXporter(fileName, openExportFile)
                gblfilename = fileName


            Else
                RadMessageBox.SetThemeName(Me.dg.ThemeName)
                RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices4", ""))
                Exit Sub
            End If
        End If

    End Sub

    Private Sub ExporttoXLXporter(ByVal filename As String, ByVal openExportFile As Boolean)
        Dim cConv As New clsConvertToDataTable
        Dim xl As New VM.xPort.DS2XL
        Dim ef As xpOutputFormat
        ' Parsing by name yields the XLSX member of xpOutputFormat.
        ef = [Enum].Parse(GetType(xpOutputFormat), "XLSX")
        Try
            ' Re-queries the database rather than reading the grid. The file therefore reflects
            ' the current From/To values, which may differ from what was last loaded into the
            ' grid.
            Dim col As List(Of QuaneRex.DAL.vwExcelExport) = svcExp.GetProductsForExport(False, Convert.ToInt32(txtFrom.Value), Convert.ToInt32(txtTo.Value))
            ' The record list is converted to a DataTable because that is what DS2XL.Export
            ' receives here.
            xl.Export(cConv.vwExcelExportToDataTable(col), filename, ef, True, True)
            System.Windows.Forms.MessageBox.Show("Export completed.")
            If RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "TierPrices6", ""), "Export to Excel", MessageBoxButtons.YesNo, RadMessageIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Process.Start(filename)
            End If

        Catch ex As Exception
            ' Any failure, from the query, the conversion or the write, shows only its message. No
            ' open prompt follows.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally

        End Try

    End Sub

End Class
