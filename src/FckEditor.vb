''' <summary>
''' Empty friend class with no members or behaviour.
''' </summary>
Friend Class FckEditor

End Class
