' Runs the SQL text typed by the user against the SQL Server database named in the application
' settings, and shows any result rows in a grid. The button handler builds a connection string
' from the saved settings and fills a DataSet through a SqlDataAdapter. It binds the first table
' when the text contains "select", then reports success or the error in a localized message box.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports Telerik.WinControls.UI

Public Class frmUtilSQL

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ClsLanguages.SetLabels(Me)


    End Sub



    Private Sub btn_Click(sender As System.Object, e As System.EventArgs) Handles btn.Click
        ' Clears the previous result first, so a failed command leaves the grid empty.
        RadGridView1.DataSource = DBNull.Value


        Dim sdb As String = My.Settings.DatabaseName.Trim
        Dim suid As String = My.Settings.Username.Trim
        Dim spwd As String = My.Settings.Password.Trim
        Dim sservername As String = My.Settings.Servername.Trim
        Dim swinauth As String = My.Settings.WinAuth.Trim
        Dim sauthtype As String = My.Settings.AuthType.Trim

        Dim mySqlConnection As New SqlConnection
        Dim ds As New DataSet
        Dim ds1 As New DataSet
        Dim sql As String

        ' Any AuthType other than exactly "Windows" uses the stored username and password.
        If sauthtype = "Windows" Then
            sql = "Data Source=" & sservername & ";Initial Catalog=" & sdb & ";Integrated Security=True;"
        Else
            sql = "Data Source=" & sservername & ";Initial Catalog=" & sdb & ";User Id=" & suid & ";Password=" & spwd & ";"
        End If

        mySqlConnection.ConnectionString = sql

        Dim mysqlCOmmand As New SqlCommand(txtsql.Text, mySqlConnection)
        Dim mysqlAdapter As New SqlDataAdapter(mysqlCOmmand)
        ds1 = New DataSet

        Try

            ' Fill opens and closes the connection itself. A statement that returns no rows adds
            ' no table.
            mysqlAdapter.Fill(ds1, "myds1")
            ' The match is case-insensitive and can fall anywhere in the text. Only the first
            ' result set is bound.
            If InStr(txtsql.Text, "select", CompareMethod.Text) > 0 AndAlso ds1.Tables.Count > 0 Then
                RadGridView1.AutoGenerateColumns = True
                RadGridView1.DataSource = ds1.Tables(0)
            End If


            ' Shown after any command that did not throw, whether or not rows were bound.
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "utilsql1", ""), ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "utilsql2", ""), MessageBoxButtons.OK)

        Catch ex As Exception
            MessageBox.Show(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "utilsql3", "") & ex.Message.ToString, ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "utilsql4", ""), MessageBoxButtons.OK)

        End Try
    End Sub

End Class
