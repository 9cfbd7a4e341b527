' Maps township, range and section values onto the TRS table, whose short column names differ from
' the entity's property names. The constructor first caps each text part, then binds the key and
' the direction and fraction properties to their abbreviated columns.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class TownshipRangeSectionEntityMap

        Inherits EntityTypeConfiguration(Of TownshipRangeSectionEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            Me.HasKey(Function(t) t.TownshipRangeSectionID)
            ' Direction parts hold one character, and fraction and section parts hold two. A
            ' Section of "12" is accepted, while "123" fails validation on save.
            Me.Property(Function(t) t.Township).HasMaxLength(7)
            Me.Property(Function(t) t.TownshipDirection).HasMaxLength(1)
            Me.Property(Function(t) t.TownshipFraction).HasMaxLength(2)
            Me.Property(Function(t) t.Range).HasMaxLength(7)
            Me.Property(Function(t) t.RangeDirection).HasMaxLength(1)
            Me.Property(Function(t) t.RangeFraction).HasMaxLength(2)
            Me.Property(Function(t) t.Section).HasMaxLength(2)

            Me.ToTable("TRS")
            ' Without this line and the TwpDir, TwpFrac, RgeDir and RgeFrac lines, Entity
            ' Framework would look for columns named after the properties instead of these
            ' abbreviated ones.
            Me.Property(Function(t) t.TownshipRangeSectionID).HasColumnName("TRSID")
            Me.Property(Function(t) t.Township).HasColumnName("Township")
            Me.Property(Function(t) t.TownshipDirection).HasColumnName("TwpDir")
            Me.Property(Function(t) t.TownshipFraction).HasColumnName("TwpFrac")
            Me.Property(Function(t) t.Range).HasColumnName("Range")
            Me.Property(Function(t) t.RangeDirection).HasColumnName("RgeDir")
            Me.Property(Function(t) t.RangeFraction).HasColumnName("RgeFrac")
            Me.Property(Function(t) t.Section).HasColumnName("Section")
            Me.Property(Function(t) t.SectionTemplateID).HasColumnName("SectionTemplateID")
        End Sub
    End Class
End Namespace
