Public Class clsMousePosition

    Private Structure POINTAPI

        Public X As Integer

        Public Y As Integer

    End Structure

    ''' <summary>
    ''' Writes screen coordinates into the passed structure. Both readers ignore its result and
    ''' return the Integer field as Long.
    ''' </summary>
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer

    ' Routine to get and return the
    '  X and Y location of the mouse cursor
    '  on the SCREEN (not the form)

    Public Function GetXCursorPos() As Long
        Dim typP As POINTAPI
        GetCursorPos(typP)
        GetXCursorPos = typP.X
    End Function

    Public Function GetYCursorPos() As Long
        Dim typP As POINTAPI
        GetCursorPos(typP)
        GetYCursorPos = typP.Y
    End Function

End Class
