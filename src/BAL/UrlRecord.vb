Imports System.Globalization
Imports System.Text
Imports quaneRex.DAL

Namespace BAL
    ''' <summary>URL slugs (table UrlRecord) of products, categories and manufacturers.</summary>
    Public Class UrlRecord

        ''' <summary>
        ''' Gives the entity its slug for the language and returns it. The slug is made from seName, or from
        ''' name when seName is empty: accents dropped, lower case, letters, digits, '-' and '_' kept, runs of
        ''' spaces and other characters turned into one '-'. A slug used by another entity gets "-2", "-3", ...
        ''' The entity's active record for the language is updated, or inserted when there is none.
        ''' isUpdate (True when the caller saves an existing entity) does not change the result.
        ''' </summary>
        Public Function InsertOrUpdateUrlRecord(entityId As Object, languageId As Object, entityName As String, name As Object, seName As Object, isUpdate As Boolean) As String
            Dim id = Db.ToInt(entityId), lang = Db.ToInt(languageId)
            Dim slug = Normalize(If(Coerce.Text(seName).Trim() <> "", Coerce.Text(seName), Coerce.Text(name)))
            If slug = "" Then slug = entityName.ToLowerInvariant() & "-" & id
            slug = Unique(slug, id, entityName)

            Dim existing = Db.Table("SELECT Id, Slug FROM UrlRecord WHERE EntityId = @p0 AND EntityName = @p1 AND LanguageId = @p2 AND IsActive = 1 ORDER BY Id DESC",
                                    id, entityName, lang)
            If existing.Rows.Count = 0 Then
                Db.Insert("INSERT INTO UrlRecord (EntityId, EntityName, Slug, IsActive, LanguageId) VALUES (@p0, @p1, @p2, 1, @p3)", id, entityName, slug, lang)
            ElseIf Not String.Equals(CStr(existing.Rows(0)("Slug")), slug, StringComparison.OrdinalIgnoreCase) Then
                Db.Execute("UPDATE UrlRecord SET Slug = @p0 WHERE Id = @p1", slug, existing.Rows(0)("Id"))
            End If
            Return slug
        End Function

        Private Shared Function Normalize(text As String) As String
            Dim sb As New StringBuilder
            For Each ch In text.Normalize(NormalizationForm.FormD).ToLowerInvariant()
                If CharUnicodeInfo.GetUnicodeCategory(ch) = UnicodeCategory.NonSpacingMark Then Continue For
                If (ch >= "a"c AndAlso ch <= "z"c) OrElse (ch >= "0"c AndAlso ch <= "9"c) OrElse ch = "_"c Then
                    sb.Append(ch)
                ElseIf sb.Length > 0 AndAlso sb(sb.Length - 1) <> "-"c Then
                    sb.Append("-"c)
                End If
            Next
            Dim slug = sb.ToString().Trim("-"c)
            Return If(slug.Length > 400, slug.Substring(0, 400).TrimEnd("-"c), slug)
        End Function

        ''' <summary>The slug, or the slug with the first free "-n" suffix, so that no other entity has it.</summary>
        Private Shared Function Unique(slug As String, entityId As Integer, entityName As String) As String
            Dim candidate = slug
            Dim n = 2
            While Db.ToInt(Db.Scalar("SELECT COUNT(*) FROM UrlRecord WHERE Slug = @p0 AND NOT (EntityId = @p1 AND EntityName = @p2)", candidate, entityId, entityName)) > 0
                candidate = slug & "-" & n
                n += 1
            End While
            Return candidate
        End Function
    End Class
End Namespace
