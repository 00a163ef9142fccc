Imports System.Data.SqlServerCe
Imports quaneRex

''' <summary>The language database app_data\quaneRexLanguage.sdf as ClsLanguages reads it and getall writes it.</summary>
<Collection("Program")>
Public Class LanguageDbTests

    ''' <summary>The rows of the form whose control name is like controlName (a LIKE pattern).</summary>
    Private Shared Function RowCount(cs As String, formName As String, controlName As String) As Integer
        Using conn As New SqlCeConnection(cs)
            conn.Open()
            ' The control name is matched with LIKE, so passing "%" counts every row stored for
            ' the form.
            Dim cmd As New SqlCeCommand("select count(*) from Localized where FormName = @f and ControlName like @c", conn)
            cmd.Parameters.AddWithValue("@f", formName)
            cmd.Parameters.AddWithValue("@c", controlName)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    <Fact>
    Public Sub SeededTextIsReturnedAndAMissingRowIsAdded()
        WithLanguageDb(Sub(cs)
                           Dim lang As New ClsLanguages()
                           ' Seeded rows for language "1" return their stored text, and the empty
                           ' default argument is not used.
                           Assert.Equal("** Trial version restrictions **", lang.GetControlText("1", "Brand", "Brand", "TrialEdition", ""))
                           Assert.Equal("Please enter a file name.", lang.GetControlText("1", "System.Message", "msg", "Loadfilename", ""))

                           ' With no row for this key, the first call returns the control name
                           ' plus vbCrLf. The next call returns "Designer text", and the count of
                           ' 1 shows that the first lookup inserted one row that holds the default
                           ' text.
                           Assert.Equal("lblIssue8" & vbCrLf, lang.GetControlText("1", "frmIssue8", "System.Windows.Forms.Label", "lblIssue8", "Designer text"))
                           Assert.Equal("Designer text", lang.GetControlText("1", "frmIssue8", "System.Windows.Forms.Label", "lblIssue8", "Designer text"))
                           Assert.Equal(1, RowCount(cs, "frmIssue8", "lblIssue8"))

                           ' A screen's control without a row keeps its own caption.
                           Using f As New Form With {.Name = "frmNoRow"}
                               ' A control on a form keeps its designer caption when no row
                               ' exists, so SetLabels does not behave like the direct lookup
                               ' above.
                               Dim l As New Label With {.Name = "lblNoRow", .Text = "Designer text"}
                               f.Controls.Add(l)
                               lang.SetLabels(f)
                               Assert.Equal("Designer text", l.Text)
                           End Using
                       End Sub)
    End Sub

    <Fact>
    Public Sub DatabaseSettingsOpensWithTheShippedCaptionsAndStoresNoRow()
        WithLanguageDb(Sub(cs)
                           ' All of the form's rows are counted beforehand so that the count can
                           ' be compared after the form is shown.
                           Dim before = RowCount(cs, "noP_frmConfig", "%")
                           Using conf As New noP_frmConfig
                               conf.Show()
                               Assert.Equal("3.90", conf.Controls.Find("txtnopCVersion", True).Single().Text)
                               Assert.Equal("Test Connection", conf.Controls.Find("btnTest", True).Single().Text)
                           End Using
                           ' The unchanged count shows that showing and closing the settings form
                           ' inserts no rows, unlike a direct GetControlText miss.
                           Assert.Equal(before, RowCount(cs, "noP_frmConfig", "%"))
                       End Sub)
    End Sub

    <Fact>
    Public Sub LoadARowUpdatesTheExistingRow()
        WithLanguageDb(Sub(cs)
                           Dim g As New getall()
                           g.LoadARow("998", "Brand", "Brand", "ProdNameLong", "Shop Tool")
                           ' The second load for the same key replaces the text instead of adding
                           ' a row. The count stays 1, and language "998" reads back "Shop Tool
                           ' 2".
                           g.LoadARow("998", "Brand", "Brand", "ProdNameLong", "Shop Tool 2")
                           Assert.Equal(1, RowCount(cs, "Brand", "ProdNameLong"))
                           Assert.Equal("Shop Tool 2", New ClsLanguages().GetControlText("998", "Brand", "Brand", "ProdNameLong", ""))

                           ' A key with no row yet is inserted exactly once.
                           g.LoadARow("998", "Brand", "Brand", "Issue8Key", "x")
                           Assert.Equal(1, RowCount(cs, "Brand", "Issue8Key"))
                       End Sub)
    End Sub
End Class
