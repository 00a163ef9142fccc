' Stands in for Telerik UI for WinForms (Telerik.WinControls.UI): RadGridView, a UserControl that shows its own
' model (GridModel.vb) in a docked DataGridView. Child rows appear inline under an expanded row (+/- column),
' their cells placed by position under the master's visible columns, followed by a new-row line (*) where the child
' template takes new rows.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Class RadGridView
        Inherits UserControl
        Implements ISupportInitialize

        Private WithEvents _dgv As New DataGridView
        Private _building As Boolean
        Private _current As GridViewRowInfo
        Private _readOnly As Boolean
        Private _editor As RadTextBoxEditor
        Private _newPending As Boolean

        Public ReadOnly Property MasterTemplate As New MasterGridViewTemplate
        Public ReadOnly Property MasterView As GridViewInfo
        Public ReadOnly Property GridBehavior As New BaseGridBehavior
        Public ReadOnly Property RootElement As New RootRadElement
        ''' <summary>
        ''' ThemeName and the five properties after it are only stored, and nothing in this stub
        ''' reads them. Setting them has no effect here: no theme is applied, and no group panel,
        ''' no-data text, row auto-sizing or expand animation is shown. In Telerik's grid each of
        ''' these changes what is displayed.
        ''' </summary>
        Public Property ThemeName As String
        Public Property EnableFastScrolling As Boolean
        Public Property ShowGroupPanel As Boolean
        Public Property ShowNoDataText As Boolean
        Public Property AutoSizeRows As Boolean
        Public Property GroupExpandAnimationType As GridExpandAnimationType

        Public Event CellValueChanged(sender As Object, e As GridViewCellEventArgs)
        Public Event CellEndEdit(sender As Object, e As GridViewCellEventArgs)
        Public Event CellClick(sender As Object, e As GridViewCellEventArgs)
        Public Event CellEditorInitialized(sender As Object, e As GridViewCellEventArgs)
        Public Event CellValidating(sender As Object, e As CellValidatingEventArgs)
        Public Event CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs)
        Public Event RowSourceNeeded(sender As Object, e As GridViewRowSourceNeededEventArgs)
        Public Event SelectionChanged(sender As Object, e As EventArgs)
        Public Event UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs)
        Public Event UserAddedRow(sender As Object, e As GridViewRowEventArgs)
        Public Event UserDeletingRow(sender As Object, e As GridViewRowCancelEventArgs)
        Public Event ValueChanged(sender As Object, e As EventArgs)

        Public Sub New()
            MasterTemplate.OwnerGrid = Me
            MasterView = New GridViewInfo(MasterTemplate)
            _dgv.Dock = DockStyle.Fill
            _dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            _dgv.BackgroundColor = Color.White
            _dgv.RowHeadersWidth = 24
            _dgv.AllowUserToResizeRows = False
            _dgv.MultiSelect = False
            Controls.Add(_dgv)
            ApplyFlags()
        End Sub

