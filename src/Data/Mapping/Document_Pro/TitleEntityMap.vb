' Configures, through Entity Framework 6's fluent API, how TitleEntity is stored in the "Titles"
' table. The constructor does all of the work in three passes. It sets the key and string length
' limits, then binds each property to a column name, then links the entity to TitleBrandEntity
' through BrandCodeId. The rules take effect only when an instance is registered with a
' DbModelBuilder's configurations while the model is built. Nothing here reads or writes data, but
' the limits set here are checked when changes are saved.
Imports System.Data.Entity.Infrastructure.Annotations
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
	''' <summary>
	''' Mapping for TitleEntity. Any property not named in the constructor still follows Entity
	''' Framework's default conventions for name and type.
	''' </summary>
	Public Class TitleEntityMap
		Inherits EntityTypeConfiguration(Of TitleEntity)

		''' <summary>
		''' The attribute keeps this constructor out of code coverage results. It is a straight run
		''' of configuration calls with no branches.
		''' </summary>
		<ExcludeFromCodeCoverage()> _
		Public Sub New()
			' Primary Key
			Me.HasKey(Function(t) t.TitleId)

			' Properties
			Me.Property(Function(t) t.Number).HasMaxLength(20)

			' Combining IsFixedLength with a length of one gives TypeCode a fixed-width
			' single-character column, not a variable-length one. A value longer than one
			' character fails Entity Framework validation when changes are saved.
			Me.Property(Function(t) t.TypeCode).IsFixedLength().HasMaxLength(1)
			' Each HasMaxLength sets both the column size and a validation limit. For example, a
			' six-character Color1 value against this limit of five raises a validation error on
			' save and is not truncated.
			Me.Property(Function(t) t.Color1).HasMaxLength(5)

			Me.Property(Function(t) t.Color2).HasMaxLength(5)

			Me.Property(Function(t) t.Make1).HasMaxLength(6)

			Me.Property(Function(t) t.Make2).HasMaxLength(6)


			Me.Property(Function(t) t.Body).HasMaxLength(6)

			Me.Property(Function(t) t.Model).HasMaxLength(5)

			' VIN allows up to 25 characters, so a longer string is rejected at save time before
			' it reaches the database.
			Me.Property(Function(t) t.VIN).HasMaxLength(25)

			Me.Property(Function(t) t.State).HasMaxLength(2)

			Me.Property(Function(t) t.Country).HasMaxLength(8)

			Me.Property(Function(t) t.OwnerName).HasMaxLength(40)

			Me.Property(Function(t) t.OwnerName2).HasMaxLength(40)

			Me.Property(Function(t) t.OwnerAddress1).HasMaxLength(40)

			Me.Property(Function(t) t.OwnerAddress2).HasMaxLength(40)

			Me.Property(Function(t) t.OwnerCity).HasMaxLength(20)

			Me.Property(Function(t) t.OwnerState).HasMaxLength(2)

			Me.Property(Function(t) t.OwnerZip).HasMaxLength(10)

			Me.Property(Function(t) t.SellerName).HasMaxLength(40)

			Me.Property(Function(t) t.SellerAddress1).HasMaxLength(40)

			Me.Property(Function(t) t.SellerAddress2).HasMaxLength(40)

			Me.Property(Function(t) t.SellerCity).HasMaxLength(20)

			Me.Property(Function(t) t.SellerState).HasMaxLength(2)

			Me.Property(Function(t) t.SellerZip).HasMaxLength(10)

			Me.Property(Function(t) t.PriorTitleNumber).HasMaxLength(20)

			' OdometerFlag holds at most two characters, and that limit is also checked during
			' validation.
			Me.Property(Function(t) t.OdometerFlag).HasMaxLength(2)

			Me.Property(Function(t) t.SalesTaxNumber).HasMaxLength(10)

			Me.Property(Function(t) t.Branded).HasMaxLength(30)

			Me.Property(Function(t) t.Notes1).HasMaxLength(35)

			Me.Property(Function(t) t.Notes2).HasMaxLength(35)

			Me.Property(Function(t) t.Notes3).HasMaxLength(35)

			Me.Property(Function(t) t.CancelledDescription).HasMaxLength(50)

			Me.Property(Function(t) t.RefundFlag).HasMaxLength(12)

			Me.Property(Function(t) t.DuplicateNumber).HasMaxLength(20)

			Me.Property(Function(t) t.InLieuOfNumber).HasMaxLength(20)

			Me.Property(Function(t) t.Trust1).HasMaxLength(30)

			Me.Property(Function(t) t.Trust2).HasMaxLength(30)

			Me.Property(Function(t) t.Trust3).HasMaxLength(30)

			Me.Property(Function(t) t.Trust4).HasMaxLength(30)

			' BrandAlpha is limited to one character like TypeCode, but it is not marked
			' fixed-length, so its column stays variable-width.
			Me.Property(Function(t) t.BrandAlpha).HasMaxLength(1)

			Me.Property(Function(t) t.Comments1).HasMaxLength(30)

			Me.Property(Function(t) t.Comments2).HasMaxLength(30)

			Me.Property(Function(t) t.Comments3).HasMaxLength(30)

			Me.Property(Function(t) t.ReturnToName).HasMaxLength(40)

			Me.Property(Function(t) t.ReturnToAddress1).HasMaxLength(40)

			Me.Property(Function(t) t.ReturnToAddress2).HasMaxLength(40)

			Me.Property(Function(t) t.ReturnToAddress3).HasMaxLength(40)

			Me.Property(Function(t) t.ReturnToCity).HasMaxLength(30)

			Me.Property(Function(t) t.ReturnToState).HasMaxLength(2)

			Me.Property(Function(t) t.ReturnToZip).HasMaxLength(10)

			Me.Property(Function(t) t.ReturnToPhone).HasMaxLength(22)

			' VesselType, HullType, PropType and EngineType are each capped at one character and
			' none is fixed-length.
			Me.Property(Function(t) t.VesselType).HasMaxLength(1)

			Me.Property(Function(t) t.HullType).HasMaxLength(1)

			Me.Property(Function(t) t.PropType).HasMaxLength(1)

			Me.Property(Function(t) t.EngineType).HasMaxLength(1)

			Me.Property(Function(t) t.PhoneNumber).HasMaxLength(22)

			Me.Property(Function(t) t.SellerName2).HasMaxLength(40)

			Me.Property(Function(t) t.InspectionType).HasMaxLength(50)

			Me.Property(Function(t) t.SurrenderReason).HasMaxLength(50)

			' Table & Column Mappings
			Me.ToTable("Titles")

			' Calling Property again for a property reuses the configuration built above it, so
			' each column name combines with the length rule set earlier. TitleId reads and writes
			' the column "ID", and renaming that column only needs this string changed.
			Me.Property(Function(t) t.TitleId).HasColumnName("ID")
			Me.Property(Function(t) t.Number).HasColumnName("Number")
			Me.Property(Function(t) t.TypeCode).HasColumnName("TypeCode")

			' IssueDate and the other properties with no length rule above get only a column name
			' here. Their store types come from Entity Framework conventions for their CLR types.
			Me.Property(Function(t) t.IssueDate).HasColumnName("IssueDate")
			Me.Property(Function(t) t.Color1).HasColumnName("Color1")
			Me.Property(Function(t) t.Color2).HasColumnName("Color2")
			Me.Property(Function(t) t.Make1).HasColumnName("Make1")
			Me.Property(Function(t) t.Make2).HasColumnName("Make2")
			Me.Property(Function(t) t.Year).HasColumnName("Year")
			Me.Property(Function(t) t.Body).HasColumnName("Body")
			Me.Property(Function(t) t.Model).HasColumnName("Model")
			Me.Property(Function(t) t.VIN).HasColumnName("VIN")
			Me.Property(Function(t) t.IsNew).HasColumnName("IsNew")
			Me.Property(Function(t) t.FactoryPrice).HasColumnName("FactoryPrice")
			Me.Property(Function(t) t.PurchaseDate).HasColumnName("PurchaseDate")
			Me.Property(Function(t) t.State).HasColumnName("State")
			Me.Property(Function(t) t.Country).HasColumnName("Country")
			Me.Property(Function(t) t.OwnerName).HasColumnName("OwnerName")
			Me.Property(Function(t) t.OwnerName2).HasColumnName("OwnerName2")
			Me.Property(Function(t) t.OwnerAddress1).HasColumnName("OwnerAddress1")
			Me.Property(Function(t) t.OwnerAddress2).HasColumnName("OwnerAddress2")
			Me.Property(Function(t) t.OwnerCity).HasColumnName("OwnerCity")
			Me.Property(Function(t) t.OwnerState).HasColumnName("OwnerState")
			Me.Property(Function(t) t.OwnerZip).HasColumnName("OwnerZip")
			Me.Property(Function(t) t.SellerName).HasColumnName("SellerName")
			Me.Property(Function(t) t.SellerAddress1).HasColumnName("SellerAddress1")
			Me.Property(Function(t) t.SellerAddress2).HasColumnName("SellerAddress2")
			Me.Property(Function(t) t.SellerCity).HasColumnName("SellerCity")
			Me.Property(Function(t) t.SellerState).HasColumnName("SellerState")
			Me.Property(Function(t) t.SellerZip).HasColumnName("SellerZip")
			Me.Property(Function(t) t.PriorTitleNumber).HasColumnName("PriorTitleNumber")
			Me.Property(Function(t) t.OdometerRead).HasColumnName("OdometerRead")
			Me.Property(Function(t) t.OdometerFlag).HasColumnName("OdometerFlag")
			Me.Property(Function(t) t.DamageDisclose).HasColumnName("DamageDisclose")
			Me.Property(Function(t) t.SalesTaxNumber).HasColumnName("SalesTaxNumber")
			Me.Property(Function(t) t.Fee).HasColumnName("Fee")
			Me.Property(Function(t) t.Branded).HasColumnName("Branded")
			' The column name is taken exactly as written. VINInspect maps to "VinInspect", which
			' differs from the property name only in letter case.
			Me.Property(Function(t) t.VINInspect).HasColumnName("VinInspect")
			Me.Property(Function(t) t.JTWROS).HasColumnName("JTWROS")
			Me.Property(Function(t) t.Notes1).HasColumnName("Notes1")
			Me.Property(Function(t) t.Notes2).HasColumnName("Notes2")
			Me.Property(Function(t) t.Notes3).HasColumnName("Notes3")
			Me.Property(Function(t) t.Released).HasColumnName("Released")
			Me.Property(Function(t) t.ReleasedDateTime).HasColumnName("ReleasedDateTime")
			Me.Property(Function(t) t.Weight).HasColumnName("Weight")
			Me.Property(Function(t) t.Cancelled).HasColumnName("Cancelled")
			Me.Property(Function(t) t.CancelledDateTime).HasColumnName("CancelledDateTime")
			Me.Property(Function(t) t.CancelledDescription).HasColumnName("CancelledDescription")
			Me.Property(Function(t) t.EnteredDateTime).HasColumnName("EnteredDateTime")
			Me.Property(Function(t) t.Paid).HasColumnName("Paid")
			Me.Property(Function(t) t.PaidDateTime).HasColumnName("PaidDateTime")
			Me.Property(Function(t) t.PaidBy).HasColumnName("PaidBy")
			Me.Property(Function(t) t.RefundFlag).HasColumnName("RefundFlag")
			' ReceiptId is bound to a column whose casing differs from the property, "ReceiptID".
			Me.Property(Function(t) t.ReceiptId).HasColumnName("ReceiptID")
			Me.Property(Function(t) t.DuplicateNumber).HasColumnName("DuplicateNumber")
			Me.Property(Function(t) t.InLieuOfNumber).HasColumnName("InLieuOfNumber")
			Me.Property(Function(t) t.Trust1).HasColumnName("Trust1")
			Me.Property(Function(t) t.Trust2).HasColumnName("Trust2")
			Me.Property(Function(t) t.Trust3).HasColumnName("Trust3")
			Me.Property(Function(t) t.Trust4).HasColumnName("Trust4")

			Me.Property(Function(t) t.BrandAlpha).HasColumnName("BrandAlpha")
			' BrandCode is only a plain column. The relationship to TitleBrandEntity set up at the
			' end of the constructor uses BrandCodeId instead, so changing BrandCode does not
			' change the linked brand.
			Me.Property(Function(t) t.BrandCode).HasColumnName("BrandCode")

			Me.Property(Function(t) t.Comments1).HasColumnName("Comments1")
			Me.Property(Function(t) t.Comments2).HasColumnName("Comments2")
			Me.Property(Function(t) t.Comments3).HasColumnName("Comments3")
			Me.Property(Function(t) t.GUIComments).HasColumnName("GUIComments")
			' DocumentId maps to a shorter column name, "DocID", so queries written against the
			' table must use that name.
			Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")

			Me.Property(Function(t) t.ReturnToName).HasColumnName("ReturnToName")
			Me.Property(Function(t) t.ReturnToAddress1).HasColumnName("ReturnToAddress1")
			Me.Property(Function(t) t.ReturnToAddress2).HasColumnName("ReturnToAddress2")
			Me.Property(Function(t) t.ReturnToAddress3).HasColumnName("ReturnToAddress3")
			Me.Property(Function(t) t.ReturnToCity).HasColumnName("ReturnToCity")
			Me.Property(Function(t) t.ReturnToState).HasColumnName("ReturnToState")
			Me.Property(Function(t) t.ReturnToZip).HasColumnName("ReturnToZip")
			Me.Property(Function(t) t.ReturnToPhone).HasColumnName("ReturnToPhone")

			Me.Property(Function(t) t.ReturnedByMail).HasColumnName("ReturnedByMail")
			Me.Property(Function(t) t.ReturnedInPerson).HasColumnName("ReturnedInPerson")
			Me.Property(Function(t) t.VesselType).HasColumnName("VesselType")
			Me.Property(Function(t) t.HullType).HasColumnName("HullType")
			Me.Property(Function(t) t.PropType).HasColumnName("PropType")
			Me.Property(Function(t) t.EngineType).HasColumnName("EngineType")
			Me.Property(Function(t) t.PhoneNumber).HasColumnName("PhoneNumber")


			' NoCharge, ReturnDate, IssuedBy and the two customer id properties below receive only
			' column names and no length rule.
			Me.Property(Function(t) t.NoCharge).HasColumnName("NoCharge")

			Me.Property(Function(t) t.ReturnDate).HasColumnName("ReturnDate")

			Me.Property(Function(t) t.IssuedBy).HasColumnName("IssuedBy")

			' SellerCustomerId and ReturnToCustomerId are mapped as plain columns. No relationship
			' is configured for them here, so no navigation or foreign key constraint comes from
			' this mapping.
			Me.Property(Function(t) t.SellerCustomerId).HasColumnName("SellerCustomerId")
			Me.Property(Function(t) t.ReturnToCustomerId).HasColumnName("ReturnToCustomerId")

			Me.Property(Function(t) t.SellerName2).HasColumnName("SellerName2")
			Me.Property(Function(t) t.InspectionType).HasColumnName("InspectionType")
			Me.Property(Function(t) t.Surrendered).HasColumnName("Surrendered")
			Me.Property(Function(t) t.SurrenderDateTime).HasColumnName("SurrenderDateTime")
			Me.Property(Function(t) t.SurrenderReason).HasColumnName("SurrenderReason")

			Me.Property(Function(t) t.LastModDateTime).HasColumnName("LastModDateTime")

			' VINValidationResponse has no HasMaxLength call above, so its size is left to the
			' convention for its type.
			Me.Property(Function(t) t.VINValidationResponse).HasColumnName("VINValidationResponse")

			' Relationships...

			Me.Property(Function(t) t.BrandCodeId).HasColumnName("BrandCodeId")


			' BrandCodeId is the nullable foreign key to TitleBrandEntity. HasOptional lets a
			' title exist with BrandCodeId set to Nothing, in which case TitleBrandEntity loads as
			' Nothing. WithMany with no argument lets many titles share one brand without giving
			' TitleBrandEntity a collection that points back to titles.
			Me.HasOptional(Of TitleBrandEntity)(Function(model As TitleEntity) model.TitleBrandEntity).WithMany().HasForeignKey(Of Integer?)(Function(parent As TitleEntity) parent.BrandCodeId)

		End Sub
	End Class
End Namespace
