' Stands in for Telerik UI for WinForms (Telerik.WinControls.UI): RadPageView/RadPageViewPage over TabControl/TabPage
' and RadSplitContainer/SplitPanel over panels.
Imports System.ComponentModel
Imports Telerik.WinControls

Namespace Telerik.WinControls.UI

    Public Enum PageViewMode
        Strip
        Stack
        Outlook
        ExplorerBar
        Backstage
    End Enum

    ''' <summary>A page's tab: hiding it takes the page off the tab strip, but RadPageView.Pages still finds it.</summary>
    Public Class RadPageViewItem
        Private ReadOnly _page As RadPageViewPage
        Private _visibility As ElementVisibility
        Friend Sub New(page As RadPageViewPage)
            _page = page
        End Sub
        Public Property Visibility As ElementVisibility
            Get
                Return _visibility
            End Get
            Set(value As ElementVisibility)
                _visibility = value
                If _page.Owner IsNot Nothing Then _page.Owner.ShowTab(_page, value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _page.Enabled
            End Get
            Set(value As Boolean)
                _page.Enabled = value
            End Set
        End Property
    End Class

    Public Class RadPageViewPage
        Inherits TabPage
        Friend Owner As RadPageView
        Public ReadOnly Property Item As RadPageViewItem
        Public Sub New()
            Item = New RadPageViewItem(Me)
        End Sub
    End Class

    Public Class RadPageViewPageCollection
        Implements IEnumerable(Of RadPageViewPage)
        Friend ReadOnly List As New List(Of RadPageViewPage)
        Default Public ReadOnly Property Item(index As Integer) As RadPageViewPage
            Get
                Return List(index)
            End Get
        End Property
        ''' <summary>The page of that name, or Nothing.</summary>
        Default Public ReadOnly Property Item(name As String) As RadPageViewPage
            Get
                Return List.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of RadPageViewPage) Implements IEnumerable(Of RadPageViewPage).GetEnumerator
            Return List.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class RadPageView
        Inherits TabControl
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Private _mode As PageViewMode

        ''' <summary>Stack (a side menu of many pages) wraps the tabs into rows so every page stays reachable.</summary>
        Public Property ViewMode As PageViewMode
            Get
                Return _mode
            End Get
            Set(value As PageViewMode)
                _mode = value
                ' Only Stack changes anything here; Outlook, ExplorerBar and Backstage show as an
                ' ordinary single-row tab strip, while Telerik gives each mode its own layout.
                Multiline = value = PageViewMode.Stack
            End Set
        End Property
        Public Property AutoScroll As Boolean
        Public ReadOnly Property Pages As New RadPageViewPageCollection
        Public Event SelectedPageChanged As EventHandler

        Public Property SelectedPage As RadPageViewPage
            Get
                Return TryCast(SelectedTab, RadPageViewPage)
            End Get
            Set(value As RadPageViewPage)
                SelectedTab = value
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, RadPageViewPage)
            If p IsNot Nothing AndAlso Not Pages.List.Contains(p) Then
                Pages.List.Add(p)
                p.Owner = Me
            End If
        End Sub

        Friend Sub ShowTab(page As RadPageViewPage, show As Boolean)
            If Not show Then
                If TabPages.Contains(page) Then TabPages.Remove(page)
            ElseIf Not TabPages.Contains(page) Then
                Dim at = Pages.List.TakeWhile(Function(p) p IsNot page).Count(Function(p) TabPages.Contains(p))
                TabPages.Insert(at, page)
            End If
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SplitPanelSizeInfo
        ''' <summary>
        ''' RadSplitContainer here never reads either value, whereas Telerik sizes split panels from
        ''' their SizeInfo.
        ''' </summary>
        Public Property AutoSizeScale As SizeF
        Public Property SplitterCorrection As Size
    End Class

    ''' <summary>One side of a RadSplitContainer; the container places it, so Dock is only kept.</summary>
    Public Class SplitPanel
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public ReadOnly Property SizeInfo As New SplitPanelSizeInfo
        Public Shadows Property Dock As DockStyle
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Two SplitPanels side by side (Vertical) or one above the other (Horizontal), split at the
    ''' designer's proportion, with a draggable gap of SplitterWidth between them.</summary>
    Public Class RadSplitContainer
        Inherits Panel
        Implements ISupportInitialize
        ''' <summary>
        ''' Only the first two panels added are laid out or dragged between, and their starting
        ''' proportion comes from their designer sizes; a Telerik split container divides its space
        ''' among any number of panels.
        ''' </summary>
        Private ReadOnly _panels As New List(Of SplitPanel)
        Private _orientation As Orientation = Orientation.Vertical
        Private _ratio As Double = -1
        Private _dragging As Boolean
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Property SplitterWidth As Integer = 4

        Public Property Orientation As Orientation
            Get
                Return _orientation
            End Get
            Set(value As Orientation)
                _orientation = value
                Cursor = If(value = Orientation.Vertical, Cursors.VSplit, Cursors.HSplit)
                PerformLayout()
            End Set
        End Property

        Public Sub New()
            Cursor = Cursors.VSplit
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, SplitPanel)
            If p IsNot Nothing Then
                _panels.Add(p)
                p.Cursor = Cursors.Default
            End If
        End Sub

        Private ReadOnly Property Length As Integer
            Get
                Return If(_orientation = Orientation.Vertical, ClientSize.Width, ClientSize.Height)
            End Get
        End Property

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _panels.Count < 2 Then Return
            Dim a = _panels(0), b = _panels(1)
            If _ratio < 0 Then
                Dim la = If(_orientation = Orientation.Vertical, a.Width, a.Height)
                Dim lb = If(_orientation = Orientation.Vertical, b.Width, b.Height)
                If la + lb <= 0 Then Return
                _ratio = la / (la + lb)
            End If
            Dim first = CInt(Math.Max(0, Length - SplitterWidth) * _ratio)
            If _orientation = Orientation.Vertical Then
                a.SetBounds(0, 0, first, ClientSize.Height)
                b.SetBounds(first + SplitterWidth, 0, Math.Max(0, ClientSize.Width - first - SplitterWidth), ClientSize.Height)
            Else
                a.SetBounds(0, 0, ClientSize.Width, first)
                b.SetBounds(0, first + SplitterWidth, ClientSize.Width, Math.Max(0, ClientSize.Height - first - SplitterWidth))
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _dragging = e.Button = MouseButtons.Left AndAlso _panels.Count = 2
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not _dragging OrElse Length <= SplitterWidth Then Return
            Dim pos = If(_orientation = Orientation.Vertical, e.X, e.Y)
            _ratio = Math.Max(0.05, Math.Min(0.95, pos / (Length - SplitterWidth)))
            PerformLayout()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragging = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
