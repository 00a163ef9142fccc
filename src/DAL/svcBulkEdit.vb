Namespace DAL
    ''' <summary>Saved grid layouts (table QuaneRexBulkEdit of BulkEditTable.txt): one row per column of a layout of a screen.</summary>
    Public Class svcBulkEdit

        ''' <summary>
        ''' Matches columnName against the CoName column, so the result is the saved rows of one
        ''' column in one layout of one screen, ordered by Id. An empty list means that column has
        ''' no saved row in the layout.
        ''' </summary>
        Public Function GetBulkEditByScreenNameLayoutNameColumnname(screenName As Object, layoutName As Object, columnName As Object) As List(Of QuaneRexBulkEdit)
            Return Db.Query(Of QuaneRexBulkEdit)("SELECT * FROM QuaneRexBulkEdit WHERE ScreenName = @p0 AND LayoutName = @p1 AND CoName = @p2 ORDER BY Id",
                                                 Coerce.Text(screenName), Coerce.Text(layoutName), Coerce.Text(columnName))
        End Function

        ''' <summary>The layout's columns in the order the screen applies them.</summary>
        Public Function GetBulkEditByScreenNameLayoutName(screenName As Object, layoutName As Object) As List(Of QuaneRexBulkEdit)
            ' CoIndex sets the order and Id breaks ties: rows with CoIndex 2, 0, 2 and Ids 5, 7, 3
            ' come back as Ids 7, 3, 5.
            Return Db.Query(Of QuaneRexBulkEdit)("SELECT * FROM QuaneRexBulkEdit WHERE ScreenName = @p0 AND LayoutName = @p1 ORDER BY CoIndex, Id",
                                                 Coerce.Text(screenName), Coerce.Text(layoutName))
        End Function

        ''' <summary>The names of the screen's layouts.</summary>
        Public Function GetBulkEditLayoutsByScreenName(screenName As Object) As List(Of String)
            ' DISTINCT collapses the many column rows of a layout into one name, and r(0) is the
            ' single selected column, LayoutName.
            Return Db.Table("SELECT DISTINCT LayoutName FROM QuaneRexBulkEdit WHERE ScreenName = @p0 ORDER BY LayoutName", Coerce.Text(screenName)) _
                .Rows.Cast(Of DataRow)().Select(Function(r) Coerce.Text(r(0))).ToList()
        End Function

        ''' <summary>Inserts the row, sets its Id and returns it.</summary>
        Public Function InsertToBulkEdit(row As QuaneRexBulkEdit) As Integer
            With row
                ' The value Db.Insert returns is stored on row.Id before it is returned, so the
                ' row can later go to UpdateBulkEdit with its Id set.
                .Id = Db.Insert("INSERT INTO QuaneRexBulkEdit (ScreenName, LayoutName, CoName, CoIsVisible, CoIndex) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                Coerce.Text(.ScreenName), Coerce.Text(.LayoutName), Coerce.Text(.CoName), .CoIsVisible, .CoIndex)
                Return .Id
            End With
        End Function

        Public Sub UpdateBulkEdit(row As QuaneRexBulkEdit)
            With row
                ' Placeholders bind by number, not by their place in the text, so .Id comes first
                ' in the arguments because the WHERE uses @p0.
                Db.Execute("UPDATE QuaneRexBulkEdit SET ScreenName = @p1, LayoutName = @p2, CoName = @p3, CoIsVisible = @p4, CoIndex = @p5 WHERE Id = @p0",
                           .Id, Coerce.Text(.ScreenName), Coerce.Text(.LayoutName), Coerce.Text(.CoName), .CoIsVisible, .CoIndex)
            End With
        End Sub

        Public Sub DeleteByScreenNameLayoutName(screenName As Object, layoutName As Object)
            ' Removes every column row of the layout. Once they are gone, the name no longer
            ' appears in GetBulkEditLayoutsByScreenName.
            Db.Execute("DELETE FROM QuaneRexBulkEdit WHERE ScreenName = @p0 AND LayoutName = @p1", Coerce.Text(screenName), Coerce.Text(layoutName))
        End Sub
    End Class
End Namespace
