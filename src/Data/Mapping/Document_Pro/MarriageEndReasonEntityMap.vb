' Maps MarriageEndReasonEntity to the MarriageEndReasons table keyed by ReasonID, capping Reason
' at 50 characters.
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
Public Class MarriageEndReasonEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of MarriageEndReasonEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        'Primary Key
        Me.HasKey(Function(t As MarriageEndReasonEntity) t.ReasonID)

        ' Properties
        Me.Property(Function(t As MarriageEndReasonEntity) t.Reason).HasMaxLength(50)

        ' Table & Column Mappings
        Me.ToTable("MarriageEndReasons")
        ' Reason is not required, so it may be Nothing; only its length is validated.
        Me.Property(Function(t As MarriageEndReasonEntity) t.ReasonID).HasColumnName("ReasonID")
        Me.Property(Function(t As MarriageEndReasonEntity) t.Reason).HasColumnName("Reason")
        ' Active and ExportValue carry no length or required rule and map to columns of the same
        ' name.
        Me.Property(Function(t As MarriageEndReasonEntity) t.Active).HasColumnName("Active")
        Me.Property(Function(t As MarriageEndReasonEntity) t.ExportValue).HasColumnName("ExportValue")

    End Sub
End Class
End Namespace
