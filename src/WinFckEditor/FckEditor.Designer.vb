Namespace WinFckEditor
Partial Class FckEditor
    Inherits System.Windows.Forms.UserControl

    Private Sub InitializeComponent()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(-3, -3)
        Me.WebBrowser2.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.ScrollBarsEnabled = False
        Me.WebBrowser2.Size = New System.Drawing.Size(600, 400)
        Me.WebBrowser2.TabIndex = 0
        '
        'FckEditor
        '
        Me.Controls.Add(Me.WebBrowser2)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "FckEditor"
        Me.Size = New System.Drawing.Size(600, 400)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser

End Class
End Namespace
