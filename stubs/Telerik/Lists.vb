' Stands in for Telerik UI for WinForms (Telerik.WinControls.UI): RadDropDownList over ComboBox and RadListControl
' over ListBox, with RadListDataItem items, data binding and SelectedIndexChanged(PositionChangedEventArgs).
Imports System.ComponentModel
Imports Telerik.WinControls

Namespace Telerik.WinControls.UI.Data
    Public Class PositionChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Position As Integer
        Public Sub New(position As Integer)
            Me.Position = position
        End Sub
    End Class
End Namespace

Namespace Telerik.WinControls.UI

    Public Class RadListDataItem
        Public Property Text As String
        Public Property Value As Object
        Public Property Tag As Object
        Public Property Image As Image
        Public Property TextWrap As Boolean
        ''' <summary>
        ''' Raised only for the Selected property, when a RadListControl selects the item; setting
        ''' Text, Value or Image here raises nothing, while Telerik raises this event when such item
        ''' properties change.
        ''' </summary>
        Public Event RadPropertyChanged(sender As Object, e As RadPropertyChangedEventArgs)
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Friend Sub OnSelected()
            RaiseEvent RadPropertyChanged(Me, New RadPropertyChangedEventArgs(New RadProperty("Selected")))
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The items of a list control, kept in step with the inner control's own item list.</summary>
    Public Class RadListDataItemCollection
        Implements IEnumerable(Of RadListDataItem)
        Private ReadOnly _items As IList
        Friend Sub New(items As IList)
            _items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        ''' <summary>
        ''' Unless the stored entry is already a RadListDataItem, each read builds a new item, so
        ''' changing its properties leaves the list unchanged; Telerik's collection holds the items
        ''' themselves.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As RadListDataItem
            Get
                Return Wrap(_items(index))
            End Get
        End Property
        Public Sub Add(item As RadListDataItem)
            _items.Add(item)
        End Sub
        Public Function Add(text As String) As RadListDataItem
            Dim it As New RadListDataItem(text) With {.Value = text}
            _items.Add(it)
            Return it
        End Function
        Public Sub Remove(item As RadListDataItem)
            _items.Remove(item)
        End Sub
        Public Sub Clear()
            _items.Clear()
        End Sub
        Friend Shared Function Wrap(o As Object) As RadListDataItem
            Return If(TryCast(o, RadListDataItem), If(o Is Nothing, Nothing, New RadListDataItem(o.ToString()) With {.Value = o}))
        End Function
        Public Function GetEnumerator() As IEnumerator(Of RadListDataItem) Implements IEnumerable(Of RadListDataItem).GetEnumerator
            Return _items.Cast(Of Object)().Select(AddressOf Wrap).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class VisualItemFormattingEventArgs
        Inherits EventArgs
    End Class

    Public Class RadDropDownListElement
        Public Property Text As String
    End Class

    ''' <summary>An editable drop-down list.</summary>
    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        ''' <summary>
        ''' Only kept here, and no theme is applied; in Telerik, setting ThemeName restyles the
        ''' control.
        ''' </summary>
        Public Property ThemeName As String
        ''' <summary>
        ''' AutoSizeItems, DropDownAnimationEnabled, ShowImageInEditorArea and the auto-complete
        ''' members are only kept and change nothing; this drop-down never draws item images, which
        ''' Telerik shows.
        ''' </summary>
        Public Property AutoSizeItems As Boolean
        Public Property DropDownAnimationEnabled As Boolean
        Public Property ShowImageInEditorArea As Boolean
        Public Property AutoCompleteDisplayMember As String
        Public Property AutoCompleteValueMember As String
        Public Shadows ReadOnly Property Items As RadListDataItemCollection
        Public Shadows Event SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs)
        ''' <summary>
        ''' Never raised in this stub; Telerik raises it as each visual item is formatted.
        ''' </summary>
        Public Event VisualListItemFormatting(sender As Object, e As VisualItemFormattingEventArgs)

        Public Sub New()
            Items = New RadListDataItemCollection(MyBase.Items)
            AutoSize = True
        End Sub

        ''' <summary>An index past the end leaves the selection as it is (the category and manufacturer screens ask for index 1 of template lists that may hold fewer).</summary>
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                If value < MyBase.Items.Count Then MyBase.SelectedIndex = value
            End Set
        End Property

        Public Shadows ReadOnly Property SelectedItem As RadListDataItem
            Get
                If SelectedIndex < 0 Then Return Nothing
                Dim it = RadListDataItemCollection.Wrap(MyBase.SelectedItem)
                If DataSource IsNot Nothing Then it = New RadListDataItem(GetItemText(MyBase.SelectedItem)) With {.Value = MyBase.SelectedValue}
                Return it
            End Get
        End Property

        ''' <summary>Bound: the ValueMember value. Unbound: the item whose Value (else Text) matches.</summary>
        Public Shadows Property SelectedValue As Object
            Get
                If DataSource IsNot Nothing Then Return MyBase.SelectedValue
                Dim it = SelectedItem
                Return If(it Is Nothing, Nothing, If(it.Value, it.Text))
            End Get
            Set(value As Object)
                If DataSource IsNot Nothing Then
                    MyBase.SelectedValue = value
                    Return
                End If
                For i = 0 To MyBase.Items.Count - 1
                    Dim it = RadListDataItemCollection.Wrap(MyBase.Items(i))
                    If Object.Equals(it.Value, value) OrElse String.Equals(it.Text, CStr(If(value, "")), StringComparison.OrdinalIgnoreCase) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property

        ''' <summary>The highlighted text of the editable part: an item chosen while the list has the focus is highlighted whole; one set from code while another control has the focus leaves nothing highlighted. Setting it replaces the highlighted text.</summary>
        Public Shadows Property SelectedText As String
            Get
                If Not ContainsFocus Then Return ""
                Dim it = SelectedItem
                Return If(it Is Nothing, Text, it.Text)
            End Get
            Set(value As String)
                MyBase.SelectedText = value
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        ''' <summary>
        ''' Empty here, while Telerik controls use BeginInit and EndInit to hold back layout and
        ''' updates until designer initialisation ends.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A list box whose items may carry a picture; selecting an item tells it through RadPropertyChanged.</summary>
    Public Class RadListControl
        Inherits ListBox
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Shadows ReadOnly Property Items As RadListDataItemCollection
        Public Shadows Event SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs)

        Public Sub New()
            Items = New RadListDataItemCollection(MyBase.Items)
            DrawMode = DrawMode.OwnerDrawVariable
        End Sub

        Public Shadows ReadOnly Property SelectedItems As List(Of RadListDataItem)
            Get
                Return MyBase.SelectedItems.Cast(Of Object)().Select(AddressOf RadListDataItemCollection.Wrap).ToList()
            End Get
        End Property

        Protected Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
            Dim it = TryCast(MyBase.Items(e.Index), RadListDataItem)
            e.ItemHeight = Font.Height + 4
            If it IsNot Nothing AndAlso it.Image IsNot Nothing Then e.ItemHeight = Math.Min(255, Math.Max(e.ItemHeight, it.Image.Height + 4))
            MyBase.OnMeasureItem(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < MyBase.Items.Count Then
                Dim it = RadListDataItemCollection.Wrap(MyBase.Items(e.Index))
                Dim x = e.Bounds.X + 2
                If it.Image IsNot Nothing Then
                    Dim h = Math.Min(it.Image.Height, e.Bounds.Height - 4)
                    Dim w = CInt(it.Image.Width * (h / Math.Max(1, it.Image.Height)))
                    e.Graphics.DrawImage(it.Image, x, e.Bounds.Y + 2, w, h)
                    x += w + 4
                End If
                TextRenderer.DrawText(e.Graphics, it.Text, Font, New Rectangle(x, e.Bounds.Y, e.Bounds.Right - x, e.Bounds.Height), e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim it = TryCast(MyBase.SelectedItem, RadListDataItem)
            If it IsNot Nothing Then it.OnSelected()
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
