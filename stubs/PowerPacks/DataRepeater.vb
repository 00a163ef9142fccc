' Stands in for Microsoft.VisualBasic.PowerPacks.DataRepeater (Visual Basic Power Packs): one copy of ItemTemplate per record of DataSource, each bound to its own record.
Imports System.ComponentModel
Imports System.Reflection

Namespace Microsoft.VisualBasic.PowerPacks

    Public Class DataRepeaterItem
        Inherits Panel

        Friend ItemIndex As Integer = -1
    End Class

    Public Class DataRepeaterItemEventArgs
        Inherits EventArgs

        Public Sub New(item As DataRepeaterItem)
            DataRepeaterItem = item
        End Sub

        Public ReadOnly Property DataRepeaterItem As DataRepeaterItem
    End Class

    Public Class DataRepeaterAddRemoveItemsEventArgs
        Inherits EventArgs

        Public Sub New(itemIndex As Integer, itemCount As Integer)
            Me.ItemIndex = itemIndex
            Me.ItemCount = itemCount
        End Sub

        Public ReadOnly Property ItemIndex As Integer
        Public ReadOnly Property ItemCount As Integer
    End Class

    ''' <summary>
    ''' Shows the records of DataSource one under another. Each item holds copies of the template's controls, with the same
    ''' names, properties and event handlers, bound to that item's record; the current item follows the data source's position.
    ''' </summary>
    Public Class DataRepeater
        Inherits Panel

        Private Shared ReadOnly EventsProperty As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)

        Private ReadOnly _items As New List(Of DataRepeaterItem)
        Private _dataSource As Object
        Private _manager As CurrencyManager
        Private _currentIndex As Integer = -1
        Private ReadOnly _ownContext As New BindingContext()
        Private _building As Boolean

        Public Event DrawItem As EventHandler(Of DataRepeaterItemEventArgs)
        Public Event ItemsRemoved As EventHandler(Of DataRepeaterAddRemoveItemsEventArgs)
        Public Event CurrentItemIndexChanged As EventHandler

        Public Sub New()
            ItemTemplate = New DataRepeaterItem()
            AutoScroll = True
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ItemTemplate As DataRepeaterItem

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                ' There is no DataMember here, so the whole DataSource is used as the list. The
                ' real control can bind to a member of the source through its DataMember property.
                _dataSource = value
                Rebuild()
            End Set
        End Property

        Public ReadOnly Property ItemCount As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public ReadOnly Property CurrentItem As DataRepeaterItem
            Get
                Return If(_currentIndex >= 0 AndAlso _currentIndex < _items.Count, _items(_currentIndex), Nothing)
            End Get
        End Property

        Public Property CurrentItemIndex As Integer
            Get
                Return _currentIndex
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= _items.Count Then Throw New ArgumentOutOfRangeException("CurrentItemIndex")
                If value = _currentIndex Then Return
                _currentIndex = value
                If value >= 0 Then
                    ScrollControlIntoView(_items(value))
                    If _manager IsNot Nothing AndAlso _manager.Position <> value Then _manager.Position = value
                End If
                RaiseEvent CurrentItemIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Makes the items again from the data source, then redraws.</summary>
        Public Overrides Sub Refresh()
            Rebuild()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            If _dataSource IsNot Nothing Then Rebuild()
        End Sub

        Private Sub Rebuild()
            ' Reading BindingContext can make the form create one, which calls back here.
            If _building Then Return
            _building = True
            Try
                Build()
            Finally
                _building = False
            End Try
        End Sub

        Private Sub Build()
            If _manager IsNot Nothing Then
                RemoveHandler _manager.ListChanged, AddressOf OnListChanged
                RemoveHandler _manager.PositionChanged, AddressOf OnPositionChanged
                _manager = Nothing
            End If
            If _items.Count > 0 Then
                Dim removed As Integer = _items.Count
                SuspendLayout()
                For Each item As DataRepeaterItem In _items
                    Controls.Remove(item)
                    item.Dispose()
                Next
                _items.Clear()
                ResumeLayout()
                RaiseEvent ItemsRemoved(Me, New DataRepeaterAddRemoveItemsEventArgs(0, removed))
            End If
            Dim oldIndex As Integer = _currentIndex
            _currentIndex = -1
            If _dataSource IsNot Nothing Then
                _manager = TryCast(If(BindingContext, _ownContext)(_dataSource), CurrencyManager)
            End If
            If _manager IsNot Nothing Then
                AddHandler _manager.ListChanged, AddressOf OnListChanged
                AddHandler _manager.PositionChanged, AddressOf OnPositionChanged
                ' Every record gets its own item, created here when the list is built. The real
                ' DataRepeater creates items only for the rows in view and reuses them while
                ' scrolling, raising DrawItem each time an item is filled with a different record.
                ' Here DrawItem is raised just once per item, on each rebuild.
                For i As Integer = 0 To _manager.Count - 1
                    Dim item As DataRepeaterItem = MakeItem(_manager.List(i), i)
                    _items.Add(item)
                    Controls.Add(item)
                    RaiseEvent DrawItem(Me, New DataRepeaterItemEventArgs(item))
                Next
                If _items.Count > 0 Then _currentIndex = Math.Max(0, Math.Min(_manager.Position, _items.Count - 1))
            End If
            If _currentIndex <> oldIndex Then RaiseEvent CurrentItemIndexChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then Rebuild()
        End Sub

        Private Sub OnPositionChanged(sender As Object, e As EventArgs)
            If _manager.Position >= 0 AndAlso _manager.Position < _items.Count Then CurrentItemIndex = _manager.Position
        End Sub

        Private Function MakeItem(record As Object, index As Integer) As DataRepeaterItem
            Dim item As DataRepeaterItem = CType(CopyControl(ItemTemplate, record), DataRepeaterItem)
            item.ItemIndex = index
            item.Width = Math.Max(ItemTemplate.Width, ClientSize.Width)
            ' Items are always stacked vertically, each one template height apart. The real
            ' control also has a LayoutStyle property that can lay items out horizontally.
            item.Location = New Point(AutoScrollPosition.X, AutoScrollPosition.Y + index * ItemTemplate.Height)
            TrackCurrent(item, item)
            Return item
        End Function

        ''' <summary>A click or focus anywhere in an item makes it the current one.</summary>
        Private Sub TrackCurrent(c As Control, item As DataRepeaterItem)
            AddHandler c.MouseDown, Sub() CurrentItemIndex = item.ItemIndex
            AddHandler c.Enter, Sub() CurrentItemIndex = item.ItemIndex
            For Each child As Control In c.Controls
                TrackCurrent(child, item)
            Next
        End Sub

        ''' <summary>A new control of the template's type with its designer-set properties, name, event handlers and children; its data bindings point at the record.</summary>
        Private Shared Function CopyControl(template As Control, record As Object) As Control
            Dim c As Control = CType(Activator.CreateInstance(template.GetType()), Control)
            For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(template)
                If p.IsReadOnly OrElse p.SerializationVisibility <> DesignerSerializationVisibility.Visible OrElse p.Name = "Visible" Then Continue For
                Try
                    If p.ShouldSerializeValue(template) Then p.SetValue(c, p.GetValue(template))
                Catch
                End Try
            Next
            c.Name = template.Name
            CType(EventsProperty.GetValue(c, Nothing), EventHandlerList).AddHandlers(CType(EventsProperty.GetValue(template, Nothing), EventHandlerList))
            ' Parts a control makes itself (a NumericUpDown's spinner and text box) come with the new copy.
            If c.Controls.Count = 0 Then
                For Each child As Control In template.Controls
                    c.Controls.Add(CopyControl(child, record))
                Next
            End If
            For Each b As Binding In template.DataBindings
                c.DataBindings.Add(New Binding(b.PropertyName, record, b.BindingMemberInfo.BindingField, b.FormattingEnabled,
                                               b.DataSourceUpdateMode, b.NullValue, b.FormatString, b.FormatInfo))
            Next
            Return c
        End Function
    End Class

End Namespace
