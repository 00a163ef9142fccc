' Lists every setting from svcLookup in an editable grid and saves each edit as soon as a cell
' changes. The grid is filled on construction and on Refresh, with the first column hidden and the
' second read-only. A change sends the row's Name and Value, with a missing Value sent as "", to
' UpdateSettings under the hidden ID.
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes

Public Class noP_Settings
    Inherits frmCommon

    Dim clsconn As New clsConnStrings
    Dim objCommon As New clsCommon()
    Dim docMenu As ContextMenuStrip
    Dim BAL_Categories As New QuaneRex.BAL.Categories
    Dim BAL_Category_Mappings As New QuaneRex.BAL.Category_Mappings

    Dim svc As New svcLookup

    Public Sub New()
        InitializeComponent()
        ClsLanguages.SetLabels(Me)
        loadgrid()
    End Sub

    Sub loadgrid()
        RadGridView1.DataSource = svc.GetSettingsAll()
        ' Column 0 stays in the grid because CellValueChanged reads the row ID from it.
        RadGridView1.Columns(0).IsVisible = False
        RadGridView1.Columns(1).ReadOnly = True

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        loadgrid()
    End Sub

    Private Sub RadGridView1_CellValueChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles RadGridView1.CellValueChanged
        Dim rowindex As Integer = e.RowIndex
        ' Negative row indexes are skipped, since they point at no data row.
        If rowindex >= 0 Then
            Dim id As Integer = RadGridView1.Rows(rowindex).Cells(0).Value
            Dim val As Object
            val = e.Value

            Dim objData As New QuaneRex.DAL.Setting
            objData.Name = RadGridView1.Rows(rowindex).Cells("Name").Value

            ' The row's Value cell replaces e.Value, so an edit to Name also saves the current
            ' Value.
            If RadGridView1.Rows(rowindex).Cells("Value").Value Is Nothing Then
                val = ""
            Else
                val = RadGridView1.Rows(rowindex).Cells("Value").Value
            End If

            objData.Value = val
            svc.UpdateSettings(objData, id)
        End If

    End Sub


End Class
