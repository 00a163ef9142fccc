' Implements a license form that checks an order number and email against a registration web
' service, activates the current machine against that order and rewrites a local license file.
' Load reads the stored file through lm and, via DecideState, either shows the saved values or
' leaves verification open. btnVerify_Click fills the labels from the service, and btnUpdate_Click
' then reads those labels back, so it depends on verification or stored values having filled them.
' Each file entry is written as an encrypted key, a pipe and an encrypted value.
Imports quaneRex.register.quanerex.com
Imports Telerik.WinControls

Public Class frmLicense
    Inherits frmCommon

    Dim productNumber As String
    Dim NoOfLicenses As String = "0"
    Dim NopCVersion As String = ""
    Dim OrderNo As String = ""
    Dim regNo As String = ""
    Dim lm As New clsLicMgr
    Dim clsrij As New RijnDaelEncrypter.HashCaller
    Dim sb As New System.Text.StringBuilder
    ''' <summary>
    ''' The license file sits in the application's startup folder, and every write method below
    ''' requires it to exist already; none of them creates it.
    ''' </summary>
    Dim tmppath As String = Application.StartupPath + "\QuaneRex.lic"
    Dim c As New clsCommon
    Dim we As New register.quanerex.com.svcSoapClient

    Dim wstestURLList As List(Of String)
    Dim wsprodURLList As List(Of String)

    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ClsLanguages.SetLabels(Me)

        Dim str As String = lm.ReadLicenseForKey("ThisIsTheEnd")
        ' When the key read back is "Empty" or "NF", both panels stay hidden and only a message is
        ' shown; otherwise DecideState picks what to display.
        If str = "Empty" Or str = "NF" Then
            Me.pnlLicense.Visible = False
            Me.pnlVerify.Visible = False
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "license1", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "license2", ""))
        Else
            lblVerify.Visible = True
            lblVerify.Text = ""
            sb.Clear()
            Me.pnlLicense.Visible = False
            DecideState()
        End If

    End Sub

    Public Sub DecideState()
        ' A result of "NF" for this key leaves the verify panel usable; any other result shows the
        ' stored license values and disables verification.
        If lm.ReadLicenseForKey("1T") = "NF" Then
            Me.pnlVerify.Enabled = True
        Else
            Me.pnlVerify.Enabled = False
            Me.pnlLicense.Visible = True
            NoOfLicenses = lm.ReadLicenseForKey("Stores")
            NopCVersion = lm.ReadLicenseForKey("nopCVersion")
            regNo = lm.ReadLicenseForKey("ProductNo")
            OrderNo = lm.ReadLicenseForKey("OrderNo")

            lblnopCversion.Text = NopCVersion
            lblNumberOfStores.Text = NoOfLicenses
            lblProductNumber.Text = regNo
            lblOrderNo.Text = OrderNo
        End If
    End Sub

    Private Sub btnVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerify.Click

        NoOfLicenses = we.GetNumberOfLicensesUsingOrderNoandEmail(txtOrderNo.Text, txtEmail.Text)
        ' Only a positive license count fetches the version and product number, so a count of "0"
        ' goes straight to the failure text.
        If CInt(NoOfLicenses) > 0 Then
            NopCVersion = we.GetVersionNumberUsingOrderNoandEmail(txtOrderNo.Text, txtEmail.Text)
            regNo = we.GetRegCodeUsingOrderNoandEmail(txtOrderNo.Text, txtEmail.Text)
            ' The language code is set before the version check, so later localized text uses it
            ' even when the version does not match.
            frmMDI.LanguageCode = frmMDI.SetLanguageCode(regNo)
            lblnopCversion.Text = NopCVersion
            lblNumberOfStores.Text = NoOfLicenses
            lblProductNumber.Text = regNo
            lblOrderNo.Text = txtOrderNo.Text
            Dim ActualActivations As Integer = we.GetMachinesRegisteredByOrderNo(txtOrderNo.Text.Trim)

            ' Activation is offered only when the version read back is exactly "3.90" after
            ' trimming; the activation count is kept in a label that btnUpdate_Click reads later.
            If Trim(lblnopCversion.Text) = "3.90" Then
                lblVerify.Text = "License information was found.  Please click the button below to activate the license on this computer."
                lblActualActivationsCount.Text = ActualActivations
                Me.pnlLicense.Visible = True
                btnUpdate.Enabled = True
                btnUpdate.Visible = True
            Else
                lblVerify.Text = "You are trying to use an order number from version number " & NopCVersion & " on a 3.90 store.  Please upgrade this license - contact us at sales@shop.example to get your discount code."
            End If

        Else
            lblVerify.Text = ClsLanguages.GetControlText(frmMDI.LanguageCode, "System", "System", "VerifyOrderFail", "")
            Me.pnlLicense.Visible = False
            btnUpdate.Visible = False
        End If

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        sb.Clear()
        Dim prodNumber As String
        prodNumber = lblProductNumber.Text
        Dim nopCVer As String = lblnopCversion.Text
        Dim stores As String = lblNumberOfStores.Text
        Dim OrderNo As String = lblOrderNo.Text
        Dim actualActivations As String = lblActualActivationsCount.Text
        Dim MachineName As String = System.Environment.MachineName
        ' The domain and machine name are joined with a backslash, cut to the first 50 characters
        ' and trimmed, so "CORP" and "PC1" give "CORP\PC1".
        Dim computerAndDomainName As String = Mid((System.Environment.UserDomainName & "\" & MachineName), 1, 50).Trim
        Dim lang As String = lm.ReadLicenseForKey("Language")

        Dim bolIsRegistered As Boolean
        bolIsRegistered = we.DetermineIfMachineIsRegistered(OrderNo, computerAndDomainName)

        lblActivate.Visible = True

        'Activations
        If Val(actualActivations) < Val(stores) Or bolIsRegistered = True Then
            Try
                ' A machine that is already registered is not inserted again and does not raise
                ' the count.
                If bolIsRegistered = False Then
                    we.InsertMachine(OrderNo, computerAndDomainName, nopCVer)
                    lblActualActivationsCount.Text = CInt(lblActualActivationsCount.Text) + 1
                End If
                lblActivate.Text = "Successfully activated QuaneRex on this computer"
            Catch Ex As Exception
                lblActivate.Text = "Problem activating QuaneRex, please report the problem to support@shop.example"
                ' If the service call fails, the method returns before the license file is
                ' touched.
                Exit Sub
            End Try

        Else
            lblActivate.Text = "The number of machine activations for this order number has been reached.  Please contact sales@shop.example to purchase more seats for this order number"
            Exit Sub
        End If
        'Activations

        InitLicenseFile("")
        ' InitLicenseFile has already truncated the file, so these appends rebuild it from
        ' scratch.
        WriteToLicenseFile(clsrij.strEncrypt("ProductNo") & "|" & clsrij.strEncrypt(prodNumber))
        WriteToLicenseFile(clsrij.strEncrypt("nopCVersion") & "|" & clsrij.strEncrypt(nopCVer))
        WriteToLicenseFile(clsrij.strEncrypt("Stores") & "|" & clsrij.strEncrypt(stores))
        WriteToLicenseFile(clsrij.strEncrypt("OrderNo") & "|" & clsrij.strEncrypt(OrderNo))
        WriteToLicenseFile(clsrij.strEncrypt("MachineName") & "|" & clsrij.strEncrypt(computerAndDomainName))
        WriteToLicenseFile(clsrij.strEncrypt("Language") & "|" & clsrij.strEncrypt(lang))
        Try
            WriteRandomEntriesToLicenseFile("nohack1")
            ' The "ThisIsTheEnd" entry that Load looks for is placed between two batches of random
            ' entries.
            WriteToLicenseFile(clsrij.strEncrypt("ThisIsTheEnd") & "|" & clsrij.strEncrypt(prodNumber))
            WriteRandomEntriesToLicenseFile("nohackersallowed")
            lblActivate.Text = "QuaneRex was activated successfully"

            RadMessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "license3", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "license4", ""), MessageBoxButtons.OK)
            '' use this to restart the application instead of shutting it down
            System.Diagnostics.Process.Start(Application.ExecutablePath)
            ' A new instance of the executable is started before this one exits, so the rewritten
            ' file is read on the next load.
            Application.Exit()
        Catch ex As Exception

        End Try

    End Sub

    Public Function WriteURLtoRegistrationSite(ByVal orderid As String, ByVal testURL As String, ByVal prodURL As String) As Boolean
        WriteURLtoRegistrationSite = False
        ' If either URL returns 0, both URLs are inserted; the result is True only when that
        ' insert does not throw, and False when both verify as non-zero.
        Dim isUrlVerifiedtest As Integer = we.VerifyURLandOrder(orderid, testURL)
        Dim isUrlVerifiedprod As Integer = we.VerifyURLandOrder(orderid, prodURL)
        If isUrlVerifiedtest = 0 Or isUrlVerifiedprod = 0 Then
            Try
                we.InsertURLs(orderid, testURL, prodURL)
                WriteURLtoRegistrationSite = True
            Catch ex As Exception

            End Try
        End If
        Return WriteURLtoRegistrationSite
    End Function

    Public Sub WriteToLicenseFile(ByVal str As String)

        If System.IO.File.Exists(tmppath) = False Then
            lblActivate.Text = "License File not found, could not update"
            Exit Sub
        End If
        ' Opening the writer with append set to True adds one line to the end of the file per
        ' call.
        Using tw As New System.IO.StreamWriter(tmppath, True)
            tw.WriteLine(str.ToString)
        End Using

    End Sub

    Public Sub InitLicenseFile(ByVal str As String)

        If System.IO.File.Exists(tmppath) = False Then
            lblActivate.Text = "License File not found, could not update"
            Exit Sub
        End If
        ' Without the append flag the writer truncates the file, so this call clears every earlier
        ' entry and then writes the given string as a single line.
        Using tw As New System.IO.StreamWriter(tmppath)
            tw.WriteLine(str.ToString)
        End Using

    End Sub

    Public Sub WriteRandomEntriesToLicenseFile(ByVal pre As String)

        Dim rmr As New Random

        ' Next(10) returns 0 to 9, so between zero and nine entries are written; with zero the
        ' loop does not run.
        Dim entries As Integer = rmr.Next(10)
        If System.IO.File.Exists(tmppath) = False Then
            lblActivate.Text = "License File not found, could not update"
            Exit Sub
        End If
        Dim cnt As Integer
        For cnt = 1 To entries
            Using tw As New System.IO.StreamWriter(tmppath, True)
                ' For prefix "nohack1" and cnt 2, the key is the encryption of "nohack12" and the
                ' value is the encryption of "nohack1key2", and the file is reopened in append
                ' mode for each entry.
                tw.WriteLine(clsrij.strEncrypt(pre & CStr(cnt)) & "|" & clsrij.strEncrypt(pre & "key" & CStr(cnt)))
            End Using
        Next

    End Sub

    Private Sub lblToolTipProd_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

End Class
