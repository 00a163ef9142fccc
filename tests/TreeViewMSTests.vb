''' <summary>The multi-select TreeView stand-in that the mapping screens drag from.</summary>
Public Class TreeViewMSTests

    ''' <summary>Holds the modifier keys down for the clicks of a test.</summary>
    Private Class KeyedTreeView
        Inherits TreeViewMS.TreeViewMS

        ''' <summary>
        ''' Set by ClickNode just before each simulated click and returned through PressedModifiers,
        ''' so the tree reads these keys as held without any real keyboard state.
        ''' </summary>
        Public Held As Keys

        Protected Overrides ReadOnly Property PressedModifiers As Keys
            Get
                Return Held
            End Get
        End Property

        ''' <summary>
        ''' Sends a left button down and then up at a point two pixels inside the node's bounds, so
        ''' the node needs real bounds first; the test shows the form and pumps events before
        ''' clicking.
        ''' </summary>
        Public Sub ClickNode(node As TreeNode, modifiers As Keys)
            Held = modifiers
            Dim p As New Point(node.Bounds.X + 2, node.Bounds.Y + 2)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub CtrlClickedNodesAreAllSelected()
        Using f As New Form()
            Dim tv As New KeyedTreeView With {.Dock = DockStyle.Fill}
            f.Controls.Add(tv)
            Dim a As TreeNode = tv.Nodes.Add("a")
            tv.Nodes.Add("b")
            Dim c As TreeNode = tv.Nodes.Add("c")
            f.Show()
            Application.DoEvents()

            ' A plain click on a, then a Ctrl-click on c, selects both in click order and leaves b
            ' out; a later plain click on c narrows the selection to c alone.
            tv.ClickNode(a, Keys.None)
            tv.ClickNode(c, Keys.Control)
            Assert.Equal(New Object() {a, c}, tv.SelectedNodes.ToArray())
            Assert.Equal(SystemColors.Highlight, c.BackColor)

            tv.ClickNode(c, Keys.None)
            Assert.Equal(New Object() {c}, tv.SelectedNodes.ToArray())
        End Using
    End Sub
End Class
