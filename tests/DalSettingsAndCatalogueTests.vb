Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports quaneRex
Imports quaneRex.DAL

''' <summary>
''' Data layer (settings, customers, stores, categories, manufacturers) against the SQL Server
''' stand-in. Each test makes its own rows (names carry a fresh suffix) and removes them.
''' </summary>
<Collection("Program")>
Public Class DalSettingsAndCatalogueTests
    ''' <summary>
    ''' Ten GUID characters per instance keep the names this test makes unique.
    ''' </summary>
    Private ReadOnly tag As String = Guid.NewGuid().ToString("N").Substring(0, 10)

    <Fact>
    Public Sub SettingIsReadByNameAndMissingOneIsReportedNotFound()
        Dim name = "dal1test.setting." & tag
        ' The setting is saved for store 0, the store passed to the lookup below.
        Sql("INSERT INTO Setting (Name, Value, StoreId) VALUES (@p0, @p1, 0)", name, "42")
        Try
            ' The name is asked for in upper case, so setting names match regardless of case.
            Dim found = New svcLookup().GetSettingsByName(name.ToUpper(), 0)
            Assert.Equal(1, found.Count)
            Assert.Equal("42", found(0).Value)
            ' GetSettings returns the value as text.
            Assert.Equal("42", New clsCommon().GetSettings(name))
            ' A missing name returns the name followed by " Not Found" instead of Nothing or an
            ' error, for example "dal1test.setting.<suffix>.missing Not Found".
            Assert.Equal(name & ".missing Not Found", New clsCommon().GetSettings(name & ".missing"))
        Finally
            Sql("DELETE FROM Setting WHERE Name = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerIsFoundByEmailWithNewestPasswordAndAdminRole()
        Dim email = "dal1-" & tag & "@example.com"
        ' SCOPE_IDENTITY in the same batch returns the new customer's Id.
        Dim id = CInt(Sql("INSERT INTO Customer (Username, Email, Active, Deleted) VALUES (@p0, @p1, 1, 0); SELECT SCOPE_IDENTITY()", "dal1" & tag, email))
        Try
            ' Two passwords a year apart. The newer one, "new", must come first when sorted by
            ' CreatedOnUtc descending.
            Sql("INSERT INTO CustomerPassword (CustomerId, Password, PasswordFormatId, PasswordSalt, CreatedOnUtc) VALUES (@p0, 'old', 0, '', @p1)", id, New Date(2020, 1, 1))
            Sql("INSERT INTO CustomerPassword (CustomerId, Password, PasswordFormatId, PasswordSalt, CreatedOnUtc) VALUES (@p0, 'new', 0, '', @p1)", id, New Date(2021, 1, 1))
            ' This maps the customer to role 1, which the role check below must report with a
            ' positive value.
            Sql("INSERT INTO Customer_CustomerRole_Mapping (Customer_Id, CustomerRole_Id) VALUES (@p0, 1)", id)
            Dim svc As New svcCust
            Dim c = svc.GetCustomerByEmail(email)
            Assert.Equal(id, c.Id)
            Assert.True(c.Active)
            Assert.Equal("new", c.CustomerPasswords.OrderByDescending(Function(p) p.CreatedOnUtc).First().Password)
            Assert.True(svc.GetCustomerRoleByCustomerRoleIdandCustomerId(c.Id, 1) > 0)
            ' An unknown email gives Nothing.
            Assert.Null(svc.GetCustomerByEmail("nobody-" & email))
        Finally
            ' Role mappings and passwords are removed before the customer they refer to.
            Sql("DELETE FROM Customer_CustomerRole_Mapping WHERE Customer_Id = @p0", id)
            Sql("DELETE FROM CustomerPassword WHERE CustomerId = @p0", id)
            Sql("DELETE FROM Customer WHERE Id = @p0", id)
        End Try
    End Sub

    <Fact>
    Public Sub StoreMappingIsInsertedThenDeleted()
        Dim svc As New svcStores.svcStores
        ' Next(99999) gives 0 to 99998, so the entity Id lies in 900000 to 999998.
        Dim entityId = 900000 + New Random().Next(99999)
        ' Store 7 and the entity name 'Category' are fixed; only EntityId varies.
        Dim countSql = "SELECT COUNT(*) FROM StoreMapping WHERE StoreId = 7 AND EntityId = @p0 AND EntityName = 'Category'"
        Dim map As New StoreMapping
        map.EntityId = entityId : map.EntityName = "Category" : map.StoreId = 7
        svc.InsertStoreMap(map)
        Assert.Equal(1, CInt(Sql(countSql, entityId)))
        ' The delete takes all its keys as text.
        svc.DeleteStoreMapByStoreIdEntityId("7", entityId.ToString(), "Category")
        Assert.Equal(0, CInt(Sql(countSql, entityId)))
    End Sub

    <Fact>
    Public Sub CategoryIsInsertedWithUniqueSlugAndFoundByNameAndParent()
        ' The accented letter tests slug making. The slug checked below is the lower-case name
        ' with spaces as hyphens and "é" as "e".
        Dim name = "Dal1 Café " & tag
        Dim cats As New BAL.Categories
        Dim parentId = cats.InsertCategory(name, False, "", "3", "", "", "", "", "0", "0", "10", "", True, False, "0", Now, Now)
        ' The child has the same name under the new parent. Its slug gets "-2" because the first
        ' slug is already taken.
        Dim childId = cats.InsertCategory(name, False, "", "3", "", "", "", "", parentId, "0", "10", "", True, False, "0", Now, Now)
        Try
            ' The lookup finds only the child, by name and parent Id, with the parent's name
            ' joined in.
            Dim found = New svcCategory.Nop_Category().GetDataByCatNameParentId(name, parentId)
            Assert.Equal(childId, found.Single().Id)
            Assert.Equal(name, found(0).ParentCategoryName)
            Dim slugSql = "SELECT Slug FROM UrlRecord WHERE EntityName = 'Category' AND LanguageId = 0 AND EntityId = @p0"
            Assert.Equal("dal1-cafe-" & tag, Sql(slugSql, parentId))
            Assert.Equal("dal1-cafe-" & tag & "-2", Sql(slugSql, childId))
        Finally
            ' Url records are removed first, then both categories.
            Sql("DELETE FROM UrlRecord WHERE EntityName = 'Category' AND (EntityId = @p0 OR EntityId = @p1)", parentId, childId)
            Sql("DELETE FROM Category WHERE Id = @p0 OR Id = @p1", parentId, childId)
        End Try
    End Sub

    <Fact>
    Public Sub ManufacturerIsInsertedThenUpdated()
        Dim svc As New svcManufacturer
        Dim m As New Manufacturer
        m.Name = "Dal1 Maker " & tag : m.ManufacturerTemplateId = 1 : m.PageSize = 4 : m.Published = True
        m.DisplayOrder = 1 : m.CreatedOnUtc = Now : m.UpdatedOnUtc = Now
        ' InsertManufacturer returns the new manufacturer's Id.
        Dim id = svc.InsertManufacturer(m)
        Try
            ' The row is loaded for update by Id as text. Only Name and DisplayOrder change, and
            ' Published must stay True through the update.
            Dim loaded = svc.GetDataByManIDForUpdate(id.ToString())
            Assert.Equal(m.Name, loaded.Name)
            loaded.Name = "Dal1 Renamed " & tag
            loaded.DisplayOrder = 5
            svc.UpdateManufacturer(loaded)
            Dim again = svc.GetDataByManID(id).Single()
            Assert.Equal("Dal1 Renamed " & tag, again.Name)
            Assert.Equal(5, again.DisplayOrder)
            Assert.True(again.Published)
            ' Exactly one manufacturer carries the new name.
            Assert.Equal(1, svc.GetDataByManName("Dal1 Renamed " & tag).Count)
        Finally
            Sql("DELETE FROM Manufacturer WHERE Id = @p0", id)
        End Try
    End Sub
End Class
