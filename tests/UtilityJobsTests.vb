Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Reflection
Imports quaneRex

''' <summary>
''' Jobs J34-J45 (shared/jobs.md) through the program's own forms: Run SQL, Manage Globals, the Utilities page's
''' removals, Language Settings and Branding Preferences. Message boxes are answered by a timer on the test's thread.
''' </summary>
<Collection("Program")>
Public Class UtilityJobsTests
    ''' <summary>
    ''' Ten hex characters from a new GUID for each test instance, added to every name a test
    ''' inserts so that its rows can be found and deleted by name.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    ''' <summary>
    ''' The plain SQL Server connection string taken out of the Entity Framework one, naming the
    ''' same database that Sql queries.
    ''' </summary>
    Private Shared ReadOnly Cs As String = New EntityConnectionStringBuilder(ConfigurationManager.ConnectionStrings("nopEntities").ConnectionString).ProviderConnectionString

    ''' <summary>The DataGridView that shows a RadGridView's rows.</summary>
    Private Shared Function Cells(f As Form, gridName As String) As DataGridView
        ' Single throws unless the named control holds exactly one DataGridView among its direct
        ' children.
        Return Find(Of Control)(f, gridName).Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>
    ''' Runs the job on this thread while a timer answers each message box it shows with the next of the given buttons
    ''' (then OK); returns each box's caption and text as "caption|text".
    ''' </summary>
    Private Shared Function Answering(buttons As String(), job As Action) As List(Of String)
        Dim seen As New List(Of String)
        ' Holds the box answered last, so a box that is still closing on the next tick is not
        ' recorded or clicked a second time.
        Dim last As Form = Nothing
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f IsNot last)
                                   If box Is Nothing Then Return
                                   last = box
                                   Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                   seen.Add(box.Text & "|" & CStr(text))
                                   ' The n-th box gets the n-th given button, and every box after
                                   ' those gets OK; with {"Yes", "No"} the first box gets Yes, the
                                   ' second No and a third OK.
                                   Dim wanted = If(seen.Count <= buttons.Length, buttons(seen.Count - 1), "OK")
                                   ' Captions are compared with their ampersand mnemonic markers
                                   ' removed, so "&Yes" matches "Yes".
                                   box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = wanted).PerformClick()
                               End Sub
            t.Start()
            ' The job runs on this thread, and the timer only ticks because each modal box the job
            ' shows runs its own message loop.
            job()
        End Using
        Return seen
    End Function

    <Fact>
    Public Sub J34RunSqlFillsTheGridReportsAnUpdateAndShowsTheServersError()
        ' The connection comes from My.Settings as the database settings screen's Test leaves them.
        Dim putBack = KeepConnectionSettings()
        Dim name = "j34.setting." & tag
        ' Gives the query below a known row whose Value is 'old'.
        Sql("INSERT INTO Setting (Name, Value, StoreId) VALUES (@p0, 'old', 0)", name)
        Try
            WithLanguageDb(Sub(lang)
                               Dim b As New SqlConnectionStringBuilder(Cs)
                               Using conf As New noP_frmConfig
                                   conf.Show()
                                   ' tabSQLDatabase is selected after a different tab, so its
                                   ' selection is a change of tab even if it was the starting one.
                                   Find(Of TabControl)(conf, "TabControl1").SelectTab("TabImages")
                                   Find(Of TabControl)(conf, "TabControl1").SelectTab("tabSQLDatabase")
                                   ' Server, database, user and password are split out of Cs, so
                                   ' the screen's Test points My.Settings at the same database the
                                   ' helpers use.
                                   Find(Of TextBox)(conf, "txtServerName").Text = b.DataSource
                                   Find(Of TextBox)(conf, "txtDBName").Text = b.InitialCatalog
                                   Find(Of TextBox)(conf, "txtUserName").Text = b.UserID
                                   Find(Of TextBox)(conf, "txtPassword").Text = b.Password
                                   Find(Of TextBox)(conf, "txtnopCVersion").Text = "3.90"
                                   Find(Of Button)(conf, "btnTest").PerformClick()
                                   ' A passing Test leaves the connection in My.Settings for
                                   ' frmUtilSQL to use; KeepConnectionSettings puts the earlier
                                   ' values back in the Finally block.
                                   Assert.StartsWith("TEST COMPLETE", Find(Of Label)(conf, "lblerr").Text)
                                   conf.Close()
                               End Using

                               Using f As New frmUtilSQL
                                   f.Show()
                                   Dim grid = Cells(f, "RadGridView1")
                                   ' Types the SQL, clicks the run button and returns every box it
                                   ' raised as "caption|text"; an empty button list means each box
                                   ' is answered with OK.
                                   Dim run = Function(text As String)
                                                 Find(Of TextBox)(f, "txtsql").Text = text
                                                 Return Answering({}, Sub() Find(Of Button)(f, "btn").PerformClick())
                                             End Function

                                   ' A select reports success and fills the grid with exactly the
                                   ' one inserted row, whose Value is still 'old'.
                                   Assert.Equal({"Run SQL|The command ran successfully."}, run("select Name, Value from Setting where Name = '" & name & "'"))
                                   Assert.Equal(1, grid.Rows.Count)
                                   Assert.Equal("old", grid.Rows(0).Cells("Value").Value)

                                   ' An update also reports success, and a separate connection
                                   ' opened by Sql sees the new value.
                                   Assert.Equal({"Run SQL|The command ran successfully."}, run("update Setting set Value = 'new' where Name = '" & name & "'"))
                                   Assert.Equal("new", Sql("SELECT Value FROM Setting WHERE Name = @p0", name))

                                   ' A query on a table that does not exist raises one box with
                                   ' the server's error; the table name is checked in lower case
                                   ' so the test does not depend on how the message cases it.
                                   Dim err = run("select * from NoSuchTable" & tag).Single()
                                   Assert.StartsWith("Run SQL|The command failed: ", err)
                                   Assert.Contains("nosuchtable" & tag, err.ToLowerInvariant())
                                   ' The failed query leaves the grid with no rows, not the rows
                                   ' of the earlier select.
                                   Assert.Equal(0, grid.Rows.Count)
                               End Using
                           End Sub)
        Finally
            ' Runs whether or not the test passed, removing the inserted setting and restoring the
            ' connection settings.
            Sql("DELETE FROM Setting WHERE Name = @p0", name)
            putBack()
        End Try
    End Sub

    <Fact>
    Public Sub J35ManageGlobalsSavesAnEditedValue()
        Dim name = "j35.setting." & tag
        Sql("INSERT INTO Setting (Name, Value, StoreId) VALUES (@p0, 'old', 0)", name)
        Try
            Using f As New noP_Settings
                f.Show()
                Dim grid = Cells(f, "RadGridView1")
                Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("Name").Value) = name)
                ' Editing the cell is all it takes: the next line expects the database to hold the
                ' new value without any save step.
                row.Cells("Value").Value = "edited"
                Assert.Equal("edited", Sql("SELECT Value FROM Setting WHERE Name = @p0", name))
            End Using
        Finally
            Sql("DELETE FROM Setting WHERE Name = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub J36toJ43RemovalsEmptyTheirTablesOnYesTwiceAndKeepThemOnNo()
        ' Utilities link -> the tables its DAL deletes from, in an order where no removal empties a later one's tables.
        Dim jobs As New List(Of KeyValuePair(Of String, String())) From {
            New KeyValuePair(Of String, String())("lblUtilityRemoveTierPrices", {"TierPrice"}),
            New KeyValuePair(Of String, String())("lblUtilRemoveAttr", {"ProductAttribute", "ProductAttributeValue", "Product_ProductAttribute_Mapping"}),
            New KeyValuePair(Of String, String())("lblUtilSpecs", {"SpecificationAttribute", "SpecificationAttributeOption", "Product_SpecificationAttribute_Mapping"}),
            New KeyValuePair(Of String, String())("lblUtilRemoveImagemaps", {"Product_Picture_Mapping"}),
            New KeyValuePair(Of String, String())("lblutilRemovedatabaseimages", {"Picture"}),
            New KeyValuePair(Of String, String())("lblutilRemoveManufacturerMaps", {"Product_Manufacturer_Mapping"}),
            New KeyValuePair(Of String, String())("lblutilremovemanufacturers", {"Manufacturer"}),
            New KeyValuePair(Of String, String())("lblutilremoveallproducts", {"Product"})}
        ' The tables of all the links in list order; they are snapshotted, checked and restored in
        ' this same order.
        Dim tables = jobs.SelectMany(Function(j) j.Value).ToArray()
        ' Table names cannot be SQL parameters, so they are concatenated into the query text.
        Dim count = Function(t As String) CInt(Sql("SELECT COUNT(*) FROM " & t))

        ' What the tables hold now is put back afterwards, Ids included.
        Dim saved As New Dictionary(Of String, DataTable)
        ' Snapshots every row of each table, so the rows present before the test are there again
        ' once it ends.
        For Each t In tables
            saved(t) = New DataTable
            Using da As New SqlDataAdapter("SELECT * FROM " & t, Cs)
                da.Fill(saved(t))
            End Using
        Next
        Try
            ' Inserts one linked row into every table so that each link starts with non-empty
            ' tables; SCOPE_IDENTITY returns each new Id, which CInt converts for the inserts that
            ' reference it.
            Dim p = CInt(Sql("INSERT INTO Product (Name, HasTierPrices) VALUES (@p0, 1); SELECT SCOPE_IDENTITY()", "J36 " & tag))
            Dim m = CInt(Sql("INSERT INTO Manufacturer (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "J37 " & tag))
            Sql("INSERT INTO Product_Manufacturer_Mapping (ProductId, ManufacturerId) VALUES (@p0, @p1)", p, m)
            Dim pic = CInt(Sql("INSERT INTO Picture (SeoFilename) VALUES (@p0); SELECT SCOPE_IDENTITY()", "j39-" & tag))
            Sql("INSERT INTO Product_Picture_Mapping (ProductId, PictureId) VALUES (@p0, @p1)", p, pic)
            Dim a = CInt(Sql("INSERT INTO ProductAttribute (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "J41 " & tag))
            Dim am = CInt(Sql("INSERT INTO Product_ProductAttribute_Mapping (ProductId, ProductAttributeId) VALUES (@p0, @p1); SELECT SCOPE_IDENTITY()", p, a))
            Sql("INSERT INTO ProductAttributeValue (ProductAttributeMappingId, Name) VALUES (@p0, 'Red')", am)
            Dim s = CInt(Sql("INSERT INTO SpecificationAttribute (Name) VALUES (@p0); SELECT SCOPE_IDENTITY()", "J42 " & tag))
            Dim so = CInt(Sql("INSERT INTO SpecificationAttributeOption (SpecificationAttributeId, Name) VALUES (@p0, 'Cotton'); SELECT SCOPE_IDENTITY()", s))
            Sql("INSERT INTO Product_SpecificationAttribute_Mapping (ProductId, SpecificationAttributeOptionId) VALUES (@p0, @p1)", p, so)
            Sql("INSERT INTO TierPrice (ProductId, Quantity, Price) VALUES (@p0, 5, 9.5)", p)

            WithLanguageDb(Sub(lang)
                               Using mdi As New frmMDI
                                   ' OnClick is protected on Control, so reflection raises the
                                   ' link's click the way a mouse click would.
                                   Dim onClick = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   For Each job In jobs
                                       Dim link = Find(Of Control)(mdi, job.Key)
                                       Dim before = job.Value.Select(count).ToArray()
                                       ' A removal that finds its tables already empty would prove
                                       ' nothing, so every table must hold rows first.
                                       Assert.All(before, Sub(n) Assert.True(n > 0))

                                       ' No on the first confirmation ends the job after a single
                                       ' box and deletes nothing.
                                       Assert.Single(Answering({"No"}, Sub() onClick.Invoke(link, {EventArgs.Empty})))
                                       Assert.Equal(before, job.Value.Select(count).ToArray())
                                       ' Yes and then No shows a second confirmation, and still
                                       ' nothing is deleted.
                                       Assert.Equal(2, Answering({"Yes", "No"}, Sub() onClick.Invoke(link, {EventArgs.Empty})).Count)
                                       Assert.Equal(before, job.Value.Select(count).ToArray())

                                       ' Yes to both confirmations deletes everything; the third
                                       ' box reports it, and every table of that link is then
                                       ' empty.
                                       Dim boxes = Answering({"Yes", "Yes"}, Sub() onClick.Invoke(link, {EventArgs.Empty}))
                                       Assert.Equal(3, boxes.Count)
                                       Assert.StartsWith("Done|Removed all ", boxes(2))
                                       Assert.All(job.Value, Sub(t) Assert.Equal(0, count(t)))
                                   Next
                               End Using
                           End Sub)
        Finally
            ' Each table is emptied and refilled from its snapshot, with each row inserted with
            ' every column in snapshot order.
            For Each t In tables
                Sql("DELETE FROM " & t)
                For Each r As DataRow In saved(t).Rows
                    Dim cols = saved(t).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()
                    ' Parameter @pN is bound to the N-th entry of ItemArray, which follows the
                    ' column order used in cols.
                    Sql("INSERT INTO " & t & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", cols.Select(Function(c, i) "@p" & i)) & ")", r.ItemArray)
                Next
            Next
        End Try
    End Sub

    <Fact>
    Public Sub J44LanguageSettingsStoresAnEditedTextAndShowsItAfterReopening()
        ' Every edit in this test lands in the language database file, which WithLanguageDb writes
        ' back to its saved bytes afterwards.
        WithLanguageDb(Sub(lang)
                           Dim id As Integer
                           Using conn As New SqlCeConnection(lang)
                               conn.Open()
                               ' Finds the Id of the English text stored for message utilsql2, so
                               ' the grid row can be picked out by Id instead of by position.
                               id = CInt(New SqlCeCommand("select Id from Localized where LangNo = '1' and FormName = 'System.Message' and ControlName = 'utilsql2'", conn).ExecuteScalar())
                           End Using
                           ' Returns the ControlText cell of that Id's row in the form's grid;
                           ' Single fails if the row is missing or repeated.
                           Dim textOf = Function(f As Form) Cells(f, "RadGridView1").Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells("Id").Value) = id).Cells("ControlText")

                           Using f As New frmLanguage
                               f.Show()
                               ' The stored text is the "Run SQL" caption that J34 sees on its
                               ' boxes.
                               Assert.Equal("Run SQL", textOf(f).Value)
                               ' Editing the cell stores the text right away, since the form is
                               ' closed without any save.
                               textOf(f).Value = "Run SQL " & tag
                           End Using
                           Using f As New frmLanguage
                               f.Show()
                               ' A freshly opened form reads the stored text back from the
                               ' database.
                               Assert.Equal("Run SQL " & tag, textOf(f).Value)
                           End Using
                           ' ClsLanguages looks up the same language, form and control and returns
                           ' the edited text.
                           Assert.Equal("Run SQL " & tag, New ClsLanguages().GetControlText("1", "System.Message", "msg", "utilsql2", ""))
                       End Sub)
    End Sub

    <Fact>
    Public Sub J45BrandingStoresAnEditedNameAndShowsItAfterReopening()
        WithLanguageDb(Sub(lang)
                           Using f As New frmBrand
                               f.Show()
                               ' The long product name begins as "QuaneRex".
                               Assert.Equal("QuaneRex", Find(Of TextBox)(f, "txtProdnameLong").Text)
                               Find(Of TextBox)(f, "txtProdnameLong").Text = "Shop Tool " & tag
                               ' Saving makes the confirmation label visible.
                               Find(Of Button)(f, "btn").PerformClick()
                               Assert.True(Find(Of Label)(f, "lblConfirmation").Visible)
                           End Using
                           Using f As New frmBrand
                               f.Show()
                               Assert.Equal("Shop Tool " & tag, Find(Of TextBox)(f, "txtProdnameLong").Text)
                               ' A field that was not edited keeps its stored value after the
                               ' save.
                               Assert.Equal("sales@shop.example", Find(Of TextBox)(f, "txtEmailSales").Text)
                           End Using
                           ' The About box shows it too (its logo may be missing beside the test runner: that box is answered).
                           Using a As New noP_About
                               ' Any box raised while the About box loads is answered with OK, so
                               ' Show returns.
                               Answering({}, Sub() a.Show())
                               ' The About box caption is "About " followed by the saved long
                               ' product name.
                               Assert.Equal("About Shop Tool " & tag, a.Text)
                           End Using
                       End Sub)
    End Sub
End Class
