' Maps BirthAndDeathEntity to the BirthAndDeath table. The constructor sets the key, then the
' string length caps, then each column name, and finally a required link to MaritalStatusEntity
' through MaritalStatusId. Length and name calls for one property add to the same configuration,
' so splitting them into two blocks changes nothing. Most text columns are optional;
' MaritalStatusId and SurvivingSpouseName are the only columns forced to be non-null.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class BirthAndDeathEntityMap
    Inherits EntityTypeConfiguration(Of BirthAndDeathEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.BirthDeathId)

        Me.Property(Function(t) t.Mother).HasMaxLength(100)
        Me.Property(Function(t) t.Father).HasMaxLength(100)
        Me.Property(Function(t) t.Gender).HasMaxLength(7)
        ' SSN here and Ssn in the column block name the same member, since Visual Basic
        ' identifiers are case-insensitive.
        Me.Property(Function(t) t.SSN).HasMaxLength(50)
        Me.Property(Function(t) t.CityBirth).HasMaxLength(50)
        Me.Property(Function(t) t.CountyBirth).HasMaxLength(50)
        Me.Property(Function(t) t.RecordType).HasMaxLength(10)
        Me.Property(Function(t) t.FirstName).HasMaxLength(50)
        Me.Property(Function(t) t.MiddleName).HasMaxLength(50)
        Me.Property(Function(t) t.LastName).HasMaxLength(50)
        Me.Property(Function(t) t.PlaceOfDeath).HasMaxLength(250)
        Me.Property(Function(t) t.Cemetery).HasMaxLength(100)
        Me.Property(Function(t) t.Plot).HasMaxLength(20)
        Me.Property(Function(t) t.Informant).HasMaxLength(125)
        Me.Property(Function(t) t.Suffix).HasMaxLength(25)
        ' This call sets no facet; the column name and required flag for MaritalStatusId come
        ' later.
        Me.Property(Function(t) t.MaritalStatusId)
        Me.Property(Function(t) t.SurvivingSpouseName).HasMaxLength(100)

        Me.ToTable("BirthAndDeath")
        Me.Property(Function(t) t.BirthDeathId).HasColumnName("BirthDeathID")
        ' DocumentId is stored in the DocID column.
        Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
        Me.Property(Function(t) t.Mother).HasColumnName("Mother")
        Me.Property(Function(t) t.Father).HasColumnName("Father")
        Me.Property(Function(t) t.Gender).HasColumnName("Gender")
        Me.Property(Function(t) t.Ssn).HasColumnName("Ssn")
        ' BirthDate and DeathDate get column names only; whether they accept null follows from the
        ' entity's property types.
        Me.Property(Function(t) t.BirthDate).HasColumnName("BirthDate")
        Me.Property(Function(t) t.DeathDate).HasColumnName("DeathDate")
        Me.Property(Function(t) t.CityBirth).HasColumnName("CityBirth")
        Me.Property(Function(t) t.CountyBirth).HasColumnName("CountyBirth")
        Me.Property(Function(t) t.RecordType).HasColumnName("RecordType")
        Me.Property(Function(t) t.FirstName).HasColumnName("FirstName")
        Me.Property(Function(t) t.MiddleName).HasColumnName("MiddleName")
        Me.Property(Function(t) t.LastName).HasColumnName("LastName")
        Me.Property(Function(t) t.PlaceOfDeath).HasColumnName("PlaceOfDeath")
        Me.Property(Function(t) t.Cemetery).HasColumnName("Cemetery")
        Me.Property(Function(t) t.Plot).HasColumnName("Plot")
        Me.Property(Function(t) t.Informant).HasColumnName("Informant")
        Me.Property(Function(t) t.Suffix).HasColumnName("Suffix")
        ' MaritalStatusId is required here and also serves as the foreign key below, so every row
        ' must name a marital status.
        Me.Property(Function(t) t.MaritalStatusId).HasColumnName("MaritalStatusID").IsRequired
        ' Combined with the earlier 100-character cap, SurvivingSpouseName becomes a required
        ' non-Unicode column of up to 100 characters. An empty string still passes the non-null
        ' rule, but Nothing does not.
        Me.Property(Function(t) t.SurvivingSpouseName).HasColumnName("SurvivingSpouseName").IsUnicode(False).IsRequired

        ' The relationship runs one way: each record has one required MaritalStatusEntity, and
        ' many records may share it. No collection is declared on the other side. EF's default
        ' conventions turn on cascade delete for required relationships like this one.
        Me.HasRequired(Of MaritalStatusEntity) _
        (Function(model) model.MaritalStatusEntity) _
        .WithMany().HasForeignKey(Function(parent) parent.MaritalStatusId)
    End Sub
End Class
End Namespace
