' Maps certificate types onto the TorrensCertificateTypes table, keyed by CertificateTypeID. Only
' the name is capped. ReportDefinitionID and InternalTypeID are mapped in this class as plain
' columns, with no relationship configured for them.
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
    Public Class TorrensCertificateTypeEntityMap

        Inherits EntityTypeConfiguration(Of TorrensCertificateTypeEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DefaultConstructors)>
        Public Sub New()
            Me.HasKey(Function(t) t.CertificateTypeID)
            ' CertificateTypeName is capped at 50 characters but not marked required, so it may be
            ' saved as Nothing.
            Me.Property(Function(t) t.CertificateTypeName).HasMaxLength(50)

            Me.ToTable("TorrensCertificateTypes")
            Me.Property(Function(t) t.CertificateTypeID).HasColumnName("CertificateTypeID")
            Me.Property(Function(t) t.CertificateTypeName).HasColumnName("CertificateTypeName")
            Me.Property(Function(t) t.Active).HasColumnName("Active")
            Me.Property(Function(t) t.ReportDefinitionID).HasColumnName("ReportDefinitionID")
            Me.Property(Function(t) t.InternalTypeID).HasColumnName("InternalTypeID")
        End Sub
    End Class
End Namespace
