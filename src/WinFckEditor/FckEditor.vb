Option Explicit On
Option Strict On
Imports System.IO
Namespace WinFckEditor
Public Class FckEditor


    Public Property HtmlContent() As String
        Get
            Dim content As String = ""
            ' Before a page has loaded this returns an empty string; a non-string script result
            ' becomes Nothing.
            If WebBrowser2.Document IsNot Nothing Then content = TryCast(WebBrowser2.Document.InvokeScript("GetXHTML"), String)
            HtmlContent = content
        End Get
        Set(ByVal Value As String)
            If WebBrowser2.Document IsNot Nothing Then
                ' Script failures are swallowed, so a value set before the editor page loads is
                ' lost.
                Try
                    WebBrowser2.Document.InvokeScript("SetHTML", New Object() {Value})
                Catch ex As Exception
                End Try
            End If
        End Set
    End Property
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        WebBrowser2.ScrollBarsEnabled = False
        WebBrowser2.ScriptErrorsSuppressed = True
    End Sub
    Public Sub InitalizeEditor()

    End Sub

    Private Sub FckEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myUri As System.Uri

        ' For loading from a file on disk.
        'Return True if "filename" exists.
        If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "fckeditor/fckeditor.js") Then
            'Pass the path to the file on the file system (where fckeditor.js exists)
            myUri = New System.Uri("file://" & AppDomain.CurrentDomain.BaseDirectory & "editor.html")

            ' The check is for fckeditor.js, but the page loaded is editor.html in the same base
            ' directory.
            Me.WebBrowser2.Url = myUri

        Else
            Throw New Exception("FCKeditor not found.  You must install FCKeditor into the application directory: " & AppDomain.CurrentDomain.BaseDirectory)
        End If
    End Sub


End Class
End Namespace
