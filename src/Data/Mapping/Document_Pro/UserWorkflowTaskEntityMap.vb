' Tells Entity Framework how to store the link between a user and a workflow task in the
' UserWorkflowTasks table. The constructor only records settings, and EF applies them when it
' builds the model.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Data.Mapping.Document_Pro
	Public Class UserWorkflowTaskEntityMap
		Inherits EntityTypeConfiguration(Of UserWorkflowTaskEntity)

		Public Sub New()
			' Primary Key
			ToTable("UserWorkflowTasks")
			' UserWorkflowTaskID is an identity key, so the database assigns it on insert and EF
			' reads the value back after SaveChanges.
			HasKey(Function(x) x.UserWorkflowTaskId)

			' Properties
			' Table & Column Mappings
			Me.Property(Function(x) x.UserWorkflowTaskId).HasColumnName("UserWorkflowTaskID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			Me.Property(Function(x) x.UserId).HasColumnName("UserID").IsOptional().HasColumnType("int")
			Me.Property(Function(x) x.TaskId).HasColumnName("TaskID").IsOptional().HasColumnType("int")

			Me.Property(Function(x) x.DefaultView).HasColumnName("DefaultView").IsOptional().HasColumnType("bit")
		End Sub
	End Class
End Namespace
