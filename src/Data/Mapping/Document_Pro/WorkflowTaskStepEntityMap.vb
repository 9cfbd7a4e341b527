' Maps the link between workflow tasks and workflow steps onto the WorkflowTaskSteps table, using
' a surrogate identity key.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkflowTaskStepEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowTaskStepEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented Or ExcludeFromCodeCoverageReasons.NotUsed)>
		Public Sub New()
			' Primary Key
			ToTable("WorkflowTaskSteps")
			HasKey(Function(x) x.Id)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' Both ids are required ints, and a given pair is not unique under this key.
			Me.Property(Function(x) x.WorkflowTaskId).HasColumnName("WorkflowTaskID").IsRequired().HasColumnType("int")
			Me.Property(Function(x) x.WorkflowStepId).HasColumnName("WorkflowStepID").IsRequired().HasColumnType("int")
		End Sub
	End Class
End Namespace
