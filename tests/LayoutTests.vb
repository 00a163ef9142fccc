Imports quaneRex
Imports Telerik.WinControls.UI

''' <summary>The rebuilt layouts of Quick Entry and Attribute Stock, and frmVariants' joined grid handler, each
''' reached through a control of the shown form.</summary>
<Collection("Program")>
Public Class LayoutTests

    <Fact>
    Public Sub QuickEntryClearEmptiesTheProductFields()
        ' Show runs the form's Load and creates its window before any control is looked up.
        Using f As New noP_MaintProductsQuickEntry
            f.Show()
            ' Each of the five product boxes gets text first, so an empty box afterwards can only
            ' come from Clear.
            For Each name In {"NameTextBox1", "ShortDescriptionTextBox", "SKUTextBox", "PriceTextBox", "ManufacturerPartNumberTextBox"}
                Find(Of TextBox)(f, name).Text = "TW-1"
            Next
            Find(Of Button)(f, "btnProductClear").PerformClick()
            For Each name In {"NameTextBox1", "ShortDescriptionTextBox", "SKUTextBox", "PriceTextBox", "ManufacturerPartNumberTextBox"}
                Assert.Equal("", Find(Of TextBox)(f, name).Text)
            Next
            ' Clear does not blank the stock box: it must read "10000" afterwards.
            Assert.Equal("10000", Find(Of TextBox)(f, "StockQuantityTextBox").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AttrStockEmptySearchMarksTheSearchBox()
        Using f As New frmProductAttrStock
            f.Show()
            ' txtSearchBy is left empty, so Get Products must turn the box yellow and leave
            ' gvProducts hidden.
            Find(Of Button)(f, "btnGetProducts").PerformClick()
            Assert.Equal(Drawing.Color.Yellow, Find(Of TextBox)(f, "txtSearchBy").BackColor)
            Assert.False(Find(Of RadGridView)(f, "gvProducts").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub VariantsAttributePickedInAGroupRowIsKeptAndAddNewOpensThePanel()
        Using f As New frmVariants
            f.Show()
            Dim grid = Find(Of RadGridView)(f, "gvProducts2")
            grid.DataSource = New List(Of DAL.QuaneRexAttrHeader) From {New DAL.QuaneRexAttrHeader With {.Id = 1, .GroupName = "Size"}}
            ' The cell is reached through the grid's single DataGridView child; Single throws if
            ' there is none or more than one.
            Dim cell = grid.Controls.OfType(Of DataGridView)().Single().Rows(0).Cells("AttributeName")
            ' An attribute picked in a group row is copied as text to the hidden label while
            ' Panel1 stays shut; setting 0 afterwards must show Panel1.
            cell.Value = 5
            Assert.Equal("5", Find(Of Label)(f, "lblhdnSelectedAttributeIdForNewRow").Text)
            Assert.False(Find(Of Panel)(f, "Panel1").Visible)
            cell.Value = 0
            Assert.True(Find(Of Panel)(f, "Panel1").Visible)
        End Using
    End Sub
End Class
