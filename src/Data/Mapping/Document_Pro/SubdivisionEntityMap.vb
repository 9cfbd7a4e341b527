' Maps SubdivisionEntity to the Subdivisions table keyed by SubdivisionId. It caps the text fields
' and maps Name and Code to the SubdivisionName and SubCode columns. All other properties use
' columns whose names match their own.
Imports System.Data.Entity.ModelConfiguration
Imports BrateNoCommon.Entities.DocumentPro
Imports System.Data.Entity

Namespace Data.Mapping.Document_Pro
Public Class SubdivisionEntityMap
    Inherits EntityTypeConfiguration(Of SubdivisionEntity)

    <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()
        ' Primary Key
        Me.HasKey(Function(t) t.SubdivisionId)

        ' Properties
        Me.Property(Function(t) t.Name) _
            .HasMaxLength(70)

        Me.Property(Function(t) t.Code) _
            .HasMaxLength(10)

        ' Twp and Rge take up to five characters each and Sec takes two, so longer values exceed
        ' the model's declared column size.
        Me.Property(Function(t) t.Twp) _
            .HasMaxLength(5)

        Me.Property(Function(t) t.Rge) _
            .HasMaxLength(5)

        Me.Property(Function(t) t.Sec) _
            .HasMaxLength(2)

        Me.Property(Function(t) t.Description) _
            .HasMaxLength(50)

        ' Table & Column Mappings
        Me.ToTable("Subdivisions")
        Me.Property(Function(t) t.SubdivisionId).HasColumnName("SubdivisionID")
        Me.Property(Function(t) t.CityId).HasColumnName("CityID")
        ' Name and Code are the only properties here whose column names differ from the property
        ' names by more than letter case.
        Me.Property(Function(t) t.Name).HasColumnName("SubdivisionName")
        Me.Property(Function(t) t.Code).HasColumnName("SubCode")
        Me.Property(Function(t) t.Twp).HasColumnName("Twp")
        Me.Property(Function(t) t.Rge).HasColumnName("Rge")
        Me.Property(Function(t) t.Sec).HasColumnName("Sec")
        Me.Property(Function(t) t.Condo).HasColumnName("Condo")
        Me.Property(Function(t) t.JurisdictionId).HasColumnName("JurisdictionID")
        Me.Property(Function(t) t.Description).HasColumnName("Description")
        ' Notes has no length cap set, unlike Description, which holds 50.
        Me.Property(Function(t) t.Notes).HasColumnName("Notes")
    End Sub
End Class
End Namespace
