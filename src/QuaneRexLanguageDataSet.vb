' Typed dataset for the Localized table of app_data\quaneRexLanguage.sdf, as QuaneRexLanguageDataSetTableAdapters.LocalizedTableAdapter fills and updates it.
Public Class QuaneRexLanguageDataSet
    Inherits DataSet

    Public Sub New()
        DataSetName = "QuaneRexLanguageDataSet"
        Tables.Add(New LocalizedDataTable())
    End Sub

    Public Class LocalizedDataTable
        Inherits QuaneRexLanguage.LocalizedDataTable
    End Class
End Class
