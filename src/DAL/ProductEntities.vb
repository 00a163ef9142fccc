' Rows of the product-side tables read and written by svcProduct (and BAL.Category_Mappings). Property
' names are the column names (Db.Query maps by name); the extra names (Product2Name, Sku, ...) come from joins.
Namespace DAL

    Public Class Picture
        Public Property Id As Integer
        Public Property PictureBinary As Byte()
        Public Property MimeType As String
        ''' <summary>The imports keep the image's file name without extension here.</summary>
        Public Property SeoFilename As String
        Public Property AltAttribute As String
        Public Property TitleAttribute As String
        Public Property IsNew As Boolean
    End Class

    Public Class Product_Picture_Mapping
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property PictureId As Integer
        Public Property DisplayOrder As Integer
    End Class

    Public Class Product_Category_Mapping
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property CategoryId As Integer
        Public Property IsFeaturedProduct As Boolean
        Public Property DisplayOrder As Integer
    End Class

    Public Class Product_Manufacturer_Mapping
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property ManufacturerId As Integer
        Public Property IsFeaturedProduct As Boolean
        Public Property DisplayOrder As Integer
    End Class

    ''' <summary>ProductId1 is the main product, ProductId2 the related one; the names are joined in.</summary>
    Public Class RelatedProduct
        Public Property Id As Integer
        Public Property ProductId1 As Integer
        Public Property ProductId2 As Integer
        Public Property DisplayOrder As Integer
        Public Property Product1Name As String
        Public Property Product2Name As String
    End Class

    Public Class CrossSellProduct
        Public Property Id As Integer
        Public Property ProductId1 As Integer
        Public Property ProductId2 As Integer
        Public Property Product2Name As String
    End Class

    ''' <summary>CustomerRoleId Nothing means every customer role.</summary>
    Public Class TierPrice
        Public Property Id As Integer
        Public Property ProductId As Integer
        Public Property StoreId As Integer
        Public Property CustomerRoleId As Integer?
        Public Property Quantity As Integer
        Public Property Price As Decimal
    End Class

    ''' <summary>Tier price export row: the properties in this order become the sheet's columns, which the import reads back.</summary>
    Public Class TierPriceImport
        Public Property ProcessThis As Boolean = True
        Public Property ProductId As Integer
        Public Property Sku As String
        Public Property ProductName As String
        Public Property CustomerRoleId As Integer?
        Public Property CustomerRoleName As String
        Public Property Quantity As Integer
        Public Property Price As Decimal
    End Class

    Public Class Download
        Public Property Id As Integer
        Public Property UseDownloadUrl As Boolean
        Public Property DownloadUrl As String
        Public Property DownloadBinary As Byte()
        Public Property ContentType As String
        Public Property Filename As String
        Public Property Extension As String
        Public Property IsNew As Boolean
    End Class
End Namespace
