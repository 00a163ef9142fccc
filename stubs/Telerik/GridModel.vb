' Stands in for Telerik UI for WinForms (Telerik.WinControls.UI): the data model of RadGridView (templates, columns,
' rows, cells, hierarchy, event arguments, behaviours) that RadGridView shows through a DataGridView.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    ''' <summary>
    ''' Keeps only as much of the Telerik grid model as a DataGridView-backed grid needs. Templates
    ''' own columns and rows, rows read and write their bound item, and edits reach the grid through
    ''' the master template's OwnerGrid (Rebuild, ApplyFlags, ColumnChanged, RowAdded, ShowCell).
    ''' The row behaviour, element and drag-drop types at the end are shells whose members do
    ''' nothing or return fixed values.
    ''' </summary>
    Public Enum GridViewAutoSizeColumnsMode
        None
        Fill
    End Enum

    Public Enum GridExpandAnimationType
        None
        Fade
        Slide
    End Enum

    Public Enum GridViewClipboardCopyMode
        Disable
        Enable
        EnableWithoutHeaderText
        EnableAlwaysIncludeHeaderText
    End Enum

    Public Enum ScrollState
        AutoHide
        AlwaysShow
        AlwaysHide
    End Enum

    ''' <summary>One level of the grid: its columns, its rows (top level only, for the master) and child templates.
    ''' A row's children come from RowSourceNeeded for every child template that has a GridViewEventDataProvider.</summary>
    Public Class GridViewTemplate
        Implements ISupportInitialize

        Friend OwnerGrid As RadGridView
        Friend ParentTemplate As GridViewTemplate
        Friend ItemProps As PropertyDescriptorCollection
        Friend BoundList As IList
        Private _dataSource As Object
        Private _allowAdd As Boolean = True, _allowDelete As Boolean = True, _allowEdit As Boolean = True, _multi As Boolean
        Private _sizeMode As GridViewAutoSizeColumnsMode

        Public ReadOnly Property Columns As GridViewColumnCollection
        Public ReadOnly Property Rows As GridViewRowCollection
        Public ReadOnly Property Templates As GridViewTemplateCollection
        Public Property HierarchyDataProvider As GridViewEventDataProvider
        Public Property AutoGenerateColumns As Boolean = True

        ' Settings that only change looks or menus.
        Public Property AllowCellContextMenu As Boolean = True
        Public Property AllowColumnChooser As Boolean = True
        Public Property AllowColumnHeaderContextMenu As Boolean = True
        Public Property AllowColumnReorder As Boolean = True
        Public Property AllowDragToGroup As Boolean = True
        Public Property AllowRowResize As Boolean = True
        Public Property EnableFiltering As Boolean
        Public Property EnableGrouping As Boolean = True
        Public Property ShowGroupedColumns As Boolean
        Public Property ShowChildViewCaptions As Boolean
        Public Property ShowFilterCellOperatorText As Boolean = True
        Public Property ShowFilteringRow As Boolean = True
        Public Property ShowHeaderCellButtons As Boolean
        Public Property ShowParentGroupSummaries As Boolean
        Public Property ShowRowHeaderColumn As Boolean = True
        Public Property ClipboardCopyMode As GridViewClipboardCopyMode
        Public Property VerticalScrollState As ScrollState

        Public Sub New()
            Columns = New GridViewColumnCollection(Me)
            Rows = New GridViewRowCollection(Me)
            Templates = New GridViewTemplateCollection(Me)
        End Sub

        ''' <summary>The grid showing this template (through the master at the top), or Nothing.</summary>
        Friend ReadOnly Property Grid As RadGridView
            Get
                Dim t = Me
                While t.ParentTemplate IsNot Nothing
                    t = t.ParentTemplate
                End While
                Return t.OwnerGrid
            End Get
        End Property

        Friend ReadOnly Property IsMaster As Boolean
            Get
                Return OwnerGrid IsNot Nothing
            End Get
        End Property

        Friend Sub Changed()
            If IsMaster Then OwnerGrid.Rebuild()
        End Sub

        Private Sub SetFlag(ByRef field As Boolean, value As Boolean)
            field = value
            If IsMaster Then OwnerGrid.ApplyFlags()
        End Sub

        Public Property AllowAddNewRow As Boolean
            Get
                Return _allowAdd
            End Get
            Set(value As Boolean)
                SetFlag(_allowAdd, value)
            End Set
        End Property

        Public Property AllowDeleteRow As Boolean
            Get
                Return _allowDelete
            End Get
            Set(value As Boolean)
                SetFlag(_allowDelete, value)
            End Set
        End Property

        Public Property AllowEditRow As Boolean
            Get
                Return _allowEdit
            End Get
            Set(value As Boolean)
                SetFlag(_allowEdit, value)
            End Set
        End Property

        Public Property MultiSelect As Boolean
            Get
                Return _multi
            End Get
            Set(value As Boolean)
                SetFlag(_multi, value)
            End Set
        End Property

        Public Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return _sizeMode
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                _sizeMode = value
                If IsMaster Then OwnerGrid.ApplyFlags()
            End Set
        End Property

        ''' <summary>A DataTable, list, BindingSource or Nothing/DBNull (clears). Columns are made at once for every
        ''' property (unless AutoGenerateColumns is off or a column already has that FieldName) and one row per item.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Bind()
            End Set
        End Property

        Private Sub Bind()
            Columns.RemoveGenerated()
            Rows.List.Clear()
            ItemProps = Nothing
            BoundList = Nothing
            Dim src = _dataSource
            If TypeOf src Is DBNull Then src = Nothing
            Dim bs = TryCast(src, BindingSource)
            If bs IsNot Nothing AndAlso bs.DataSource Is Nothing Then src = Nothing ' an empty designer BindingSource: unbound
            If src IsNot Nothing Then
                BoundList = TryCast(ListBindingHelper.GetList(src), IList)
                ItemProps = ListBindingHelper.GetListItemProperties(src)
                If AutoGenerateColumns Then
                    For Each pd As PropertyDescriptor In ItemProps
                        If Columns.Any(Function(c) String.Equals(c.FieldName, pd.Name, StringComparison.OrdinalIgnoreCase) OrElse
                                                   String.Equals(c.Name, pd.Name, StringComparison.OrdinalIgnoreCase)) Then Continue For
                        Dim col As GridViewDataColumn = If(pd.PropertyType Is GetType(Boolean) OrElse pd.PropertyType Is GetType(Boolean?),
                            New GridViewCheckBoxColumn(pd.Name, pd.Name), CType(New GridViewTextBoxColumn(pd.Name, pd.Name), GridViewDataColumn))
                        col.Generated = True
                        Columns.AddSilently(col)
                    Next
                End If
                If BoundList IsNot Nothing Then
                    For Each item In BoundList
                        Rows.List.Add(New GridViewHierarchyRowInfo(Me) With {.BoundItem = item})
                    Next
                End If
            End If
            Changed()
        End Sub

        ''' <summary>Adds a committed new row to the bound list (when there is one), then to Rows.</summary>
        Friend Sub AddNewRow(row As GridViewRowInfo)
            Try
                Dim view = TryCast(BoundList, DataView)
                If view IsNot Nothing Then
                    Dim drv = view.AddNew()
                    drv.EndEdit()
                    row.BoundItem = drv
                ElseIf BoundList IsNot Nothing AndAlso Not BoundList.IsFixedSize AndAlso Not BoundList.IsReadOnly Then
                    Dim t = BoundList.GetType().GetInterfaces().FirstOrDefault(Function(i) i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IList(Of )))
                    If t IsNot Nothing AndAlso t.GetGenericArguments()(0).GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                        Dim item = Activator.CreateInstance(t.GetGenericArguments()(0))
                        BoundList.Add(item)
                        row.BoundItem = item
                    End If
                End If
                If row.BoundItem IsNot Nothing Then
                    For Each kv In row.Values.ToList()
                        row.SetValue(kv.Key, kv.Value)
                    Next
                End If
            Catch ex As Exception
                row.BoundItem = Nothing
            End Try
            Rows.List.Add(row)
        End Sub

        ''' <summary>Takes a deleted row out of Rows and out of the bound list.</summary>
        Friend Sub RemoveRow(row As GridViewRowInfo)
            Rows.List.Remove(row)
            Try
                Dim drv = TryCast(row.DataBoundItem, DataRowView)
                If drv IsNot Nothing Then
                    drv.Delete()
                ElseIf row.DataBoundItem IsNot Nothing AndAlso BoundList IsNot Nothing AndAlso Not BoundList.IsFixedSize AndAlso Not BoundList.IsReadOnly Then
                    BoundList.Remove(row.DataBoundItem)
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>Reloads child rows and shows the grid again.</summary>
        Public Sub Refresh()
            Dim g = Grid
            If g IsNot Nothing Then g.ReloadChildren()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class MasterGridViewTemplate
        Inherits GridViewTemplate
    End Class

    Public Class GridViewTemplateCollection
        Implements IEnumerable(Of GridViewTemplate)
        Private ReadOnly _owner As GridViewTemplate
        Private ReadOnly _list As New List(Of GridViewTemplate)
        Friend Sub New(owner As GridViewTemplate)
            _owner = owner
        End Sub
        ''' <summary>Throws when there is no such child template (callers rely on it).</summary>
        Default Public ReadOnly Property Item(index As Integer) As GridViewTemplate
            Get
                Return _list(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Public Sub Add(t As GridViewTemplate)
            t.ParentTemplate = _owner
            _list.Add(t)
            _owner.Grid?.Rebuild()
        End Sub
        Public Sub AddRange(ParamArray templates() As GridViewTemplate)
            For Each t In templates
                Add(t)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of GridViewTemplate) Implements IEnumerable(Of GridViewTemplate).GetEnumerator
            Return _list.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridViewEventDataProvider
        Public ReadOnly Property Template As GridViewTemplate
        Public Sub New(template As GridViewTemplate)
            Me.Template = template
        End Sub
    End Class

    ''' <summary>The view of the master template (handed to new detached rows).</summary>
    Public Class GridViewInfo
        Public ReadOnly Property ViewTemplate As GridViewTemplate
        Public Sub New(template As GridViewTemplate)
            ViewTemplate = template
        End Sub
    End Class

#Region "Columns"

    Public MustInherit Class GridViewColumn
        Friend Owner As GridViewColumnCollection
        Private _name As String = ""
        Private _header As String
        Private _visible As Boolean = True
        Private _width As Integer = 100
        Private _readOnly As Boolean

        Protected Sub Changed()
            If Owner IsNot Nothing Then Owner.ColumnChanged(Me)
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
                Changed()
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return If(_header, _name)
            End Get
            Set(value As String)
                _header = value
                Changed()
            End Set
        End Property

        Public Property IsVisible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                Changed()
            End Set
        End Property

        ''' <summary>Position in the template's Columns, or -1.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.IndexOf(Me))
            End Get
        End Property

        Public Property VisibleInColumnChooser As Boolean = True
        Public Property AllowFiltering As Boolean = True
        Public Property AllowGroup As Boolean = True
    End Class

    Public Class GridViewDataColumn
        Inherits GridViewColumn
        Friend Generated As Boolean
        Private _field As String = ""
        Public Property FormatString As String
        Public Property Expression As String
        Public Property EnableExpressionEditor As Boolean

        Public Sub New()
        End Sub

        Public Sub New(name As String, fieldName As String)
            Me.Name = name
            Me.FieldName = fieldName
        End Sub

        ''' <summary>The bound item's property (or DataTable column) shown in this column.</summary>
        Public Property FieldName As String
            Get
                Return _field
            End Get
            Set(value As String)
                _field = If(value, "")
                If Owner IsNot Nothing Then Owner.Template.Changed()
            End Set
        End Property
    End Class

    Public Class GridViewTextBoxColumn
        Inherits GridViewDataColumn
        Public Sub New()
        End Sub
        Public Sub New(name As String, fieldName As String)
            MyBase.New(name, fieldName)
        End Sub
    End Class

    Public Class GridViewCheckBoxColumn
        Inherits GridViewDataColumn
        Public Sub New()
        End Sub
        Public Sub New(name As String, fieldName As String)
            MyBase.New(name, fieldName)
        End Sub
    End Class

    Public Class GridViewComboBoxColumn
        Inherits GridViewDataColumn
        Public Property DataSource As Object
        Public Property DisplayMember As String
        Public Property ValueMember As String
        Public Property AutoCompleteMode As AutoCompleteMode
        Public Sub New()
        End Sub
        Public Sub New(name As String, fieldName As String)
            MyBase.New(name, fieldName)
        End Sub
    End Class

    ''' <summary>A template's columns; a lookup by name ignores case and gives Nothing when there is no such column.</summary>
    Public Class GridViewColumnCollection
        Implements IEnumerable(Of GridViewDataColumn)
        Friend ReadOnly Template As GridViewTemplate
        Private ReadOnly _list As New List(Of GridViewDataColumn)

        Friend Sub New(template As GridViewTemplate)
            Me.Template = template
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewDataColumn
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As GridViewDataColumn
            Get
                If String.IsNullOrEmpty(name) Then Return Nothing
                Return _list.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Friend Function IndexOf(c As GridViewColumn) As Integer
            Return _list.IndexOf(TryCast(c, GridViewDataColumn))
        End Function

        Friend Sub AddSilently(c As GridViewDataColumn)
            If c.Name <> "" AndAlso Item(c.Name) IsNot Nothing Then Throw New InvalidOperationException("A column named '" & c.Name & "' already exists.")
            c.Owner = Me
            _list.Add(c)
        End Sub

        Public Sub Add(c As GridViewDataColumn)
            AddSilently(c)
            Template.Changed()
        End Sub

        Public Function Add(name As String, headerText As String) As GridViewDataColumn
            Return Add(name, headerText, name)
        End Function

        Public Function Add(name As String, headerText As String, fieldName As String) As GridViewDataColumn
            Dim c As New GridViewTextBoxColumn(name, fieldName) With {.HeaderText = headerText}
            Add(c)
            Return c
        End Function

        Public Sub AddRange(ParamArray columns() As GridViewDataColumn)
            For Each c In columns
                AddSilently(c)
            Next
            Template.Changed()
        End Sub

        Public Sub Clear()
            For Each c In _list
                c.Owner = Nothing
            Next
            _list.Clear()
            Template.Changed()
        End Sub

        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            Dim c = _list(oldIndex)
            _list.RemoveAt(oldIndex)
            _list.Insert(newIndex, c)
            Template.Changed()
        End Sub

        Friend Sub RemoveGenerated()
            _list.RemoveAll(Function(c) c.Generated)
        End Sub

        Friend Sub ColumnChanged(c As GridViewColumn)
            If Template.IsMaster Then Template.OwnerGrid.ColumnChanged(c)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridViewDataColumn) Implements IEnumerable(Of GridViewDataColumn).GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

