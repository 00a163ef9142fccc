' Typed dataset for the Localized table of app_data\quaneRexLanguage.sdf, as QuaneRexLanguageTableAdapters.LocalizedTableAdapter fills and updates it.
Public Class QuaneRexLanguage
    Inherits DataSet

    Public Sub New()
        DataSetName = "QuaneRexLanguage"
        Tables.Add(New LocalizedDataTable())
    End Sub

    ''' <summary>Localized: Id (identity key), LangNo, FormName, ControlType, ControlName, ControlText.</summary>
    Public Class LocalizedDataTable
        Inherits DataTable

        Public Sub New()
            TableName = "Localized"
            Dim id As DataColumn = Columns.Add("Id", GetType(Long))
            id.AutoIncrement = True
            id.AutoIncrementSeed = -1
            id.AutoIncrementStep = -1
            PrimaryKey = New DataColumn() {id}
            For Each name As String In New String() {"LangNo", "FormName", "ControlType", "ControlName", "ControlText"}
                Columns.Add(name, GetType(String))
            Next
        End Sub
    End Class
End Class
