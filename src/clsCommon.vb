' Shared helpers used across forms. They read a setting by name through the lookup service and run
' SQL setup scripts stored beside the executable. They also map image extensions to MIME types,
' coerce values that may be Nothing or DBNull to defaults, copy export rows into a DataTable by
' reflection, and save grid column layouts through the bulk-edit service. The two script runners
' build their own SQL Server connection string from user settings. Wherever a setting still holds
' its placeholder text, they fall back to the configured entity connection string.
Imports System.Configuration
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports System.Collections.Generic
Imports System.Linq
Imports RijnDaelEncrypter
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.IO
Imports VM.xPort.Ds2xl
Imports VM.xPort.ExcelClient
Imports System.Data.Entity.Core.EntityClient

''' <summary>
'''     Common routines needed in multiple forms
''' </summary>

Public Class clsCommon
    ''' <summary>
    ''' Service objects are created with each instance; svcLookup serves GetSettings and svcBE
    ''' serves InsertUpdateColumnToBulkEditTable.
    ''' </summary>
    Dim svcLookup As New svcLookup
    Dim svcBE As New svcBulkEdit
    ''' <summary>
    ''' When several settings share the name, the loop keeps the last one's value; with none, the
    ''' result is the name plus " Not Found", e.g. "TaxRate Not Found". Exceptions from the lookup
    ''' are swallowed and the method still returns.
    ''' </summary>
    Public Function GetSettings(ByVal SettingName As String) As String
        Dim setvalue As String
        Try
            Dim st As List(Of Setting) = New List(Of Setting)
            st = svcLookup.GetSettingsByName(SettingName, 0)
            If st.Count > 0 Then
                For Each item As Setting In st
                    setvalue = item.Value.ToString
                Next
            Else
                setvalue = SettingName + " Not Found"
            End If

        Catch ex As Exception
        End Try
        Return setvalue
    End Function
    ''' <summary>
    ''' Runs only when TestIfNoTables returns 0, then executes the whole text of
    ''' QuaneRexAttributeTables.txt from the application folder as one command. A missing file ends
    ''' the method quietly, and any failure while connecting or executing is caught without notice.
    ''' </summary>
    Public Sub DetermineIfNoTables()
        If New svcQuaneRexAttributes().TestIfNoTables() = 0 Then
            Dim attributePath As String = Application.StartupPath + "\QuaneRexAttributeTables.txt"
            Try
                If Not File.Exists(attributePath) Then
                    Exit Sub
                End If
                Dim allLines As String() = File.ReadAllLines(attributePath)
                Dim lines As String = ""

                'loop through untill the end of file is 
                For I As Integer = 0 To UBound(allLines)
                    ' Rejoins the lines with CRLF so the script keeps its line breaks, which
                    ' ReadAllLines strips.
                    lines = lines + allLines(I) + vbCrLf
                Next

                Dim ConnStr As String
                Dim server, SecString As String
                Dim dbase As String
                Dim username As String
                Dim pword As String

                Dim WinAuth As String = My.Settings.WinAuth.Trim
                Dim sAuthType As String = My.Settings.AuthType.Trim

                ' The two builders below unwrap this entity connection string to its inner SQL
                ' Server provider string, whose parts serve as fallbacks.
                ConnStr = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).ConnectionStrings.ConnectionStrings("nopEntities").ConnectionString

                Dim ECB As New EntityConnectionStringBuilder(ConnStr)
                Dim SCB As New SqlConnectionStringBuilder(ECB.ProviderConnectionString)

                ' InStr returns 0 when the placeholder is absent (case-insensitive), so a
                ' customised setting wins; for example Servername "SQL01" is used as is, while
                ' "MyMachineName" gives SCB.DataSource.
                If InStr(My.Settings.Servername.Trim, "MyMachineName", CompareMethod.Text) = 0 Then
                    server = My.Settings.Servername.Trim
                Else
                    server = SCB.DataSource
                End If
                If InStr(My.Settings.DatabaseName.Trim, "<Databasename>", CompareMethod.Text) = 0 Then
                    dbase = My.Settings.DatabaseName.Trim
                Else
                    dbase = SCB.InitialCatalog
                End If
                If InStr(My.Settings.Username.Trim, "<User Name>", CompareMethod.Text) = 0 Then
                    username = My.Settings.Username.Trim
                Else
                    username = SCB.UserID
                End If

                If InStr(My.Settings.Password.Trim, "<Password>", CompareMethod.Text) = 0 Then
                    pword = My.Settings.Password.Trim
                Else
                    pword = SCB.Password
                End If

                ' Only an AuthType of exactly "Windows" (case-sensitive, after trimming) uses
                ' integrated security; any other value embeds the user name and password.
                If sAuthType = "Windows" Then
                    ConnStr = "Data Source=" & server & ";Initial Catalog=" & dbase & ";Integrated Security=True;"
                Else
                    ConnStr = "Data Source=" & server & ";Initial Catalog=" & dbase & ";User Id=" & username & ";Password=" & pword & ";"
                End If

                ' The Using blocks close the connection and dispose the command even when
                ' ExecuteNonQuery throws.
                Using conn1 As SqlClient.SqlConnection = New SqlConnection
                    Using cmd As SqlClient.SqlCommand = New SqlCommand
                        conn1.ConnectionString = ConnStr
                        conn1.Open()
                        cmd.Connection = conn1
                        cmd.CommandText = lines
                        cmd.ExecuteNonQuery()
                    End Using
                End Using

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same script runner as DetermineIfNoTables but for BulkEditTable.txt and with no table check
    ''' first, so it runs the script on every call; errors are shown in a message box instead of
    ''' being hidden.
    ''' </summary>
    Public Sub DetermineIfNoBulkEditTables()
        Dim attributePath As String = Application.StartupPath + "\BulkEditTable.txt"
        Try
            If Not File.Exists(attributePath) Then
                Exit Sub
            End If
            Dim allLines As String() = File.ReadAllLines(attributePath)
            Dim lines As String = ""

            'loop through untill the end of file is 
            For I As Integer = 0 To UBound(allLines)
                lines = lines + allLines(I) + vbCrLf
            Next

            Dim ConnStr As String
            Dim server, SecString As String
            Dim dbase As String
            Dim username As String
            Dim pword As String

            Dim WinAuth As String = My.Settings.WinAuth.Trim
            Dim sAuthType As String = My.Settings.AuthType.Trim

            ConnStr = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None).ConnectionStrings.ConnectionStrings("nopEntities").ConnectionString

            Dim ECB As New EntityConnectionStringBuilder(ConnStr)
            Dim SCB As New SqlConnectionStringBuilder(ECB.ProviderConnectionString)

            If InStr(My.Settings.Servername.Trim, "MyMachineName", CompareMethod.Text) = 0 Then
                server = My.Settings.Servername.Trim
            Else
                server = SCB.DataSource
            End If
            If InStr(My.Settings.DatabaseName.Trim, "<Databasename>", CompareMethod.Text) = 0 Then
                dbase = My.Settings.DatabaseName.Trim
            Else
                dbase = SCB.InitialCatalog
            End If
            If InStr(My.Settings.Username.Trim, "<User Name>", CompareMethod.Text) = 0 Then
                username = My.Settings.Username.Trim
            Else
                username = SCB.UserID
            End If

            If InStr(My.Settings.Password.Trim, "<Password>", CompareMethod.Text) = 0 Then
                pword = My.Settings.Password.Trim
            Else
                pword = SCB.Password
            End If

            If sAuthType = "Windows" Then
                ConnStr = "Data Source=" & server & ";Initial Catalog=" & dbase & ";Integrated Security=True;"
            Else
                ConnStr = "Data Source=" & server & ";Initial Catalog=" & dbase & ";User Id=" & username & ";Password=" & pword & ";"
            End If

            Using conn1 As SqlClient.SqlConnection = New SqlConnection
                Using cmd As SqlClient.SqlCommand = New SqlCommand
                    conn1.ConnectionString = ConnStr
                    conn1.Open()
                    cmd.Connection = conn1
                    cmd.CommandText = lines
                    cmd.ExecuteNonQuery()
                End Using
            End Using

        Catch ex As Exception
            ' Shows the inner exception's message when one exists, otherwise the outer message.
            If ex.InnerException IsNot Nothing Then
                MsgBox(ex.InnerException.Message.ToString)
            Else
                MsgBox(ex.Message)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Maps by extension only, case-insensitively after trimming: "Photo.PNG " gives ".PNG",
    ''' lowercased ".png", so "image/png". Other or missing extensions such as ".bmp" fall back to
    ''' "image/jpeg". ImagePath must not be Nothing, as Trim is called on it, and with no declared
    ''' return type callers receive an Object.
    ''' </summary>
    Public Shared Function DetermineImageMimeType(ImagePath As String)
        Dim ImageMimeType As String = ""

        Dim imageExtension As String = Path.GetExtension(ImagePath.Trim)
        If LCase(imageExtension) = ".jpg" Or LCase(imageExtension) = ".jpeg" Then
            ImageMimeType = "image/jpeg"
        ElseIf LCase(imageExtension) = ".gif" Then
            ImageMimeType = "image/gif"
        ElseIf LCase(imageExtension) = ".png" Then
            ImageMimeType = "image/png"
        Else
            ImageMimeType = "image/jpeg"
        End If
        Return ImageMimeType
    End Function
    ''' <summary>
    ''' Returns "" for Nothing or DBNull and the value itself otherwise.
    ''' </summary>
    Public Function replNulls(ByRef a)
        Dim _returnStr = ""
        If Not a Is Nothing AndAlso Not a.Equals(DBNull.Value) Then
            _returnStr = a
        End If


        Return _returnStr
    End Function

    ''' <summary>
    ''' Non-numeric input such as "abc" or DBNull is overwritten with 0 in the caller's variable
    ''' because the parameter is ByRef, and 0 is returned; numeric input like "12" comes back
    ''' unchanged.
    ''' </summary>
    Public Function replZero(ByRef a)
        If IsNumeric(a) = False Then
            a = 0
        End If
        Dim _returnStr = "0"
        If Not a Is Nothing AndAlso Not a.Equals(DBNull.Value) Then
            _returnStr = a
        End If
        Return _returnStr
    End Function

    ''' <summary>
    ''' Converts to Integer by late binding. Nothing or DBNull give 20, and a value that cannot
    ''' convert, such as "abc", throws inside the Try and also yields 20. Numeric text is rounded,
    ''' so "12.7" gives 13.
    ''' </summary>
    Public Function DefaultTo20(ByRef a) As Integer
        Try
            DefaultTo20 = 20
            If Not (a Is Nothing) AndAlso Not (a.Equals(DBNull.Value)) Then
                DefaultTo20 = a
            End If
        Catch ex As Exception
            DefaultTo20 = 20
        End Try

    End Function
    ''' <summary>
    ''' Same pattern as DefaultTo20, with 10000 as the fallback for Nothing, DBNull or unconvertible
    ''' input.
    ''' </summary>
    Public Function DefaultTo10000(ByRef a) As Integer
        Try
            DefaultTo10000 = 10000
            If Not (a Is Nothing) AndAlso Not (a.Equals(DBNull.Value)) Then
                DefaultTo10000 = a
            End If
        Catch ex As Exception
            DefaultTo10000 = 10000
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, with 1 as the fallback.
    ''' </summary>
    Public Function DefaultTo1(ByRef a) As Integer
        Try
            DefaultTo1 = 1
            If Not (a Is Nothing) AndAlso Not (a.Equals(DBNull.Value)) Then
                DefaultTo1 = a
            End If
        Catch ex As Exception
            DefaultTo1 = 1
        End Try
    End Function

    ''' <summary>
    ''' Returns Double, so fractional input such as "2.75" is kept unrounded; the fallback is 0.
    ''' </summary>
    Public Function DefaultTo0(ByRef a) As Double
        Try
            DefaultTo0 = 0
            If Not (a Is Nothing) AndAlso Not (a.Equals(DBNull.Value)) Then
                DefaultTo0 = a
            End If
        Catch ex As Exception
            DefaultTo0 = 0
        End Try

    End Function

    ''' <summary>
    ''' Stays False unless CBool succeeds on non-blank input. A leading apostrophe is stripped
    ''' first, and because a is ByRef the caller's value loses it too: "'True" becomes "True" and
    ''' returns True. Text CBool rejects, such as "yes", throws and leaves False.
    ''' </summary>
    Public Function DefaultToFalse(ByRef a) As Boolean
        DefaultToFalse = False
        Try
            If (Not (a Is Nothing) And Not (IsDBNull(a))) And (Trim(a) <> "") Then
                If Left(a, 1) = "'" Then
                    a = Mid(a, 2)
                End If
                If Not (a.Equals(DBNull.Value)) Then
                    DefaultToFalse = CBool(a)
                End If

            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Mirror of DefaultToFalse with True as the default, so blank, null or unparseable input
    ''' counts as True; "'false" is stripped to "false" and returns False.
    ''' </summary>
    Public Function DefaultToTrue(ByRef a) As Boolean
        DefaultToTrue = True
        Try
            If (Not (a Is Nothing) And Not (IsDBNull(a))) And (Trim(a) <> "") Then
                If Left(a, 1) = "'" Then
                    a = Mid(a, 2)
                End If
                If Not (a.Equals(DBNull.Value)) Then
                    DefaultToTrue = CBool(a)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Rounds to two decimals by formatting to text and converting back. Grouping is off so that
    ''' 1234.567 becomes "1234.57", which converts to Double without separators. If either step
    ''' throws, the input is returned unrounded.
    ''' </summary>
    Public Function FormatDec2(ByRef a As Double) As Double
        Try

            FormatDec2 = FormatNumber(a, 2, TriState.True, TriState.False, TriState.False)
        Catch ex As Exception
            FormatDec2 = a
        End Try
    End Function
    ''' <summary>
    ''' Adds one column per public instance property and one row per item. Columns are added by name
    ''' only, so they hold strings. Renaming the table to "Products" at the end replaces the type
    ''' name given at construction.
    ''' </summary>
    Public Function vwExcelExportToDataTable(items As List(Of vwExcelExport)) As DataTable
        Dim table As New DataTable(GetType(vwExcelExport).Name)

        Dim props As PropertyInfo() = GetType(vwExcelExport).GetProperties(BindingFlags.Instance Or BindingFlags.[Public])
        For Each prop As PropertyInfo In props
            table.Columns.Add(prop.Name)
        Next

        For Each item As vwExcelExport In items
            Dim values As Object() = New Object(props.Length - 1) {}
            For i As Integer = 0 To props.Length - 1
                'inserting property values to datatable rows
                values(i) = props(i).GetValue(item, Nothing)
            Next
            table.Rows.Add(values)
        Next
        table.TableName = "Products"
        Return table
    End Function
    ''' <summary>
    ''' Upserts a layout entry keyed by screen, layout and column name. Every existing match is
    ''' updated with the new visibility and index and 0 is returned. With no match, a new entry is
    ''' inserted and the insert call's result is returned.
    ''' </summary>
    Public Function InsertUpdateColumnToBulkEditTable(screenname, LayoutName, ColName, Col_IsVisible, colIndex) As Integer
        Dim objQuaneRexBulkEdit As New QuaneRex.DAL.QuaneRexBulkEdit
        objQuaneRexBulkEdit.CoIndex = colIndex
        objQuaneRexBulkEdit.CoIsVisible = Col_IsVisible
        objQuaneRexBulkEdit.CoName = ColName
        objQuaneRexBulkEdit.LayoutName = LayoutName
        objQuaneRexBulkEdit.ScreenName = screenname

        Dim bulkedit As List(Of QuaneRex.DAL.QuaneRexBulkEdit) = New List(Of QuaneRex.DAL.QuaneRexBulkEdit)
        bulkedit = svcBE.GetBulkEditByScreenNameLayoutNameColumnname(screenname, LayoutName, ColName)
        If bulkedit.Count > 0 Then 'found Id is Column number, found
            'update
            For Each bit As QuaneRex.DAL.QuaneRexBulkEdit In bulkedit
                ' Setting Id on the shared object each pass makes each update target its own
                ' matched record.
                objQuaneRexBulkEdit.Id = bit.Id
                svcBE.UpdateBulkEdit(objQuaneRexBulkEdit)
            Next
            InsertUpdateColumnToBulkEditTable = 0 'if found column to be updated
        Else
            Return svcBE.InsertToBulkEdit(objQuaneRexBulkEdit)
        End If
    End Function

End Class
