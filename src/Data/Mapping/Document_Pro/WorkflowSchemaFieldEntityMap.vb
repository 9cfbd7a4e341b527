' Maps rows that attach fields to a workflow schema onto the WorkflowSchemaFields table. Each row
' has an identity key, optional SchemaID and FieldID columns, and three optional flags.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkflowSchemaFieldEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowSchemaFieldEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented Or ExcludeFromCodeCoverageReasons.NotUsed)>
		Public Sub New()
			' Primary Key
			ToTable("WorkflowSchemaFields")
			HasKey(Function(x) x.SchemaFieldId)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.SchemaFieldId).HasColumnName("SchemaFieldID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' SchemaID and FieldID are plain optional ints, and this class declares no
			' relationship for them.
			Me.Property(Function(x) x.SchemaId).HasColumnName("SchemaID").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.FieldId).HasColumnName("FieldID").IsOptional().HasColumnType("int")
			' The Required, ReKey and Warning flags are optional bits, so each can hold true,
			' false or NULL.
			Me.Property(Function(x) x.Required).HasColumnName("Required").IsOptional().HasColumnType("bit")
			Me.Property(Function(x) x.ReKey).HasColumnName("ReKey").IsOptional().HasColumnType("bit")
			Me.Property(Function(x) x.Warning).HasColumnName("Warning").IsOptional().HasColumnType("bit")
		End Sub
	End Class
End Namespace
