Imports Telerik.WinControls.UI

''' <summary>The rules of the RadGridView stand-in that the grid screens rest on.</summary>
Public Class TelerikGridTests

    ''' <summary>
    ''' Binding a List(Of Setting) gives one column per property in declaration order: Id, Name,
    ''' Value.
    ''' </summary>
    Public Class Setting
        Public Property Id As Integer
        Public Property Name As String
        Public Property Value As String
    End Class

    ''' <summary>
    ''' Single throws unless the grid holds exactly one DataGridView child, so edits made through it
    ''' fail loudly if that layout changes.
    ''' </summary>
    Private Shared Function Inner(grid As RadGridView) As DataGridView
        Return grid.Controls.OfType(Of DataGridView)().Single()
    End Function

    <Fact>
    Public Sub BindingMakesColumnsAndRowsAtOnce()
        Dim tbl As New DataTable()
        tbl.Columns.Add("Id", GetType(Integer))
        tbl.Columns.Add("Sku", GetType(String))
        tbl.Rows.Add(7, "A-1")
        tbl.Rows.Add(8, "B-2")
        Dim grid As New RadGridView()
        ' Assigning DataSource builds columns and rows at once, with no form shown.
        grid.DataSource = tbl
        Assert.Equal(2, grid.Columns.Count)
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal("B-2", grid.Rows(1).Cells("Sku").Value)

        Dim list As New List(Of Setting) From {New Setting With {.Id = 1, .Name = "a", .Value = "x"}}
        ' Rebinding replaces the table's two columns instead of adding to them, giving three
        ' names, not five.
        grid.DataSource = list
        Assert.Equal({"Id", "Name", "Value"}, grid.Columns.Select(Function(c) c.Name).ToArray())
        ' Assert.Same shows that DataBoundItem is the list element itself.
        Assert.Same(list(0), grid.CurrentRow.DataBoundItem)
    End Sub

    <Fact>
    Public Sub ColumnAndCellLookupIgnoresCaseAndGivesNothingWhenMissing()
        Dim grid As New RadGridView()
        grid.DataSource = New List(Of Setting) From {New Setting With {.Id = 3, .Name = "n"}}
        ' Name lookup ignores case, and a missing name gives Nothing instead of throwing, for both
        ' columns and cells.
        Assert.Same(grid.Columns("Name"), grid.Columns("NAME"))
        Assert.Null(grid.Columns("Sku"))
        Assert.Equal(3, grid.Rows(0).Cells("id").Value)
        Assert.Null(grid.Rows(0).Cells("Sku"))
    End Sub

    <Fact>
    Public Sub EditingACellWritesTheItemAndRaisesCellValueChanged()
        Dim list As New List(Of Setting) From {New Setting With {.Id = 1, .Name = "a"}, New Setting With {.Id = 2, .Name = "b"}}
        Dim grid As New RadGridView()
        grid.DataSource = list
        Dim seen As GridViewCellEventArgs = Nothing
        AddHandler grid.CellValueChanged, Sub(s, e) seen = e
        ' The edit goes through the inner DataGridView as a user's would; Columns("Value").Index
        ' maps the name to its inner position, here 2.
        Inner(grid).Rows(1).Cells(grid.Columns("Value").Index).Value = "new"
        Assert.Equal("new", list(1).Value)
        Assert.Same(grid.Rows(1), seen.Row)
        Assert.Equal("Value", seen.Column.Name)
        Assert.Equal(1, seen.RowIndex)
        Assert.Equal("new", seen.Value)
    End Sub

    <Fact>
    Public Sub ChildRowsComeFromRowSourceNeeded()
        Dim grid As New RadGridView()
        grid.DataSource = New List(Of Setting) From {New Setting With {.Id = 5, .Name = "p"}}
        Dim child As New GridViewTemplate()
        child.Columns.Add("AttrId", "AttrId")
        grid.Templates.Add(child)
        ' With the event provider, the child template gets its rows from RowSourceNeeded instead
        ' of from bound data.
        child.HierarchyDataProvider = New GridViewEventDataProvider(child)
        AddHandler grid.RowSourceNeeded, Sub(s, e)
                                             Dim r = e.Template.Rows.NewRow()
                                             ' Each child's AttrId is its parent's Id times 10, so
                                             ' parent 5 gives 50.
                                             r.Cells("AttrId").Value = CType(e.ParentRow.DataBoundItem, Setting).Id * 10
                                             e.SourceCollection.Add(r)
                                         End Sub
        Dim top = grid.Rows(0)
        Assert.True(top.HasChildRows())
        Dim kid = top.ChildRows(0)
        Assert.Equal(50, kid.Cells("attrid").Value)
        Assert.Same(top, kid.Parent)
        ' Levels start at 1 for top rows, and a child row sits one level deeper.
        Assert.Equal(1, top.HierarchyLevel)
        Assert.Equal(2, kid.HierarchyLevel)
    End Sub

End Class
