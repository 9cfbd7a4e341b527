' Maps MarriagePartyEntity to the MarriageParties table, one column at a time. Most columns are
' optional; only the key, Type, HasFelonyConviction, POBForeignState and the ethnicity columns at
' the end are required, so those must hold values on every insert. Text is stored as non-Unicode
' varchar with a length cap per column, int columns hold numbers, and bit columns map to Boolean
' values. Column names follow the property names apart from case, except POBForeignState.
Imports System.CodeDom.Compiler
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
Public Class MarriagePartyEntityMap
    Inherits EntityTypeConfiguration(Of MarriagePartyEntity)

    <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.POCO_EntityTypeConfiguration__LINQ)>
    Public Sub New()

        ' Table & Column Mappings
        Me.ToTable("MarriageParties")
        Me.HasKey(Function(x) x.PartyId)

        ' With the Identity option, SQL Server numbers each new party on insert and EF writes that
        ' number back into PartyId after SaveChanges. A new entity can therefore be added with
        ' PartyId left at zero.
        Me.Property(Function(x) x.PartyId).HasColumnName("PartyID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
        ' LicenseID may be null, and this map declares no relationship for it.
        Me.Property(Function(x) x.LicenseId).HasColumnName("LicenseID").IsOptional().HasColumnType("int")
        ' Type is a required int, so every row carries a value. This mapping does not check which
        ' numbers are allowed.
        Me.Property(Function(x) x.Type).HasColumnName("Type").IsRequired().HasColumnType("int")
        Me.Property(Function(x) x.FirstName).HasColumnName("FirstName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.MiddleName).HasColumnName("MiddleName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.LastName).HasColumnName("LastName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.MaidenName).HasColumnName("MaidenName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        ' SSN is kept as text of up to 50 characters, so any formatting, such as dashes, is stored
        ' exactly as given.
        Me.Property(Function(x) x.Ssn).HasColumnName("SSN").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.Street).HasColumnName("Street").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.City).HasColumnName("City").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        ' State is a number rather than text, like POB, Education, College and the other int
        ' columns. The mapping places no range on these values.
        Me.Property(Function(x) x.State).HasColumnName("State").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.Zip).HasColumnName("Zip").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.Pob).HasColumnName("POB").IsOptional().HasColumnType("int")
        ' DOB uses SQL Server datetime, whose range is narrower than .NET DateTime. A null is
        ' stored as NULL, but a DateTime left at its default of year 1 falls outside the range and
        ' the save fails.
        Me.Property(Function(x) x.Dob).HasColumnName("DOB").IsOptional().HasColumnType("datetime")
        Me.Property(Function(x) x.MarriageCount).HasColumnName("MarriageCount").IsOptional().HasColumnType("int")
        ' DateEnded follows the same datetime range rule as DOB.
        Me.Property(Function(x) x.DateEnded).HasColumnName("DateEnded").IsOptional().HasColumnType("datetime")
        Me.Property(Function(x) x.Education).HasColumnName("Education").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.College).HasColumnName("College").IsOptional().HasColumnType("int")
        ' PrevEndReasonID, RaceID and ProofTypeID are optional int IDs. This map declares no
        ' relationship for any of them.
        Me.Property(Function(x) x.PrevEndReasonId).HasColumnName("PrevEndReasonID").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.RaceId).HasColumnName("RaceID").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.ProofTypeId).HasColumnName("ProofTypeID").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.Birthplace).HasColumnName("Birthplace").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.CourtType).HasColumnName("CourtType").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.PrevMarriageLocation).HasColumnName("PrevMarriageLocation").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.County).HasColumnName("County").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(100)
        Me.Property(Function(x) x.ProofDescription).HasColumnName("ProofDescription").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.BirthName).HasColumnName("BirthName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        ' InCityLimits is a nullable bit, so it can be true, false or NULL.
        Me.Property(Function(x) x.InCityLimits).HasColumnName("InCityLimits").IsOptional().HasColumnType("bit")
        ' The Alternate and Alt columns repeat the address fields, but some lengths differ. For
        ' example, AlternateCounty allows 150 characters where County allows 100.
        Me.Property(Function(x) x.AlternateStreet).HasColumnName("AlternateStreet").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.AlternateCity).HasColumnName("AlternateCity").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.AlternateState).HasColumnName("AlternateState").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.AlternateZip).HasColumnName("AlternateZip").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.AltInCityLimits).HasColumnName("AltInCityLimits").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.AlternateCounty).HasColumnName("AlternateCounty").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        ' AltLastName is capped at 150 characters, while LastName and PrevLastName allow 250. A
        ' 200-character last name copied into AltLastName therefore fails validation.
        Me.Property(Function(x) x.AltFirstName).HasColumnName("AltFirstName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.AltMiddleName).HasColumnName("AltMiddleName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.AltLastName).HasColumnName("AltLastName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.PrevFirstName).HasColumnName("PrevFirstName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.PrevMiddleName).HasColumnName("PrevMiddleName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.PrevLastName).HasColumnName("PrevLastName").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        ' HasFelonyConviction is required, so it is always written as 0 or 1, while FelonyLocation
        ' below stays optional.
        Me.Property(Function(x) x.HasFelonyConviction).HasColumnName("HasFelonyConviction").IsRequired().HasColumnType("bit")
        Me.Property(Function(x) x.FelonyLocation).HasColumnName("FelonyLocation").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        ' ApproximateEndDate is free text of up to 50 characters rather than a datetime. It can
        ' hold partial dates, and this mapping never parses or range-checks it.
        Me.Property(Function(x) x.ApproximateEndDate).HasColumnName("ApproximateEndDate").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.BirthCity).HasColumnName("BirthCity").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        Me.Property(Function(x) x.BirthCounty).HasColumnName("BirthCounty").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
        ' TelephoneNumber allows 20 characters. A 10-digit number with dashes and spaces fits, but
        ' a long extension added to it may not.
        Me.Property(Function(x) x.TelephoneNumber).HasColumnName("TelephoneNumber").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(20)
        Me.Property(Function(x) x.EmailAddress).HasColumnName("EmailAddress").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(100)
        ' The bit flags from here down to VoluntaryContribution are nullable, unlike the ethnicity
        ' flags at the end.
        Me.Property(Function(x) x.DivorcedLast30).HasColumnName("DivorcedLast30").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.EitherMarried).HasColumnName("EitherMarried").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.DelinquentSupport).HasColumnName("DelinquentSupport").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.RelatedToApplicant).HasColumnName("RelatedToApplicant").IsOptional().HasColumnType("bit")
        ' ProofAge, Gender and Classification are optional ints with no range set in this mapping.
        Me.Property(Function(x) x.ProofAge).HasColumnName("ProofAge").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.Suffix).HasColumnName("Suffix").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(25)
        Me.Property(Function(x) x.Gender).HasColumnName("Gender").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.Classification).HasColumnName("Classification").IsOptional().HasColumnType("int")
        Me.Property(Function(x) x.PreviousPartner).HasColumnName("PreviousPartner").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(250)
        Me.Property(Function(x) x.IsFirstMarriage).HasColumnName("IsFirstMarriage").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.OtherNotMarried).HasColumnName("OtherNotMarried").IsOptional().HasColumnType("bit")
        Me.Property(Function(x) x.VoluntaryContribution).HasColumnName("VoluntaryContribution").IsOptional().HasColumnType("bit")
        ' The property PlaceOfBirthForeignState maps to the shorter column POBForeignState. It is
        ' required, so a null value fails validation at SaveChanges.
        Me.Property(Function(x) x.PlaceOfBirthForeignState).HasColumnName("POBForeignState").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        ' Every ethnicity column from here to the end is required, so each bit must be true or
        ' false on every save. OtherHispanic is the only text column among them and is also
        ' required, with up to 50 characters.
        Me.Property(Function(x) x.PuertoRican).HasColumnName("PuertoRican").IsRequired().HasColumnType("bit")
        Me.Property(Function(x) x.OtherSpanish).HasColumnName("OtherSpanish").IsRequired().HasColumnType("bit")
        Me.Property(Function(x) x.Cuban).HasColumnName("Cuban").IsRequired().HasColumnType("bit")
        Me.Property(Function(x) x.Mexican).HasColumnName("Mexican").IsRequired().HasColumnType("bit")
        Me.Property(Function(x) x.OtherHispanic).HasColumnName("OtherHispanic").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
        Me.Property(Function(x) x.NotHispanic).HasColumnName("NotHispanic").IsRequired().HasColumnType("bit")
        ' ChoseNotToAnswerEthnicity is stored as its own column. This mapping does not stop it
        ' being true at the same time as the other ethnicity flags.
        Me.Property(Function(x) x.ChoseNotToAnswerEthnicity).HasColumnName("ChoseNotToAnswerEthnicity").IsRequired().HasColumnType("bit")

    End Sub
End Class
End Namespace
