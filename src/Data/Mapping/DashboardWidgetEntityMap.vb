' Tells Entity Framework how to store DashboardWidgetEntity in the DashboardWidgets table. The
' constructor does all of the work: it sets the key, the table name, and each column's name, SQL
' type and required flag.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities

Namespace Data.Mapping
Public Class DashboardWidgetEntityMap
    Inherits EntityTypeConfiguration(Of DashboardWidgetEntity)

    <ExcludeFromCodeCoverage()>
    Public Sub New()
        HasKey(Function(x) x.Id)
        ToTable("DashboardWidgets")
        ' The database assigns Id on insert, so new entities can be added with Id left unset.
        [Property](Function(x) x.Id).HasColumnName("ID").IsRequired.HasColumnType("bigint").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
        [Property](Function(x) x.DashboardId).HasColumnName("DashboardID").IsRequired.HasColumnType("bigint")
        [Property](Function(x) x.WidgetId).HasColumnName("WidgetId").IsRequired.HasColumnType("bigint")
        ' Non-Unicode varchar stores the config as single-byte text, and IsRequired makes
        ' validation reject Nothing on save.
        [Property](Function(x) x.WidgetConfig).HasColumnName("WidgetConfig").IsRequired.IsUnicode(False).HasColumnType("varchar")
    End Sub
End Class
End Namespace
