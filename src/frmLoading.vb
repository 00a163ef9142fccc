' Form that can fade itself in and then out, closing once fully transparent, with its label texts
' set per language on load.
Imports System
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Public Class frmLoading

    Dim increase As Boolean = True

    ''' <summary>
    ''' Each call steps opacity by 0.03; reaching 1 flips the direction to fading out, and reaching
    ''' 0 closes the form.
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

    Private Sub frmloading_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fills the form's label texts through ClsLanguages before first display.
        ClsLanguages.SetLabels(Me)
        Me.lblStatus.AutoEllipsis = True

    End Sub
End Class
