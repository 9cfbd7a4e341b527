' Maps the Torrens certificate entity onto the TorrensCertificates table for Entity Framework's
' Code First model. All the work happens in the constructor. It names the primary key, caps the
' lengths of the string properties, then binds the table and each property to a column. Each
' Property call for the same member returns the same configuration, so a length set in the first
' block and a column name set in the second both apply to one column.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' The class takes effect only once an instance is added to a model builder's configurations,
    ''' and it holds no state beyond what its constructor configures.
    ''' </summary>
    Public Class TorrensCertificateEntityMap

        Inherits EntityTypeConfiguration(Of TorrensCertificateEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            ' CertificateID alone identifies a row, so Entity Framework tracks, updates and
            ' deletes certificates by this value.
            Me.HasKey(Function(t) t.CertificateID)
            ' These caps drive save-time validation and, where the schema is generated, column
            ' sizes. A 51-character CertificateNumber fails validation when saved, while
            ' properties given no cap here keep the default length.
            Me.Property(Function(t) t.CertificateNumber).HasMaxLength(50)
            Me.Property(Function(t) t.Owner).HasMaxLength(450)
            Me.Property(Function(t) t.OwnerAddress).HasMaxLength(150)
            Me.Property(Function(t) t.OwnerCity).HasMaxLength(50)
            Me.Property(Function(t) t.OwnerCounty).HasMaxLength(50)
            Me.Property(Function(t) t.OwnerType).HasMaxLength(50)
            Me.Property(Function(t) t.OwnerZip).HasMaxLength(30)
            Me.Property(Function(t) t.FileNumber).HasMaxLength(20)
            Me.Property(Function(t) t.Volume).HasMaxLength(20)
            Me.Property(Function(t) t.Page).HasMaxLength(20)
            Me.Property(Function(t) t.TypeReferenceNumber).HasMaxLength(150)

            Me.ToTable("TorrensCertificates")
            Me.Property(Function(t) t.CertificateID).HasColumnName("CertificateID")
            ' Here the property name and the column differ, so this line is what lets
            ' DeedDocumentID reach the DeedDocID column. Most other lines restate the default,
            ' which would already be the property name.
            Me.Property(Function(t) t.DeedDocumentID).HasColumnName("DeedDocID")
            Me.Property(Function(t) t.CertificateNumber).HasColumnName("CertificateNumber")
            Me.Property(Function(t) t.CertificateDate).HasColumnName("CertificateDate")
            Me.Property(Function(t) t.CertificateType).HasColumnName("CertificateType")
            Me.Property(Function(t) t.Owner).HasColumnName("Owner")
            Me.Property(Function(t) t.OwnerAddress).HasColumnName("OwnerAddress")
            Me.Property(Function(t) t.OwnerCity).HasColumnName("OwnerCity")
            Me.Property(Function(t) t.OwnerCounty).HasColumnName("OwnerCounty")
            Me.Property(Function(t) t.OwnerState).HasColumnName("OwnerState")
            Me.Property(Function(t) t.OwnerType).HasColumnName("OwnerType")
            Me.Property(Function(t) t.ConsiderationType).HasColumnName("ConsiderationType")
            Me.Property(Function(t) t.Consideration).HasColumnName("Consideration")
            Me.Property(Function(t) t.Legal).HasColumnName("Legal")
            Me.Property(Function(t) t.Status).HasColumnName("Status")
            Me.Property(Function(t) t.CancelledDate).HasColumnName("CancelledDate")
            Me.Property(Function(t) t.CancelledByUser).HasColumnName("CancelledByUser")
            Me.Property(Function(t) t.OwnerZip).HasColumnName("OwnerZip")
            Me.Property(Function(t) t.RecordedDocID).HasColumnName("RecordedDocID")
            Me.Property(Function(t) t.FileNumber).HasColumnName("FileNumber")
            Me.Property(Function(t) t.Volume).HasColumnName("Volume")
            Me.Property(Function(t) t.Page).HasColumnName("Page")
            Me.Property(Function(t) t.Notes).HasColumnName("Notes")
            Me.Property(Function(t) t.TypeReferenceNumber).HasColumnName("TypeReferenceNumber")
            Me.Property(Function(t) t.AutoUpdateDocument).HasColumnName("AutoUpdateDocument")
            Me.Property(Function(t) t.LastModDateTime).HasColumnName("LastModDateTime")
        End Sub
    End Class
End Namespace
