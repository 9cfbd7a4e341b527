' Configures how Entity Framework stores book type entities in the BookTypes table. BookTypeId is
' the key, four text properties get length caps, and every property listed is bound to an explicit
' column name. The whole configuration runs in the constructor, so it applies once an instance is
' registered with the model builder.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class BookTypeEntityMap
    Inherits EntityTypeConfiguration(Of BookTypeEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.BookTypeId)

      ' Properties
      Me.Property(Function(t) t.TypeName).HasMaxLength(30)
      ' Length caps are checked by Entity Framework validation on save and set column sizes in any
      ' schema it generates; they never trim a value.
      Me.Property(Function(t) t.AutoNumberFormat).HasMaxLength(20)
      Me.Property(Function(t) t.CurrentBookName).HasMaxLength(30)
      Me.Property(Function(t) t.CurrentVolCertName).HasMaxLength(10)

      ' Table & Column Mappings
      Me.ToTable("BookTypes")
      Me.Property(Function(t) t.BookTypeId).HasColumnName("BookTypeID")
      Me.Property(Function(t) t.TypeName).HasColumnName("TypeName")
      Me.Property(Function(t) t.AutoNumberFormat).HasColumnName("AutoNumberFormat")
      Me.Property(Function(t) t.AutoNumberLength).HasColumnName("AutoNumberLength")
      Me.Property(Function(t) t.CurrentBookId).HasColumnName("CurrentBookID")
      Me.Property(Function(t) t.CurrentBookNumber).HasColumnName("CurrentBookNumber")
      Me.Property(Function(t) t.MaxPagesPerBook).HasColumnName("MaxPagesPerBook")
      ' Property and column names differ here, so renaming NextAvailablePage leaves the column
      ' alone, but editing this string points it at a different column.
      Me.Property(Function(t) t.NextAvailablePage).HasColumnName("NextAvailPage")
      Me.Property(Function(t) t.CurrentBookName).HasColumnName("CurrentBookName")
      Me.Property(Function(t) t.IncrementBy).HasColumnName("IncrementBy")
      Me.Property(Function(t) t.AutoBookEnabled).HasColumnName("AutoBookEnabled")
      Me.Property(Function(t) t.CurrentVolCertName).HasColumnName("CurrentVolCertName")
      Me.Property(Function(t) t.AllowOverage).HasColumnName("AllowOverage")
      Me.Property(Function(t) t.AutoRoll).HasColumnName("AutoRoll")
    End Sub
  End Class
End Namespace
