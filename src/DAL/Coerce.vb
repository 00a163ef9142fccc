Namespace DAL
    ''' <summary>Conversions for values the forms pass from text boxes, grid cells and Excel cells.</summary>
    Friend NotInheritable Class Coerce

        ''' <summary>Text of a value; Nothing and DBNull give "".</summary>
        Public Shared Function Text(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString()
        End Function

        ''' <summary>A date SQL Server's datetime can hold: an unset date becomes the current UTC time.</summary>
        Public Shared Function SqlDate(value As Date) As Date
            Return If(value.Year < 1753, Date.UtcNow, value)
        End Function
    End Class
End Namespace