#End Region

#Region "Rows and cells"

    ''' <summary>A row of a template. Bound rows read and write their item's properties by the column's FieldName;
    ''' other cells keep their own values. Top rows have HierarchyLevel 1 and their template as Parent; a child row's
    ''' Parent is its parent row.</summary>
    Public Class GridViewRowInfo
        Friend Template As GridViewTemplate
        Friend ParentRow As GridViewRowInfo
        Friend BoundItem As Object
        Friend ReadOnly Values As New Dictionary(Of GridViewColumn, Object)
        Friend Children As List(Of GridViewRowInfo)
        Friend Expanded As Boolean
        Friend DisplayRow As DataGridViewRow
        Private _visible As Boolean = True

        Friend Sub New(template As GridViewTemplate)
            Me.Template = template
            Cells = New GridViewCellInfoCollection(Me)
        End Sub

        Public ReadOnly Property Cells As GridViewCellInfoCollection

        Public ReadOnly Property DataBoundItem As Object
            Get
                Return BoundItem
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return If(ParentRow, CObj(Template))
            End Get
        End Property

        Public ReadOnly Property HierarchyLevel As Integer
            Get
                Return If(ParentRow Is Nothing, 1, ParentRow.HierarchyLevel + 1)
            End Get
        End Property

        Public ReadOnly Property ViewTemplate As GridViewTemplate
            Get
                Return Template
            End Get
        End Property

        Public Property IsVisible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If DisplayRow IsNot Nothing Then
                    Try
                        DisplayRow.Visible = value
                    Catch ex As InvalidOperationException
                    End Try
                End If
            End Set
        End Property

        ''' <summary>The child rows, asked for through RowSourceNeeded the first time.</summary>
        Public ReadOnly Property ChildRows As IList(Of GridViewRowInfo)
            Get
                If Children Is Nothing Then
                    Dim g = Template.Grid
                    Children = If(g Is Nothing, New List(Of GridViewRowInfo), g.LoadChildren(Me))
                End If
                Return Children
            End Get
        End Property

        Public Function HasChildRows() As Boolean
            Return ChildRows.Count > 0
        End Function

        ''' <summary>Index among its siblings (Rows of the master, or the parent's ChildRows).</summary>
        Friend ReadOnly Property Index As Integer
            Get
                If ParentRow IsNot Nothing Then Return If(ParentRow.Children Is Nothing, -1, ParentRow.Children.IndexOf(Me))
                Return Template.Rows.List.IndexOf(Me)
            End Get
        End Property

        Private Function BoundProperty(c As GridViewColumn) As PropertyDescriptor
            Dim dc = TryCast(c, GridViewDataColumn)
            If BoundItem Is Nothing OrElse dc Is Nothing OrElse dc.FieldName = "" Then Return Nothing
            Dim props = If(Template.ItemProps, TypeDescriptor.GetProperties(BoundItem))
            Return props.Find(dc.FieldName, True)
        End Function

        Friend Function GetValue(c As GridViewColumn) As Object
            Dim pd = BoundProperty(c)
            If pd IsNot Nothing Then
                Try
                    Return pd.GetValue(BoundItem)
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            Dim v As Object = Nothing
            Values.TryGetValue(c, v)
            Return v
        End Function

        ''' <summary>Stores a value; on a bound row it is converted and written to the item (left unchanged when it can't be).</summary>
        Friend Sub SetValue(c As GridViewColumn, value As Object)
            Dim pd = BoundProperty(c)
            If pd Is Nothing Then
                Values(c) = value
                Return
            End If
            Try
                Dim t = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                Dim empty = value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso t IsNot GetType(String))
                Dim v As Object
                If empty Then
                    v = If(TypeOf BoundItem Is DataRowView, DBNull.Value, If(pd.PropertyType.IsValueType AndAlso Nullable.GetUnderlyingType(pd.PropertyType) Is Nothing, Activator.CreateInstance(pd.PropertyType), Nothing))
                ElseIf t.IsInstanceOfType(value) OrElse t Is GetType(Object) Then
                    v = value
                Else
                    v = Convert.ChangeType(value, t, Globalization.CultureInfo.CurrentCulture)
                End If
                Dim drv = TryCast(BoundItem, DataRowView)
                If drv IsNot Nothing Then
                    drv.Row(pd.Name) = v
                ElseIf Not pd.IsReadOnly Then
                    pd.SetValue(BoundItem, v)
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class GridViewDataRowInfo
        Inherits GridViewRowInfo
        ''' <summary>A row not yet in the grid, with cells for the view's columns.</summary>
        Public Sub New(owner As GridViewInfo)
            MyBase.New(owner.ViewTemplate)
        End Sub
        Friend Sub New(template As GridViewTemplate)
            MyBase.New(template)
        End Sub
    End Class

    Public Class GridViewHierarchyRowInfo
        Inherits GridViewDataRowInfo
        Friend Sub New(template As GridViewTemplate)
            MyBase.New(template)
        End Sub
    End Class

    Public Class GridViewCellInfo
        Public ReadOnly Property RowInfo As GridViewRowInfo
        Public ReadOnly Property ColumnInfo As GridViewColumn
        Friend Sub New(row As GridViewRowInfo, column As GridViewColumn)
            RowInfo = row
            ColumnInfo = column
        End Sub
        Public Property Value As Object
            Get
                Return RowInfo.GetValue(ColumnInfo)
            End Get
            Set(v As Object)
                RowInfo.SetValue(ColumnInfo, v)
                Dim g = RowInfo.Template.Grid
                If g IsNot Nothing Then g.ShowCell(RowInfo, ColumnInfo)
            End Set
        End Property
    End Class

    ''' <summary>A row's cells, one per column of its template (looked up live, so renamed columns are found).</summary>
    Public Class GridViewCellInfoCollection
        Private ReadOnly _row As GridViewRowInfo
        Friend Sub New(row As GridViewRowInfo)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As GridViewCellInfo
            Get
                Return New GridViewCellInfo(_row, _row.Template.Columns(index))
            End Get
        End Property
        ''' <summary>Nothing when the template has no such column.</summary>
        Default Public ReadOnly Property Item(name As String) As GridViewCellInfo
            Get
                Dim c = _row.Template.Columns(name)
                Return If(c Is Nothing, Nothing, New GridViewCellInfo(_row, c))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _row.Template.Columns.Count
            End Get
        End Property
    End Class

    Public Class GridViewRowCollection
        Implements IEnumerable(Of GridViewRowInfo)
        Private ReadOnly _template As GridViewTemplate
        Friend ReadOnly List As New List(Of GridViewRowInfo)

        Friend Sub New(template As GridViewTemplate)
            _template = template
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewRowInfo
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>A new row of this template, not yet added anywhere.</summary>
        Public Function NewRow() As GridViewRowInfo
            Return New GridViewHierarchyRowInfo(_template)
        End Function

        Public Sub Add(row As GridViewRowInfo)
            row.Template = _template
            row.ParentRow = Nothing
            List.Add(row)
            If _template.IsMaster Then _template.OwnerGrid.RowAdded(row)
        End Sub

        ''' <summary>Adds an unbound row with the values in column order.</summary>
        Public Function Add(ParamArray values() As Object) As GridViewRowInfo
            Dim row = NewRow()
            For i = 0 To Math.Min(values.Length, _template.Columns.Count) - 1
                row.Values(_template.Columns(i)) = values(i)
            Next
            Add(row)
            Return row
        End Function

        Public Sub Clear()
            List.Clear()
            _template.Changed()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridViewRowInfo) Implements IEnumerable(Of GridViewRowInfo).GetEnumerator
            Return List.ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

