' Maps UserPrintEntity onto the UserPrints table, where every column is required: the identity
' key, user, document, page, timestamp and workstation name.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class UserPrintEntityMap
		Inherits EntityTypeConfiguration(Of UserPrintEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("UserPrints")
			Me.HasKey(Function(x) x.UserPrintId)
			Me.Property(Function(x) x.UserPrintId).HasColumnName("UserPrintID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.UserId).HasColumnName("UserID").IsRequired().[HasColumnType]("int")
			' The DocumentId property maps to a column named DocID, so raw SQL and other mappings
			' must use DocID for this value.
			Me.Property(Function(x) x.DocumentId).HasColumnName("DocID").IsRequired().[HasColumnType]("int")
			Me.Property(Function(x) x.Page).HasColumnName("Page").IsRequired().[HasColumnType]("int")
			Me.Property(Function(x) x.DateStamp).HasColumnName("DateStamp").IsRequired().[HasColumnType]("datetime")
			' WorkStation is both required and capped at 75 non-Unicode characters, so a Nothing
			' value or a longer name fails validation on save.
			Me.Property(Function(x) x.WorkStation).HasColumnName("WorkStation").IsRequired().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(75)
		End Sub
	End Class
End Namespace