#Region "Members the forms use"
        Public ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return MasterTemplate.Columns
            End Get
        End Property

        Public ReadOnly Property Rows As GridViewRowCollection
            Get
                Return MasterTemplate.Rows
            End Get
        End Property

        Public ReadOnly Property Templates As GridViewTemplateCollection
            Get
                Return MasterTemplate.Templates
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return MasterTemplate.DataSource
            End Get
            Set(value As Object)
                MasterTemplate.DataSource = value
            End Set
        End Property

        Public Property AutoGenerateColumns As Boolean
            Get
                Return MasterTemplate.AutoGenerateColumns
            End Get
            Set(value As Boolean)
                MasterTemplate.AutoGenerateColumns = value
            End Set
        End Property

        Public Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return MasterTemplate.AutoSizeColumnsMode
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                MasterTemplate.AutoSizeColumnsMode = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                ApplyFlags()
            End Set
        End Property

        ''' <summary>The current row at any level, or Nothing when the grid has no rows.</summary>
        Public ReadOnly Property CurrentRow As GridViewRowInfo
            Get
                Return _current
            End Get
        End Property

        ''' <summary>The selected rows at any level, in display order (the current row when nothing is marked).</summary>
        Public ReadOnly Property SelectedRows As IList(Of GridViewRowInfo)
            Get
                Dim l As New List(Of GridViewRowInfo)
                For Each g As DataGridViewRow In _dgv.Rows
                    If g.Selected AndAlso TypeOf g.Tag Is GridViewRowInfo Then l.Add(CType(g.Tag, GridViewRowInfo))
                Next
                If l.Count = 0 AndAlso _current IsNot Nothing Then l.Add(_current)
                Return l
            End Get
        End Property

        Public Overrides Property AllowDrop As Boolean
            Get
                Return MyBase.AllowDrop
            End Get
            Set(value As Boolean)
                MyBase.AllowDrop = value
                _dgv.AllowDrop = value
            End Set
        End Property

        ''' <summary>Shows the model again (values of bound items may have changed).</summary>
        Public Overrides Sub Refresh()
            Rebuild()
            MyBase.Refresh()
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit are empty in this stub, so every setting takes effect as soon as
        ''' it is made. Telerik's grid instead holds back its initialization work until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
#End Region

