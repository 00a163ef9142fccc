-- Stand-in for the store's SQL Server database (nopCommerce 3.90), MariaDB dialect, loaded by start.sh
-- into a new database. Tables and columns are those the program reads or writes (gaps/dal.md §4.1, §3);
-- the seed is the least a first start needs. Flags are bit (the stand-in returns bit(1) as SQL Server bit);
-- columns callers may leave out have defaults.

CREATE TABLE Product (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  ShortDescription longtext NULL,
  FullDescription longtext NULL,
  AdminComment longtext NULL,
  ProductTemplateId int NOT NULL DEFAULT 0,
  ProductTypeId int NOT NULL DEFAULT 5,
  ParentGroupedProductId int NOT NULL DEFAULT 0,
  VisibleIndividually bit NOT NULL DEFAULT 1,
  VendorId int NOT NULL DEFAULT 0,
  ShowOnHomePage bit NOT NULL DEFAULT 0,
  MetaKeywords varchar(400) NULL,
  MetaDescription longtext NULL,
  MetaTitle varchar(400) NULL,
  AllowCustomerReviews bit NOT NULL DEFAULT 0,
  ApprovedRatingSum int NOT NULL DEFAULT 0,
  NotApprovedRatingSum int NOT NULL DEFAULT 0,
  ApprovedTotalReviews int NOT NULL DEFAULT 0,
  NotApprovedTotalReviews int NOT NULL DEFAULT 0,
  RequireOtherProducts bit NOT NULL DEFAULT 0,
  AutomaticallyAddRequiredProducts bit NOT NULL DEFAULT 0,
  AllowBackInStockSubscriptions bit NOT NULL DEFAULT 0,
  ProductAvailabilityRangeId int NOT NULL DEFAULT 0,
  SubjectToAcl bit NOT NULL DEFAULT 0,
  LimitedToStores bit NOT NULL DEFAULT 0,
  Sku varchar(400) NULL,
  ManufacturerPartNumber varchar(400) NULL,
  Gtin varchar(400) NULL,
  IsGiftCard bit NOT NULL DEFAULT 0,
  GiftCardTypeId int NOT NULL DEFAULT 0,
  OverriddenGiftCardAmount decimal(18,4) NULL,
  IsDownload bit NOT NULL DEFAULT 0,
  DownloadId int NOT NULL DEFAULT 0,
  UnlimitedDownloads bit NOT NULL DEFAULT 0,
  MaxNumberOfDownloads int NOT NULL DEFAULT 0,
  DownloadExpirationDays int NULL,
  DownloadActivationTypeId int NOT NULL DEFAULT 0,
  HasSampleDownload bit NOT NULL DEFAULT 0,
  SampleDownloadId int NOT NULL DEFAULT 0,
  HasUserAgreement bit NOT NULL DEFAULT 0,
  UserAgreementText longtext NULL,
  IsRecurring bit NOT NULL DEFAULT 0,
  RecurringCycleLength int NOT NULL DEFAULT 0,
  RecurringCyclePeriodId int NOT NULL DEFAULT 0,
  RecurringTotalCycles int NOT NULL DEFAULT 0,
  IsRental bit NOT NULL DEFAULT 0,
  RentalPriceLength int NOT NULL DEFAULT 0,
  RentalPricePeriodId int NOT NULL DEFAULT 0,
  IsShipEnabled bit NOT NULL DEFAULT 1,
  IsFreeShipping bit NOT NULL DEFAULT 0,
  ShipSeparately bit NOT NULL DEFAULT 0,
  AdditionalShippingCharge decimal(18,4) NOT NULL DEFAULT 0,
  DeliveryDateId int NOT NULL DEFAULT 0,
  IsTaxExempt bit NOT NULL DEFAULT 0,
  TaxCategoryId int NOT NULL DEFAULT 0,
  IsTelecommunicationsOrBroadcastingOrElectronicServices bit NOT NULL DEFAULT 0,
  ManageInventoryMethodId int NOT NULL DEFAULT 0,
  UseMultipleWarehouses bit NOT NULL DEFAULT 0,
  WarehouseId int NOT NULL DEFAULT 0,
  StockQuantity int NOT NULL DEFAULT 0,
  DisplayStockAvailability bit NOT NULL DEFAULT 0,
  DisplayStockQuantity bit NOT NULL DEFAULT 0,
  MinStockQuantity int NOT NULL DEFAULT 0,
  LowStockActivityId int NOT NULL DEFAULT 0,
  NotifyAdminForQuantityBelow int NOT NULL DEFAULT 1,
  BackorderModeId int NOT NULL DEFAULT 0,
  OrderMinimumQuantity int NOT NULL DEFAULT 1,
  OrderMaximumQuantity int NOT NULL DEFAULT 10000,
  AllowedQuantities varchar(1000) NULL,
  AllowAddingOnlyExistingAttributeCombinations bit NOT NULL DEFAULT 0,
  NotReturnable bit NOT NULL DEFAULT 0,
  DisableBuyButton bit NOT NULL DEFAULT 0,
  DisableWishlistButton bit NOT NULL DEFAULT 0,
  AvailableForPreOrder bit NOT NULL DEFAULT 0,
  PreOrderAvailabilityStartDateTimeUtc datetime(3) NULL,
  CallForPrice bit NOT NULL DEFAULT 0,
  Price decimal(18,4) NOT NULL DEFAULT 0,
  OldPrice decimal(18,4) NOT NULL DEFAULT 0,
  ProductCost decimal(18,4) NOT NULL DEFAULT 0,
  CustomerEntersPrice bit NOT NULL DEFAULT 0,
  MinimumCustomerEnteredPrice decimal(18,4) NOT NULL DEFAULT 0,
  MaximumCustomerEnteredPrice decimal(18,4) NOT NULL DEFAULT 0,
  BasepriceEnabled bit NOT NULL DEFAULT 0,
  BasepriceAmount decimal(18,4) NOT NULL DEFAULT 0,
  BasepriceUnitId int NOT NULL DEFAULT 0,
  BasepriceBaseAmount decimal(18,4) NOT NULL DEFAULT 0,
  BasepriceBaseUnitId int NOT NULL DEFAULT 0,
  MarkAsNew bit NOT NULL DEFAULT 0,
  MarkAsNewStartDateTimeUtc datetime(3) NULL,
  MarkAsNewEndDateTimeUtc datetime(3) NULL,
  HasTierPrices bit NOT NULL DEFAULT 0,
  HasDiscountsApplied bit NOT NULL DEFAULT 0,
  Weight decimal(18,4) NOT NULL DEFAULT 0,
  Length decimal(18,4) NOT NULL DEFAULT 0,
  Width decimal(18,4) NOT NULL DEFAULT 0,
  Height decimal(18,4) NOT NULL DEFAULT 0,
  AvailableStartDateTimeUtc datetime(3) NULL,
  AvailableEndDateTimeUtc datetime(3) NULL,
  DisplayOrder int NOT NULL DEFAULT 0,
  Published bit NOT NULL DEFAULT 1,
  Deleted bit NOT NULL DEFAULT 0,
  CreatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP,
  UpdatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Category (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  Description longtext NULL,
  CategoryTemplateId int NOT NULL DEFAULT 0,
  MetaKeywords varchar(400) NULL,
  MetaDescription longtext NULL,
  MetaTitle varchar(400) NULL,
  ParentCategoryId int NOT NULL DEFAULT 0,
  PictureId int NOT NULL DEFAULT 0,
  PageSize int NOT NULL DEFAULT 10,
  AllowCustomersToSelectPageSize bit NOT NULL DEFAULT 0,
  PageSizeOptions varchar(200) NULL,
  PriceRanges varchar(400) NULL,
  ShowOnHomePage bit NOT NULL DEFAULT 0,
  IncludeInTopMenu bit NOT NULL DEFAULT 0,
  SubjectToAcl bit NOT NULL DEFAULT 0,
  LimitedToStores bit NOT NULL DEFAULT 0,
  HasDiscountsApplied bit NOT NULL DEFAULT 0,
  Published bit NOT NULL DEFAULT 1,
  Deleted bit NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0,
  CreatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP,
  UpdatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Manufacturer (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  Description longtext NULL,
  ManufacturerTemplateId int NOT NULL DEFAULT 0,
  MetaKeywords varchar(400) NULL,
  MetaDescription longtext NULL,
  MetaTitle varchar(400) NULL,
  PictureId int NOT NULL DEFAULT 0,
  PageSize int NOT NULL DEFAULT 10,
  AllowCustomersToSelectPageSize bit NOT NULL DEFAULT 0,
  PageSizeOptions varchar(200) NULL,
  PriceRanges varchar(400) NULL,
  SubjectToAcl bit NOT NULL DEFAULT 0,
  LimitedToStores bit NOT NULL DEFAULT 0,
  HasDiscountsApplied bit NOT NULL DEFAULT 0,
  Published bit NOT NULL DEFAULT 1,
  Deleted bit NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0,
  CreatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP,
  UpdatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Picture (
  Id int AUTO_INCREMENT PRIMARY KEY,
  PictureBinary longblob NULL,
  MimeType varchar(40) NOT NULL DEFAULT '',
  SeoFilename varchar(300) NULL,
  AltAttribute longtext NULL,
  TitleAttribute longtext NULL,
  IsNew bit NOT NULL DEFAULT 1
);

CREATE TABLE Product_Picture_Mapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  PictureId int NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE Product_Category_Mapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  CategoryId int NOT NULL,
  IsFeaturedProduct bit NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE Product_Manufacturer_Mapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  ManufacturerId int NOT NULL,
  IsFeaturedProduct bit NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE RelatedProduct (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId1 int NOT NULL,
  ProductId2 int NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE CrossSellProduct (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId1 int NOT NULL,
  ProductId2 int NOT NULL
);

CREATE TABLE ProductAttribute (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name longtext NOT NULL,
  Description longtext NULL
);

CREATE TABLE Product_ProductAttribute_Mapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  ProductAttributeId int NOT NULL,
  TextPrompt longtext NULL,
  IsRequired bit NOT NULL DEFAULT 0,
  AttributeControlTypeId int NOT NULL DEFAULT 1,
  DisplayOrder int NOT NULL DEFAULT 0,
  ValidationMinLength int NULL,
  ValidationMaxLength int NULL,
  ValidationFileAllowedExtensions longtext NULL,
  ValidationFileMaximumSize int NULL,
  DefaultValue longtext NULL
);

CREATE TABLE ProductAttributeValue (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductAttributeMappingId int NOT NULL,
  AttributeValueTypeId int NOT NULL DEFAULT 0,
  AssociatedProductId int NOT NULL DEFAULT 0,
  Name varchar(400) NOT NULL,
  ColorSquaresRgb varchar(100) NULL,
  PriceAdjustment decimal(18,4) NOT NULL DEFAULT 0,
  WeightAdjustment decimal(18,4) NOT NULL DEFAULT 0,
  Cost decimal(18,4) NOT NULL DEFAULT 0,
  Quantity int NOT NULL DEFAULT 0,
  IsPreSelected bit NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0,
  PictureId int NOT NULL DEFAULT 0
);

CREATE TABLE ProductAttributeCombination (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  AttributesXml longtext NULL,
  StockQuantity int NOT NULL DEFAULT 0,
  AllowOutOfStockOrders bit NOT NULL DEFAULT 0,
  Sku varchar(400) NULL,
  ManufacturerPartNumber varchar(400) NULL,
  Gtin varchar(400) NULL,
  OverriddenPrice decimal(18,4) NULL,
  NotifyAdminForQuantityBelow int NOT NULL DEFAULT 1,
  PictureId int NOT NULL DEFAULT 0
);

CREATE TABLE SpecificationAttribute (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name longtext NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE SpecificationAttributeOption (
  Id int AUTO_INCREMENT PRIMARY KEY,
  SpecificationAttributeId int NOT NULL,
  Name longtext NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE Product_SpecificationAttribute_Mapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  AttributeTypeId int NOT NULL DEFAULT 0,
  SpecificationAttributeOptionId int NOT NULL,
  CustomValue longtext NULL,
  AllowFiltering bit NOT NULL DEFAULT 0,
  ShowOnProductPage bit NOT NULL DEFAULT 1,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE TierPrice (
  Id int AUTO_INCREMENT PRIMARY KEY,
  ProductId int NOT NULL,
  StoreId int NOT NULL DEFAULT 0,
  CustomerRoleId int NULL,
  Quantity int NOT NULL,
  Price decimal(18,4) NOT NULL
);

CREATE TABLE Download (
  Id int AUTO_INCREMENT PRIMARY KEY,
  DownloadGuid char(36) NOT NULL DEFAULT (UUID()),
  UseDownloadUrl bit NOT NULL DEFAULT 0,
  DownloadUrl longtext NULL,
  DownloadBinary longblob NULL,
  ContentType longtext NULL,
  Filename longtext NULL,
  Extension longtext NULL,
  IsNew bit NOT NULL DEFAULT 1
);

CREATE TABLE Store (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  Url varchar(400) NOT NULL DEFAULT '',
  SslEnabled bit NOT NULL DEFAULT 0,
  SecureUrl varchar(400) NULL,
  Hosts varchar(1000) NULL,
  DefaultLanguageId int NOT NULL DEFAULT 0,
  DisplayOrder int NOT NULL DEFAULT 0,
  CompanyName varchar(1000) NULL,
  CompanyAddress varchar(1000) NULL,
  CompanyPhoneNumber varchar(1000) NULL,
  CompanyVat varchar(1000) NULL
);

CREATE TABLE StoreMapping (
  Id int AUTO_INCREMENT PRIMARY KEY,
  EntityId int NOT NULL,
  EntityName varchar(400) NOT NULL,
  StoreId int NOT NULL
);

CREATE TABLE Setting (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(200) NOT NULL,
  Value longtext NOT NULL,
  StoreId int NOT NULL DEFAULT 0
);

CREATE TABLE Language (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(100) NOT NULL,
  LanguageCulture varchar(20) NOT NULL DEFAULT '',
  Published bit NOT NULL DEFAULT 1,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE LocalizedProperty (
  Id int AUTO_INCREMENT PRIMARY KEY,
  EntityId int NOT NULL,
  LanguageId int NOT NULL,
  LocaleKeyGroup varchar(400) NOT NULL,
  LocaleKey varchar(400) NOT NULL,
  LocaleValue longtext NOT NULL
);

CREATE TABLE UrlRecord (
  Id int AUTO_INCREMENT PRIMARY KEY,
  EntityId int NOT NULL,
  EntityName varchar(400) NOT NULL,
  Slug varchar(400) NOT NULL,
  IsActive bit NOT NULL DEFAULT 1,
  LanguageId int NOT NULL DEFAULT 0
);

CREATE TABLE CategoryTemplate (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  ViewPath varchar(400) NOT NULL DEFAULT '',
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE ManufacturerTemplate (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  ViewPath varchar(400) NOT NULL DEFAULT '',
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE ProductTemplate (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  ViewPath varchar(400) NOT NULL DEFAULT '',
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE TaxCategory (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE Warehouse (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  AdminComment longtext NULL,
  AddressId int NOT NULL DEFAULT 0
);

CREATE TABLE Vendor (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  Active bit NOT NULL DEFAULT 1,
  Deleted bit NOT NULL DEFAULT 0
);

CREATE TABLE DeliveryDate (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(400) NOT NULL,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE MeasureWeight (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(100) NOT NULL,
  SystemKeyword varchar(100) NOT NULL DEFAULT '',
  Ratio decimal(18,8) NOT NULL DEFAULT 1,
  DisplayOrder int NOT NULL DEFAULT 0
);

CREATE TABLE Customer (
  Id int AUTO_INCREMENT PRIMARY KEY,
  CustomerGuid char(36) NOT NULL DEFAULT (UUID()),
  Username varchar(1000) NULL,
  Email varchar(1000) NULL,
  Active bit NOT NULL DEFAULT 1,
  Deleted bit NOT NULL DEFAULT 0,
  CreatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE CustomerPassword (
  Id int AUTO_INCREMENT PRIMARY KEY,
  CustomerId int NOT NULL,
  Password longtext NULL,
  PasswordFormatId int NOT NULL DEFAULT 0,
  PasswordSalt longtext NULL,
  CreatedOnUtc datetime(3) NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE CustomerRole (
  Id int AUTO_INCREMENT PRIMARY KEY,
  Name varchar(255) NOT NULL,
  Active bit NOT NULL DEFAULT 1,
  IsSystemRole bit NOT NULL DEFAULT 0,
  SystemName varchar(255) NULL
);

CREATE TABLE Customer_CustomerRole_Mapping (
  Customer_Id int NOT NULL,
  CustomerRole_Id int NOT NULL,
  PRIMARY KEY (Customer_Id, CustomerRole_Id)
);

-- Seed: the settings frmLogin, clsLicMgr, clsCommon.GetSettings and noP_frmConfig read; one store, one
-- language; one active administrator (role 1) whose password is kept in clear (PasswordFormatId 0).
INSERT INTO Setting (Name, Value, StoreId) VALUES
  ('storeinformationsettings.currentversion', '3.90', 0),
  ('storeinformationsettings.storeurl', 'http://localhost/', 0),
  ('Common.StoreName', 'QuaneRex test store', 0),
  ('customersettings.usernamesenabled', 'False', 0),
  ('customersettings.hashedpasswordformat', 'SHA1', 0),
  ('securitysettings.encryptionkey', '5731640298174635', 0),
  ('Media.Images.StoreInDB', 'True', 0);
INSERT INTO Store (Name, Url, DefaultLanguageId, DisplayOrder, CompanyName) VALUES
  ('QuaneRex test store', 'http://localhost/', 1, 1, 'QuaneRex test store');
INSERT INTO Language (Name, LanguageCulture, Published, DisplayOrder) VALUES ('English', 'en-US', 1, 1);
INSERT INTO CustomerRole (Id, Name, Active, IsSystemRole, SystemName) VALUES (1, 'Administrators', 1, 1, 'Administrators');
INSERT INTO Customer (Id, Username, Email, Active, Deleted) VALUES (1, 'admin', 'admin@example.com', 1, 0);
INSERT INTO CustomerPassword (CustomerId, Password, PasswordFormatId, PasswordSalt) VALUES (1, 'admin', 0, '');
INSERT INTO Customer_CustomerRole_Mapping (Customer_Id, CustomerRole_Id) VALUES (1, 1);
