' Maps the ordered list of tasks belonging to a workflow schema onto the WorkflowSchemaTasks
' table. Each row links a schema to a task and stores its position and a due time.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkflowSchemaTaskEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowSchemaTaskEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented Or ExcludeFromCodeCoverageReasons.NotUsed)>
		Public Sub New()
			' Primary Key
			ToTable("WorkflowSchemaTasks")
			HasKey(Function(x) x.WorkflowSchemaTaskId)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.WorkflowSchemaTaskId).HasColumnName("WorkflowSchemaTaskID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.SchemaId).HasColumnName("SchemaID").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.TaskId).HasColumnName("TaskID").IsOptional().HasColumnType("int")
			' TaskOrder and DueInHours are optional ints, and this mapping enforces no range or
			' uniqueness on either one.
			Me.Property(Function(x) x.TaskOrder).HasColumnName("TaskOrder").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.DueInHours).HasColumnName("DueInHours").IsOptional().HasColumnType("int")
		End Sub
	End Class
End Namespace
