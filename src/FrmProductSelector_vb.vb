' Lets the user pick a language and then a product tier, recording the choice as encrypted
' key|value lines appended to a license file beside the executable. Choosing a language sets
' frmMDI.LanguageCode, appends a Language entry and reveals Panel1, which holds the tier buttons.
' Each tier handler first builds a product code through SetLangCodeInProductCode, which reads that
' language code. It then appends the code and a fixed nopCVersion entry through
' WriteToLicenseFile, and restarts the application. The language must therefore be chosen first,
' and the license file must already exist for anything to be recorded.
Imports System.IO
Public Class FrmProductSelector_vb

    ''' <summary>
    ''' Keeps the tier buttons hidden until a language has been chosen, because the product codes
    ''' depend on frmMDI.LanguageCode.
    ''' </summary>
    Private Sub FrmProductSelector_vb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Panel1.Visible = False
    End Sub

    Private Sub ddSelectLanguage_VisualListItemFormatting(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.VisualItemFormattingEventArgs) Handles ddSelectLanguage.VisualListItemFormatting

    End Sub
    ''' <summary>
    ''' Overwrites characters 7 and 8 of the code with a two-letter language tag: Mid(code,1,6)
    ''' keeps the first six characters and Mid(code,9) keeps everything from the ninth on. For
    ''' example, "AAAAA-BBBBB" with language "2" gives "AAAAA-FRBBB". If LanguageCode matches none
    ''' of "1" to "10", no branch runs and an empty string is returned.
    ''' </summary>
    Public Function SetLangCodeInProductCode(ByVal productCode As String) As String
        Dim newProductCode As String = ""

        If frmMDI.LanguageCode = "1" Then
            newProductCode = Mid(productCode, 1, 6) + "EN" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "2" Then
            newProductCode = Mid(productCode, 1, 6) + "FR" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "3" Then
            newProductCode = Mid(productCode, 1, 6) + "PO" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "4" Then
            newProductCode = Mid(productCode, 1, 6) + "DA" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "5" Then
            newProductCode = Mid(productCode, 1, 6) + "GE" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "6" Then
            newProductCode = Mid(productCode, 1, 6) + "IT" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "7" Then
            newProductCode = Mid(productCode, 1, 6) + "RU" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "8" Then
            newProductCode = Mid(productCode, 1, 6) + "DU" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "9" Then
            newProductCode = Mid(productCode, 1, 6) + "RO" + Mid(productCode, 9)
        ElseIf frmMDI.LanguageCode = "10" Then
            newProductCode = Mid(productCode, 1, 6) + "SP" + Mid(productCode, 9)
        End If

        Return newProductCode
    End Function
    ''' <summary>
    ''' Shared by the handlers below: lm reads license keys, clsrij encrypts every key and value
    ''' before it is written, and tmppath is the license file that all writes append to.
    ''' </summary>
    Dim lm As New clsLicMgr
    Dim clsrij As New RijnDaelEncrypter.HashCaller
    Dim tmppath As String = Application.StartupPath + "\" + "QuaneRex.lic"
    ''' <summary>
    ''' Base product codes, one per tier; only their characters 7 and 8 change, replaced by the
    ''' language tag.
    ''' </summary>
    Dim regFree As String = "NOPFR-A234B-NNS78-M23IU-9IDD1"
    Dim regFULL As String = "NOPFU-Z521V-ABY23-S04AQ-0LRVT"
    Dim regPREM As String = "NOPPR-X563A-XRT16-A83VR-8ONQT"
    Dim regIMPFULL As String = "NOPIF-X937Q-SJF21-A74EY-0XNCT"
    Dim regIMPPREM As String = "NOPIP-W720G-CWS10-S07OV-0NRST"
    Dim regAttrManager As String = "NOPAM-N12HN-ISJNS-9SJ28-KSB2T"
    Private regno As String
    ''' <summary>
    ''' Wired to Click but acts only when the button is checked. The key and value are encrypted
    ''' separately and joined by a literal "|", so the separator itself stays readable in the file.
    ''' </summary>
    Private Sub btnFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFree.Click
        If btnFree.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regFree)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            ' Starts a new instance before closing this one, so the restarted program reads the
            ' license lines just appended.
            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Appends one line per call (the True argument opens the file for append) and never creates
    ''' the file. If it is missing, the user sees a localized failure message, nothing is written,
    ''' and the caller carries on, including the restart.
    ''' </summary>
    Public Sub WriteToLicenseFile(ByVal str As String)
        If File.Exists(tmppath) Then
            Using mySW As New StreamWriter(tmppath, True)
                mySW.WriteLine(str.ToString)
            End Using

        Else
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System", "System", "LicenseFail", ""))
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the free option, with the full tier's base code.
    ''' </summary>
    Private Sub btnFullTrial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullTrial.Click
        If btnFullTrial.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regFULL)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Same sequence, with the premium tier's base code.
    ''' </summary>
    Private Sub btnPremTrial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPremTrial.Click
        If btnPremTrial.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regPREM)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Same sequence, with the base code held in regIMPFULL.
    ''' </summary>
    Private Sub btnImportTrial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportTrial.Click
        If btnImportTrial.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regIMPFULL)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Same sequence, with the base code held in regIMPPREM.
    ''' </summary>
    Private Sub btnImportPremier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportPremier.Click
        If btnImportPremier.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regIMPPREM)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Writes nothing to the license file; it sets a flag on frmMDI before showing it, then closes
    ''' this form.
    ''' </summary>
    Private Sub btnHaveAnOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHaveAnOrder.Click
        If btnHaveAnOrder.Checked = True Then
            frmMDI.TakeToLicense = True
            frmMDI.Show()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other tier buttons, this one is wired to CheckedChanged, but the Checked test
    ''' still limits it to the moment it becomes checked.
    ''' </summary>
    Private Sub btnAttributeMgrTrial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttributeMgrTrial.CheckedChanged
        If btnAttributeMgrTrial.Checked = True Then
            Dim strEncProductNo As String = clsrij.strEncrypt("ProductNo") & "|"
            Dim productCode As String = SetLangCodeInProductCode(regAttrManager)
            strEncProductNo = strEncProductNo & clsrij.strEncrypt(productCode)
            WriteToLicenseFile(strEncProductNo)

            Dim strnopCversion As String = clsrij.strEncrypt("nopCVersion") & "|"
            strnopCversion = strnopCversion & clsrij.strEncrypt("3.90")
            WriteToLicenseFile(strnopCversion)

            Process.Start(Application.ExecutablePath)
            Application.Exit()

        End If
    End Sub

    ''' <summary>
    ''' Maps the displayed language name to the numeric code that SetLangCodeInProductCode and
    ''' ClsLanguages use. A name not in this list leaves LanguageCode unchanged.
    ''' </summary>
    Private Sub RadDropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddSelectLanguage.SelectedIndexChanged
        If ddSelectLanguage.SelectedText = "English" Then
            frmMDI.LanguageCode = 1
        ElseIf ddSelectLanguage.SelectedText = "French" Then
            frmMDI.LanguageCode = 2
        ElseIf ddSelectLanguage.SelectedText = "Portuguese" Then
            frmMDI.LanguageCode = 3
        ElseIf ddSelectLanguage.SelectedText = "Danish" Then
            frmMDI.LanguageCode = 4
        ElseIf ddSelectLanguage.SelectedText = "German" Then
            frmMDI.LanguageCode = 5
        ElseIf ddSelectLanguage.SelectedText = "Italian" Then
            frmMDI.LanguageCode = 6
        ElseIf ddSelectLanguage.SelectedText = "Russian" Then
            frmMDI.LanguageCode = 7
        ElseIf ddSelectLanguage.SelectedText = "Dutch" Then
            frmMDI.LanguageCode = 8
        ElseIf ddSelectLanguage.SelectedText = "Romanian" Then
            frmMDI.LanguageCode = 9
        ElseIf ddSelectLanguage.SelectedText = "Spanish" Then
            frmMDI.LanguageCode = 10
        End If
        ' Clears the free option before the tier panel is shown.
        btnFree.Checked = False
        Dim langsel As String = lm.ReadLicenseForKey("Language")

        ' Each language change appends another encrypted Language line rather than replacing an
        ' earlier one, so the file can hold several.
        Dim stravtive As String = frmMDI.LanguageCode
        Dim strEncActive As String = clsrij.strEncrypt("Language") & "|"
        Dim strEncNewtrayac As String = clsrij.strEncrypt(stravtive)
        strEncActive = strEncActive & strEncNewtrayac
        WriteToLicenseFile(strEncActive)
        ' Relabels this form's controls in the newly chosen language before the tier panel
        ' appears.
        ClsLanguages.SetLabels(Me)

        ' Hides the language picker so the choice is made once, then moves Panel1 to the form's
        ' top-left corner in its place.
        Me.ddSelectLanguage.Visible = False
        Me.lblSelectLanguage.Visible = False
        Me.Panel1.Visible = True
        Me.Panel1.Location = New Point(0, 0)

    End Sub

End Class
