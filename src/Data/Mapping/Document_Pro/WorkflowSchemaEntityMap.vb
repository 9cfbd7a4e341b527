' Maps the workflow schema entity to the WorkflowSchemas table. Besides the identity key and a
' short name, it holds a set of helper settings: two optional ids and five required bit flags.
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports System.CodeDom.Compiler
Namespace Data.Mapping.Document_Pro
	<GeneratedCodeAttribute("EF.Reverse.POCO.Generator", "2.19.2.0")>
	Public Class WorkflowSchemaEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowSchemaEntity)

		Public Sub New()
			' Primary Key
			ToTable("WorkflowSchemas")
			' SchemaID is the identity key, and the database assigns it when a row is inserted.
			HasKey(Function(x) x.SchemaId)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.SchemaId).HasColumnName("SchemaID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' The schema name is capped at 20 non-Unicode characters and may be NULL.
			Me.Property(Function(x) x.SchemaName).HasColumnName("SchemaName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(20)
			' The property name HelperDepartmentID differs from the column name HelperDeptID, so
			' queries and raw SQL must use the column name.
			Me.Property(Function(x) x.HelperDepartmentID).HasColumnName("HelperDeptID").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.HelperInstrumentID).HasColumnName("HelperInstrumentID").IsOptional().HasColumnType("int")
			' This flag and the four below it are required bits, so each row must carry a true or
			' false value and never NULL.
			Me.Property(Function(x) x.HelperPrivateImage).HasColumnName("HelperPrivateImage").IsRequired().HasColumnType("bit")
			Me.Property(Function(x) x.HelperSameBookPageAsParent).HasColumnName("HelperSameBookPageAsParent").IsRequired().HasColumnType("bit")
			Me.Property(Function(x) x.HelperIndexFileNumberOnParent).HasColumnName("HelperIndexFileNumberOnParent").IsRequired().HasColumnType("bit")
			Me.Property(Function(x) x.HelperSameDocumentAsParent).HasColumnName("HelperSameDocumentAsParent").IsRequired().HasColumnType("bit")
			Me.Property(Function(x) x.HelperRelateToParentDocument).HasColumnName("HelperRelateToParentDocument").IsRequired().HasColumnType("bit")
		End Sub
	End Class
End Namespace