#Region "Showing the model"
        Friend Sub ApplyFlags()
            Dim t = MasterTemplate
            _dgv.ReadOnly = _readOnly OrElse Not t.AllowEditRow
            _dgv.AllowUserToAddRows = t.AllowAddNewRow AndAlso Not _dgv.ReadOnly
            _dgv.AllowUserToDeleteRows = t.AllowDeleteRow AndAlso Not _readOnly
            _dgv.MultiSelect = t.MultiSelect
            _dgv.AutoSizeColumnsMode = If(t.AutoSizeColumnsMode = GridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
        End Sub

        ''' <summary>Makes the DataGridView's columns and rows anew from the model, keeping the current row if it is still shown.</summary>
        Friend Sub Rebuild()
            If _building Then Return
            _building = True
            Try
                _dgv.Rows.Clear()
                _dgv.Columns.Clear()
                If MasterTemplate.Templates.Count > 0 Then
                    _dgv.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "", .HeaderText = "", .Width = 36, .ReadOnly = True,
                                     .SortMode = DataGridViewColumnSortMode.NotSortable, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None})
                End If
                For Each c In MasterTemplate.Columns
                    _dgv.Columns.Add(MakeColumn(c))
                Next
                ApplyFlags()
                Dim list As New List(Of DataGridViewRow)
                For Each r In MasterTemplate.Rows
                    AddShown(r, list)
                Next
                If _dgv.Columns.Count > 0 Then _dgv.Rows.AddRange(list.ToArray())
            Finally
                _building = False
            End Try
            ' A child row gone with a reload (one just added): its parent's new-row line becomes current, ready for the next.
            Dim line = If(_current?.ParentRow Is Nothing, Nothing, _dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(x) TryCast(x.Tag, GridViewRowInfo)).FirstOrDefault(Function(x) IsNewChild(x) AndAlso x.ParentRow Is _current.ParentRow))
            If _current IsNot Nothing AndAlso _current.DisplayRow IsNot Nothing AndAlso _current.DisplayRow.DataGridView Is _dgv Then
                ShowCurrent(_current)
            ElseIf line IsNot Nothing Then
                SetCurrent(line)
            Else
                SetCurrent(If(MasterTemplate.Rows.Count > 0, MasterTemplate.Rows(0), Nothing))
            End If
        End Sub

        Private Function MakeColumn(c As GridViewDataColumn) As DataGridViewColumn
            Dim d As DataGridViewColumn
            Dim combo = TryCast(c, GridViewComboBoxColumn)
            If combo IsNot Nothing Then
                Dim dc As New DataGridViewComboBoxColumn With {.DisplayMember = combo.DisplayMember, .ValueMember = combo.ValueMember,
                                                              .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing}
                Try
                    dc.DataSource = combo.DataSource
                Catch ex As Exception
                End Try
                d = dc
            ElseIf TypeOf c Is GridViewCheckBoxColumn Then
                d = New DataGridViewCheckBoxColumn
            Else
                d = New DataGridViewTextBoxColumn
            End If
            d.Tag = c
            ' A header click never sorts in this stub, because every column is made NotSortable.
            ' Telerik's grid sorts by a header click unless sorting is turned off.
            d.SortMode = DataGridViewColumnSortMode.NotSortable
            ShowColumn(d, c)
            Return d
        End Function

        Private Sub ShowColumn(d As DataGridViewColumn, c As GridViewColumn)
            d.Name = c.Name
            d.HeaderText = c.HeaderText
            d.Width = Math.Max(5, c.Width)
            d.FillWeight = Math.Max(1, c.Width)
            d.ReadOnly = c.ReadOnly
            Try
                d.Visible = c.IsVisible
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Friend Sub ColumnChanged(c As GridViewColumn)
            If _building Then Return
            For Each d As DataGridViewColumn In _dgv.Columns
                If d.Tag Is c Then
                    _building = True
                    Try
                        ShowColumn(d, c)
                    Finally
                        _building = False
                    End Try
                End If
            Next
        End Sub

        Private Sub AddShown(r As GridViewRowInfo, list As List(Of DataGridViewRow))
            list.Add(MakeRow(r))
            If r.Expanded Then AddChildrenShown(r, list)
        End Sub

        ''' <summary>An expanded row's children, then a new-row line (marked *) for each child template that takes new rows.</summary>
        Private Sub AddChildrenShown(r As GridViewRowInfo, list As List(Of DataGridViewRow))
            For Each c In r.ChildRows
                AddShown(c, list)
            Next
            For Each t In r.Template.Templates.Where(Function(x) x.AllowAddNewRow AndAlso x.AllowEditRow AndAlso Not _dgv.ReadOnly)
                list.Add(MakeRow(New GridViewHierarchyRowInfo(t) With {.ParentRow = r}))
            Next
        End Sub

        ''' <summary>A child template's new-row line: a row under a parent that is not (yet) among its children.</summary>
        Private Shared Function IsNewChild(r As GridViewRowInfo) As Boolean
            Return r IsNot Nothing AndAlso r.ParentRow IsNot Nothing AndAlso Not r.ParentRow.ChildRows.Contains(r)
        End Function

        Private Function MakeRow(r As GridViewRowInfo) As DataGridViewRow
            Dim g As New DataGridViewRow
            g.Tag = r
            r.DisplayRow = g
            Dim child = r.Template IsNot MasterTemplate
            ' A child row has text cells throughout (Mono's cell indexer adds a cell rather than replacing one).
            If child Then
                For Each d As DataGridViewColumn In _dgv.Columns : g.Cells.Add(New DataGridViewTextBoxCell) : Next
            Else
                g.CreateCells(_dgv)
            End If
            For j = 0 To _dgv.Columns.Count - 1
                If _dgv.Columns(j).Tag Is Nothing Then
                    g.Cells(j).Value = If(IsNewChild(r), ExpanderText(r) & "  *", ExpanderText(r))
                    Continue For
                End If
                Dim col = ColumnAt(r, j)
                If child Then
                    g.Cells(j).ReadOnly = col Is Nothing OrElse col.ReadOnly OrElse Not r.Template.AllowEditRow
                End If
                g.Cells(j).Value = If(col Is Nothing, Nothing, r.GetValue(col))
            Next
            If child Then g.DefaultCellStyle.BackColor = If(r.HierarchyLevel = 2, Color.AliceBlue, Color.Honeydew)
            g.Visible = r.IsVisible
            Return g
        End Function

        Private Shared Function ExpanderText(r As GridViewRowInfo) As String
            Dim mark = If(r.Template.Templates.Count = 0, "", If(r.Expanded, "-", "+"))
            Return New String(" "c, (r.HierarchyLevel - 1) * 2) & mark
        End Function

        ''' <summary>The model column shown in DataGridView column j for row r: the column itself for master rows; for
        ''' child rows, the child template's visible column at the same visible position.</summary>
        Private Function ColumnAt(r As GridViewRowInfo, j As Integer) As GridViewColumn
            If r Is Nothing OrElse j < 0 OrElse j >= _dgv.Columns.Count Then Return Nothing
            Dim mc = TryCast(_dgv.Columns(j).Tag, GridViewColumn)
            If mc Is Nothing OrElse r.Template Is MasterTemplate Then Return mc
            If Not mc.IsVisible Then Return Nothing
            Dim k = MasterTemplate.Columns.TakeWhile(Function(c) c IsNot mc).Count(Function(c) c.IsVisible)
            Dim vis = r.Template.Columns.Where(Function(c) c.IsVisible).ToList()
            Return If(k < vis.Count, vis(k), Nothing)
        End Function

        Private Function RowAt(index As Integer) As GridViewRowInfo
            If index < 0 OrElse index >= _dgv.Rows.Count Then Return Nothing
            Return TryCast(_dgv.Rows(index).Tag, GridViewRowInfo)
        End Function

        ''' <summary>Puts a model value changed by code into the DataGridView when its row is shown.</summary>
        Friend Sub ShowCell(r As GridViewRowInfo, c As GridViewColumn)
            If _building OrElse r.DisplayRow Is Nothing OrElse r.DisplayRow.DataGridView IsNot _dgv Then Return
            _building = True
            Try
                For j = 0 To _dgv.Columns.Count - 1
                    If ColumnAt(r, j) Is c Then r.DisplayRow.Cells(j).Value = r.GetValue(c)
                Next
            Finally
                _building = False
            End Try
        End Sub

        Friend Sub RowAdded(r As GridViewRowInfo)
            If _building Then Return
            If _dgv.Columns.Count > 0 Then
                _building = True
                Try
                    _dgv.Rows.Add(MakeRow(r))
                Finally
                    _building = False
                End Try
            End If
            If _current Is Nothing Then SetCurrent(r)
        End Sub

        ''' <summary>Asks the forms for a row's children (RowSourceNeeded, once per child template with an event provider).</summary>
        Friend Function LoadChildren(r As GridViewRowInfo) As List(Of GridViewRowInfo)
            Dim result As New List(Of GridViewRowInfo)
            For Each t In r.Template.Templates
                If t.HierarchyDataProvider Is Nothing Then Continue For
                Dim found As New List(Of GridViewRowInfo)
                RaiseEvent RowSourceNeeded(Me, New GridViewRowSourceNeededEventArgs(r, t, found))
                For Each c In found
                    c.ParentRow = r
                    If c.Template Is Nothing Then c.Template = t
                Next
                result.AddRange(found)
            Next
            Return result
        End Function

        Friend Sub ReloadChildren()
            Dim forget As Action(Of GridViewRowInfo) = Nothing
            forget = Sub(r)
                         If r.Children IsNot Nothing Then r.Children.ForEach(forget)
                         r.Children = Nothing
                     End Sub
            MasterTemplate.Rows.List.ForEach(forget)
            Rebuild()
        End Sub

        Private Sub Toggle(r As GridViewRowInfo)
            If r.Template.Templates.Count = 0 OrElse r.DisplayRow Is Nothing Then Return
            Dim kids = r.ChildRows
            _building = True
            Try
                Dim at = r.DisplayRow.Index
                r.Expanded = Not r.Expanded
                If r.Expanded Then
                    Dim list As New List(Of DataGridViewRow)
                    AddChildrenShown(r, list)
                    For i = 0 To list.Count - 1
                        _dgv.Rows.Insert(at + 1 + i, list(i))
                    Next
                Else
                    While at + 1 < _dgv.Rows.Count AndAlso IsBelow(RowAt(at + 1), r)
                        _dgv.Rows.RemoveAt(at + 1)
                    End While
                End If
                r.DisplayRow.Cells(0).Value = ExpanderText(r)
            Finally
                _building = False
            End Try
        End Sub

        Private Shared Function IsBelow(c As GridViewRowInfo, r As GridViewRowInfo) As Boolean
            While c IsNot Nothing
                c = c.ParentRow
                If c Is r Then Return True
            End While
            Return False
        End Function

        Private Sub SetCurrent(r As GridViewRowInfo)
            If r Is _current Then Return
            Dim old = _current
            _current = r
            If r Is Nothing Then Return
            ShowCurrent(r)
            RaiseEvent CurrentRowChanged(Me, New CurrentRowChangedEventArgs(r, old))
        End Sub

        Private Sub ShowCurrent(r As GridViewRowInfo)
            Dim g = r.DisplayRow
            If g Is Nothing OrElse g.DataGridView IsNot _dgv OrElse (_dgv.CurrentRow IsNot Nothing AndAlso _dgv.CurrentRow Is g) Then Return
            If _dgv.IsCurrentCellInEditMode Then _dgv.EndEdit() ' the edited value is taken before the move
            _building = True
            Try
                For Each cell As DataGridViewCell In g.Cells
                    If cell.Visible AndAlso Not (cell.ReadOnly AndAlso IsNewChild(r)) Then ' a new-row line: its first cell to type in
                        _dgv.CurrentCell = cell
                        Exit For
                    End If
                Next
            Catch ex As Exception
            Finally
                _building = False
            End Try
        End Sub
#End Region

#Region "DataGridView events turned into the grid's events"
        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot _dgv Then e.Control.BringToFront()
        End Sub

        Private Sub _dgv_CurrentCellChanged(sender As Object, e As EventArgs) Handles _dgv.CurrentCellChanged
            CommitNewRows()
            If _building OrElse _dgv.CurrentRow Is Nothing Then Return
            Dim r = TryCast(_dgv.CurrentRow.Tag, GridViewRowInfo)
            If r IsNot Nothing Then SetCurrent(r)
        End Sub

        Private Sub _dgv_SelectionChanged(sender As Object, e As EventArgs) Handles _dgv.SelectionChanged
            If Not _building Then RaiseEvent SelectionChanged(Me, e)
        End Sub

        Private Sub _dgv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles _dgv.CellClick
            Dim r = RowAt(e.RowIndex)
            If r Is Nothing OrElse e.ColumnIndex < 0 Then Return
            If _dgv.Columns(e.ColumnIndex).Tag Is Nothing Then
                Toggle(r)
                Return
            End If
            Dim c = ColumnAt(r, e.ColumnIndex)
            If c IsNot Nothing Then RaiseEvent CellClick(Me, New GridViewCellEventArgs(r, c, r.GetValue(c)))
        End Sub

        Private Sub _dgv_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles _dgv.CellValueChanged
            If _building Then Return
            Dim r = RowAt(e.RowIndex), c = ColumnAt(r, e.ColumnIndex)
            If r Is Nothing OrElse c Is Nothing Then Return
            r.SetValue(c, ComboMap(_dgv.Columns(e.ColumnIndex), _dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, True))
            If IsNewChild(r) Then _newPending = True
            RaiseEvent CellValueChanged(Me, New GridViewCellEventArgs(r, c, r.GetValue(c)))
        End Sub

        ''' <summary>Mono's combo cells neither show the item's text for a value nor give back the value for a chosen text:
        ''' the item of the column's list whose value (fromText False) or shown text (fromText True) is v gives the other.</summary>
        Private Shared Function ComboMap(col As DataGridViewColumn, v As Object, fromText As Boolean) As Object
            Dim dc = TryCast(col, DataGridViewComboBoxColumn)
            If dc Is Nothing OrElse v Is Nothing OrElse dc.DataSource Is Nothing OrElse dc.ValueMember = "" OrElse dc.DisplayMember = "" OrElse (fromText AndAlso Not TypeOf v Is String) Then Return v
            For Each item In ListBindingHelper.GetList(dc.DataSource)
                Dim props = TypeDescriptor.GetProperties(item)
                Dim shown = props.Find(dc.DisplayMember, True)?.GetValue(item), value = props.Find(dc.ValueMember, True)?.GetValue(item)
                If CStr(If(fromText, shown, value)) = CStr(v) Then Return If(fromText, value, shown)
            Next
            Return v
        End Function

        Private Sub _dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _dgv.CellFormatting
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 OrElse Not TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn OrElse Not TypeOf _dgv.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewComboBoxCell Then Return
            e.Value = ComboMap(_dgv.Columns(e.ColumnIndex), e.Value, False)
            e.FormattingApplied = True
        End Sub

        Private Sub _dgv_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles _dgv.CurrentCellDirtyStateChanged
            ' A check box commits at once, as a click on it is the whole edit.
            If _dgv.IsCurrentCellDirty AndAlso TypeOf _dgv.CurrentCell Is DataGridViewCheckBoxCell Then _dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub _dgv_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles _dgv.CellValidating
            Dim r = RowAt(e.RowIndex), c = ColumnAt(r, e.ColumnIndex)
            If r Is Nothing OrElse c Is Nothing OrElse Not _dgv.IsCurrentCellInEditMode Then Return
            Dim a As New CellValidatingEventArgs(r, c, e.FormattedValue)
            RaiseEvent CellValidating(Me, a)
            e.Cancel = a.Cancel
        End Sub

        Private Sub _dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles _dgv.CellEndEdit
            _editor = Nothing
            Dim r = RowAt(e.RowIndex), c = ColumnAt(r, e.ColumnIndex)
            If r Is Nothing OrElse c Is Nothing Then Return
            ShowCell(r, c)
            RaiseEvent CellEndEdit(Me, New GridViewCellEventArgs(r, c, r.GetValue(c)))
        End Sub

        Private Sub _dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles _dgv.EditingControlShowing
            Dim cell = _dgv.CurrentCell
            Dim r = If(cell Is Nothing, Nothing, RowAt(cell.RowIndex)), c = If(cell Is Nothing, Nothing, ColumnAt(r, cell.ColumnIndex))
            If r Is Nothing OrElse c Is Nothing Then Return
            Dim manager As New GridViewEditManager
            manager.GridViewElement.CurrentColumn = c
            Dim tb = TryCast(e.Control, TextBox)
            If tb IsNot Nothing Then
                _editor = New RadTextBoxEditor With {.Value = tb.Text, .OwnerElement = New GridDataCellElement(c)}
                manager.ActiveEditor = _editor
                RemoveHandler tb.TextChanged, AddressOf EditorTextChanged
                AddHandler tb.TextChanged, AddressOf EditorTextChanged
            End If
            RaiseEvent CellEditorInitialized(manager, New GridViewCellEventArgs(r, c, r.GetValue(c)))
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If _editor Is Nothing Then Return
            _editor.Value = CType(sender, TextBox).Text
            RaiseEvent ValueChanged(_editor, EventArgs.Empty)
        End Sub

        ''' <summary>A row typed into the new-row line is committed when the user leaves it: UserAddingRow, then into the
        ''' model (and the bound list), then UserAddedRow.</summary>
        Private Sub _dgv_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles _dgv.UserAddedRow
            _newPending = True
        End Sub

        Private Sub _dgv_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles _dgv.RowValidated
            CommitNewRows()
        End Sub

        Private Sub CommitNewRows()
            ' While a mouse button is down the current cell may pass through other rows (Mono ends an edit by moving on
            ' before it goes to the clicked cell); the row is committed when the button is let go, if it was left.
            If _building OrElse Not _newPending OrElse MouseButtons <> MouseButtons.None Then Return
            _newPending = False
            For Each g As DataGridViewRow In _dgv.Rows.Cast(Of DataGridViewRow)().ToList()
                Dim child = TryCast(g.Tag, GridViewRowInfo)
                If g.IsNewRow OrElse g.DataGridView IsNot _dgv OrElse (g.Tag IsNot Nothing AndAlso Not (IsNewChild(child) AndAlso child.Values.Values.Any(Function(v) v IsNot Nothing))) Then Continue For
                If g Is _dgv.CurrentRow Then
                    _newPending = True
                    Continue For
                End If
                If child IsNot Nothing Then
                    ' A row typed under a group: UserAddingRow (Parent is the group row), into the parent's children, UserAddedRow.
                    Dim ca As New GridViewRowCancelEventArgs(child)
                    RaiseEvent UserAddingRow(Me, ca)
                    If ca.Cancel Then Continue For
                    child.ParentRow.ChildRows.Add(child)
                    RaiseEvent UserAddedRow(Me, New GridViewRowEventArgs(child))
                    Continue For
                End If
                Dim r = MasterTemplate.Rows.NewRow()
                For j = 0 To _dgv.Columns.Count - 1
                    Dim c = ColumnAt(r, j)
                    If c IsNot Nothing Then r.Values(c) = ComboMap(_dgv.Columns(j), g.Cells(j).Value, True)
                Next
                g.Tag = r
                ' The cells typed into the new row are reported before the row is added.
                For Each c In r.Values.Keys.Where(Function(k) r.Values(k) IsNot Nothing).ToList() : RaiseEvent CellValueChanged(Me, New GridViewCellEventArgs(r, c, r.Values(c))) : Next
                Dim a As New GridViewRowCancelEventArgs(r)
                RaiseEvent UserAddingRow(Me, a)
                If a.Cancel Then Continue For
                MasterTemplate.AddNewRow(r)
                r.DisplayRow = g
                _building = True
                Try
                    For j = 0 To _dgv.Columns.Count - 1
                        Dim c = ColumnAt(r, j)
                        If c IsNot Nothing Then g.Cells(j).Value = r.GetValue(c)
                    Next
                Finally
                    _building = False
                End Try
                RaiseEvent UserAddedRow(Me, New GridViewRowEventArgs(r))
            Next
        End Sub

        Private Sub _dgv_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles _dgv.UserDeletingRow
            Dim r = TryCast(e.Row.Tag, GridViewRowInfo)
            If r Is Nothing Then Return
            Dim a As New GridViewRowCancelEventArgs(r)
            RaiseEvent UserDeletingRow(Me, a)
            If a.Cancel Then
                e.Cancel = True
                Return
            End If
            If r.Expanded Then Toggle(r)
            If r.ParentRow IsNot Nothing Then
                If r.ParentRow.Children IsNot Nothing Then r.ParentRow.Children.Remove(r)
            Else
                MasterTemplate.RemoveRow(r)
            End If
            r.DisplayRow = Nothing
            If r Is _current Then _current = Nothing
        End Sub

        Private Sub _dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles _dgv.DataError
            e.ThrowException = False
        End Sub

        ''' <summary>The clicked row is made current and selected before MouseDown handlers run (they start drags).</summary>
        Private Sub _dgv_MouseDown(sender As Object, e As MouseEventArgs) Handles _dgv.MouseDown
            Dim hit = _dgv.HitTest(e.X, e.Y)
            Dim r = RowAt(hit.RowIndex)
            If r IsNot Nothing AndAlso hit.ColumnIndex >= 0 Then
                If Not _dgv.MultiSelect OrElse (ModifierKeys And (Keys.Control Or Keys.Shift)) = Keys.None Then _dgv.ClearSelection()
                r.DisplayRow.Selected = True
                SetCurrent(r)
            End If
            OnMouseDown(New MouseEventArgs(e.Button, e.Clicks, e.X + _dgv.Left, e.Y + _dgv.Top, e.Delta))
        End Sub

        Private Sub _dgv_MouseUp(sender As Object, e As MouseEventArgs) Handles _dgv.MouseUp
            CommitNewRows()
        End Sub

        Private Sub _dgv_DragEnter(sender As Object, e As DragEventArgs) Handles _dgv.DragEnter
            OnDragEnter(e)
        End Sub

        Private Sub _dgv_DragOver(sender As Object, e As DragEventArgs) Handles _dgv.DragOver
            OnDragOver(e)
        End Sub

        Private Sub _dgv_DragDrop(sender As Object, e As DragEventArgs) Handles _dgv.DragDrop
            OnDragDrop(e)
        End Sub
#End Region

    End Class

End Namespace
