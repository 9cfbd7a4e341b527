' Maps AutoIndexPromptTypeEntity to the AutoIndexPromptTypes table. Unlike most tables here, its
' key is not generated by the database. Its four text columns are length-limited and left
' optional.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class AutoIndexPromptTypeEntityMap
    Inherits EntityTypeConfiguration(Of AutoIndexPromptTypeEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.PromptTypeId)

        ' With DatabaseGeneratedOption.None, EF sends the PromptTypeId set on a new entity as is.
        ' The caller must choose the value, and a context tracks only one entity per key value.
        Me.Property(Function(t) t.PromptTypeId).HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None)
        ' None of these four text properties is marked required, so each may be null; only their
        ' lengths are capped.
        Me.Property(Function(t) t.Prompt).HasMaxLength(255)
        Me.Property(Function(t) t.DialogForm).HasMaxLength(75)
        Me.Property(Function(t) t.Title).HasMaxLength(75)
        Me.Property(Function(t) t.AlertControl).HasMaxLength(75)

        Me.ToTable("AutoIndexPromptTypes")
        Me.Property(Function(t) t.PromptTypeId).HasColumnName("PromptTypeID")
        Me.Property(Function(t) t.Prompt).HasColumnName("Prompt")
        Me.Property(Function(t) t.DialogForm).HasColumnName("DialogForm")
        Me.Property(Function(t) t.Title).HasColumnName("Title")
        Me.Property(Function(t) t.AlertControl).HasColumnName("AlertControl")

    End Sub
End Class
End Namespace
