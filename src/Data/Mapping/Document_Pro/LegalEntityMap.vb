' Maps legal-description rows to the Legals table, each carrying a DocID plus plat and survey
' fields. Besides the columns, the class declares an optional many-to-one link to a subdivision
' through a nullable SubdivisionId, with no inverse collection on the subdivision side, so a legal
' row may have no subdivision at all.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class LegalEntityMap
        Inherits EntityTypeConfiguration(Of LegalEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.LegalId)

            ' Properties
            Me.Property(Function(t) t.Block).HasMaxLength(4)
            ' Some caps are tight: Section allows only 2 characters, so a value such as "123"
            ' fails validation on save.
            Me.Property(Function(t) t.Lot).HasMaxLength(10)
            Me.Property(Function(t) t.Township).HasMaxLength(7)
            Me.Property(Function(t) t.Range).HasMaxLength(7)
            Me.Property(Function(t) t.Section).HasMaxLength(2)
            Me.Property(Function(t) t.Legal).HasMaxLength(1024)
            Me.Property(Function(t) t.Custom1).HasMaxLength(20)
            Me.Property(Function(t) t.Custom2).HasMaxLength(20)
            Me.Property(Function(t) t.Custom3).HasMaxLength(20)
            Me.Property(Function(t) t.SurveyName).HasMaxLength(256)

            ' Table & Column Mappings
            Me.ToTable("Legals")
            ' Several columns use abbreviations that differ from the property names: DocumentId
            ' goes to DocID, Township to Twp, Range to Rge, Section to Sec and SortOrder to Sort.
            Me.Property(Function(t) t.LegalId).HasColumnName("LegalID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
            Me.Property(Function(t) t.CityId).HasColumnName("CityID")
            Me.Property(Function(t) t.SubdivisionId).HasColumnName("SubdivisionID")
            Me.Property(Function(t) t.Block).HasColumnName("Block")
            Me.Property(Function(t) t.Lot).HasColumnName("Lot")
            Me.Property(Function(t) t.Township).HasColumnName("Twp")
            Me.Property(Function(t) t.Range).HasColumnName("Rge")
            Me.Property(Function(t) t.Section).HasColumnName("Sec")
            Me.Property(Function(t) t.Legal).HasColumnName("Legal")
            ' LegalCompare and Notes get no length limit in this map, unlike Legal itself, which
            ' is capped at 1024 characters.
            Me.Property(Function(t) t.LegalCompare).HasColumnName("LegalCompare")
            Me.Property(Function(t) t.Notes).HasColumnName("Notes")
            Me.Property(Function(t) t.Custom1).HasColumnName("Custom1")
            Me.Property(Function(t) t.Custom2).HasColumnName("Custom2")
            Me.Property(Function(t) t.Custom3).HasColumnName("Custom3")
            Me.Property(Function(t) t.Page).HasColumnName("Page")
            Me.Property(Function(t) t.SortOrder).HasColumnName("Sort")
            Me.Property(Function(t) t.AbstractNumber).HasColumnName("AbstractNumber")
            Me.Property(Function(t) t.SurveyName).HasColumnName("SurveyName")

            ' Relationships

            Me.HasOptional(Function(model) model.SubdivisionEntity).WithMany() _
               .HasForeignKey(Of Integer?)(Function(parent) parent.SubdivisionId)

        End Sub
    End Class
End Namespace
