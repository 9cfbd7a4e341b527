' Configures how Entity Framework stores BusinessRegistrationEntity: the constructor names the
' table, sets the key and binds each property to a column, limiting the length of the text fields.
' Nothing applies until an instance is added to a DbModelBuilder's configurations. The calls only
' record settings, so their order within the constructor does not change the result.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration.Configuration
Imports System.Data.Entity
Imports BrateNoCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro

    <CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1506")>
    Public Class BusinessRegistrationEntityMap
        Inherits EntityTypeConfiguration(Of BusinessRegistrationEntity)

        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811", Justification:="Dev Tool")>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()
            HasKey(Function(t As BusinessRegistrationEntity) t.BusinessRegistrationID)
            ' Each Property call for the same member returns one configuration, so these limits
            ' and the later column names apply together; a longer value fails EF validation on
            ' save.
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessType).HasMaxLength(50)
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessName).HasMaxLength(75)
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessAddress).HasMaxLength(150)
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessCity).HasMaxLength(50)
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessState).HasMaxLength(50)
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessZip).HasMaxLength(10)
            ' 14 characters hold a formatted number such as (555) 555-5555 exactly, with no room
            ' for an extension.
            Me.Property(Function(t As BusinessRegistrationEntity) t.Phone).HasMaxLength(14)
            Me.Property(Function(t As BusinessRegistrationEntity) t.Fax).HasMaxLength(14)
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailAddress).HasMaxLength(150)
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailCity).HasMaxLength(50)
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailState).HasMaxLength(50)
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailZip).HasMaxLength(10)

            ToTable("BusinessRegistrations")
            ' The database generates the key on insert; EF sends no value and copies the new ID
            ' back onto the entity after SaveChanges.
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessRegistrationID).HasColumnName("BusinessRegistrationID").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' This is the only renamed column: DocumentID is read from and written to DocID, so
            ' queries on DocumentID translate to that column.
            Me.Property(Function(t As BusinessRegistrationEntity) t.DocumentID).HasColumnName("DocID")
            ' Names matching the property restate EF's default but keep the column fixed if a
            ' property is renamed.
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessType).HasColumnName("BusinessType")
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessName).HasColumnName("BusinessName")
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessAddress).HasColumnName("BusinessAddress")
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessCity).HasColumnName("BusinessCity")
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessState).HasColumnName("BusinessState")
            Me.Property(Function(t As BusinessRegistrationEntity) t.BusinessZip).HasColumnName("BusinessZip")
            Me.Property(Function(t As BusinessRegistrationEntity) t.Phone).HasColumnName("Phone")
            Me.Property(Function(t As BusinessRegistrationEntity) t.Fax).HasColumnName("Fax")
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailAddress).HasColumnName("MailAddress")
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailCity).HasColumnName("MailCity")
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailState).HasColumnName("MailState")
            Me.Property(Function(t As BusinessRegistrationEntity) t.MailZip).HasColumnName("MailZip")
            ' The two dates get no other facet, so their type and nullability follow the property
            ' types.
            Me.Property(Function(t As BusinessRegistrationEntity) t.ExpirationDate).HasColumnName("ExpirationDate")
            Me.Property(Function(t As BusinessRegistrationEntity) t.DissolutionDate).HasColumnName("DissolutionDate")


        End Sub
    End Class
End Namespace
