' Provides a spreadsheet import form that reads a workbook chosen in txtImport through the
' VM.xPort Excel client and reports progress in ListView1. On load it localizes labels, registers
' itself in FormsCollection, reads a media setting and the license product number, and collapses
' tab pages by license prefix. That product number is kept in gblregno and read later by
' DetermineTabs and DetermineIfSaveToExceedLicense, so both depend on Load having run first.
' ClearListView and AddToListview can be called from any thread, while SetText must run on the UI
' thread.
Imports quaneRex.register.quanerex.com
Imports QuaneRex.DAL
Imports QuaneRex.DAL.DBHelper
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VM.xPort.ExcelClient
Imports QuaneRex.DAL.utils
Partial Public Class frmImportXLSNew
    Inherits frmCommon

    Friend WithEvents btnspecpreview2 As System.Windows.Forms.Button
    Friend WithEvents gvspec2 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents btnspec2load As System.Windows.Forms.Button
    Friend WithEvents chkspec2 As System.Windows.Forms.CheckBox
    Friend WithEvents ListViewspec2 As System.Windows.Forms.ListView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents gvspec3 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents btnSpec3Preview As System.Windows.Forms.Button
    Friend WithEvents RadGridView1 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnspec3load As System.Windows.Forms.Button
    Friend WithEvents chkspec3 As System.Windows.Forms.CheckBox
    Friend WithEvents ListViewSpec3 As System.Windows.Forms.ListView
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Button3 As System.Windows.Forms.Button

    ''' <summary>
    ''' Read from the "Media.Images.StoreInDB" setting at load; stays True when the setting is
    ''' missing or CBool cannot convert it.
    ''' </summary>
    Private gblMediaStoreInDb As Boolean
    ''' <summary>
    ''' License "ProductNo" read at load; its first five characters choose tab visibility and the
    ''' record limit. It is Nothing until Load runs.
    ''' </summary>
    Dim gblregno As String
    Private WithEvents backgroundWorker1 As System.ComponentModel.BackgroundWorker

    ' strings
    Dim connString As String

    ' objects

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        getsheet()

    End Sub

    ''' <summary>
    ''' The HDR value is Boolean.ToString, so "True" or "False". The connection comes back already
    ''' open and the caller must close it, as getsheet does in its Finally.
    ''' </summary>
    Private Function GetConnection(ByVal filePath As String, ByVal format As String, ByVal hasHeader As Boolean) As ExcelConnection
        Dim conn As New ExcelConnection("Data Source=" & filePath & ";Format=" & format & ";HDR=" & hasHeader.ToString() & ";")
        conn.Open()
        Return conn
    End Function

    ''' <summary>
    ''' On success the connection is left open behind the returned picker. If executing the command
    ''' throws, the connection is closed and disposed before the exception is rethrown.
    ''' </summary>
    Private Function GetDataPicker(ByVal fileName As String, ByVal format As String, ByVal hasHeader As Boolean, ByVal behavior As CommandBehavior, ByVal sheetName As String) As ExcelDataPicker
        Dim conn As New ExcelConnection("Data Source=" & fileName & ";HDR=" & hasHeader.ToString() & ";Format=" & format & ";")
        conn.Open()
        Try
            Return New ExcelCommand(sheetName, conn).ExecutePicker(behavior)
        Catch
            conn.Close()
            conn.Dispose()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the "Products" sheet row by row and tests each row's ProcessThis column. Any read
    ''' error is shown in a message box rather than propagated.
    ''' </summary>
    Private Sub getsheet()
        Dim conn As ExcelConnection
        Dim excelReader As ExcelDataReader = Nothing
        Dim cmd As ExcelCommand = Nothing
        Dim fname As String = txtImport.Text
        Dim oExt As String = ""
        Try
            ' The extension without its dot becomes the format, e.g. "C:\data\items.xlsx" gives
            ' "xlsx". A path with no extension gives "", and a path that GetExtension rejects
            ' falls back to "xls".
            oExt = Replace(Path.GetExtension(fname), ".", "")
        Catch ex As Exception
            oExt = "xls"
        End Try
        ' Opened outside the Try, so a failure to open propagates to the caller, and conn is
        ' always set by the time the Finally runs.
        conn = GetConnection(fname, oExt, True)
        Try
            cmd = New ExcelCommand("Products", conn)
            excelReader = cmd.ExecuteReader()
            While excelReader.Read()
                ' This is a case-sensitive text comparison. A Boolean cell whose ToString is
                ' "True" matches, but "true" or "1" do not.
                If excelReader("ProcessThis").ToString() = "True" Then
                End If
            End While
            ' On the normal path everything is released here and set to Nothing, so the Finally's
            ' null checks skip a second Close or Dispose.
            excelReader.Close()
            excelReader.Dispose()
            excelReader = Nothing
            cmd.Dispose()
            cmd = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs whether or not reading failed, so the reader, command and workbook connection
            ' are always released.
            If excelReader IsNot Nothing Then
                excelReader.Close()
                excelReader.Dispose()
                excelReader = Nothing
            End If
            If cmd IsNot Nothing Then
                cmd.Dispose()
                cmd = Nothing
            End If
            ' No null check is needed here because conn was assigned before the Try began.
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    Private Sub noP_frmImportXLS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ""

        ClsLanguages.SetLabels(Me)
        btnProductViewResults.Enabled = False
        chkRunTest.Checked = True
        FormsCollection.Forms.Add(Me)
        Try
            ' If the setting is absent or not convertible to Boolean, storing media in the
            ' database is assumed.
            gblMediaStoreInDb = CBool(a.GetSettings("Media.Images.StoreInDB"))
        Catch
            gblMediaStoreInDb = True
        End Try

        ' Must be stored before DetermineTabs, which reads gblregno.
        gblregno = lm.ReadLicenseForKey("ProductNo")
        DetermineTabs()

        ' Creates ListView1's single column once. Calling setuplistview again would add a second
        ' column.
        setuplistview(ListView1)
        RadPageView1.SelectedPage = pgPreviewFile
        Exit Sub


    End Sub
    ''' <summary>
    ''' Mid takes up to the first five characters and returns "" for a Nothing or empty value. An
    ''' unmatched prefix, like the two prefixes with empty cases, leaves every page visible. The
    ''' other three prefixes collapse the same six attribute and specification pages. Pages are
    ''' looked up by name, so renaming a page breaks this lookup.
    ''' </summary>
    Sub DetermineTabs()
        Select Case Mid(gblregno, 1, 5)
            Case "NOPFR"
                RadPageView1.Pages("pgLoadAttributes").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecifications").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Case "NOPFU"
                RadPageView1.Pages("pgLoadAttributes").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecifications").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Case "NOPPR" 'Professional
            Case "NOPIF" 'Corp Free
                RadPageView1.Pages("pgLoadAttributes").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgAttrDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecifications").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecDetails").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                RadPageView1.Pages("pgSpecProducts").Item.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Case "NOPIP" 'Corp Pro
        End Select


    End Sub

    ''' <summary>
    ''' Reads the license directly instead of gblregno, so it does not depend on Load having run.
    ''' Only the label assignment is inside the Try; an exception from we.GetNotifications
    ''' propagates to the caller.
    ''' </summary>
    Public Sub GetNotifications()
        Dim pNum As String = lm.ReadLicenseForKey("ProductNo")
        Dim nopcVersion As String = lm.ReadLicenseForKey("nopCVersion")
        pNum = Mid(pNum, 1, 5)
        Dim info As String = we.GetNotifications("QuaneRex", nopcVersion, "Import", pNum, True)
        Try
            lblInfo.Text = "<html>" & info & "</html>"
        Catch
            lblInfo.Text = "Could not get news"
        End Try
    End Sub
    ''' <summary>
    ''' Sets Label1 without checking InvokeRequired, so callers must already be on the UI thread.
    ''' </summary>
    Private Sub SetText(ByVal [text] As String)

        Label1.Text = [text]
    End Sub

    Sub setuplistview(ByVal lv As ListView)
        Dim customerHeader As ColumnHeader
        '  Set the view to show details.
        lv.View = View.Details
        '   ' Set the view to run in virtual mode.
        lv.VirtualMode = False
        customerHeader = New ColumnHeader
        customerHeader.Text = "Import Results"
        ' The string "700" is implicitly converted to the integer width in pixels.
        customerHeader.Width = "700"
        lv.Columns.Add(customerHeader)

    End Sub
    Private Sub noP_frmImportXLS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Pairs with the FormsCollection.Forms.Add call in Load.
        FormsCollection.Forms.Remove(Me)

    End Sub

    ''' <summary>
    ''' Only checks that the trimmed path text is non-empty, not that the file exists. When it is
    ''' empty, it shows a localized warning and returns False.
    ''' </summary>
    Private Function CheckIfFilePresent() As Boolean
        Dim lContinue As Boolean = True
        If Len(txtImport.Text.Trim) = 0 Then
            lContinue = False
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "ImportXLS", "lblmsgImportExcel"), MsgBoxStyle.Exclamation, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "MaintProducts6"))
        End If
        Return lContinue
    End Function

    '----------------------------------------------------------------
    Private Sub txtImport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImport.TextChanged

        ' Rebuilt on every keystroke. Character 34 is a double quote that wraps the Extended
        ' Properties value so its inner semicolon stays part of it. For example, C:\a.xlsx gives
        ' ...Data Source=C:\a.xlsx;Extended Properties="Excel 12.0;HDR=Yes".
        connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + txtImport.Text + ";Extended Properties=" + Convert.ToChar(34).ToString() + "Excel 12.0;HDR=Yes" + Convert.ToChar(34).ToString()

    End Sub

    ''' <summary>
    ''' Called from a worker thread, it re-invokes itself on the UI thread through SetTextCallback.
    ''' Invoke blocks until that second call, which sees InvokeRequired as False, clears the list.
    ''' </summary>
    Sub ClearListView(ByVal t As String)

        If Me.ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf ClearListView)
            Me.Invoke(d, New Object() {t})
        Else
            Me.ListView1.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' On the cross-thread path the item built here is discarded, and the UI-thread call builds its
    ''' own. Each entry gets a trailing CRLF.
    ''' </summary>
    Sub AddToListview(ByVal t As String)
        Dim li As New System.Windows.Forms.ListViewItem

        li.Text = t & vbCrLf

        If Me.ListView1.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf AddToListview)
            Me.Invoke(d, New Object() {t})
        Else
            Me.ListView1.Items.Add(li)
        End If

    End Sub
    'this procedure is used to determine if the number of records dont exceed the allowable limit for the product edition stated in the license file
    Public Function DetermineIfSaveToExceedLicense(ByVal rowsToAdd As Integer) As Boolean
        Dim saveNotAllowed As Boolean = False
        Dim isLicensed As Boolean = frmMDI.isLicensed
        ' Queries the total product count through svcProduct on every call.
        Dim numOfProds As Integer = svcProduct.CountAllProducts()
        If isLicensed Then
            Dim licInfo As String = Mid(gblregno, 1, 5) 'need to get product number so i can see whether it is for the correct product edition
            Select Case licInfo
                Case "NOPFR"
                    ' Reaching the limit already counts as exceeding it. With a limit of 100 and
                    ' 95 existing products, adding 5 gives 100 >= 100, so the save is refused.
                    If ((numOfProds + rowsToAdd) >= clsproduct.ImportFreeEdition) Then
                        saveNotAllowed = True
                    End If
            End Select
        ElseIf ((numOfProds + rowsToAdd) >= clsproduct.ImportNoLic) Then
            saveNotAllowed = True
        End If
        Return saveNotAllowed
    End Function
    'this procedure is used to determine the value of a temp variable toi be appended to the insert command
    Public Function LoadTmpFields(ByVal excelReader2 As VM.xPort.ExcelClient.ExcelDataReader, ByVal fldname As String, ByVal func As String) As Object
        Dim tmpU As Object
        Try
            ' Read before the Select, so a missing column is caught by the outer Catch. That Catch
            ' logs the lv3/lv4 message, and the function returns Nothing.
            Dim fldValue As Object = excelReader2(fldname)
            Try
                ' An unrecognized func matches no case, so tmpU stays Nothing.
                Select Case func
                    Case "DefaultToFalse"
                        tmpU = a.DefaultToFalse(excelReader2(fldname))
                    Case "DefaultToTrue"
                        tmpU = a.DefaultToTrue(excelReader2(fldname))
                    Case "replNulls"
                        tmpU = a.replNulls(excelReader2(fldname))
                    Case "replZero"
                        tmpU = a.replZero(excelReader2(fldname))
                    Case "DefaultTo0"
                        tmpU = a.DefaultTo0(excelReader2(fldname))
                    Case "DefaultTo1"
                        tmpU = a.DefaultTo1(excelReader2(fldname))
                    Case "DefaultTo10000" 'this is for maxdiscountqty
                        tmpU = a.DefaultTo10000(excelReader2(fldname))
                End Select
            Catch ex As Exception
                ' Only a failure inside the chosen helper reaches this handler, which logs the
                ' lv1/lv2 message naming the field.
                AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv1") & fldname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv2"))
            End Try
            Return tmpU
        Catch
            AddToListview(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv3") & fldname & ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "lv", "lv4") & fldname)
        End Try

    End Function

End Class
