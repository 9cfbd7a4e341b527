' Maps the recording entity onto the eRecording table. It has an identity eRecordingID key and two
' optional document columns: the integer DocID and the DocGUID text.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class ERecordingEntityMap
        Inherits EntityTypeConfiguration(Of ERecordingEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("eRecording")

            ' Primary Key
            HasKey(Function(x) x.ERecordingId)

            ' Properties
            Me.Property(Function(x) x.ERecordingId).HasColumnName("eRecordingID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.DocumentID).HasColumnName("DocID").IsOptional().HasColumnType("int")

            ' char(36) fits a GUID in its hyphenated text form, 32 hex digits plus 4 hyphens;
            ' because the type is fixed length, SQL Server pads shorter values with trailing
            ' spaces.
            Me.Property(Function(x) x.DocumentGUID).HasColumnName("DocGUID").IsOptional().IsFixedLength().IsUnicode(False).HasColumnType("char").HasMaxLength(36)
        End Sub
    End Class
End Namespace
