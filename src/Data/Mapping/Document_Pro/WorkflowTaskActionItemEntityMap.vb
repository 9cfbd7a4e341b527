' Maps the link between workflow tasks and action items onto the WorkflowTaskActionItems table,
' using a surrogate identity key.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkflowTaskActionItemEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowTaskActionItemEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented Or ExcludeFromCodeCoverageReasons.NotUsed)>
		Public Sub New()
			' Primary Key
			ToTable("WorkflowTaskActionItems")
			HasKey(Function(x) x.Id)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Both ids are required, but the key is the surrogate Id, so this mapping does not
			' stop the same task and action item pair from being stored twice.
			Me.Property(Function(x) x.TaskId).HasColumnName("TaskID").IsRequired().HasColumnType("int")
			Me.Property(Function(x) x.ActionItemId).HasColumnName("ActionItemID").IsRequired().HasColumnType("int")
		End Sub
	End Class
End Namespace
