Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>Helpers the test classes share.</summary>
Friend Module TestHelpers
    ''' <summary>Runs SQL on the program's database (nopEntities), parameters @p0, @p1, ...; returns the first value.</summary>
    Function Sql(text As String, ParamArray args As Object()) As Object
        Dim cs = New EntityConnectionStringBuilder(ConfigurationManager.ConnectionStrings("nopEntities").ConnectionString).ProviderConnectionString
        Using conn As New SqlConnection(cs), cmd As New SqlCommand(text, conn)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Runs the test on the built language database where the program looks for it, with the program's language set to
    ''' English (as the selector leaves it), then puts back both.
    ''' </summary>
    Sub WithLanguageDb(test As Action(Of String))
        Dim target As String = Path.Combine(Application.StartupPath, "app_data", "quaneRexLanguage.sdf")
        Dim saved As Byte() = File.ReadAllBytes(target)
        Dim mdi As New quaneRex.frmMDI
        Dim code = mdi.LanguageCode
        mdi.LanguageCode = "1"
        Try
            test("Data Source=" & target)
        Finally
            mdi.LanguageCode = code
            mdi.Dispose()
            File.WriteAllBytes(target, saved)
        End Try
    End Sub

    ''' <summary>The program's My.Settings (its class is Friend to the program).</summary>
    Function ProgramSettings() As ApplicationSettingsBase
        Return CType(GetType(quaneRex.frmMDI).Assembly.GetType("quaneRex.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
    End Function

    ''' <summary>Reads the connection settings that the database settings screen's Test changes; the action returned puts them back and saves.</summary>
    Function KeepConnectionSettings() As Action
        Dim settings = ProgramSettings()
        Dim keys = {"Servername", "DatabaseName", "Username", "Password", "AuthType", "WinAuth"}
        Dim before = keys.Select(Function(k) CStr(settings(k))).ToArray()
        Return Sub()
                   For i = 0 To keys.Length - 1
                       settings(keys(i)) = before(i)
                   Next
                   settings.Save()
               End Sub
    End Function

    ''' <summary>A small JPEG written at that path, a picture file as the user picks or drops it; returns the path.</summary>
    Function Jpeg(file As String) As String
        Using bmp As New Bitmap(4, 4)
            bmp.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    ''' <summary>The control of that name anywhere on the form.</summary>
    Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Calls a control's protected On... method, as a mouse action or a drop raises it.</summary>
    Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Runs the job while a timer answers each message box it shows with its first button; returns the boxes' texts (Mono's message box form, read by reflection).</summary>
    Function Answering(job As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm" AndAlso Not done.Contains(x)).ToList()
                                       done.Add(f)
                                       seen.Add(CStr(f.GetType().GetField("msgbox_text", flags).GetValue(f)))
                                       CType(f.GetType().GetField("buttons", flags).GetValue(f), Button())(0).PerformClick()
                                   Next
                               End Sub
            t.Start()
            job()
        End Using
        Return seen
    End Function
End Module
