' Maps the report sub-definition entity onto the ReportSubDefinitions table. Name is limited to 50
' characters, and every property is mapped to a column of the same name.
Imports DocuProCommon.Enums
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration

Namespace Data.Mapping.Document_Pro

    Public Class ReportSubDefinitionEntityMap
        Inherits EntityTypeConfiguration(Of ReportSubDefinitionEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key
            Me.HasKey(Function(t) t.ReportSubDefinitionID)

            ' Properties
            Me.Property(Function(t) t.Name).HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("ReportSubDefinitions")
            Me.Property(Function(t) t.ReportSubDefinitionID).HasColumnName("ReportSubDefinitionID")
            ' ReportDefinitionID uses the same column name as the ReportDefinitions key. This
            ' class configures no relationship between the two tables.
            Me.Property(Function(t) t.ReportDefinitionID).HasColumnName("ReportDefinitionID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.LayoutData).HasColumnName("LayoutData")

        End Sub

    End Class

End Namespace
