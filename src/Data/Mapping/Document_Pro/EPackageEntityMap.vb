' Configures how EF maps the package entity to the ePackage table. The first block sets the key,
' string lengths and required flags, and the second gives each property its column name. Calling
' Property twice on the same member adds to one configuration, so the two blocks combine and
' neither overrides the other. Properties with no type or length set here, such as
' DateTimeReceived or WorkflowTaskID, follow EF's conventions.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class EPackageEntityMap
        Inherits EntityTypeConfiguration(Of EPackageEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.EPackageID)

            ' Properties
            Me.Property(Function(t) t.PackageNumber).IsRequired().HasMaxLength(150)
            ' By default, EF checks length limits during validation on SaveChanges, so a
            ' 51-character SubmitterName is rejected before any SQL runs; none of these strings is
            ' marked IsRequired.
            Me.Property(Function(t) t.SubmitterName).HasMaxLength(50)
            Me.Property(Function(t) t.XMLRelativePath).HasMaxLength(250)
            Me.Property(Function(t) t.XMLFileName).HasMaxLength(150)
            Me.Property(Function(t) t.ContactName).HasMaxLength(50)
            Me.Property(Function(t) t.ContactType).HasMaxLength(25)
            Me.Property(Function(t) t.ContactValue).HasMaxLength(50)
            ' Unlike the strings above, this one is non-Unicode varchar(100) and required, and
            ' IsGovToGov is a required bit, so both columns are NOT NULL.
            Me.Property(Function(t) t.GovToGovePackageFileName).HasMaxLength(100).IsUnicode(False).HasColumnType("varchar").IsRequired
            Me.Property(Function(t) t.IsGovToGov).HasColumnType("bit").IsRequired

            ' Table And column mappings
            Me.ToTable("ePackage")
            ' Most column names repeat the property names, which keeps the mapping fixed if a
            ' property is renamed; ePackageID and eVendorID differ from their properties only in
            ' the case of the leading e.
            Me.Property(Function(t) t.EPackageID).HasColumnName("ePackageID")
            Me.Property(Function(t) t.EVendorID).HasColumnName("eVendorID")
            Me.Property(Function(t) t.StatusID).HasColumnName("StatusID")
            Me.Property(Function(t) t.PackageNumber).HasColumnName("PackageNumber")
            Me.Property(Function(t) t.SubmitterName).HasColumnName("SubmitterName")
            Me.Property(Function(t) t.DateTimeReceived).HasColumnName("DateTimeReceived")
            Me.Property(Function(t) t.XMLRelativePath).HasColumnName("XMLRelativePath")
            Me.Property(Function(t) t.XMLFileName).HasColumnName("XMLFileName")
            Me.Property(Function(t) t.WorkflowTaskID).HasColumnName("WorkflowTaskID")
            Me.Property(Function(t) t.ContactName).HasColumnName("ContactName")
            Me.Property(Function(t) t.ContactType).HasColumnName("ContactType")
            Me.Property(Function(t) t.ContactValue).HasColumnName("ContactValue")
            Me.Property(Function(t) t.DocumentCount).HasColumnName("DocumentCount")
            Me.Property(Function(t) t.GovToGovePackageFileName).HasColumnName("GovToGovePackageFileName")
            Me.Property(Function(t) t.IsGovToGov).HasColumnName("IsGovToGov")
        End Sub
    End Class
End Namespace
