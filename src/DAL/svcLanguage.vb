Namespace DAL
    ''' <summary>Languages and the localized values of products.</summary>
    Public Class svcLanguage

        ''' <summary>All languages; the first one is the default language.</summary>
        Public Function GetLanguagesAll() As List(Of Language)
            ' DisplayOrder decides the order and Id settles ties. Ids 4 and 2, both with
            ' DisplayOrder 1, come back as 2, 4, and Id 2 is then the default language.
            Return Db.Query(Of Language)("SELECT Id, Name, DisplayOrder FROM Language ORDER BY DisplayOrder, Id")
        End Function

        Public Function GetLanguagesByID(id As Object) As List(Of Language)
            Return Db.Query(Of Language)("SELECT Id, Name, DisplayOrder FROM Language WHERE Id = @p0", Db.ToInt(id))
        End Function

        Public Function GetLocalizedPropertiesForProductIDandLanguageID(languageId As Object, entityId As Object, localeKeyGroup As Object) As List(Of LocalizedProperty)
            ' The result holds every key stored for that entity Id and key group in that language,
            ' ordered by Id. An empty list means nothing is localized there.
            Return Db.Query(Of LocalizedProperty)("SELECT * FROM LocalizedProperty WHERE LanguageId = @p0 AND EntityId = @p1 AND LocaleKeyGroup = @p2 ORDER BY Id",
                                                  Db.ToInt(languageId), Db.ToInt(entityId), Coerce.Text(localeKeyGroup))
        End Function

        Public Function GetLocalizedPropertiesForProductIDandLanguageIDandLocale(languageId As Object, entityId As Object, localeKeyGroup As Object, localeKey As Object) As List(Of LocalizedProperty)
            ' Adding localeKey narrows the result to one property. An empty list is the case where
            ' InsertLocaleProperty applies rather than UpdateLocaleProperty.
            Return Db.Query(Of LocalizedProperty)("SELECT * FROM LocalizedProperty WHERE LanguageId = @p0 AND EntityId = @p1 AND LocaleKeyGroup = @p2 AND LocaleKey = @p3 ORDER BY Id",
                                                  Db.ToInt(languageId), Db.ToInt(entityId), Coerce.Text(localeKeyGroup), Coerce.Text(localeKey))
        End Function

        Public Function InsertLocaleProperty(languageId As Object, entityId As Object, localeKeyGroup As Object, localeKey As Object, localeValue As Object) As Integer
            ' The parameters list languageId first, but the column list starts with EntityId, so
            ' entityId is passed as @p0 and languageId as @p1.
            Return Db.Insert("INSERT INTO LocalizedProperty (EntityId, LanguageId, LocaleKeyGroup, LocaleKey, LocaleValue) VALUES (@p0, @p1, @p2, @p3, @p4)",
                             Db.ToInt(entityId), Db.ToInt(languageId), Coerce.Text(localeKeyGroup), Coerce.Text(localeKey), Coerce.Text(localeValue))
        End Function

        Public Sub UpdateLocaleProperty(languageId As Object, entityId As Object, localeKeyGroup As Object, localeKey As Object, localeValue As Object)
            ' Changes LocaleValue on every row matching all four keys. When no row matches,
            ' nothing is written, so a value that does not exist yet has to be inserted instead.
            Db.Execute("UPDATE LocalizedProperty SET LocaleValue = @p0 WHERE LanguageId = @p1 AND EntityId = @p2 AND LocaleKeyGroup = @p3 AND LocaleKey = @p4",
                       Coerce.Text(localeValue), Db.ToInt(languageId), Db.ToInt(entityId), Coerce.Text(localeKeyGroup), Coerce.Text(localeKey))
        End Sub
    End Class
End Namespace
