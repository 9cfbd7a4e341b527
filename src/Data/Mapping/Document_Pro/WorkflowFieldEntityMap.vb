' Maps WorkflowFieldEntity onto the WorkflowFields table. FieldId is the key, four string
' properties get length caps, and every property is given an explicit column name. Lengths are set
' first and names second, in separate calls on the same properties.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
	Public Class WorkflowFieldEntityMap
		Inherits EntityTypeConfiguration(Of WorkflowFieldEntity)
		<ExcludeFromCodeCoverage>
		Sub New()
			' Primary Key
			Me.HasKey(Function(t) t.FieldId)

			' Properties
			Me.Property(Function(t) t.FieldName) _
				.HasMaxLength(50)

			Me.Property(Function(t) t.FieldKey) _
				.HasMaxLength(25)

			Me.Property(Function(t) t.ControlName) _
				.HasMaxLength(50)

			Me.Property(Function(t) t.ParentControl) _
				.HasMaxLength(50)

			' Table & Column Mappings
			Me.ToTable("WorkflowFields")

			Me.Property(Function(t) t.FieldId) _
				.HasColumnName("FieldId")

			' Each Property call returns the configuration already created for that property, so
			' the HasMaxLength settings above still apply alongside these column names.
			Me.Property(Function(t) t.FieldName) _
				.HasColumnName("FieldName")

			Me.Property(Function(t) t.FieldKey) _
				.HasColumnName("FieldKey")

			Me.Property(Function(t) t.ControlName) _
				.HasColumnName("ControlName")

			Me.Property(Function(t) t.ParentControl) _
				.HasColumnName("ParentControl")

			Me.Property(Function(t) t.MinAutoIndexConfidence) _
				.HasColumnName("MinAutoIndexConfidence")

			Me.Property(Function(t) t.IsContainer) _
				.HasColumnName("IsContainer")

			Me.Property(Function(t) t.AllowUserMaintenance) _
				.HasColumnName("AllowUserMaintenance")
		End Sub
	End Class
End Namespace
