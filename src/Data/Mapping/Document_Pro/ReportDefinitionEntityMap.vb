' Maps the report definition entity onto the ReportDefinitions table. It limits Name to 50
' characters and Description to 1024. ReportType and LayoutData get no length rule here, so their
' size comes from EF conventions for their types.
Imports DocuProCommon.Enums
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration

Namespace Data.Mapping.Document_Pro

    Public Class ReportDefinitionEntityMap
        Inherits EntityTypeConfiguration(Of ReportDefinitionEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key
            Me.HasKey(Function(t) t.ReportDefinitionId)

            ' Properties
            Me.Property(Function(t) t.Name).HasMaxLength(50)
            Me.Property(Function(t) t.Description).HasMaxLength(1024)

            ' Table & Column Mappings
            Me.ToTable("ReportDefinitions")
            ' The property is spelled ReportDefinitionId but the column is ReportDefinitionID.
            ' This line pins the column name so the two spellings do not have to match.
            Me.Property(Function(t) t.ReportDefinitionId).HasColumnName("ReportDefinitionID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Description).HasColumnName("Description")
            Me.Property(Function(t) t.ReportType).HasColumnName("ReportType")
            Me.Property(Function(t) t.LayoutData).HasColumnName("LayoutData")

        End Sub

    End Class


End Namespace
