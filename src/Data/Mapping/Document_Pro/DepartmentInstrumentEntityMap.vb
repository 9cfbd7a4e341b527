' Maps the department-instrument entity to the DeptInstruments table, where two property names
' differ from their columns.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 <ExcludeFromCodeCoverage>
 Public Class DepartmentInstrumentEntityMap 
  Inherits EntityTypeConfiguration(Of DepartmentInstrumentEntity)

	''' <summary>
	''' Map the Department Instrument entity to the DeptInstruments table.
	''' </summary>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.DepartmentInstrumentId)
   Me.ToTable("DeptInstruments")
   ' The key and department properties end in Id, but their columns are DeptInstrumentID and
   ' DeptID. Renaming either side alone breaks the mapping.
   Me.Property(Function(t) t.DepartmentInstrumentId).HasColumnName("DeptInstrumentID")
    Me.Property(Function(t) t.DepartmentId).HasColumnName("DeptID")
    Me.Property(Function(t) t.InstrumentID).HasColumnName("InstrumentID")
   Me.Property(Function(t) t.FeeStructureID).HasColumnName("FeeStructureID")

  End Sub
 End Class
End Namespace
