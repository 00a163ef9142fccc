' Translates the text of a form's controls from a SQL Server Compact table named Localized, and
' applies some per-control styling. SetLabels flattens the form with GetControls. It then asks
' GetControlText for each control that has visible text, keyed by language number, form name and
' control name. When no row exists, GetControlText inserts one holding the control's current text,
' so the table collects a default entry per control for later translation. Each lookup opens and
' closes its own connection, built from the fields at the top of the class.
Imports System.Data.SqlServerCe
Public Class ClsLanguages
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The database is found in an app_data folder beside the executable, so the path follows
    ''' wherever the application is started from.
    ''' </summary>
    Dim filename = System.Windows.Forms.Application.StartupPath & "\app_data\quaneRexLanguage.sdf"
    Dim password = "<DB_PASSWORD>"
    Dim connectString = String.Format("DataSource={0};Password={1}", filename, password)

    ''' <summary>
    ''' Walks the tree depth first and lists each child after its own descendants. For a form
    ''' holding a panel with one button, the result is button, panel. The control passed in is not
    ''' itself included.
    ''' </summary>
    Public Shared Function GetControls(ByVal form As Control) As List(Of Control)
        Dim controlList As New List(Of Control)
        For Each childControl As Control In form.Controls
            controlList.AddRange(GetControls(childControl))
            controlList.Add(childControl)
        Next
        Return controlList
    End Function


    ''' <summary>
    ''' With a numeric langno, returns the ControlText of the first matching row, or cName plus a
    ''' line break when no row is found or the query fails. With any other langno it skips the
    ''' database and returns ctext unchanged.
    ''' </summary>
    Public Function GetControlText(langno As String, formName As String, contType As String, cName As String, Optional ctext As String = "") As String
        Dim conn As New SqlCeConnection(connectString)
        Dim rs As SqlCeResultSet
        Dim cmd As SqlCeCommand
        Dim stSql As String
        Dim tmps As String = ""
        If IsNumeric(langno) Then
            tmps = cName & vbCrLf
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If

            stSql = "select LangNo, FormName, ControlName, ControlText from Localized "
            ' Only langno is spliced into the SQL text; the form and control names go in as
            ' parameters.
            stSql = stSql & "where LangNo = " & langno & " and formname = @formname and controlname = @controlname"
            Try
                cmd = New SqlCeCommand(stSql, conn)
                cmd.CommandType = CommandType.Text
                ' Concatenating an empty string turns a Nothing argument into an empty string
                ' before it becomes a parameter value.
                cmd.Parameters.AddWithValue("@formname", formName & "")
                cmd.Parameters.AddWithValue("@controlname", cName & "")
                rs = cmd.ExecuteResultSet(ResultSetOptions.Scrollable)

                If rs.HasRows Then
                    rs.ReadFirst()
                    Dim tmpValue As String
                    tmpValue = (rs.GetValue(rs.GetOrdinal("ControlText")))
                    tmps = tmpValue
                Else
                    ' A miss seeds the table with the control's current text as its default. An
                    ' empty name and the theme and language-selector controls are never written.
                    If cName <> "ddTheme" And cName <> "" And cName <> "ddSelectLanguage" And cName <> "lblSelectLanguage" Then
                        Dim stSql2 As String
                        stSql2 = "Insert Into Localized (LangNo, formname, controltype, controlname, controltext)"
                        stSql2 = stSql2 & " Values (@langno, @formname, @controltype, @controlname, @controltext)"
                        Dim rs2 As SqlCeResultSet
                        Dim cmd2 As SqlCeCommand
                        Try
                            cmd2 = New SqlCeCommand(stSql2, conn)
                            cmd2.CommandType = CommandType.Text
                            cmd2.Parameters.AddWithValue("@langno", langno & "")
                            cmd2.Parameters.AddWithValue("@formname", formName & "")
                            cmd2.Parameters.AddWithValue("@controltype", contType & "")
                            cmd2.Parameters.AddWithValue("@controlname", cName & "")
                            cmd2.Parameters.AddWithValue("@controltext", ctext & "")
                            rs2 = cmd2.ExecuteResultSet(ResultSetOptions.Scrollable)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "Oh Crap On Insert.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        End Try
                    End If
                End If
            Catch ex As SqlCeException
                MessageBox.Show(ex.Message, "Oh Crap.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Oh Crap.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                ' Runs after both the lookup and any seeding insert, so each call leaves its
                ' connection closed.
                conn.Close()
            End Try
        Else
            tmps = ctext
        End If

        GetControlText = tmps

    End Function


    Public Sub SetLabels(ByVal myform As Form)
        Dim lst As List(Of Control)
        lst = GetControls(myform)
        Dim langno As String
        ' Read once per call, so showing a new language means running SetLabels on the form again.
        langno = frmMDI.LanguageCode

        For Each c In lst
            ' An exception for one control is swallowed so the remaining controls are still
            ' processed.
            Try
                ' Controls with blank text are neither translated nor seeded into the table.
                If c.Text.Trim <> "" Then
                    Dim tmps As String = GetControlText(langno, myform.Name, c.GetType.ToString, c.Name, c.Text)
                    ' Without a stored row the name and a line break come back, and the control
                    ' keeps its own text.
                    If tmps <> c.Name & vbCrLf Then c.Text = tmps
                End If

                ' Styling below applies whether or not the lookup ran; a few named controls on
                ' particular forms are fixed in size or hidden.
                If TypeOf c Is Label Then
                    Dim lbl As Label
                    lbl = TryCast(c, Label)
                    lbl.BackColor = Color.Transparent
                    If myform.Name = "FrmProductSelector_vb" And c.Name = "Label3" Then
                        c.AutoSize = False
                    End If
                    If myform.Name = "noP_frmConfig" And c.Name = "lblerr" Then
                        c.AutoSize = False
                    End If
                    If myform.Name = "frmProductSelector" And c.Name = "lblSelectLanguage" Then
                        c.Visible = False
                    End If
                End If
                If TypeOf c Is TreeView Then
                    c.BackColor = Color.Transparent
                End If

                If TypeOf c Is TextBox Then
                    Dim txt As TextBox
                    txt = TryCast(c, TextBox)
                End If


                If TypeOf c Is CheckBox Then
                    Dim chk As CheckBox
                    chk = TryCast(c, CheckBox)
                    c.BackColor = Color.Transparent
                End If


                If TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                    Dim Cmb As Telerik.WinControls.UI.RadDropDownList
                    Cmb = TryCast(c, Telerik.WinControls.UI.RadDropDownList)
                    If myform.Name = "frmProductSelector" And Cmb.Name = "ddSelectLanguage" Then
                        Cmb.Visible = False
                    End If
                End If
                If TypeOf c Is Telerik.WinControls.UI.RadLabel Then
                    Dim lbl As Telerik.WinControls.UI.RadLabel
                    lbl = TryCast(c, Telerik.WinControls.UI.RadLabel)
                    c.BackColor = Color.Transparent
                    ' Every RadLabel except txtNotify sizes itself to its text, so a translated
                    ' string of a different length resizes the label.
                    If c.Name <> "txtNotify" Then
                        lbl.AutoSize = True
                    End If

                End If


            Catch ex As Exception

            End Try
        Next

    End Sub


End Class
