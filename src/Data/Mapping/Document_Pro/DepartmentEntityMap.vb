' Maps departments to the Departments table, including the columns for document number prefix,
' length, format, mask, next available number and yearly reset, plus several on/off columns for
' exports and validated dates. The constructor only configures the model: it makes DepartmentId
' the key, caps six text properties and binds each property to a column. Any change here changes
' which database columns Entity Framework reads and writes.
Imports System.Data.Entity.ModelConfiguration
Imports DiagCodeAnalysis = System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
  Public Class DepartmentEntityMap
    Inherits EntityTypeConfiguration(Of DepartmentEntity)
    <DiagCodeAnalysis.ExcludeFromCodeCoverage()>
    Public Sub New()
      MyBase.New
      ' Primary Key
      Me.HasKey(Function(t) t.DepartmentId)

      ' Properties
      Me.Property(Function(t) t.DepartmentName).HasMaxLength(18)
      ' DepartmentName is capped at 18 characters and DocumentNumberPrefix at 8; a value over its
      ' cap is reported by validation on save, not shortened.
      Me.Property(Function(t) t.DocumentNumberPrefix).HasMaxLength(8)
      Me.Property(Function(t) t.DocumentNumberFormat).HasMaxLength(40)
      Me.Property(Function(t) t.DocumentNumberMask).HasMaxLength(40)
      Me.Property(Function(t) t.DepartmentCode).HasMaxLength(10)
      Me.Property(Function(t) t.OfficeName).HasMaxLength(50)

      ' Table & Column Mappings
      Me.ToTable("Departments")
      ' Many columns use shorter names than their properties (DeptID, DeptName, DocNumberPrefix,
      ' NextAvailNumber, Active, DeptCode), so renaming a property does not change its column, but
      ' editing one of these strings points the property at another column.
      Me.Property(Function(t) t.DepartmentId).HasColumnName("DeptID")
      Me.Property(Function(t) t.DepartmentName).HasColumnName("DeptName")
      Me.Property(Function(t) t.UseAutoNumber).HasColumnName("UseAutoNumber")
      Me.Property(Function(t) t.DocumentNumberPrefix).HasColumnName("DocNumberPrefix")
      Me.Property(Function(t) t.DocumentNumberLength).HasColumnName("DocNumberLength")
      Me.Property(Function(t) t.NextAvailableNumber).HasColumnName("NextAvailNumber")
      Me.Property(Function(t) t.IsActive).HasColumnName("Active")
      Me.Property(Function(t) t.ExportToNDRIN).HasColumnName("ExportToNDRIN")
      Me.Property(Function(t) t.DocumentNumberFormat).HasColumnName("DocNumberFormat")
      Me.Property(Function(t) t.DocumentNumberMask).HasColumnName("DocNumberMask")
      Me.Property(Function(t) t.DepartmentCode).HasColumnName("DeptCode")
      Me.Property(Function(t) t.OfficeName).HasColumnName("OfficeName")
      Me.Property(Function(t) t.ExportToiDoc).HasColumnName("ExportToiDoc")
      Me.Property(Function(t) t.UseAutoNumberDirectIndex).HasColumnName("UseAutoNumberDirectIndex")
      Me.Property(Function(t) t.ShowValidatedDate).HasColumnName("ShowValidatedDate")
      Me.Property(Function(t) t.ShowValidatedTodayOnSearch).HasColumnName("ShowValidatedTodayOnSearch")
      Me.Property(Function(t) t.ShowOtherValidatedDateOnSearch).HasColumnName("ShowOtherValidatedDateOnSearch")
      Me.Property(Function(t) t.DateValidatedOnSearch).HasColumnName("DateValidatedOnSearch")
      Me.Property(Function(t) t.PriaTranslationValue).HasColumnName("PriaTranslationValue")
      Me.Property(Function(t) t.ResetNextAvailableDocumentNumberYearly).HasColumnName("ResetNextAvailableDocumentNumberYearly")
    End Sub
  End Class
End Namespace
