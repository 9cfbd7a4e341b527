' Maps the workflow task entity to the WorkflowTasks table using TaskId as its key. Apart from the
' 20-character limit on TaskName, column types and nullability come from the entity's CLR types.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class WorkflowTaskEntityMap
        Inherits EntityTypeConfiguration(Of WorkflowTaskEntity)

        <ExcludeFromCodeCoverage>
        Public Sub New()
            ' Primary Key
            HasKey(Function(t) t.TaskId)

            ' Properties
            Me.Property(Function(t) t.TaskName).HasMaxLength(20)

            ' Table & Column Mappings
            ToTable("WorkflowTasks")
            ' The configuration calls add up on each property, so giving TaskName its length above
            ' and its column name here configures the same property.
            Me.Property(Function(t) t.TaskId).HasColumnName("TaskID")
            Me.Property(Function(t) t.TaskName).HasColumnName("TaskName")
            Me.Property(Function(t) t.ReportSort).HasColumnName("ReportSort")
            ' Group is a SQL keyword, but EF quotes column names in the SQL it generates, so the
            ' name can be mapped as it is.
            Me.Property(Function(t) t.Group).HasColumnName("Group")
            Me.Property(Function(t) t.Type).HasColumnName("Type")
            Me.Property(Function(t) t.TaskKey).HasColumnName("TaskKey")
        End Sub
    End Class
End Namespace
