' Maps workflow steps to the WorkflowSteps table. Each step has an identity key, a required name,
' long optional text fields, and flags for active state, sort position and whether a user defined
' it.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkflowStepEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowStepEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented Or ExcludeFromCodeCoverageReasons.NotUsed)>
		Public Sub New()
			' Primary Key
			ToTable("WorkflowSteps")
			HasKey(Function(x) x.Id)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Name is required and may be up to 250 non-Unicode characters, while Instance and
			' Description below allow up to 1000 and may be NULL.
			Me.Property(Function(x) x.Name).HasColumnName("Name").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
			Me.Property(Function(x) x.Instance).HasColumnName("Instance").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(1000)
			Me.Property(Function(x) x.Description).HasColumnName("Description").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(1000)
			' Active may be NULL, but IsUserDefined further down is required and must always hold
			' a value.
			Me.Property(Function(x) x.Active).HasColumnName("Active").IsOptional().HasColumnType("bit")
			Me.Property(Function(x) x.Sort).HasColumnName("Sort").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.IsUserDefined).HasColumnName("IsUserDefined").IsRequired().HasColumnType("bit")
		End Sub
	End Class
End Namespace
