' Maps FormOptionEntity to the FormOptions table. FormID is the key but is not database generated,
' so callers must assign a unique FormID themselves before inserting.
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
Public Class FormOptionEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of FormOptionEntity)

    <ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t As FormOptionEntity) t.FormID)

        ' Properties
        Me.Property(Function(t As FormOptionEntity) t.FormID).HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.None)
        ' FormName may not be Nothing and may hold at most 75 characters; EF validation rejects
        ' either case on save.
        Me.Property(Function(t As FormOptionEntity) t.FormName).IsRequired().HasMaxLength(75)

        ' Table & Column Mappings
        Me.ToTable("FormOptions")
        Me.Property(Function(t As FormOptionEntity) t.FormID).HasColumnName("FormID")
        Me.Property(Function(t As FormOptionEntity) t.FormName).HasColumnName("FormName")
    End Sub
End Class
End Namespace
