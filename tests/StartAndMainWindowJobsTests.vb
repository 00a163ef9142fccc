Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Xml
Imports quaneRex

''' <summary>
''' Jobs J1-J9 (shared/jobs.md) through the program's own forms as it joins them: edition selector, database settings,
''' login, licence screen, main window, theme, About, vendor links, close. The runner runs beside the built program, so
''' its language database and licence file lie where it looks for them (Application.StartupPath). Steps that restart or end the
''' program (J1's edition, J2's Save, J9's Close) run in a runner process of their own (RunChild).
''' </summary>
<Collection("Program")>
Public Class StartAndMainWindowJobsTests
    Implements IDisposable

    Private Const FreeCode As String = "NOPFR-EN34B-NNS78-M23IU-9IDD1"
    Private Const FullTrialCode As String = "NOPFU-EN21V-ABY23-S04AQ-0LRVT"
    Private Shared ReadOnly Cs As String = New EntityConnectionStringBuilder(ConfigurationManager.ConnectionStrings("nopEntities").ConnectionString).ProviderConnectionString
    ''' <summary>Set in a child runner to the test it runs; "done" once it has run (a restarted runner then does nothing).</summary>
    Private Shared ReadOnly Child As String = Environment.GetEnvironmentVariable("QX_JOB_CHILD")
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly sdf As String = Path.Combine(Application.StartupPath, "app_data", "quaneRexLanguage.sdf")
    Private ReadOnly lic As String = Path.Combine(Application.StartupPath, "QuaneRex.lic")
    Private ReadOnly saved As New Dictionary(Of String, Byte())
    Private ReadOnly savedCode As String

    Public Sub New()
        If Child IsNot Nothing Then Return
        For Each f In {sdf, lic}
            saved(f) = File.ReadAllBytes(f)
        Next
        File.WriteAllText(lic, "")
        Dim mdi As New frmMDI
        savedCode = mdi.LanguageCode
        mdi.Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Child IsNot Nothing Then Return
        Dim mdi As New frmMDI
        mdi.LanguageCode = savedCode
        mdi.Dispose()
        For Each f In saved
            File.WriteAllBytes(f.Key, f.Value)
        Next
    End Sub

#Region "Helpers"
    ''' <summary>The program's default instance of a form (My.Forms), as its own code reaches it.</summary>
    Private Shared Function Instance(Of T As Form)() As T
        Dim forms = GetType(frmMDI).Assembly.GetType("quaneRex.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(GetType(T).Name).GetValue(forms), T)
    End Function

    ''' <summary>Clicks a menu link (a label) as the mouse does.</summary>
    Private Shared Sub ClickLink(f As Control, name As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of Control)(f, name), {EventArgs.Empty})
    End Sub

    ''' <summary>The licence file's keys and values, decrypted as clsLicMgr reads them.</summary>
    Private Function LicenceLines() As List(Of String)
        Dim enc As New RijnDaelEncrypter.HashCaller
        Return File.ReadAllLines(lic).Where(Function(l) l.Contains("|")).Select(Function(l) enc.strDecrypt(l.Split("|"c)(0)) & "=" & enc.strDecrypt(l.Split("|"c)(1))).ToList()
    End Function

    ''' <summary>A licence file as the edition selector leaves it after English and the given edition.</summary>
    Private Sub WriteLicence(productNo As String)
        Dim enc As New RijnDaelEncrypter.HashCaller
        File.WriteAllLines(lic, {enc.strEncrypt("Language") & "|" & enc.strEncrypt("1"), enc.strEncrypt("ProductNo") & "|" & enc.strEncrypt(productNo), enc.strEncrypt("nopCVersion") & "|" & enc.strEncrypt("3.90")})
    End Sub

    ''' <summary>
    ''' Runs the job on this thread while a timer answers each message box it shows with OK (or its first button);
    ''' returns each box's caption and text as "caption|text". A window the job opens (a dialog) is handed to
    ''' onDialog, which closes it.
    ''' </summary>
    Private Shared Function Answering(job As Action, Optional onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim open = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not done.Contains(x)).ToList()
                                   Dim box = open.FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                                   If box IsNot Nothing Then
                                       done.Add(box)
                                       seen.Add(box.Text & "|" & CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                       box.Controls.OfType(Of Button)().OrderBy(Function(b) b.Text <> "OK").First().PerformClick()
                                   ElseIf onDialog IsNot Nothing AndAlso open.Count > 0 Then
                                       done.Add(open(0))
                                       onDialog(open(0))
                                   End If
                               End Sub
            t.Start()
            job()
        End Using
        Return seen
    End Function

    ''' <summary>
    ''' Shows the main window. Under the test runner its logo (BaseDirectory joined to the file name, which here lacks
    ''' the separator) is not found, so its NoImage message is answered.
    ''' </summary>
    Private Shared Sub ShowMdi(mdi As frmMDI)
        Answering(Sub() mdi.Show())
    End Sub

    ''' <summary>
    ''' Runs one test of this class in a runner process of its own (as a job that restarts or ends the program needs),
    ''' on the same display, files and database; returns its exit code and output.
    ''' </summary>
    Private Shared Function RunChild(test As String, ByRef output As String) As Integer
        Dim args = String.Format("""{0}"" ""{1}"" -noshadow -method ""{2}.{3}""", Application.ExecutablePath, GetType(StartAndMainWindowJobsTests).Assembly.Location, GetType(StartAndMainWindowJobsTests).FullName, test)
        Dim psi As New ProcessStartInfo("mono", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("QX_JOB_CHILD") = test
        Using p = Process.Start(psi)
            output = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(180000), "child runner did not end")
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>In a child runner: marks the job as run, so that a runner the job restarts does nothing.</summary>
    Private Shared Sub ChildStarts()
        Environment.SetEnvironmentVariable("QX_JOB_CHILD", "done")
    End Sub
#End Region

    <Fact>
    Public Sub J1_SelectorFillsLanguagesAndTheChosenEditionIsWrittenThenTheProgramRestarts()
        If Child = "done" Then Return
        If Child IsNot Nothing Then
            ' Child: English, then the Free edition, on the selector as frmStartup shows it.
            ChildStarts()
            Dim f = New frmStartup
            Assert.Equal("NF", f.CheckProductNoinLicenseFile())
            Dim sel = Instance(Of FrmProductSelector_vb)()
            sel.Show()
            Dim dd = Find(Of Telerik.WinControls.UI.RadDropDownList)(sel, "ddSelectLanguage")
            dd.Focus()
            dd.SelectedIndex = dd.Items.Select(Function(i) i.Text).ToList().IndexOf("English")
            Find(Of RadioButton)(sel, "btnFree").PerformClick()
            Return
        End If

        ' The list fills; choosing a language writes it and shows the editions.
        Using sel As New FrmProductSelector_vb
            sel.Show()
            Dim dd = Find(Of Telerik.WinControls.UI.RadDropDownList)(sel, "ddSelectLanguage")
            Dim names = dd.Items.Select(Function(i) i.Text).ToList()
            Assert.Equal(6, names.Count)
            Assert.Contains("English", names)
            Assert.False(Find(Of Panel)(sel, "Panel1").Visible)
            dd.Focus()
            dd.SelectedIndex = names.IndexOf("French")
            Assert.True(Find(Of Panel)(sel, "Panel1").Visible)
            Assert.Equal({"Language=2"}, LicenceLines())
        End Using

        ' English + Free in a runner of its own: the licence lines, then the program started again (the runner's
        ' executable here, which prints its banner), and that start goes on to the splash, not the selector.
        File.WriteAllText(lic, "")
        Dim output As String = Nothing
        Assert.True(RunChild(NameOf(J1_SelectorFillsLanguagesAndTheChosenEditionIsWrittenThenTheProgramRestarts), output) = 0, output)
        Assert.Equal({"Language=1", "ProductNo=" & FreeCode, "nopCVersion=3.90"}, LicenceLines())
        Assert.True(output.Split({"xUnit.net Console Runner"}, StringSplitOptions.None).Length >= 3, output)
        Assert.Equal(FreeCode, New frmStartup().CheckProductNoinLicenseFile())
    End Sub

    <Fact>
    Public Sub J2_DatabaseSettingsTestRefusesBadVersionAndPasswordAndSaveLeadsToTheLogin()
        If Child = "done" Then Return
        Dim b As New SqlConnectionStringBuilder(Cs)
        ' Where the program opens its exe config: the entry executable's (the runner's) config; the shipped one is put there for the Save.
        Dim exeConfig = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Path.GetFileName(Application.ExecutablePath) & ".config")
        ' The settings list where the program looks for it (BaseDirectory joined to the name), as shipped.
        Dim xml = AppDomain.CurrentDomain.BaseDirectory & "quanerexSettings.xml"
        Dim fill = Sub(conf As noP_frmConfig, version As String, password As String)
                       Find(Of TextBox)(conf, "txtServerName").Text = b.DataSource
                       Find(Of TextBox)(conf, "txtDBName").Text = b.InitialCatalog
                       Find(Of TextBox)(conf, "txtUserName").Text = b.UserID
                       Find(Of TextBox)(conf, "txtPassword").Text = password
                       Find(Of TextBox)(conf, "txtnopCVersion").Text = version
                       Find(Of Button)(conf, "btnTest").PerformClick()
                   End Sub
        If Child IsNot Nothing Then
            ' Child: a passing test, a connection name, Save (its message answered); Save then restarts the program.
            ChildStarts()
            Dim conf As New noP_frmConfig
            conf.Show()
            fill(conf, "3.90", b.Password)
            Find(Of TextBox)(conf, "txtStoreNameSetting").Text = Environment.GetEnvironmentVariable("QX_J2_NAME")
            Dim boxes = Answering(Sub() Find(Of Button)(conf, "btnSet").PerformClick())
            Assert.EndsWith("|The settings were saved. The program will now restart.", boxes.First())
            Return
        End If

        Dim putBack = KeepConnectionSettings()
        Dim savedXml = If(File.Exists(xml), File.ReadAllBytes(xml), Nothing)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "quanerexSettings.xml"), xml, True)
        Dim savedExeConfig = File.ReadAllBytes(exeConfig)
        Try
            Using conf As New noP_frmConfig
                conf.Show()
                Assert.True(Find(Of TabPage)(conf, "tabSQLDatabase").Visible)
                Dim lblerr = Find(Of Label)(conf, "lblerr")
                fill(conf, "3.9", b.Password)
                Assert.StartsWith("Error!  You can only connect to a nopCommerce database version 3.90", lblerr.Text)
                Assert.False(Find(Of Button)(conf, "btnSet").Enabled)
                fill(conf, "3.90", "wrong" & tag)
                Assert.StartsWith("TEST Failed!", lblerr.Text)
                Assert.False(Find(Of Button)(conf, "btnSet").Enabled)
                fill(conf, "3.90", b.Password)
                Assert.Equal("TEST COMPLETE!  You are able to open this database", lblerr.Text)
                Assert.True(Find(Of Button)(conf, "btnSet").Enabled)
                Assert.Equal(b.InitialCatalog, ProgramSettings()("DatabaseName"))
            End Using

            ' Save in a runner of its own, on the shipped exe config.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "quaneRex.exe.config"), exeConfig, True)
            Environment.SetEnvironmentVariable("QX_J2_NAME", "j2-" & tag)
            Dim output As String = Nothing
            Assert.True(RunChild(NameOf(J2_DatabaseSettingsTestRefusesBadVersionAndPasswordAndSaveLeadsToTheLogin), output) = 0, output)
            Dim savedConn = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).ConnectionStrings.ConnectionStrings("nopEntities").ConnectionString
            Assert.Contains("data source=" & b.DataSource & ";initial catalog=" & b.InitialCatalog & ";", savedConn)
            Dim doc As New XmlDocument
            doc.Load(xml)
            Assert.Equal(b.DataSource, doc.SelectSingleNode("/configuration/storename[@name='j2-" & tag & "']/servername").InnerText)

            ' The next start: past the placeholder and the database check, to the login.
            WriteLicence(FreeCode)
            Dim start As New frmStartup
            start.ProcessLicenseFile()
            Assert.True(Instance(Of frmLogin)().Visible)
            Instance(Of frmLogin)().Hide()
            Instance(Of frmLogin)().Dispose()
            start.Dispose()
        Finally
            Environment.SetEnvironmentVariable("QX_J2_NAME", Nothing)
            File.WriteAllBytes(exeConfig, savedExeConfig)
            If savedXml Is Nothing Then File.Delete(xml) Else File.WriteAllBytes(xml, savedXml)
            putBack()
        End Try
    End Sub

    <Fact>
    Public Sub J3_LoginLetsTheAdministratorInAndRefusesAWrongPasswordAndAnUnknownUser()
        WriteLicence(FreeCode)
        Dim login As New frmLogin
        Try
            login.Show()
            Dim feedback = Find(Of Control)(login, "lblFeedback")
            Dim tryLogin = Sub(user As String, password As String)
                               Find(Of Control)(login, "txtUN").Text = user
                               Find(Of Control)(login, "txtPass").Text = password
                               Find(Of Button)(login, "btnLogin").PerformClick()
                           End Sub
            tryLogin("admin@example.com", "wrong" & tag)
            Assert.Equal("Incorrect Password.  Please try again.", feedback.Text)
            Assert.Equal("", Find(Of Control)(login, "txtPass").Text)
            tryLogin("nobody-" & tag & "@example.com", "admin")
            Assert.Equal("Could not find username (if username login is enabled in your store) or email", feedback.Text)
            Assert.False(Instance(Of frmMDI)().Visible)
            Answering(Sub() tryLogin("admin@example.com", "admin"))
            Assert.Equal("", feedback.Text)
            Assert.False(login.Visible)
            Assert.True(Instance(Of frmMDI)().Visible)
        Finally
            login.Hide()
            login.Dispose()
            Instance(Of frmMDI)().Hide()
            Instance(Of frmMDI)().Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub J4_LicenceScreenFromConfigureShowsTheFileHasNoActivationAndChangesNothing()
        WriteLicence(FullTrialCode)
        Dim before = File.ReadAllBytes(lic)
        Using mdi As New frmMDI
            ShowMdi(mdi)
            Dim boxes = Answering(Sub() ClickLink(mdi, "lblquanerexLicense"))
            Dim screen = Find(Of SplitContainer)(mdi, "SplitContainer1").Panel2.Controls.OfType(Of frmLicense)().Single()
            Assert.Equal({"Licence|This copy has no activated licence."}, boxes)
            Assert.False(Find(Of Control)(screen, "pnlVerify").Visible)
            Assert.False(Find(Of Control)(screen, "pnlLicense").Visible)
            Assert.Equal(before, File.ReadAllBytes(lic))
            Assert.EndsWith("** Trial version restrictions **", mdi.Text)
            Assert.False(mdi.isLicensed)
            mdi.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub J5_MainWindowShowsEditionTrialTextLinksDefaultScreenAndNews()
        For Each c In {New With {.Code = FreeCode, .Title = "QuaneRex Free Edition   ", .Grey = 13},
                       New With {.Code = FullTrialCode, .Title = "QuaneRex Full Edition   ** Trial version restrictions **", .Grey = 9}}
            WriteLicence(c.Code)
            Using mdi As New frmMDI
                ShowMdi(mdi)
                Assert.Equal(c.Title, mdi.Text)
                Dim links = mdi.Controls.Find("RadPageView", True).Single().Controls.OfType(Of TabPage)().SelectMany(Function(p) p.Controls.OfType(Of Label)()).ToList()
                Assert.Equal(c.Grey, links.Where(Function(l) Not l.Enabled).Count())
                Assert.Contains(links, Function(l) l.Name = "lblProductQuickEntry" AndAlso l.Enabled)
                Assert.IsType(Of noP_MaintProductsQuickEntry)(Find(Of SplitContainer)(mdi, "SplitContainer1").Panel2.Controls(0))
                Assert.Equal("Could not get news", Find(Of Control)(mdi, "txtNotify").Text)
                mdi.Hide()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub J6_ThemeChoiceIsAppliedAndKeptForTheNextStart()
        WriteLicence(FreeCode)
        Using mdi As New frmMDI
            ShowMdi(mdi)
            Dim dd = Find(Of Telerik.WinControls.UI.RadDropDownList)(mdi, "ddTheme")
            dd.Focus()
            dd.SelectedIndex = dd.Items.Select(Function(i) i.Text).ToList().IndexOf("Office2010Black")
            Assert.Equal("Office2010Black", Telerik.WinControls.ThemeResolutionService.ApplicationThemeName)
            mdi.Hide()
        End Using
        Assert.Equal("Office2010Black", New ClsLanguages().GetControlText("998", "Brand", "Brand", "ThemeName", ""))
        Using mdi As New frmMDI
            ShowMdi(mdi)
            Assert.Equal("Office2010Black", Find(Of Control)(mdi, "ddTheme").Text)
            Assert.Equal("Office2010Black", Telerik.WinControls.ThemeResolutionService.ApplicationThemeName)
            mdi.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub J7_AboutShowsTheLicenceValuesAndBrand()
        WriteLicence(FreeCode)
        ' The program's About box reads the licence when it first loads; one an earlier test loaded is let go.
        Instance(Of noP_About)().Dispose()
        Using mdi As New frmMDI
            ShowMdi(mdi)
            Dim texts As New Dictionary(Of String, String)
            Answering(Sub() ClickLink(mdi, "lblQuanerexAbout"),
                      Sub(about)
                          For Each n In {"txtprodKey", "txtorder", "txtProdnameLong", "txtURL", "txtnopcversion"}
                              texts(n) = Find(Of Control)(about, n).Text
                          Next
                          Find(Of Button)(about, "RadButton1").PerformClick()
                      End Sub)
            Assert.Equal(FreeCode, texts("txtprodKey"))
            Assert.Equal("NF", texts("txtorder"))
            Assert.Equal("QuaneRex", texts("txtProdnameLong"))
            Assert.Equal("http://www.vendor.example", texts("txtURL"))
            Assert.Equal("3.90", texts("txtnopcversion"))
            mdi.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub J8_VendorLinksHandTheirAddressToTheShell()
        ' Mono 6.8 cannot open an address through the shell: it finds xdg-open after failing to find the address as a
        ' file, then returns the first failure without running it (w32process-unix.c), so no browser opens; each link
        ' gets as far as that call.
        WriteLicence(FreeCode)
        Using mdi As New frmMDI
            ShowMdi(mdi)
            Dim help = Find(Of Control)(mdi, "lblQuaneRexQuanerexdotcom").Parent
            CType(help.Parent, TabControl).SelectedTab = CType(help, TabPage)
            For Each link In {"lblQuanerexPurchaseQuanerex", "lblQuaneRexCompareEditions", "lblQuaneRexSupportForums", "lblQuaneRexContactSupport", "lblQuaneRexQuanerexdotcom"}
                Assert.True(Find(Of Control)(mdi, link).Visible)
                Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() ClickLink(mdi, link))
                Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
                Assert.Contains("System.Diagnostics.Process.Start (System.String fileName)", ex.InnerException.StackTrace)
            Next
            mdi.Hide()
        End Using
    End Sub

    <Fact>
    Public Sub J9_CloseProgramEndsTheProcess()
        If Child = "done" Then Return
        Dim marker = Path.Combine(Path.GetTempPath(), "qx-j9-" & Process.GetCurrentProcess().Id & ".txt")
        If Child IsNot Nothing Then
            ' Child: the main window, Exit page, Close Program. The runner must not get past the click.
            ChildStarts()
            Dim mdi = Instance(Of frmMDI)()
            ShowMdi(mdi)
            File.WriteAllText(Environment.GetEnvironmentVariable("QX_J9_MARKER"), mdi.Text)
            ClickLink(mdi, "lblExitClose")
            File.AppendAllText(Environment.GetEnvironmentVariable("QX_J9_MARKER"), "|still running")
            Return
        End If
        WriteLicence(FreeCode)
        Environment.SetEnvironmentVariable("QX_J9_MARKER", marker)
        Try
            Dim output As String = Nothing
            Assert.True(RunChild(NameOf(J9_CloseProgramEndsTheProcess), output) = 0, output)
            Assert.Equal("QuaneRex Free Edition   ", File.ReadAllText(marker))
            Assert.DoesNotContain("Total:", output)
        Finally
            Environment.SetEnvironmentVariable("QX_J9_MARKER", Nothing)
            If File.Exists(marker) Then File.Delete(marker)
        End Try
    End Sub
End Class
