' Maps the internal certificate type lookup onto the TorrensCertificateInternalTypes table, keyed
' by InternalTypeID with a required Name.
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
    Public Class TorrensCertificateInternalTypeEntityMap

        Inherits EntityTypeConfiguration(Of TorrensCertificateInternalTypeEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DefaultConstructors)>
        Public Sub New()
            Me.HasKey(Function(t) t.InternalTypeID)
            ' IsRequired makes Name non-nullable, so saving an entity whose Name is Nothing, or
            ' longer than 50 characters, fails validation.
            Me.Property(Function(t) t.Name).IsRequired().HasMaxLength(50)

            Me.ToTable("TorrensCertificateInternalTypes")
            Me.Property(Function(t) t.InternalTypeID).HasColumnName("InternalTypeID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
        End Sub
    End Class
End Namespace
