' Hidden startup form that decides which window the user sees first. On load it reads the product
' number from the license; "NF" opens the product selector, anything else runs a splash sequence.
' That sequence reads the "nopEntities" connection string from the exe config, sends placeholder
' settings to the configuration form, and otherwise rebuilds the string from its parsed parts. A
' test call through svcLookup then opens the login form on success or the configuration form on
' any exception. The form registers itself in FormsCollection.Forms and removes itself on close.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports TelerikDataAccess
Imports System.ServiceModel.Description
Imports RijnDaelEncrypter
Imports System.Security.Cryptography
Imports System.Configuration
Imports QuaneRex.DAL
Public Class frmStartup

    ''' <summary>
    ''' Used here only as the connection test in ProcessLicenseFile.
    ''' </summary>
    Private svcLookup As New svcLookup

    Private Sub frmStartup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Undoes the registration made in ProcessLicenseFile.
        FormsCollection.Forms.Remove(Me)
    End Sub

    Private Sub frmStartup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Application.EnableVisualStyles()
        ProcessLicenseFile()

    End Sub
    Sub ProcessLicenseFile()
        Dim FrmSplash1 As frmSplash
        ' A product number of "NF" skips the database checks entirely and hands over to the
        ' product selector.
        If (CheckProductNoinLicenseFile() = "NF") Then
            FrmProductSelector_vb.Show()
        Else
            FrmSplash1 = New frmSplash()
            FrmSplash1.StartPosition = FormStartPosition.CenterScreen
            FrmSplash1.FormBorderStyle = FormBorderStyle.FixedToolWindow
            FrmSplash1.Show()
            FrmSplash1.lblSplash.Text = "Loading ... "
            ' Refresh paints the new text before DoDelay blocks the UI thread; without it the
            ' label would not update during the sleep.
            FrmSplash1.lblSplash.Refresh()
            DoDelay(1000)
            FormsCollection.Forms.Add(Me)
            Dim DbaseName As String
            Dim ServerName As String
            Dim UserName As String
            Dim Password As String
            Dim UseSQL As String

            FrmSplash1.lblSplash.Text = "Checking Database Connection"
            FrmSplash1.lblSplash.Refresh()
            DoDelay(1000)
            Dim ConString = ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)

            Dim DataCon = ConString.ConnectionStrings.ConnectionStrings("nopEntities").ConnectionString


            ' A data source of literally CONFIGURE marks an unconfigured install; InStr is case
            ' sensitive here and returns 0 when absent.
            If InStr(DataCon, "data source=CONFIGURE") > 0 Then
                FrmSplash1.lblSplash.Location = New Point(91, 44)
                FrmSplash1.lblSplash.Text = "Database connection needs configured, taking you to configure the database parameters"
                FrmSplash1.lblSplash.Refresh()
                DoDelay(1000)
                Fadeout()
                FrmSplash1.Close()
                noP_frmConfig.Show()
                Me.Hide()
                Exit Sub
            Else
                ' 28 is the length of "provider connection string='", so Mid starts just after the
                ' opening quote and takes up to 999 characters.
                Dim oldstring = Mid(DataCon, InStr(DataCon, "provider connection string='") + 28, 999)
                ' Starts at "data source=" (case-insensitive) and takes everything from there
                ' except the final character; the catalog loop below overrides this.
                DbaseName = Mid(DataCon, InStr(DataCon, LCase("data source="), CompareMethod.Text), DataCon.Length - InStr(DataCon, LCase("data source="), CompareMethod.Text))
                ' Keys are matched lowercase and case sensitive; the closing quote stays attached
                ' to the last segment's value.
                For Each item In oldstring.Split(";")
                    If InStr(item, "data source=") > 0 Then
                        ' Offsets 12, 16, 8 and 9 are the lengths of the key prefixes, leaving
                        ' only each value.
                        ServerName = Mid(item, InStr(item, "data source=") + 12)
                    End If
                    If InStr(item, "initial catalog=") > 0 Then
                        DbaseName = Mid(item, InStr(item, "initial catalog=") + 16)
                    End If
                    If InStr(item, "user id=") > 0 Then
                        UserName = Mid(item, InStr(item, "user id=") + 8)
                        ' Any user id switches the rebuilt string to SQL authentication instead of
                        ' integrated security.
                        UseSQL = "SQL"
                    End If
                    If InStr(item, "password=") > 0 Then
                        Password = Mid(item, InStr(item, "password=") + 9)
                    End If
                Next

                If UseSQL = "SQL" Then
                    DataCon = "metadata=res://*/nopModel.csdl|res://*/nopModel.ssdl|res://*/nopModel.msl;provider=System.Data.SqlClient;provider connection string='data source=" & ServerName & ";initial catalog=" & DbaseName & ";user id=" & UserName & ";password=" & Password & ";multipleactiveresultsets=True'"
                Else

                    DataCon = "metadata=res://*/nopModel.csdl|res://*/nopModel.ssdl|res://*/nopModel.msl;provider=System.Data.SqlClient;provider connection string='Data Source=" & ServerName & ";Initial Catalog=" & DbaseName & ";Integrated Security=True;MultipleActiveResultSets=True'"
                End If

            End If

            Try
                ' Any exception from this test call, whatever its cause, lands in the outer Catch
                ' and opens the configuration form.
                svcLookup.GetSettingsByName("dummytoseeifIcanConnect", 0)
                FrmSplash1.lblSplash.Text = "Database Connection Successful"
                FrmSplash1.lblSplash.Refresh()
                DoDelay(500)
                Fadeout()
                FrmSplash1.Close()

                ' The inner Try keeps a login-form failure from being treated as a database
                ' failure; it only shows the message.
                Try


                    frmLogin.Show()
                    Me.Hide()
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                End Try

            Catch ex As Exception
                FrmSplash1.lblSplash.Location = New Point(91, 44)
                FrmSplash1.lblSplash.Text = "Database Connection not successful, taking you to configure the database parameters"
                FrmSplash1.lblSplash.Refresh()
                DoDelay(1000)
                Fadeout()
                FrmSplash1.Close()

                noP_frmConfig.StartPosition = FormStartPosition.CenterScreen
                noP_frmConfig.Show()
                Me.Hide()
            End Try

        End If
    End Sub

    Private Function GetDummyConnectionString() As String
        Return "Server=(local);Integrated Security=SSPI;Initial Catalog=AdventureWorks"
    End Function
    Public Function CheckProductNoinLicenseFile() As String
        Dim LicMgr As New clsLicMgr
        Dim Hash As New HashCaller
        Dim PrdNo As String
        Dim FN = Application.StartupPath & "\QuaneRex.lic"
        ' Only the "ProductNo" key's value is returned, unchanged.
        PrdNo = LicMgr.ReadLicenseForKey("ProductNo")
        Return PrdNo

    End Function

    Public Sub DoDelay(ByVal a As Integer)
        ' Blocks the calling thread; on the UI thread every form stops responding for that many
        ' milliseconds.
        System.Threading.Thread.Sleep(a)
    End Sub

    Public Sub Fadeout()
        Dim i As Integer
        For i = 1 To 100
            ' Acts on the default frmSplash instance; i=50 gives opacity 0.5, reaching 1.0 after
            ' 100 steps.
            frmSplash.Opacity = i / 100.0
            frmSplash.Refresh()
        Next i
    End Sub

    Private Sub frmStartup_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' Shown fires after Load, so the whole startup sequence has already run when the form
        ' hides itself.
        Me.Hide()
    End Sub

End Class
