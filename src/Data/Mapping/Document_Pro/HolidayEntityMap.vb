' Maps the holiday entity onto the Holidays table: an identity HolidayID key, an optional Name of
' up to 30 characters and four optional int columns.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class HolidayEntityMap
        Inherits EntityTypeConfiguration(Of HolidayEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("Holidays")

            ' Primary Key
            HasKey(Function(x) x.HolidayId)

            ' Properties
            Me.Property(Function(x) x.HolidayId).HasColumnName("HolidayID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)

            ' Month, Day, Week and DayOfWeek are all nullable, and the map sets no range on them,
            ' so a Month of 13 or a Day of 0 is stored as given; the map also does not check which
            ' combination of columns is filled.
            Me.Property(Function(x) x.Month).HasColumnName("Month").IsOptional().HasColumnType("int")

            Me.Property(Function(x) x.Day).HasColumnName("Day").IsOptional().HasColumnType("int")

            Me.Property(Function(x) x.Week).HasColumnName("Week").IsOptional().HasColumnType("int")

            Me.Property(Function(x) x.DayOfWeek).HasColumnName("DayOfWeek").IsOptional().HasColumnType("int")
        End Sub
    End Class
End Namespace
