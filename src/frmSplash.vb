' Splash form that can fade itself in and back out, closing when transparent; its label truncates
' long status text.
Imports System
Imports System.Data.OleDb
Public Class frmSplash

    Dim increase As Boolean = True

    ''' <summary>
    ''' Each call moves opacity 0.03; at exactly 1 the direction switches to fading, at exactly 0
    ''' the form closes.
    ''' </summary>
    Private Sub Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (increase = True) Then
            Me.Opacity = Me.Opacity + 0.03
        Else
            Me.Opacity = Me.Opacity - 0.03
        End If

        If Me.Opacity = 1 Then
            increase = False
        End If

        If Me.Opacity = 0 Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblSplash.AutoEllipsis = True
 
    End Sub
End Class