#End Region

#Region "Event arguments"

    Public Class GridViewCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As GridViewRowInfo
        Public ReadOnly Property Column As GridViewColumn
        Public ReadOnly Property Value As Object
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, value As Object)
            Me.Row = row
            Me.Column = column
            Me.Value = value
            RowIndex = If(row Is Nothing, -1, row.Index)
            ColumnIndex = If(column Is Nothing, -1, column.Index)
        End Sub
    End Class

    Public Class CellValidatingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Row As GridViewRowInfo
        Public ReadOnly Property Column As GridViewColumn
        Public ReadOnly Property Value As Object
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, value As Object)
            Me.Row = row
            Me.Column = column
            Me.Value = value
        End Sub
    End Class

    Public Class CurrentRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property CurrentRow As GridViewRowInfo
        Public ReadOnly Property OldRow As GridViewRowInfo
        Public Sub New(currentRow As GridViewRowInfo, oldRow As GridViewRowInfo)
            Me.CurrentRow = currentRow
            Me.OldRow = oldRow
        End Sub
    End Class

    Public Class GridViewRowSourceNeededEventArgs
        Inherits EventArgs
        Public ReadOnly Property ParentRow As GridViewRowInfo
        Public ReadOnly Property Template As GridViewTemplate
        Public ReadOnly Property SourceCollection As IList(Of GridViewRowInfo)
        Public Sub New(parentRow As GridViewRowInfo, template As GridViewTemplate, source As IList(Of GridViewRowInfo))
            Me.ParentRow = parentRow
            Me.Template = template
            SourceCollection = source
        End Sub
    End Class

    Public Class GridViewRowCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Rows As GridViewRowInfo()
        Public Sub New(ParamArray rows() As GridViewRowInfo)
            Me.Rows = rows
        End Sub
    End Class

    Public Class GridViewRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As GridViewRowInfo
        Public Sub New(row As GridViewRowInfo)
            Me.Row = row
        End Sub
    End Class

