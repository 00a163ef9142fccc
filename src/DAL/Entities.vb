' Rows of the store tables read and written by svcLookup, svcCust, svcLanguage, svcStores,
' svcManufacturer, svcCategory and BAL. Property names are the column names (Db.Query maps by name).
Namespace DAL

    ''' <summary>Setting row. The order Id, Name, Value is relied on by the settings grid (column 0 hidden, 1 read-only).</summary>
    Public Class Setting
        Public Property Id As Integer
        Public Property Name As String
        Public Property Value As String
        Public Property StoreId As Integer
    End Class

    ''' <summary>
    ''' Db.Query fills only the columns. CustomerPasswords starts as an empty list, so code can loop
    ''' over it even when svcCust has not filled it.
    ''' </summary>
    Public Class Customer
        Public Property Id As Integer
        Public Property Username As String
        Public Property Email As String
        Public Property Active As Boolean
        Public Property Deleted As Boolean
        ''' <summary>Filled by svcCust when the customer is read.</summary>
        Public Property CustomerPasswords As ICollection(Of CustomerPassword) = New List(Of CustomerPassword)
    End Class

    Public Class CustomerPassword
        Public Property Id As Integer
        Public Property CustomerId As Integer
        Public Property Password As String
        ''' <summary>0 clear, 1 hashed, 2 encrypted.</summary>
        Public Property PasswordFormatId As Integer
        Public Property PasswordSalt As String
        ''' <summary>
        ''' A NULL here is read as Date.MinValue, because Date cannot hold Nothing.
        ''' </summary>
        Public Property CreatedOnUtc As Date
    End Class

    Public Class Language
        Public Property Id As Integer
        Public Property Name As String
        Public Property DisplayOrder As Integer
    End Class

    Public Class LocalizedProperty
        Public Property Id As Integer
        Public Property EntityId As Integer
        Public Property LanguageId As Integer
        Public Property LocaleKeyGroup As String
        Public Property LocaleKey As String
        Public Property LocaleValue As String
    End Class

    Public Class Store
        Public Property Id As Integer
        Public Property Name As String
        Public Property Url As String
        Public Property SslEnabled As Boolean
        Public Property SecureUrl As String
        Public Property Hosts As String
        Public Property DefaultLanguageId As Integer
        Public Property DisplayOrder As Integer
        Public Property CompanyName As String
        Public Property CompanyAddress As String
        Public Property CompanyPhoneNumber As String
        Public Property CompanyVat As String
    End Class

    ''' <summary>
    ''' EntityName holds the entity's type name, as in the 'Category' filter of the category
    ''' queries, and EntityId holds that entity's Id. A category belongs to a store when such a row
    ''' exists.
    ''' </summary>
    Public Class StoreMapping
        Public Property Id As Integer
        Public Property EntityId As Integer
        Public Property EntityName As String
        Public Property StoreId As Integer
    End Class

    ''' <summary>
    ''' CreatedOnUtc and UpdatedOnUtc are plain Date, so a NULL column reads as year 1. That is
    ''' outside the range of SQL Server's datetime, which starts in 1753.
    ''' </summary>
    Public Class Manufacturer
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property ManufacturerTemplateId As Integer
        Public Property MetaKeywords As String
        Public Property MetaDescription As String
        Public Property MetaTitle As String
        Public Property PictureId As Integer
        Public Property PageSize As Integer
        Public Property AllowCustomersToSelectPageSize As Boolean
        Public Property PageSizeOptions As String
        Public Property PriceRanges As String
        Public Property SubjectToAcl As Boolean
        Public Property LimitedToStores As Boolean
        Public Property Published As Boolean
        Public Property Deleted As Boolean
        Public Property DisplayOrder As Integer
        Public Property CreatedOnUtc As Date
        Public Property UpdatedOnUtc As Date
    End Class

    ''' <summary>Manufacturer export row: the properties in this order become the sheet's columns, which the import reads back.</summary>
    Public Class ManufacturerImport
        ''' <summary>
        ''' Not a column of the Manufacturer table. Each new row starts as True.
        ''' </summary>
        Public Property ProcessThis As Boolean = True
        Public Property Name As String
        Public Property Description As String
        Public Property MetaDescription As String
        Public Property MetaKeywords As String
        Public Property MetaTitle As String
        Public Property ManufacturerTemplateId As Integer
        Public Property AllowCustomersToSelectPageSize As Boolean
        Public Property PageSize As Integer
        Public Property PageSizeOptions As String
        Public Property PriceRanges As String
        Public Property DisplayOrder As Integer
        Public Property Deleted As Boolean
        Public Property Published As Boolean
        Public Property SubjectToAcl As Boolean
    End Class

    ''' <summary>
    ''' Filled from Nop_Category.SelectCategories; the WHERE clauses in BAL use its table alias c.
    ''' </summary>
    Public Class Category
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property CategoryTemplateId As Integer
        Public Property MetaKeywords As String
        Public Property MetaDescription As String
        Public Property MetaTitle As String
        ''' <summary>
        ''' 0 marks a top-level category. GetDataOrderByName and the store queries select on it, and
        ''' InsertCategory turns a blank parent into 0 through Db.ToInt.
        ''' </summary>
        Public Property ParentCategoryId As Integer
        Public Property PictureId As Integer
        Public Property PageSize As Integer
        Public Property AllowCustomersToSelectPageSize As Boolean
        ''' <summary>
        ''' Written by UpdateCategory but not set by InsertCategory.
        ''' </summary>
        Public Property PageSizeOptions As String
        Public Property PriceRanges As String
        Public Property ShowOnHomePage As Boolean
        Public Property IncludeInTopMenu As Boolean
        ''' <summary>
        ''' UpdateCategory and InsertCategory write neither SubjectToAcl nor LimitedToStores. Store
        ''' filtering in BAL goes through StoreMapping rows, not through this flag.
        ''' </summary>
        Public Property SubjectToAcl As Boolean
        Public Property LimitedToStores As Boolean
        ''' <summary>
        ''' Only GetDataOrderByActiveOnly filters on Published.
        ''' </summary>
        Public Property Published As Boolean
        ''' <summary>
        ''' Every BAL category list skips rows with Deleted = 1, except the lookups by Id.
        ''' DeleteByCategoryID and DeleteByParentCategoryID remove rows outright instead of setting
        ''' this flag.
        ''' </summary>
        Public Property Deleted As Boolean
        Public Property DisplayOrder As Integer
        Public Property CreatedOnUtc As Date
        ''' <summary>
        ''' UpdateCategory passes this value through Coerce.SqlDate, so an unset value (year 1) is
        ''' stored as the current UTC time. UpdateCategory does not write CreatedOnUtc.
        ''' </summary>
        Public Property UpdatedOnUtc As Date
        ''' <summary>Name of the parent category, "" for a top-level one (not a column).</summary>
        Public Property ParentCategoryName As String = ""
        ''' <summary>Bound by the categories screen; not a column.</summary>
        Public Property SeName As String
    End Class

    ''' <summary>
    ''' This and the template, tax, delivery, vendor, warehouse and measure classes below are small
    ''' Id/Name rows. Db.Query ignores any other columns a query returns.
    ''' </summary>
    Public Class CategoryTemplate
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class ManufacturerTemplate
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class ProductTemplate
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class TaxCategory
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class DeliveryDate
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class Vendor
        Public Property Id As Integer
        Public Property Name As String
    End Class

    Public Class Warehouse
        Public Property Id As Integer
        Public Property Name As String
        Public Property AddressId As Integer
    End Class

    Public Class MeasureWeight
        Public Property Id As Integer
        Public Property Name As String
    End Class

    ''' <summary>Id/Name pair for combo boxes.</summary>
    Public Class Lookup
        ''' <summary>
        ''' Any query that selects columns named Id and Name, in any letter case, can fill this
        ''' class.
        ''' </summary>
        Public Property Id As Integer
        Public Property Name As String
    End Class

End Namespace
