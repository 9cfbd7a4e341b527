' Maps city entities to the Cities table and declares their one-to-many link to subdivisions.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class CityEntityMap
    Inherits EntityTypeConfiguration(Of CityEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.CityId)

      ' Properties
      Me.Property(Function(t) t.CityName).HasMaxLength(50)

      ' Table & Column Mappings
      Me.ToTable("Cities")
      Me.Property(Function(t) t.CityId).HasColumnName("CityID")
      Me.Property(Function(t) t.CityName).HasColumnName("CityName")

      ' Each city holds a collection of subdivisions; WithOptional with no argument gives a
      ' subdivision no navigation back to its city, and the nullable CityId foreign key lets a
      ' subdivision exist with no city.
      Me.HasMany(Function(model) DirectCast(model.Subdivisions, ICollection(Of SubdivisionEntity))) _
      .WithOptional() _
      .HasForeignKey(Of Integer?)(Function(reverse) reverse.CityId)
    End Sub
  End Class
End Namespace
