' Maps the assessor number entity onto the AssessorNumbers table for Entity Framework, keyed by
' AssessorId, with AssessorNumber1 capped at 30 characters and every property bound to a named
' column.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class AssessorNumberEntityMap
    Inherits EntityTypeConfiguration(Of AssessorNumberEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.AssessorId)

      ' Properties
      Me.Property(Function(t) t.AssessorNumber1).HasMaxLength(30)


      ' Table & Column Mappings
      Me.ToTable("AssessorNumbers")
      Me.Property(Function(t) t.AssessorId).HasColumnName("AssessorID")
      Me.Property(Function(t) t.DocumentId).HasColumnName("DocID")
      ' The property AssessorNumber1 reads and writes the AssessorNumber column, so this string
      ' decides the column, not the property name.
      Me.Property(Function(t) t.AssessorNumber1).HasColumnName("AssessorNumber")
      Me.Property(Function(t) t.FromReceipt).HasColumnName("FromReceipt")
    End Sub
  End Class
End Namespace
