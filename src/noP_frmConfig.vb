' Lets the user set up the store database connection and see where product images are kept.
' btnTest_Click saves the typed server, database and credentials to My.Settings and checks the
' database's version. Only a passing test enables btnSet. btnSet_Click then writes the Entity
' Framework connection string into the executable's config file, records the connection as a named
' entry in the XML settings file, and restarts the application. ReadSettingsAll lists the named
' entries, ReadSettingsForStoreName loads one into the text boxes, and writexml replaces one by
' way of deleteStore. Each XML method loads and saves the file itself, so no document is kept
' between calls.
Imports System

Imports System.IO
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml
Imports System.Data
Imports System.Configuration

Imports System.Windows.Forms
Imports TreeViewMS
Imports QuaneRex.DAL
Imports System.Security.Principal
Imports RijnDaelEncrypter
Partial Public Class noP_frmConfig
    Inherits frmCommon


    Private clsconn As New clsConnStrings
    ''' <summary>
    ''' Encrypts the password, auth type and Windows user name written to the XML settings file, and
    ''' decrypts the password read back from it.
    ''' </summary>
    Dim clsrij As New RijnDaelEncrypter.HashCaller
    Private svcLookup As New svcLookup
    Private regno As String
    ''' <summary>
    ''' Derived at load from the license product number; selects the localized texts shown by
    ''' btnSet_Click.
    ''' </summary>
    Private LanguageCode As String
    Private lm As New clsLicMgr
    ''' <summary>
    ''' XML file of named connections in the application's base directory, shared by the read, write
    ''' and delete methods below.
    ''' </summary>
    Private gblXMLFile As String = AppDomain.CurrentDomain.BaseDirectory & "quanerexSettings.xml"
    Private commonHelper As New clsCommon
    ''' <summary>
    ''' Saves the typed settings, then connects and compares both the typed version and the
    ''' database's stored version against the single accepted value. Only a pass enables btnSet.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click

        Dim cn As New SqlConnection()
        Dim cmd As SqlCommand
        Dim [cstr] As String
        Dim ds As New DataSet
        Dim dsdata As New DataSet

        ' An empty version stops everything before any setting is saved or any connection is
        ' tried; btnSet is left as it was.
        If txtnopCVersion.Text = "" Then

            lblerr.Text = "Please enter the nopCommerce version you will connect to"
            lblerr.ForeColor = Color.DarkRed

            Exit Sub

        End If

        ' Values are saved before the connection is tried, so they persist even when the test then
        ' fails.
        SetAppConfig("Servername", txtServerName.Text)

        SetAppConfig("DatabaseName", txtDBName.Text)

        SetAppConfig("Username", txtUserName.Text)

        SetAppConfig("Password", txtPassword.Text)

        ' Any state other than rbSQL checked is stored as Windows, including neither button
        ' checked; the connection-string branch below rejects that case instead.
        If rbSQL.Checked = True Then

            SetAppConfig("AuthType", "SQL")

        Else
            SetAppConfig("AuthType", "Windows")

        End If

        SetAppConfig("WinAuth", txtWinAuthUserName.Text)

        ' SetAppConfig already saved each key; Reload rereads the persisted values so My.Settings
        ' matches what was written.
        My.Settings.Save()
        My.Settings.Reload()


        Try


            If rbSQL.Checked = True Then
                [cstr] = "Data Source=" & txtServerName.Text & ";Initial Catalog=" & txtDBName.Text & ";User Id=" & txtUserName.Text & ";Password=" & txtPassword.Text & ";"

            ElseIf rbWindows.Checked = True Then

                [cstr] = "Data Source=" & txtServerName.Text & ";Initial Catalog=" & txtDBName.Text & ";Integrated Security=SSPI;"

            Else

                lblerr.Text = "Please select an authentication type"
                lblerr.ForeColor = Color.DarkRed

                Exit Sub

            End If

            cn.ConnectionString = [cstr]
            cmd = New SqlCommand("select * from Setting where name = 'storeinformationsettings.currentversion'", cn)
            Dim adapter As New SqlDataAdapter(cmd)
            ds = New DataSet
            ' Fill opens and closes the connection itself, so a bad server, login or database
            ' surfaces here as an exception.
            adapter.Fill(ds, "SackFace")
            Dim strControlName As String

            ' With several matching rows the loop keeps the last Value. With none, strControlName
            ' stays Nothing, Trim turns it into an empty string, and the version check below
            ' rejects it.
            For Each dr As DataRow In ds.Tables(0).Rows

                strControlName = dr("Value")

            Next


            ' The typed version and the database version are compared, trimmed, and only after the query succeeds.
            ' "3.9" is rejected even though it means the same number.
            If Trim(txtnopCVersion.Text) <> "3.90" OrElse Trim(strControlName) <> "3.90" Then

                lblerr.Text = "Error!  You can only connect to a nopCommerce database version 3.90 using this QuaneRex version.   If you need to maintain a nopCommerce database that is not version 3.90 please get the appropriate version of QuaneRex at http://www.product-downloads.example."
                btnSet.Enabled = False
                lblerr.ForeColor = Color.DarkRed
                Exit Sub

            End If


            ' A version mismatch and any exception disable btnSet, so a connection has to pass
            ' this test before it can be saved.
            lblerr.Text = "TEST COMPLETE!  You are able to open this database"
            btnSet.Enabled = True
            lblerr.ForeColor = Color.Green


        Catch ex As Exception

            ' Reached on any failure to connect, query or read the row, including a missing
            ' Setting table or Value column.
            lblerr.Text = "TEST Failed!  You are not able to open this database, error is " & ex.Message
            btnSet.Enabled = False


            lblerr.ForeColor = Color.DarkRed

        End Try

    End Sub

    Private Sub noP_frmConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Pairs with the Add in the Load handler, keeping the shared form list limited to open
        ' forms.
        FormsCollection.Forms.Remove(Me)
    End Sub

    ''' <summary>
    ''' Runs in this order: labels, tabs, license language, form registration, image setting, stored
    ''' connection list, and finally the text boxes filled from My.Settings.
    ''' </summary>
    Private Sub frmSystemConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ClsLanguages.SetLabels(Me)
        ' Removing these tabs leaves only the SQL Database and Images tabs. The SQL CE handlers
        ' below can run only if TabSQLCE is shown again. The SQL Database tab is selected first:
        ' Mono leaves the page blank when the selected first tab is removed.
        TabControl1.SelectedTab = tabSQLDatabase
        TabControl1.TabPages.Remove(TabSelectDBType)

        TabControl1.TabPages.Remove(TabSQLCE)
        regno = lm.ReadLicenseForKey("ProductNo")
        LanguageCode = frmMDI.SetLanguageCode(regno)
        FormsCollection.Forms.Add(Me)
        ' Reads the image setting from the database through svcLookup during load. Any failure
        ' there is swallowed and leaves the labels as they were.
        SetStoreImagesInLabel()


        ' An unreadable XML file leaves the list empty and only writes the exception to the
        ' console.
        ReadSettingsAll()

        lblerr.Text = ""

        ' The text boxes show the trimmed values btnTest_Click last saved, not the selected XML
        ' entry.
        If InStr(My.Settings.Servername.Trim, "=", CompareMethod.Text) = 0 Then

            txtServerName.Text = My.Settings.Servername.Trim


        Else
            txtServerName.Text = My.Settings.Servername.Trim
        End If

        If InStr(My.Settings.DatabaseName.Trim, "=", CompareMethod.Text) = 0 Then

            txtDBName.Text = My.Settings.DatabaseName.Trim

        Else
            txtDBName.Text = My.Settings.DatabaseName.Trim

        End If

        If InStr(My.Settings.Username.Trim, "=", CompareMethod.Text) = 0 Then

            txtUserName.Text = My.Settings.Username.Trim

        Else
            txtUserName.Text = My.Settings.Username.Trim

        End If

        If InStr(My.Settings.Password.Trim, "=", CompareMethod.Text) = 0 Then

            txtPassword.Text = My.Settings.Password.Trim

        Else
            txtPassword.Text = My.Settings.Password.Trim

        End If



        txtDBName.Text = My.Settings.DatabaseName.Trim
        txtUserName.Text = My.Settings.Username.Trim
        txtPassword.Text = My.Settings.Password.Trim

    End Sub
    ''' <summary>
    ''' Clears and refills RadListControl1 with the name attribute of each storename element, in
    ''' file order. An element without a name attribute or with fewer than four children throws,
    ''' which ends the loop with the names added so far.
    ''' </summary>
    Public Function ReadSettingsAll()


        RadListControl1.Items.Clear()


        Try

            Dim nodelist As XmlNodeList
            Dim srvrs As String
            Dim dtabs As String
            Dim usrnme As String
            Dim pwd As String

            Dim xmlfile As XmlDocument
            xmlfile = New XmlDocument()


            xmlfile.Load(gblXMLFile)

            nodelist = xmlfile.SelectNodes("/configuration/storename")

            For Each nodei As XmlNode In nodelist

                Dim storename As String
                storename = nodei.Attributes.GetNamedItem("name").Value
                RadListControl1.Items.Add(storename)
                srvrs = nodei.ChildNodes.Item(0).InnerText
                dtabs = nodei.ChildNodes.Item(1).InnerText
                usrnme = nodei.ChildNodes.Item(2).InnerText
                pwd = nodei.ChildNodes.Item(3).InnerText


            Next

        Catch ex As Exception

            Console.Write(ex.ToString)

        End Try


    End Function
    ''' <summary>
    ''' Compares every storename element's name with tmpname, exactly and case-sensitively. On a
    ''' match it copies children 0 to 3 into the text boxes and decrypts only the password.
    ''' Position, not element name, decides which child goes where, so writexml's child order must
    ''' be kept. If several entries share the name, the last one wins; if none match, the boxes are
    ''' left unchanged.
    ''' </summary>
    Public Function ReadSettingsForStoreName(ByVal tmpname As String)
        'do a lookup of the settings for this store name and set the settings fields

        Dim srvrs As String = ""
        Dim dtabs As String = ""
        Dim usrnme As String = ""
        Dim pwd As String = ""


        Try

            Dim nodelist As XmlNodeList
            Dim xmlnode As XmlNode

            Dim xmlfile As XmlDocument
            xmlfile = New XmlDocument()


            xmlfile.Load(gblXMLFile)

            nodelist = xmlfile.SelectNodes("/configuration/storename")

            For Each nodei As XmlNode In nodelist

                Dim storename As String

                storename = nodei.Attributes.GetNamedItem("name").Value

                If storename = tmpname Then

                    srvrs = nodei.ChildNodes.Item(0).InnerText
                    dtabs = nodei.ChildNodes.Item(1).InnerText
                    usrnme = nodei.ChildNodes.Item(2).InnerText
                    pwd = nodei.ChildNodes.Item(3).InnerText

                    txtServerName.Text = srvrs
                    txtDBName.Text = dtabs
                    txtUserName.Text = usrnme
                    txtPassword.Text = clsrij.strDecrypt(pwd)
                    txtStoreNameSetting.Text = storename
                End If
            Next

        Catch ex As Exception

            Console.Write(ex.ToString)

        End Try

    End Function
    ''' <summary>
    ''' Replaces the entry named by txtStoreNameSetting. The old one is removed and a new storename
    ''' element is appended at the end of configuration. Example: saving 'Main' twice leaves a
    ''' single 'Main' entry, now last in the list.
    ''' </summary>
    Public Function writexml()
        'This method overwrites the active quanerexSettings.xml file to manage the database connection

        ' deletes the previous data and writes out new data each time button is clicked


        Try
            ' Errors are ignored here; a missing file then fails again at the Load below, and that
            ' exception goes to the caller.
            deleteStore(txtStoreNameSetting.Text)
        Catch ex As Exception
            'probably doesnt exist

        End Try


        Dim newAuthType As String

        Dim xmlfile As XmlDocument
        xmlfile = New XmlDocument()

        Dim xmlnode As XmlNode

        xmlfile.Load(gblXMLFile)

        xmlnode = xmlfile.SelectSingleNode("/configuration")


        If rbSQL.Checked = True Then
            newAuthType = "SQL"
        Else
            newAuthType = "Windows"
        End If

        Dim eltTitles As XmlNode
        eltTitles = xmlfile.CreateElement("storename")
        Dim attribute As XmlAttribute = xmlfile.CreateAttribute("name")
        attribute.Value = txtStoreNameSetting.Text
        eltTitles.Attributes.Append(attribute)
        ' AppendChild returns the attached element, so the children below go inside the new entry.
        ' Their order is servername, dbname, username, password, authtype, winauth.
        Dim titlePrice As XmlNode = xmlnode.AppendChild(eltTitles)

        Dim authtype As XmlNode
        authtype = xmlfile.CreateElement("servername")
        ' Server, database and user name are stored as plain text; only password, authtype and
        ' winauth pass through strEncrypt.
        authtype.InnerText = txtServerName.Text
        titlePrice.AppendChild(authtype)

        Dim wntauthuser As XmlNode
        wntauthuser = xmlfile.CreateElement("dbname")
        wntauthuser.InnerText = txtDBName.Text
        titlePrice.AppendChild(wntauthuser)

        Dim sqlauthuser As XmlNode
        sqlauthuser = xmlfile.CreateElement("username")
        sqlauthuser.InnerText = txtUserName.Text
        titlePrice.AppendChild(sqlauthuser)

        Dim sqlrespassword As XmlNode
        sqlrespassword = xmlfile.CreateElement("password")
        sqlrespassword.InnerText = clsrij.strEncrypt(txtPassword.Text)
        titlePrice.AppendChild(sqlrespassword)

        Dim sqlauthtype As XmlNode
        sqlauthtype = xmlfile.CreateElement("authtype")
        sqlauthtype.InnerText = clsrij.strEncrypt(newAuthType)
        titlePrice.AppendChild(sqlauthtype)

        Dim sqlreswauthuser As XmlNode
        sqlreswauthuser = xmlfile.CreateElement("winauth")
        sqlreswauthuser.InnerText = clsrij.strEncrypt(txtWinAuthUserName.Text)
        titlePrice.AppendChild(sqlreswauthuser)


        xmlfile.Save(gblXMLFile)

    End Function
    ''' <summary>
    ''' Removes storename elements whose name equals store exactly, then saves the file even when
    ''' nothing matched. Errors such as a missing file are not caught here.
    ''' </summary>
    Public Function deleteStore(ByVal store As String)

        ' deletes the previous data for the given store name


        Dim xmlfile As XmlDocument

        xmlfile = New XmlDocument()
        xmlfile.Load(gblXMLFile)
        Dim nodelist As XmlNodeList

        nodelist = xmlfile.SelectNodes("/configuration/storename")

        For Each nodei As XmlNode In nodelist

            Dim storename As String
            storename = nodei.Attributes.GetNamedItem("name").Value

            If storename = store Then

                nodei.ParentNode.RemoveChild(nodei)


            End If

        Next

        xmlfile.Save(gblXMLFile)

    End Function


    ''' <summary>
    ''' Writes one user setting and saves at once. The key must name a setting defined in
    ''' My.Settings; otherwise the exception message goes to lblerr and nothing is stored.
    ''' </summary>
    Public Function SetAppConfig(ByVal key As String, ByVal value As String) As String

        Try

            My.Settings.Item(key) = value
            My.Settings.Save()

        Catch ex As Exception

            lblerr.Text = ex.Message

        End Try


    End Function
    Private Sub btnDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetect.Click
        ' Fills in the local machine name, for a server on the same computer.
        txtServerName.Text = System.Environment.MachineName
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        ' On Cancel nothing is changed or saved.
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        txtLocalImages.Text = FolderBrowserDialog1.SelectedPath

        ' save the selected folder as the local images folder setting
        SetAppConfig("LocalImagesFolder", txtLocalImages.Text)


    End Sub

    ''' <summary>
    ''' Reads the image setting for store id 0 and shows where images are kept. Every control on
    ''' TabImages is enabled or disabled to match. Any exception is swallowed, leaving labels and
    ''' controls as they were.
    ''' </summary>
    Sub SetStoreImagesInLabel()
        'check the Media.Images.StoreInDB setting for where images are stored

        Try

            Dim lstSettings As List(Of Setting) = svcLookup.GetSettingsByName("Media.Images.StoreInDB", 0)

            ' No matching row is taken to mean the connected database predates this setting; the
            ' image controls are then left in their current state.
            If lstSettings.Count = 0 Then
                lblMediaInDbState.Text = "This option is not available in nopCommerce versions prior to version 1.50"

            Else
                For Each sset In lstSettings

                    ' False means images live in a folder under the application directory, so the
                    ' image controls are enabled; any other value disables them.
                    If sset.Value = False Then
                        lblMediaInDbState.Text = "You have selected to NOT store your images in the NoPCommerce database.  You can change this setting in nopCommerce administration under Global settings\All Settings.  Page through and find the Name 'Media.Images.StoreInDB' and change it to either true or false.  However do not switch this after you have added products or the store will not be able to find the images added before the switch"
                        lblStoreImagesIn.Text = AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"

                        ' enable processing
                        For Each Item As Control In TabImages.Controls

                            Item.Enabled = True
                        Next

                    Else
                        lblMediaInDbState.Text = "You have selected to store your images in the nopCommerce database.  You can change this setting  in nopCommerce administration under Global settings\All Settings.  Page through and find the Name 'Media.Images.StoreInDB' and change it to either true or false.  However do not switch this after you have added products or the store will not be able to find the images added before the switch"

                        lblStoreImagesIn.Text = ("Images stored in database")
                        ' disable processing
                        For Each Item As Control In TabImages.Controls

                            Item.Enabled = False
                        Next

                    End If
                Next
            End If



        Catch ex As Exception


        End Try

    End Sub


    ''' <summary>
    ''' Builds an Entity Framework connection string for the chosen auth type, stores it as
    ''' nopEntities in the executable's config, records the named XML entry, and restarts.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        ' This method saves the connection string to the application configuration file and restarts the program

        Dim constr As String = Nothing

        lblconfirm.Visible = True

        If rbSQL.Checked = True Then
            constr = "metadata=res://*/nopModel.csdl|res://*/nopModel.ssdl|res://*/nopModel.msl;provider=System.Data.SqlClient;provider connection string='data source=" & Me.txtServerName.Text & ";initial catalog=" & Me.txtDBName.Text & ";persist security info=True;user id=" & Me.txtUserName.Text & ";password=" & Me.txtPassword.Text & ";multipleactiveresultsets=True;App=EntityFramework'"
        ElseIf rbWindows.Checked = True Then
            constr = "metadata=res://*/nopModel.csdl|res://*/nopModel.ssdl|res://*/nopModel.msl;provider=System.Data.SqlClient;provider connection string='data source=" & Me.txtServerName.Text & ";initial catalog=" & Me.txtDBName.Text & ";persist security info=True;Integrated Security=True;MultipleActiveResultSets=True;App=EntityFramework'"
        Else
            lblerr.Text = ClsLanguages.GetControlText(LanguageCode, "System", "System", "AuthSelect", "")
            lblconfirm.Text = ""
            lblerr.ForeColor = Color.DarkRed
            Exit Sub
        End If

        ' A name is required because it keys the XML entry that writexml replaces.
        If Len(txtStoreNameSetting.Text) = 0 Then

            lblconfirm.Text = ClsLanguages.GetControlText(LanguageCode, "System", "System", "ConnectionName", "")
            lblerr.Text = ""
            lblerr.ForeColor = Color.DarkRed
            Exit Sub

        End If

        ' Opens the executable's own config file; the nopEntities entry must already exist there.
        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)

        config.ConnectionStrings.ConnectionStrings("nopEntities").ConnectionString = constr
        Try
            config.Save(ConfigurationSaveMode.Modified)

            ' RefreshSection makes later reads in this process see the new string instead of the
            ' cached one.
            ConfigurationManager.RefreshSection(config.ConnectionStrings.SectionInformation.SectionName)
            lblconfirm.Text = ClsLanguages.GetControlText(LanguageCode, "System", "System", "SettingsSaved", "")
            ' writexml runs only after the config save succeeds. An exception from it also lands
            ' in the Catch, after the connection string has already been written.
            writexml()
        Catch

            lblconfirm.Text = ClsLanguages.GetControlText(LanguageCode, "System", "System", "SettingsSavedProblem", "")
            Exit Sub
        End Try

        System.Windows.Forms.MessageBox.Show(ClsLanguages.GetControlText(LanguageCode, "System.Message", "msg", "Config1", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "Config2", ""), MessageBoxButtons.OK)
        Threading.Thread.Sleep(2500)
        Try
            ' Restart starts a new instance that reads the saved config. If it throws, the user is
            ' told to start again manually and the application exits.
            Application.Restart()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("QuaneRex is closing.  Please start QuaneRex again using the icon on the desktop or in the Program Menu.")
            Application.Exit()
        End Try

    End Sub

    Private Sub TabPage2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabImages.Enter
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking; this handler acts only when
    ''' rbSQL is checked.
    ''' </summary>
    Private Sub rbSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSQL.CheckedChanged
        ' rbSQL and rbWindows are kept mutually exclusive in code. When each handler unchecks the
        ' other button, that button's handler returns at once here, so the two never loop.
        If Not rbSQL.Checked Then Exit Sub

        txtWinAuthUserName.Enabled = False
        rbWindows.Checked = False
        txtUserName.Enabled = True
        txtPassword.Enabled = True

    End Sub

    Private Sub rbWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWindows.CheckedChanged
        If Not rbWindows.Checked Then Exit Sub


        txtUserName.Enabled = False
        txtPassword.Enabled = False
        rbSQL.Checked = False
        txtWinAuthUserName.Enabled = True
        txtWinAuthUserName.Text = WindowsIdentity.GetCurrent.Name


    End Sub


    Private Sub btnBrowseSQLCE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSQLCE.Click
        OpenFileDialog1.ShowDialog()

        txtSQLCELocation.Text = OpenFileDialog1.FileName

        ' A file-based connection string built from the chosen file path, with no credentials.
        Dim cnstring As String = "Data Source=" & txtSQLCELocation.Text & ";Persist Security Info=False;"


        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)

        ' Stored under its own config entry, separate from nopEntities; the entry must already
        ' exist in the config file.
        config.ConnectionStrings.ConnectionStrings("quaneRex.My.MySettings.cs").ConnectionString = cnstring
        Try
            config.Save(ConfigurationSaveMode.Modified)

            ConfigurationManager.RefreshSection(config.ConnectionStrings.SectionInformation.SectionName)

        Catch ex As Exception
            lblConfirm2.Text = ("There was a problem saving your settings.  Please close the program and try again")
            Exit Sub
        End Try


    End Sub

    Private Sub RadListControl1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles RadListControl1.SelectedIndexChanged

        ' Loading the selection into txtStoreNameSetting means a later Set replaces this same
        ' entry rather than adding a new one. The handler assumes at least one item is selected.
        Dim tmpstorename As String = RadListControl1.SelectedItems(0).Text

        ReadSettingsForStoreName(tmpstorename)

    End Sub

End Class
