''' <summary>
''' Pairs a display string with a Long value for list entries; the constructor converts the value
''' text with CLng, so "42" stores 42, and non-numeric text makes the constructor throw.
''' </summary>
Public Class ComboBoxItem
    Private m_display As String
    Private m_value As Long

    Public Sub New(ByVal display As String, ByVal value As String)
        m_display = display
        m_value = CLng(value)
    End Sub

    Public Property Display() As String
        Get
            Return m_display
        End Get
        Set(ByVal value As String)
            m_display = value
        End Set
    End Property

    Public Property Value() As Long
        Get
            Return m_value
        End Get
        Set(ByVal value As Long)
            m_value = value
        End Set
    End Property
End Class
