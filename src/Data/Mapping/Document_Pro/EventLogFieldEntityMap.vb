' Maps the event log field entity onto the EventLogFields table: an identity FieldID key and two
' optional non-Unicode text columns, Name and Template.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class EventLogFieldEntityMap
        Inherits EntityTypeConfiguration(Of EventLogFieldEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("EventLogFields")

            ' Primary Key
            HasKey(Function(x) x.FieldId)

            ' Properties
            Me.Property(Function(x) x.FieldId).HasColumnName("FieldID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            ' Name holds at most 30 characters; EF validation on SaveChanges rejects a
            ' 31-character value.
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(30)

            ' Template allows up to 128 characters and, like Name, may be NULL.
            Me.Property(Function(x) x.Template).HasColumnName("Template").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(128)
        End Sub
    End Class
End Namespace
