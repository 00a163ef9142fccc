' Stands in for TreeViewMS.TreeViewMS (a multi-select TreeView): Ctrl-click toggles a node, Shift-click selects a run, selected nodes are highlighted.

Namespace TreeViewMS

    Public Class TreeViewMS
        Inherits TreeView

        Private _selectedNodes As New ArrayList()
        Private _anchor As TreeNode
        ' A plain click on an already selected node keeps the selection until the button is released, so that a drag takes all of it.
        Private _pending As TreeNode

        Public Property SelectedNodes As ArrayList
            Get
                Return _selectedNodes
            End Get
            Set(value As ArrayList)
                For Each n As TreeNode In _selectedNodes.ToArray()
                    Highlight(n, False)
                Next
                _selectedNodes = If(value, New ArrayList())
                For Each n As TreeNode In _selectedNodes
                    Highlight(n, True)
                Next
            End Set
        End Property

        ''' <summary>The modifier keys held down at a click.</summary>
        Protected Overridable ReadOnly Property PressedModifiers As Keys
            Get
                Return ModifierKeys
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim node As TreeNode = GetNodeAt(e.Location)
            _pending = Nothing
            If node IsNot Nothing AndAlso (e.Button = MouseButtons.Left OrElse Not _selectedNodes.Contains(node)) Then
                ' Nodes no longer in this tree (the tree was refilled) leave the selection.
                For Each n As TreeNode In _selectedNodes.ToArray()
                    If n.TreeView IsNot Me Then _selectedNodes.Remove(n)
                Next
                If (PressedModifiers And Keys.Control) = Keys.Control Then
                    If _selectedNodes.Contains(node) Then
                        Deselect(node)
                    Else
                        SelectOne(node)
                    End If
                    _anchor = node
                ElseIf (PressedModifiers And Keys.Shift) = Keys.Shift AndAlso _anchor IsNot Nothing AndAlso _anchor.TreeView Is Me Then
                    SelectRun(_anchor, node)
                ElseIf _selectedNodes.Contains(node) Then
                    _pending = node
                    _anchor = node
                Else
                    ClearSelection()
                    SelectOne(node)
                    _anchor = node
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _pending IsNot Nothing Then
                ClearSelection()
                SelectOne(_pending)
                _pending = Nothing
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnItemDrag(e As ItemDragEventArgs)
            _pending = Nothing
            MyBase.OnItemDrag(e)
        End Sub

        ''' <summary>Selects every visible node between the two, in the order the tree shows them.</summary>
        Private Sub SelectRun(fromNode As TreeNode, toNode As TreeNode)
            ClearSelection()
            Dim visible As New List(Of TreeNode)
            Dim n As TreeNode = If(Nodes.Count > 0, Nodes(0), Nothing)
            Do While n IsNot Nothing
                visible.Add(n)
                n = n.NextVisibleNode
            Loop
            Dim a As Integer = visible.IndexOf(fromNode), b As Integer = visible.IndexOf(toNode)
            If a < 0 OrElse b < 0 Then
                SelectOne(toNode)
                Return
            End If
            For i As Integer = Math.Min(a, b) To Math.Max(a, b)
                SelectOne(visible(i))
            Next
        End Sub

        Private Sub SelectOne(node As TreeNode)
            If Not _selectedNodes.Contains(node) Then _selectedNodes.Add(node)
            Highlight(node, True)
        End Sub

        Private Sub Deselect(node As TreeNode)
            _selectedNodes.Remove(node)
            Highlight(node, False)
        End Sub

        Private Sub ClearSelection()
            For Each n As TreeNode In _selectedNodes.ToArray()
                Deselect(n)
            Next
        End Sub

        Private Shared Sub Highlight(node As TreeNode, selected As Boolean)
            node.BackColor = If(selected, SystemColors.Highlight, Color.Empty)
            node.ForeColor = If(selected, SystemColors.HighlightText, Color.Empty)
        End Sub
    End Class

End Namespace
