' Configures Entity Framework to store WidgetOptionEntity in the WidgetOptions table. Rows are
' keyed by dashboard, widget and widget document index together. The constructor sets that
' composite key, the table name, and each column's name, type and required flag.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities
Namespace Data.Mapping
    Public Class WidgetOptionEntityMap
        Inherits EntityTypeConfiguration(Of WidgetOptionEntity)

        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            HasKey(Function(x) New With {x.DashboardID, x.WidgetID, x.WidgetDocumentIndex})
            ToTable("WidgetOptions")
            ' None of the three key columns is generated by the database, so callers must set all
            ' of them before insert.
            [Property](Function(x) x.DashboardID).HasColumnName("DashboardID").IsRequired.HasColumnType("bigint").HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            [Property](Function(x) x.WidgetID).HasColumnName("WidgetID").IsRequired.HasColumnType("bigint").HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            [Property](Function(x) x.WidgetDocumentIndex).HasColumnName("WidgetDocumentIndex").IsRequired.HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            ' OptionKey is not part of the key, so each dashboard, widget and index triple holds
            ' just one OptionKey and OptionValue pair.
            [Property](Function(x) x.OptionKey).HasColumnName("OptionKey").IsRequired.IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
            [Property](Function(x) x.OptionValue).HasColumnName("OptionValue").IsRequired.IsUnicode(False).HasColumnType("varchar")
        End Sub

    End Class
End Namespace
