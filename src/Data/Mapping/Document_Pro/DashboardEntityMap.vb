' Maps the dashboard entity onto the Dashboards table, fixing each column's name, SQL type,
' nullability and length in the constructor.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
 Public Class DashboardEntityMap
  Inherits EntityTypeConfiguration(Of DashboardEntity)

  <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.None)>
  Public Sub New()
   Me.HasKey(Function(x) x.Id)
   Me.ToTable("Dashboards")
    ' The bigint ID is an identity column: the database assigns it on insert, and EF reads it back
    ' into Id after saving.
    Me.Property(Function(x) x.Id).
        HasColumnName("ID").
        IsRequired.
        HasColumnType("bigint").
        HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
    Me.Property(Function(x) x.Name).
        HasColumnName("Name").
        IsRequired.
        IsUnicode(False).
        HasColumnType("varchar").
        HasMaxLength(50)
    Me.Property(Function(x) x.UserId).
        HasColumnName("UserID").
        IsOptional.
        HasColumnType("int")
    ' The property IsShared is stored in a column named Shared, so SQL written against the table
    ' must use Shared.
    Me.Property(Function(x) x.IsShared).
        HasColumnName("Shared").
        IsRequired.
        HasColumnType("bit")
    ' No maximum length is set, so EF performs no length check on the configuration text, unlike
    ' Name's 50-character limit.
    Me.Property(Function(x) x.DashboardConfig).
        HasColumnName("DashboardConfig").
        IsRequired.
        IsUnicode(False).
        HasColumnType("varchar")
  End Sub
 End Class
End Namespace
