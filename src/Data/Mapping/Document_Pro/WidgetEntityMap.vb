' Maps the widget entity to the Widgets table. It has a bigint identity key, a required name and
' two extra columns.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WidgetEntityMap
		Inherits EntityTypeConfiguration(Of WidgetEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented)>
		Public Sub New()
			' Primary Key
			HasKey(Function(x) x.Id)

			' Properties
			' Table & Column Mappings
			ToTable("Widgets")
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("bigint").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.Name).HasColumnName("Name").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
			' Despite the Id suffix, this is an optional varchar(50) string, not a numeric foreign
			' key.
			Me.Property(Function(x) x.ViewSecurityKeyId).HasColumnName("ViewSecurityKeyID").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
			' No IsRequired or IsOptional is set, so whether the int column allows NULL follows
			' the CLR type of InternalKey.
			Me.Property(Function(x) x.InternalKey).HasColumnName("InternalKey").HasColumnType("int")
		End Sub
	End Class
End Namespace
