''' <summary>
''' Holds one shared list that open forms register themselves in.
''' </summary>
Public Class FormsCollection

    Public Shared Forms As New ArrayList

End Class
