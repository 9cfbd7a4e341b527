' Maps the file number group entity onto the FileNumberGroups table with an identity ID key. Only
' ID and AutoFileEnabled are NOT NULL; the name, label, next number and conditional statement
' columns may all be NULL.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class FileNumberGroupEntityMap
        Inherits EntityTypeConfiguration(Of FileNumberGroupEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("FileNumberGroups")

            ' Primary Key
            HasKey(Function(x) x.Id)

            ' Properties
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)

            ' FieldLabel allows 50 characters, against 150 for Name.
            Me.Property(Function(x) x.FieldLabel).HasColumnName("FieldLabel").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)

            Me.Property(Function(x) x.AutoFileEnabled).HasColumnName("AutoFileEnabled").IsRequired().HasColumnType("bit")

            ' NextAvailFileNumber is a nullable int; the map only stores the value and does
            ' nothing to advance it.
            Me.Property(Function(x) x.NextAvailFileNumber).HasColumnName("NextAvailFileNumber").IsOptional().HasColumnType("int")

            ' ConditionalStatement is stored as plain non-Unicode text of up to 100 characters;
            ' nothing here parses or checks it.
            Me.Property(Function(x) x.ConditionalStatement).HasColumnName("ConditionalStatement").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(100)
        End Sub
    End Class
End Namespace
