' Configures how Entity Framework maps the marriage license entity to the MarriageLicenses table:
' its key, which string columns are required, their maximum lengths, and the column name of each
' property. All of the work happens in the constructor. It first sets facets such as length and
' nullability, and then names the table and columns. EF merges both passes because each Property
' call on the same member returns the same configuration. The settings take effect once an
' instance is registered with the model builder, before the model is first built.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    ''' <summary>
    ''' Subclassing EntityTypeConfiguration keeps this mapping out of the context class; each fluent
    ''' call in the constructor records a rule rather than touching the database.
    ''' </summary>
    Public Class MarriageLicenseEntityMap
        Inherits EntityTypeConfiguration(Of MarriageLicenseEntity)


        ''' <summary>
        ''' Marked as excluded from coverage; the body holds only declarations, so its effects show
        ''' in the built model and in validation on save rather than in any branch.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()

            ' Primary Key
            Me.HasKey(Function(t) t.LicenseID)

            ' Properties
            Me.Property(Function(t) t.LicenseNumber).
                HasMaxLength(20)

            ' IssuedByTitle is the only property in this block marked required: its column is
            ' created NOT NULL, and EF rejects a Nothing value when saving, just as it rejects a
            ' value longer than 150 characters.
            Me.Property(Function(t) t.IssuedByTitle).
                IsRequired().
                HasMaxLength(150)

            ' These lengths size the database columns and are checked by EF validation on save. A
            ' string property with no HasMaxLength call keeps EF's default, which is an unbounded
            ' Unicode column.
            Me.Property(Function(t) t.IssuedByCounty).
                HasMaxLength(100)

            Me.Property(Function(t) t.CeremonyType).
                HasMaxLength(50)

            Me.Property(Function(t) t.MaritalStatus).
                HasMaxLength(50)

            Me.Property(Function(t) t.HowRelated).
                HasMaxLength(50)

            Me.Property(Function(t) t.CeremonyCity).
                HasMaxLength(100)

            Me.Property(Function(t) t.CeremonyCounty).
                HasMaxLength(100)

            Me.Property(Function(t) t.ReturnedByTitle).
                HasMaxLength(150)

            ' Street and city fields allow 250 characters, while the zip fields allow 20; a
            ' 21-character zip, for example, is refused by EF validation before any SQL is sent.
            Me.Property(Function(t) t.ResidenceStreet).
                HasMaxLength(250)

            Me.Property(Function(t) t.ResidenceCity).
                HasMaxLength(250)

            Me.Property(Function(t) t.ResidenceZip).
                HasMaxLength(20)

            Me.Property(Function(t) t.MarriageLocation).
                HasMaxLength(100)

            Me.Property(Function(t) t.RecordedByTitle).
                HasMaxLength(150)

            Me.Property(Function(t) t.MailToStreet).
                HasMaxLength(250)

            Me.Property(Function(t) t.MailToCity).
                HasMaxLength(250)

            Me.Property(Function(t) t.MailToZip).
                HasMaxLength(20)

            Me.Property(Function(t) t.CeremonyPerformedBy).
                HasMaxLength(150)

            Me.Property(Function(t) t.MOMSApplicationID).
                HasMaxLength(25)

            Me.Property(Function(t) t.MasterControlNumber).
                HasMaxLength(50)

            Me.Property(Function(t) t.ContactEmailAddress).
                HasMaxLength(100)


            ' Table & Column Mappings
            Me.ToTable("MarriageLicenses")

            ' Most column mappings below repeat the property name, which EF would use anyway;
            ' spelling them out pins each column name, so renaming a property in code does not
            ' silently change the column it reads.
            Me.Property(Function(t) t.LicenseID).
                HasColumnName("LicenseID")

            Me.Property(Function(t) t.LicenseNumber).
                HasColumnName("LicenseNumber")

            Me.Property(Function(t) t.ApplicationDate).
                HasColumnName("ApplicationDate")

            Me.Property(Function(t) t.MarriageDate).
                HasColumnName("MarriageDate")

            Me.Property(Function(t) t.IssuedBy).
                HasColumnName("IssuedBy")

            Me.Property(Function(t) t.IssuedByTitle).
                HasColumnName("IssuedByTitle")

            Me.Property(Function(t) t.IssuedByCounty).
                HasColumnName("IssuedByCounty")

            Me.Property(Function(t) t.PrintStats).
                HasColumnName("PrintStats")

            ' DocumentID is the only property in this map whose column name differs from its own:
            ' it reads and writes the DocID column, so hand-written SQL must use DocID.
            Me.Property(Function(t) t.DocumentID).
                HasColumnName("DocID")

            Me.Property(Function(t) t.ReceiptID).
                HasColumnName("ReceiptID")

            Me.Property(Function(t) t.CeremonyType).
                HasColumnName("CeremonyType")

            Me.Property(Function(t) t.AreApplicantsRelated).
                HasColumnName("AreApplicantsRelated")

            Me.Property(Function(t) t.MaritalStatus).
                HasColumnName("MaritalStatus")

            Me.Property(Function(t) t.HowRelated).
                HasColumnName("HowRelated")

            Me.Property(Function(t) t.CeremonyCity).
                HasColumnName("CeremonyCity")

            Me.Property(Function(t) t.CeremonyCounty).
                HasColumnName("CeremonyCounty")

            Me.Property(Function(t) t.RecordedDocID).
                HasColumnName("RecordedDocID")

            Me.Property(Function(t) t.CeremonyState).
                HasColumnName("CeremonyState")

            Me.Property(Function(t) t.ReturnedDate).
                HasColumnName("ReturnedDate")

            Me.Property(Function(t) t.ReturnedBy).
                HasColumnName("ReturnedBy")

            Me.Property(Function(t) t.ReturnedByTitle).
                HasColumnName("ReturnedByTitle")

            Me.Property(Function(t) t.ResidenceStreet).
                HasColumnName("ResidenceStreet")

            Me.Property(Function(t) t.ResidenceCity).
                HasColumnName("ResidenceCity")

            Me.Property(Function(t) t.ResidenceState).
                HasColumnName("ResidenceState")

            Me.Property(Function(t) t.ResidenceZip).
                HasColumnName("ResidenceZip")

            Me.Property(Function(t) t.HadCounseling).
                HasColumnName("HadCounseling")

            Me.Property(Function(t) t.IssueDate).
                HasColumnName("IssueDate")

            Me.Property(Function(t) t.MarriageLocation).
                HasColumnName("MarriageLocation")

            Me.Property(Function(t) t.RecordedDate).
                HasColumnName("RecordedDate")

            Me.Property(Function(t) t.RecordedBy).
                HasColumnName("RecordedBy")

            Me.Property(Function(t) t.RecordedByTitle).
                HasColumnName("RecordedByTitle")

            Me.Property(Function(t) t.MailToStreet).
                HasColumnName("MailToStreet")

            Me.Property(Function(t) t.MailToCity).
                HasColumnName("MailToCity")

            Me.Property(Function(t) t.MailToState).
                HasColumnName("MailToState")

            Me.Property(Function(t) t.MailToZip).
                HasColumnName("MailToZip")

            Me.Property(Function(t) t.CeremonyPerformedBy).
                HasColumnName("CeremonyPerformedBy")

            Me.Property(Function(t) t.MarriageType).
                HasColumnName("MarriageType")

            Me.Property(Function(t) t.FiveDayWaiver).
                HasColumnName("FiveDayWaiver")

            Me.Property(Function(t) t.ThreeDayWaiver).
                HasColumnName("ThreeDayWaiver")

            Me.Property(Function(t) t.IsResident).
                HasColumnName("IsResident")

            Me.Property(Function(t) t.MOMSApplicationID).
                HasColumnName("MOMSApplicationID")

            Me.Property(Function(t) t.MasterControlNumber).
                HasColumnName("MasterControlNumber")

            Me.Property(Function(t) t.ContactEmailAddress).
                HasColumnName("ContactEmailAddress")

            Me.Property(Function(t) t.LastModDateTime).
                HasColumnName("LastModDateTime")


            ' MarriageNotes is configured in one chain: it is required, stored as non-Unicode
            ' varchar rather than EF's default nvarchar for strings, and capped at 250. Because
            ' varchar holds one byte per character, text outside the database's code page may not
            ' round-trip.
            Me.Property(Function(t) t.MarriageNotes).
                IsRequired().
                HasColumnName("MarriageNotes").
                HasColumnType("varchar").
                HasMaxLength(250)

        End Sub

    End Class

End Namespace
