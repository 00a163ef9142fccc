Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports QuaneRex.DAL
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' Authenticates a user against customer records and, on success, hides itself and shows frmMDI.
''' Loading the form applies the theme, sets frmMDI's language code and reads three settings into
''' fields that the login click relies on: whether to look users up by username or by email, the
''' hash algorithm name, and the encryption key. The click handler finds the customer and rejects
''' deleted or inactive accounts. It then requires the role check to pass, takes the newest stored
''' password and transforms the typed password by that record's format before comparing strings.
''' LoadCustomerSettings must run before any login attempt, or the empty defaults are used.
''' </summary>
Public Class frmLogin
    Dim svcLookup As New svcLookup
    Dim svcCust As New svcCust
    Dim gblIsUserNameEnabled As Boolean = False
    Dim gblPasswordHashFormat As String = ""
    Dim gblEncryptionKey As String = ""
    Dim lm As New clsLicMgr
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitTheme()
        GetLanguageCode()
        ClsLanguages.SetLabels(Me)
        LoadCustomerSettings()
        lblFeedback.Text = ""
        lblFeedback.ForeColor = Color.DarkRed
    End Sub

    Public Sub InitTheme()
        ' Initialize a new Office2010 theme object
        Dim office2010BlueTheme As New Office2010BlueTheme()

        ' Loads the Office2010Blue theme
        office2010BlueTheme.DeserializeTheme()

        ' Sets the "Office2010Blue" theme as current
        ThemeResolutionService.ApplicationThemeName = "Office2010Blue"
    End Sub

    Public Sub GetLanguageCode()
        ' If the lookup returns "NF", the code falls back to "1", so frmMDI always receives a
        ' value.
        Dim LanguageCode As String = lm.ReadLicenseForKey("Language")
        If LanguageCode = "NF" Then LanguageCode = "1"
        frmMDI.LanguageCode = LanguageCode
    End Sub


    Private Sub frmLogin_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing this form ends the application. A successful login hides the form instead of
        ' closing it, so the program keeps running.
        Application.Exit()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim c As New DAL.Customer
        If gblIsUserNameEnabled = True Then
            c = svcCust.GetCustomerByUserName(txtUN.Text.Trim)
        Else
            c = svcCust.GetCustomerByEmail(txtUN.Text.Trim)
        End If
        If Not IsNothing(c) Then
            If c.Deleted = True Then
                lblFeedback.Text = "Account is marked as deleted"
                Exit Sub
            End If
            If c.Active = False Then
                lblFeedback.Text = "Account is marked as not active"
                Exit Sub
            End If
            ' This is called with the customer's Id and 1. Only a positive result lets the
            ' password check run; zero or less shows the administrators message.
            Dim intAdmin As Integer = svcCust.GetCustomerRoleByCustomerRoleIdandCustomerId(c.Id, 1)
            Dim EncryptedPwd As String = ""
            If intAdmin > 0 Then
                ' Takes the password record with the latest CreatedOnUtc, so older passwords no
                ' longer match.
                Dim pwd As CustomerPassword = c.CustomerPasswords.OrderByDescending(Function(password) password.CreatedOnUtc).FirstOrDefault
                If Not IsNothing(pwd) Then
                    ' Format 1 hashes the typed text with the record's salt, format 2 encrypts it
                    ' with the stored key, and format 0 compares it as typed. Any other id leaves
                    ' EncryptedPwd empty, so the login succeeds only if the stored password is
                    ' also empty.
                    If pwd.PasswordFormatId = 1 Then
                        EncryptedPwd = CreatePasswordHash(txtPass.Text, pwd.PasswordSalt, gblPasswordHashFormat)
                    ElseIf pwd.PasswordFormatId = 2 Then
                        EncryptedPwd = EncryptText(txtPass.Text)
                    ElseIf pwd.PasswordFormatId = 0 Then
                        EncryptedPwd = txtPass.Text
                    End If
                End If
                If Not IsNothing(pwd) AndAlso EncryptedPwd = pwd.Password Then
                    lblFeedback.Text = ""
                    Fadeout()
                    Me.Hide()
                    frmMDI.Show()
                Else
                    lblFeedback.Text = "Incorrect Password.  Please try again."
                End If
            Else
                lblFeedback.Text = "Account is not a member of the Administrators group.  Only store administrators can login."
            End If
        Else
            lblFeedback.Text = "Could not find username (if username login is enabled in your store) or email"
        End If
        ' Any failure message wipes both boxes and refocuses the name box. A success leaves the
        ' label empty, so nothing is cleared.
        If Not lblFeedback.Text = "" Then
            txtPass.Text = ""
            txtUN.Text = ""
            txtUN.Focus()
        End If
    End Sub

    Public Sub Fadeout()
        ' Steps opacity from 0.01 to 1.00 in 100 increments, repainting each time so every level
        ' is drawn.
        For i As Integer = 1 To 100
            Me.Opacity = i / 100
            Me.Refresh()
        Next
    End Sub

    Public Sub LoadCustomerSettings()

        ' Each loop keeps the last value returned. If no setting is found, the field keeps its
        ' default. CBool throws if the value is not a recognisable Boolean.
        Dim settings As List(Of Setting) = svcLookup.GetSettingsByName("customersettings.usernamesenabled", 0)
        For Each setting As Setting In settings
            gblIsUserNameEnabled = CBool(setting.Value)
        Next

        Dim settingsPwd As List(Of Setting) = svcLookup.GetSettingsByName("customersettings.hashedpasswordformat", 0)
        For Each setting As Setting In settingsPwd
            gblPasswordHashFormat = setting.Value
        Next

        Dim settingsEnc As List(Of Setting) = svcLookup.GetSettingsByName("securitysettings.encryptionkey", 0)
        For Each setting As Setting In settingsEnc
            gblEncryptionKey = setting.Value
        Next
    End Sub

    Public Overridable Function CreateSaltKey(ByVal size As Integer) As String
        ' Generate a cryptographic random number
        Dim rng = New RNGCryptoServiceProvider()
        ' An array declared with upper bound size - 1 holds exactly size random bytes. For
        ' example, size 5 gives 5 bytes and an 8-character Base64 string.
        Dim buff = New Byte(size - 1) {}
        rng.GetBytes(buff)

        ' Return a Base64 string representation of the random number
        Return Convert.ToBase64String(buff)
    End Function

    Public Overridable Function CreatePasswordHash(ByVal password As String, ByVal saltkey As String, Optional ByVal passwordFormat As String = "SHA1") As String
        If String.IsNullOrEmpty(passwordFormat) Then passwordFormat = "SHA1"
        ' The salt is appended after the password. For example, "abc" with salt "xyz" is hashed as
        ' "abcxyz".
        Dim saltAndPassword As String = String.Concat(password, saltkey)


        Dim hashAlgorithm As HashAlgorithm = HashAlgorithm.Create(passwordFormat)
        If hashAlgorithm Is Nothing Then Throw New ArgumentException("Unrecognized hash name", "hashName")

        Dim byteValue = Encoding.UTF8.GetBytes(saltAndPassword)
        Dim byteHash = hashAlgorithm.ComputeHash(byteValue)
        ' Produces uppercase hex without dashes. SHA1 gives 20 bytes, which become 40 characters;
        ' SHA256 gives 64 characters.
        Return BitConverter.ToString(byteHash).Replace("-", "")
    End Function

    Public Overridable Function EncryptText(ByVal plainText As String, Optional ByVal encryptionPrivateKey As String = "") As String
        ' Empty or null input is returned unchanged. An empty typed password is therefore compared
        ' directly with the stored value.
        If String.IsNullOrEmpty(plainText) Then Return plainText

        If String.IsNullOrEmpty(encryptionPrivateKey) Then encryptionPrivateKey = Me.gblEncryptionKey
        Dim provider = New TripleDESCryptoServiceProvider()
        ' The key needs at least 16 characters, or Substring throws. The 16 ASCII bytes become the
        ' TripleDES key, and characters 8 to 15 supply the 8-byte IV, which matches the cipher's
        ' 8-byte block.
        provider.Key = New ASCIIEncoding().GetBytes(encryptionPrivateKey.Substring(0, 16))
        provider.IV = New ASCIIEncoding().GetBytes(encryptionPrivateKey.Substring(8, 8))


        Dim encryptedBinary = EncryptTextToMemory(plainText, provider.Key, provider.IV)
        Return Convert.ToBase64String(encryptedBinary)
    End Function

    Public Overridable Function DecryptText(ByVal cipherText As String, Optional ByVal encryptionPrivateKey As String = "") As String
        If String.IsNullOrEmpty(cipherText) Then Return cipherText

        If String.IsNullOrEmpty(encryptionPrivateKey) Then encryptionPrivateKey = Me.gblEncryptionKey
        Dim provider = New TripleDESCryptoServiceProvider()
        provider.Key = New ASCIIEncoding().GetBytes(encryptionPrivateKey.Substring(0, 16))
        provider.IV = New ASCIIEncoding().GetBytes(encryptionPrivateKey.Substring(8, 8))

        Dim buffer = Convert.FromBase64String(cipherText)
        Return DecryptTextFromMemory(buffer, provider.Key, provider.IV)

    End Function

    Private Function EncryptTextToMemory(ByVal data As String, ByVal key As Byte(), ByVal iv As Byte()) As Byte()
        Using ms = New MemoryStream()

            Using cs = New CryptoStream(ms, New TripleDESCryptoServiceProvider().CreateEncryptor(key, iv), CryptoStreamMode.Write)

                ' Encodes the text as UTF-16, so "ab" becomes 4 bytes. Padding fills this to one
                ' 8-byte block, which becomes 12 Base64 characters.
                Dim toEncrypt = New UnicodeEncoding().GetBytes(data)


                cs.Write(toEncrypt, 0, toEncrypt.Length)
                ' FlushFinalBlock writes the padded final block. Without it, ms.ToArray would miss
                ' the last block.
                cs.FlushFinalBlock()
            End Using

            Return ms.ToArray()
        End Using
    End Function

    Private Function DecryptTextFromMemory(ByVal data As Byte(), ByVal key As Byte(), ByVal iv As Byte()) As String
        Using ms = New MemoryStream(data)
            Using cs = New CryptoStream(ms, New TripleDESCryptoServiceProvider().CreateDecryptor(key, iv), CryptoStreamMode.Read)
                Dim sr = New StreamReader(cs, New UnicodeEncoding())
                ' Decodes with the same UTF-16 encoding used for encryption. ReadLine returns only
                ' the text before the first line break.
                Return sr.ReadLine()
            End Using
        End Using
    End Function
End Class
