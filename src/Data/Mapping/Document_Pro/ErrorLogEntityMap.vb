' Maps the error log entity onto the ErrorLogs table, naming each column and giving it an explicit
' SQL type. The key is a 64-bit identity. UserName, StackTrace and DateStamp are required, while
' Workstation and EmailSent have no required flag.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports System.ComponentModel.DataAnnotations
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class ErrorLogEntityMap
        Inherits EntityTypeConfiguration(Of ErrorLogEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.ErrorLogId)

            ' Table And column mappings
            Me.ToTable("ErrorLogs")
            ' DatabaseGeneratedOption is reached as Schema. through the imported DataAnnotations
            ' namespace, and the bigint type corresponds to a 64-bit Long property.
            Me.Property(Function(t) t.ErrorLogId).HasColumnName("ErrorLogId").IsRequired().HasColumnType("bigint").HasDatabaseGeneratedOption(Schema.DatabaseGeneratedOption.Identity)
            ' UserName is limited to 20 non-Unicode characters, so a longer name fails EF
            ' validation on save.
            Me.Property(Function(t) t.UserName).HasColumnName("UserName").IsRequired().IsUnicode(False).HasColumnType("varchar").HasMaxLength(20)
            Me.Property(Function(t) t.StackTrace).HasColumnName("StackTrace").IsRequired().IsUnicode(False).HasColumnType("varchar(MAX)")
            ' SQL datetime covers a narrower range than .NET DateTime, so an unset
            ' DateTime.MinValue fails on insert.
            Me.Property(Function(t) t.DateStamp).HasColumnName("DateStamp").IsRequired().HasColumnType("datetime")
            Me.Property(Function(t) t.Workstation).HasColumnName("Workstation").HasColumnType("varchar")
            Me.Property(Function(t) t.EmailSent).HasColumnName("EmailSent").HasColumnType("bit")
        End Sub
    End Class
End Namespace
