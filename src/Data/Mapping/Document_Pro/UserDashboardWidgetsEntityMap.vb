' Maps the user dashboard widget entity to the UserDashboardWidgets table. Each row holds bigint
' dashboard and widget IDs, an optional user ID, a document name and two required int values,
' DisplayStack and DisplayIndex.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
 Public Class UserDashboardWidgetsEntityMap
  Inherits EntityTypeConfiguration(Of UserDashboardWidgetEntity)

  <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.None)>
  Public Sub New()
   Me.HasKey(Function(x) x.Id)
   Me.ToTable("UserDashboardWidgets")
    ' Id is a database-generated bigint identity, and EF fills it in after the row is inserted.
    Me.Property(Function(x) x.Id).
        HasColumnName("ID").
        IsRequired.
        HasColumnType("bigint").
        HasDatabaseGeneratedOption(ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
    Me.Property(Function(x) x.DashboardId).
        HasColumnName("DashboardId").
        IsRequired.
        HasColumnType("bigint")
    ' UserID is the only nullable column here, so a row may be saved without a user ID.
    Me.Property(Function(x) x.UserId).
        HasColumnName("UserID").
        IsOptional.
        HasColumnType("int")
    Me.Property(Function(x) x.WidgetId).
        HasColumnName("WidgetId").
        IsRequired.
        HasColumnType("bigint")
    ' DocumentName is required but has no length limit, so a null value fails validation and no
    ' length check applies.
    Me.Property(Function(x) x.DocumentName).
        HasColumnName("DocumentName").
        IsRequired.
        IsUnicode(False).
        HasColumnType("varchar")
    Me.Property(Function(x) x.DisplayStack).
        HasColumnName("DisplayStack").
        IsRequired.
        HasColumnType("int")
    Me.Property(Function(x) x.DisplayIndex).
        HasColumnName("DisplayIndex").
        IsRequired.
        HasColumnType("int")
  End Sub
 End Class
End Namespace
