' Maps ConcealedPistolLicenseEntity to the ConcealedPistolLicenses table. The constructor sets
' ConcealedPistolLicenseId as the key, then length limits on the text fields, then a column name
' for every mapped property; the calls only record settings, so their order does not matter.
' Nothing applies until an instance is registered with a DbModelBuilder, and a value longer than
' its limit fails EF validation when changes are saved.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration.Configuration
Imports System.Data.Entity
Imports BrateNoCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class ConcealedPistolLicenseEntityMap
        Inherits EntityTypeConfiguration(Of ConcealedPistolLicenseEntity)

        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811", Justification:="Dev Tool")>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            ' The key has no explicit store-generation setting here, so EF's conventions for its
            ' type decide whether the database or the caller supplies it.
            HasKey(Function(t As ConcealedPistolLicenseEntity) t.ConcealedPistolLicenseId)

            ' Each limit is attached to the same property configuration that later receives its
            ' column name, since repeated Property calls for one member return one configuration.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.FirstName).HasMaxLength(50)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.MiddleName).HasMaxLength(50)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.LastName).HasMaxLength(50)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Suffix).HasMaxLength(50)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.PreviousName).HasMaxLength(75)
            ' DayPhone allows 15 characters, so a 14-character value such as (555) 555-5555 fits
            ' with one character to spare.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DayPhone).HasMaxLength(15)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.SSN).HasMaxLength(30)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DriverLicenseNumber).HasMaxLength(30)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.PermitNumber).HasMaxLength(30)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentAddress).HasMaxLength(200)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentCity).HasMaxLength(75)
            ' ResidentZip allows 11 characters, so a ZIP+4 such as 12345-6789, which is 10
            ' characters, fits.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentZip).HasMaxLength(11)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Race).HasMaxLength(20)
            ' Height and the two colour fields are short, at 5 and 10 characters, so longer values
            ' fail validation before reaching the database.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Height).HasMaxLength(5)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.EyeColor).HasMaxLength(10)
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.HairColor).HasMaxLength(10)

            ToTable("ConcealedPistolLicenses")
            ' Every column name here equals its property name, so these calls restate EF's default
            ' and keep the columns fixed if a property is renamed.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ConcealedPistolLicenseId).HasColumnName("ConcealedPistolLicenseId")
            ' Properties that appear only in this block, such as Status, the dates and the flags,
            ' carry no length limit and take their type and nullability from the property types by
            ' EF convention.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Status).HasColumnName("Status")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.FirstName).HasColumnName("FirstName")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.MiddleName).HasColumnName("MiddleName")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.LastName).HasColumnName("LastName")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Suffix).HasColumnName("Suffix")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.BirthDate).HasColumnName("BirthDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.PreviousName).HasColumnName("PreviousName")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DayPhone).HasColumnName("DayPhone")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.SSN).HasColumnName("SSN")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DriverLicenseNumber).HasColumnName("DriverLicenseNumber")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.PermitNumber).HasColumnName("PermitNumber")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ApplicationDate).HasColumnName("ApplicationDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.GunBoardDate).HasColumnName("GunBoardDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.IssueDate).HasColumnName("IssueDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ExpirationDate).HasColumnName("ExpirationDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.SuspendedDate).HasColumnName("SuspendedDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DeniedDate).HasColumnName("DeniedDate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Duplicate).HasColumnName("Duplicate")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Renewal).HasColumnName("Renewal")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentAddress).HasColumnName("ResidentAddress")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentCity).HasColumnName("ResidentCity")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.ResidentZip).HasColumnName("ResidentZip")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Race).HasColumnName("Race")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Sex).HasColumnName("Sex")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Height).HasColumnName("Height")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.Weight).HasColumnName("Weight")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.EyeColor).HasColumnName("EyeColor")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.HairColor).HasColumnName("HairColor")
            ' DocID is mapped under its own name here, whereas the business registration map
            ' stores DocumentID in a column called DocID.
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.DocID).HasColumnName("DocID")
            Me.Property(Function(t As ConcealedPistolLicenseEntity) t.PistolFreeZone).HasColumnName("PistolFreeZone")

        End Sub
    End Class
End Namespace
