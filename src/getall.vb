Imports System.Data.SqlServerCe

''' <summary>
''' Loads texts into the language database (app_data\quaneRexLanguage.sdf, table Localized). frmMDI and frmBrand save the
''' brand settings (LangNo 998) through LoadARow; ClsLanguages.GetControlText reads them back.
''' </summary>
Public Class getall
    Inherits System.Windows.Forms.Form

    Dim filename = System.Windows.Forms.Application.StartupPath & "\app_data\quaneRexLanguage.sdf"
    Dim password = "<DB_PASSWORD>"
    Dim connectString = String.Format("DataSource={0};Password={1}", filename, password)

    Public Sub New()
        Me.Name = "getall"
        Me.Text = "Load Controls - Languages"
    End Sub

    ''' <summary>
    ''' Sets the text of the row for language, form and control, adding the row when there is none, so that each key has one
    ''' row. Errors reach the caller.
    ''' </summary>
    Public Sub LoadARow(langNo As String, formName As String, controlType As String, controlName As String, controlText As String)
        Dim conn As New SqlCeConnection(connectString)
        conn.Open()
        Try
            Dim cmd As New SqlCeCommand("update Localized set ControlType = @controltype, ControlText = @controltext where LangNo = @langno and FormName = @formname and ControlName = @controlname", conn)
            cmd.Parameters.AddWithValue("@controltype", controlType & "")
            cmd.Parameters.AddWithValue("@controltext", controlText & "")
            cmd.Parameters.AddWithValue("@langno", langNo & "")
            cmd.Parameters.AddWithValue("@formname", formName & "")
            cmd.Parameters.AddWithValue("@controlname", controlName & "")
            If cmd.ExecuteNonQuery() = 0 Then
                Dim ins As New SqlCeCommand("Insert Into Localized (LangNo, FormName, ControlType, ControlName, ControlText) Values (@langno, @formname, @controltype, @controlname, @controltext)", conn)
                ins.Parameters.AddWithValue("@langno", langNo & "")
                ins.Parameters.AddWithValue("@formname", formName & "")
                ins.Parameters.AddWithValue("@controltype", controlType & "")
                ins.Parameters.AddWithValue("@controlname", controlName & "")
                ins.Parameters.AddWithValue("@controltext", controlText & "")
                ins.ExecuteNonQuery()
            End If
        Finally
            conn.Close()
        End Try
    End Sub
End Class
