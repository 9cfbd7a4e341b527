' Configures how Entity Framework maps the instrument entity onto the Instruments table: its key,
' string length limits, property-to-column names and two one-to-many collections. The
' constructor's settings only take effect once the instance is registered with the model builder,
' which happens before the model is first built. Length limits feed EF validation on SaveChanges
' and column sizes in any generated schema, so shortening a limit makes longer stored values fail
' at save time.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class InstrumentEntityMap
        Inherits EntityTypeConfiguration(Of InstrumentEntity)
        ''' <summary>
        ''' Excluded from coverage tools because the constructor holds only declarative mapping
        ''' calls with no branching.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.InstrumentId)

            ' Properties
            Me.Property(Function(t) t.Name).HasMaxLength(50)
            ' Code is capped at 15 characters and the two party labels at 20, so a 21-character
            ' Party1 value fails EF validation before any SQL is sent.
            Me.Property(Function(t) t.Code).HasMaxLength(15)
            Me.Property(Function(t) t.Party1).HasMaxLength(20)
            Me.Property(Function(t) t.Party2).HasMaxLength(20)
            Me.Property(Function(t) t.DocLabel).HasMaxLength(256)
            Me.Property(Function(t) t.DocumentLabel2).HasMaxLength(256)

            ' Table & Column Mappings
            Me.ToTable("Instruments")
            ' Every property is mapped to its column explicitly, so property names can differ from
            ' the column names, here only in the casing of ID, as in InstrumentId to InstrumentID.
            Me.Property(Function(t) t.InstrumentId).HasColumnName("InstrumentID")
            Me.Property(Function(t) t.BookTypeId).HasColumnName("BookTypeID")
            Me.Property(Function(t) t.FeeStructureId).HasColumnName("FeeStructureID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Code).HasColumnName("Code")
            Me.Property(Function(t) t.IsDocumentType).HasColumnName("IsDocumentType")
            Me.Property(Function(t) t.Party1).HasColumnName("Party1")
            Me.Property(Function(t) t.Party2).HasColumnName("Party2")
            Me.Property(Function(t) t.Active).HasColumnName("Active")
            Me.Property(Function(t) t.CanRelease).HasColumnName("CanRelease")
            Me.Property(Function(t) t.Restricted).HasColumnName("Restricted")
            Me.Property(Function(t) t.FieldGroupId).HasColumnName("FieldGroupID")
            Me.Property(Function(t) t.ShowMainTab).HasColumnName("ShowMainTab")
            Me.Property(Function(t) t.ShowFeeTab).HasColumnName("ShowFeeTab")
            Me.Property(Function(t) t.ShowRelatingTab).HasColumnName("ShowRelatingTab")
            Me.Property(Function(t) t.ShowLegalsTab).HasColumnName("ShowLegalsTab")
            Me.Property(Function(t) t.ShowExtendedTab).HasColumnName("ShowExtendedTab")
            Me.Property(Function(t) t.ShowAssessorTab).HasColumnName("ShowAssessorTab")
            Me.Property(Function(t) t.ShowCollateralTab).HasColumnName("ShowCollateralTab")
            Me.Property(Function(t) t.DocLabel).HasColumnName("DocLabel")
            Me.Property(Function(t) t.LienSearch).HasColumnName("LienSearch")
            Me.Property(Function(t) t.WorkflowSchemaId).HasColumnName("WorkflowSchemaID")
            ' Here the names differ beyond casing: DocumentLabel2 is stored in the DocLabel2
            ' column, and ERecord below in eRecord.
            Me.Property(Function(t) t.DocumentLabel2).HasColumnName("DocLabel2")
            Me.Property(Function(t) t.SalesReport).HasColumnName("SalesReport")
            Me.Property(Function(t) t.ERecord).HasColumnName("eRecord")
            Me.Property(Function(t) t.MortgageRegistration).HasColumnName("MortgageRegistration")
            Me.Property(Function(t) t.PT55).HasColumnName("PT55")
            Me.Property(Function(t) t.FileNumberGroupId).HasColumnName("FileNumberGroupID")
            Me.Property(Function(t) t.HasLabelsDefined).HasColumnName("HasLabelsDefined")
            Me.Property(Function(t) t.ERecordingSchemaId).HasColumnName("eRecordingSchemaID")
            Me.Property(Function(t) t.ExportToiDoc).HasColumnName("ExportToiDoc")
            Me.Property(Function(t) t.ShowBirthTab).HasColumnName("ShowBirthTab")
            Me.Property(Function(t) t.ShowDeathTab).HasColumnName("ShowDeathTab")

            Me.Property(Function(t) t.ShowCPLTab).HasColumnName("ShowCPLTab")
            Me.Property(Function(t) t.ShowBusinessRegistrationTab).HasColumnName("ShowBusinessRegistrationTab")


            ' Relationships
            Me.HasMany(Function(model) model.InstrumentGroups).WithOptional().HasForeignKey(Function(ig) ig.InstrumentId)
            ' Both collections use WithOptional() with no inverse navigation, so the foreign key
            ' on each child may be null and a child row can exist without an instrument; the
            ' department child exposes InstrumentID while the group child exposes InstrumentId.
            Me.HasMany(Function(model) model.DepartmentInstruments).WithOptional().HasForeignKey(Function(ig) ig.InstrumentID)
        End Sub
    End Class
End Namespace
