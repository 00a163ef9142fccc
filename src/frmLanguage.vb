' Shows the stored control texts for the current language in a grid and saves user edits back to
' the database. On load, the form's labels are set, then BindGrid fills RadGridView1 from the
' Localized table for one language code and locks every column except ControlText. Each cell edit
' raises CellValueChanged, which opens its own connection and updates the matching record by Id.
' The grid's Id column is what links each shown row to its stored record.
Imports Telerik.WinControls.UI
Imports System.Data.SqlServerCe
Public Class frmLanguage
    ''' <summary>
    ''' The path is built from the startup folder, so app_data must sit beside the executable.
    ''' </summary>
    Dim filename = Application.StartupPath & "\app_data\quaneRexLanguage.sdf"
    Dim password = "<database-password>"
    ''' <summary>
    ''' Both database methods use this string, and each opens and disposes its own connection.
    ''' </summary>
    Dim connectString = String.Format("DataSource={0};Password={1}", filename, password)
    
    Private Sub frmLanguage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsLanguages.SetLabels(Me)
        ' Labels are set first, then the grid is filled for the language code held by frmMDI.
        BindGrid(frmMDI.LanguageCode)
    End Sub

    Sub SetGridCols()
    End Sub

    Sub BindGrid(ByVal langno As String)
        Dim cn As New SqlCeConnection(connectString)
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Dim selectString = "select Id, LangNo, FormName, ControlName,ControlType, ControlText from Localized "
        selectString += "where LangNo = @LangNo "
        Dim rs As SqlCeResultSet = Nothing
        Dim cmd As SqlCeCommand = Nothing
        Dim sdr As SqlCeDataReader
        Try
            cmd = New SqlCeCommand(selectString, cn)
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@LangNo", langno)
            ' A scrollable result set lets ReadFirst move to the first row, which is added before
            ' the loop; each sdr.Read then moves to a following row.
            rs = cmd.ExecuteResultSet(ResultSetOptions.Scrollable)
            sdr = CType(rs, SqlCeDataReader)
            If sdr.HasRows = True Then
                rs.ReadFirst()
                RadGridView1.Rows.Add(rs.GetValue(sdr.GetOrdinal("Id")), _
                        rs.GetValue(sdr.GetOrdinal("LangNo")),
                        rs.GetValue(sdr.GetOrdinal("FormName")),
                         rs.GetValue(sdr.GetOrdinal("ControlType")),
                          rs.GetValue(sdr.GetOrdinal("ControlText")))
                Do While sdr.Read()
                    RadGridView1.Rows.Add(rs.GetValue(sdr.GetOrdinal("Id")), _
                            rs.GetValue(sdr.GetOrdinal("LangNo")),
                            rs.GetValue(sdr.GetOrdinal("FormName")),
                             rs.GetValue(sdr.GetOrdinal("ControlType")),
                              rs.GetValue(sdr.GetOrdinal("ControlText")))
                Loop
            End If
        Catch
        Finally
            ' This runs whether or not the query throws, so the connection is released even when
            ' the empty Catch discards an error.
            If rs IsNot Nothing Then rs.Dispose()
            If cmd IsNot Nothing Then cmd.Dispose()
            cn.Dispose()
        End Try
        ' Only ControlText is left editable, so user edits reach CellValueChanged from that
        ' column.
        For Each column As GridViewDataColumn In RadGridView1.Columns
            If column.Name = "ControlText" Then

                column.ReadOnly = False
            Else
                column.ReadOnly = True
            End If
        Next
    End Sub

    Private Sub RadGridView1_CellValueChanged(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles RadGridView1.CellValueChanged
        Dim idx As Integer = e.RowIndex
        Dim newControlText As String = CStr(e.Value)
        ' The row's Id picks the record to update; editing a row whose Id is 42 changes only
        ' record 42.
        Dim id As String = CStr(RadGridView1.Rows(idx).Cells("Id").Value)
        Using cn As New SqlCeConnection(connectString)
            Dim updateString As String = "update Localized set ControlText = @ControlText where Id= @id "

            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            Using cmd As New SqlCeCommand(updateString, cn)
                cmd.Parameters.AddWithValue("@Id", id)
                cmd.Parameters.AddWithValue("@ControlText", newControlText)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Class