#End Region

#Region "Behaviours and editors"

    ''' <summary>Row behaviours are registered by the forms; the grid's own mouse handling stays in force.</summary>
    Public Class BaseGridBehavior
        ''' <summary>
        ''' The behaviour is not stored, so its overrides such as OnMouseDownLeft are never called
        ''' from here. In Telerik the registered behaviour handles input for rows of that type.
        ''' UnregisterBehavior below is likewise empty.
        ''' </summary>
        Public Sub RegisterBehavior(rowType As Type, behavior As GridDataRowBehavior)
        End Sub
        Public Sub UnregisterBehavior(rowType As Type)
        End Sub
    End Class

    Public Class GridDataRowBehavior
        Protected Overridable Function OnMouseDownLeft(e As MouseEventArgs) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Always gives Nothing, whatever the point. Telerik returns the row element under it.
        ''' </summary>
        Protected Function GetRowAtPoint(p As Point) As Object
            Return Nothing
        End Function
        ''' <summary>
        ''' A fresh element for each behaviour, tied to no grid, so its CurrentColumn stays Nothing
        ''' unless something sets it. In Telerik this is the grid's own element.
        ''' </summary>
        Protected ReadOnly Property GridViewElement As New GridViewElement
    End Class

    Public Class GridViewElement
        Public Property CurrentColumn As GridViewColumn
        ''' <summary>
        ''' Returns a new, unconnected T on every call. Telerik hands back the service instance
        ''' registered with the grid.
        ''' </summary>
        Public Function GetService(Of T As New)() As T
            Return New T()
        End Function
    End Class

    Public Class RadGridViewDragDropService
        ''' <summary>
        ''' Empty, so no drag operation ever starts. Telerik's service begins dragging the given
        ''' context.
        ''' </summary>
        Public Sub Start(context As Object)
        End Sub
    End Class

    Public Class GridDataRowElement
    End Class

    Public Class GridDataCellElement
        Public ReadOnly Property ColumnInfo As GridViewColumn
        Friend Sub New(column As GridViewColumn)
            ColumnInfo = column
        End Sub
    End Class

    ''' <summary>The sender of CellEditorInitialized.</summary>
    Public Class GridViewEditManager
        Public ReadOnly Property GridViewElement As New GridViewElement
        Public Property ActiveEditor As Object
    End Class

    ''' <summary>The sender of ValueChanged while a text cell is edited.</summary>
    Public Class RadTextBoxEditor
        Public Property Value As Object
        Public Property OwnerElement As Object
    End Class

#End Region

End Namespace
