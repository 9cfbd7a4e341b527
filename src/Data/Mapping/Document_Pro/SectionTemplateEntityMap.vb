' Maps the section template entity to the SectionTemplates table: a generated integer key, an
' optional name and 32 short optional text columns. The 32 columns fall into four groups, NW, NE,
' SW and SE, each numbered 1 to 8. Every one of them is a nullable non-Unicode varchar(4), and
' each property maps to the column with the same letters and number. Each call in the constructor
' configures one property on its own, so the order of the calls does not matter.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' SectionTemplateEntity entity configuration class
    ''' </summary>
    Public Class SectionTemplateEntityMap
        Inherits EntityTypeConfiguration(Of SectionTemplateEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("SectionTemplates")

            HasKey(Function(x) x.SectionTemplateId)
            ' With Identity, the database assigns SectionTemplateID on insert, so any key value on
            ' a new entity is replaced by the generated one after saving.
            Me.Property(Function(x) x.SectionTemplateId).HasColumnName("SectionTemplateID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' Name is limited to 40 characters, so a 41-character name fails EF's validation on
            ' save instead of being cut short.
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(40)
            ' The NW group maps Nw1 through Nw8 to columns NW1 through NW8. Each allows null and
            ' at most 4 characters, so a five-character value is rejected on save.
            Me.Property(Function(x) x.Nw1).HasColumnName("NW1").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw2).HasColumnName("NW2").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw3).HasColumnName("NW3").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw4).HasColumnName("NW4").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw5).HasColumnName("NW5").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw6).HasColumnName("NW6").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw7).HasColumnName("NW7").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Nw8).HasColumnName("NW8").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            ' The NE group has the same shape as NW, mapping Ne1 to Ne8 onto NE1 to NE8.
            ' HasColumnName fixes each column name, so renaming a property does not change the
            ' column it maps to.
            Me.Property(Function(x) x.Ne1).HasColumnName("NE1").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne2).HasColumnName("NE2").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne3).HasColumnName("NE3").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne4).HasColumnName("NE4").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne5).HasColumnName("NE5").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne6).HasColumnName("NE6").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne7).HasColumnName("NE7").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Ne8).HasColumnName("NE8").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            ' The SW group maps Sw1 to Sw8 onto SW1 to SW8, each a nullable varchar(4). Because
            ' these columns are non-Unicode, characters outside the database code page may not
            ' survive a round trip.
            Me.Property(Function(x) x.Sw1).HasColumnName("SW1").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw2).HasColumnName("SW2").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw3).HasColumnName("SW3").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw4).HasColumnName("SW4").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw5).HasColumnName("SW5").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw6).HasColumnName("SW6").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw7).HasColumnName("SW7").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Sw8).HasColumnName("SW8").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            ' The SE group maps Se1 to Se8 onto SE1 to SE8 and completes the 32 columns. Adding a
            ' ninth column to any group needs both a new entity property and a new mapping line
            ' here.
            Me.Property(Function(x) x.Se1).HasColumnName("SE1").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se2).HasColumnName("SE2").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se3).HasColumnName("SE3").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se4).HasColumnName("SE4").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se5).HasColumnName("SE5").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se6).HasColumnName("SE6").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            Me.Property(Function(x) x.Se7).HasColumnName("SE7").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)
            ' EF matches columns by the names set here, not by where a line sits in this list, so
            ' Se8 coming last does not affect the table layout.
            Me.Property(Function(x) x.Se8).HasColumnName("SE8").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(4)

        End Sub

    End Class

End Namespace
