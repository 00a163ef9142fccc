''' <summary>
''' Base form of the program's screens; they add everything themselves.
''' </summary>
Public Class frmCommon
    Inherits System.Windows.Forms.Form
End Class
