Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 ''' <summary>
 ''' The key is set explicitly because EPackageDocumentID does not fit EF's Id or
 ''' EPackageDocumentEntityID convention.
 ''' </summary>
 Public Class EPackageDocumentEntityMap 
  Inherits EntityTypeConfiguration(Of EPackageDocumentEntity)

	''' <summary>
	''' Maps the E Package Document entity to the ePackageDocuments table.
	''' </summary>
	<ExcludeFromCodeCoverage>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.EPackageDocumentID)

    ' Table & Column Mappings
    Me.ToTable("ePackageDocuments")
    ' Column names begin with a lowercase e, and DocumentID maps to DocID.
    Me.Property(Function(t) t.EPackageDocumentID).HasColumnName("ePackageDocumentID")
    Me.Property(Function(t) t.EPackageID).HasColumnName("ePackageID")
    Me.Property(Function(t) t.DocumentID).HasColumnName("DocID")
    Me.Property(Function(t) t.DocumentSequence).HasColumnName("DocumentSequence")

  End Sub
 End Class
End Namespace
