' Maps the subdivision unit entity onto the SubdivisionUnits table. It limits Block to 4
' characters and Lot to 10. Every property keeps a column of the same name.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro

    Public Class SubdivisionUnitEntityMap
        Inherits EntityTypeConfiguration(Of SubdivisionUnitEntity)


        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()
            ' Primary Key:
            Me.HasKey(Function(t) t.ID)

            'Properties:
            Me.Property(Function(t) t.Block).HasMaxLength(4)
            ' A Lot value of 11 characters fails validation. Block fails beyond 4.
            Me.Property(Function(t) t.Lot).HasMaxLength(10)

            'Columns
            Me.ToTable("SubdivisionUnits")
            Me.Property(Function(t) t.ID).HasColumnName("ID")
            Me.Property(Function(t) t.SubdivisionID).HasColumnName("SubdivisionID")
            Me.Property(Function(t) t.Block).HasColumnName("Block")
            Me.Property(Function(t) t.Lot).HasColumnName("Lot")
            ' Notes and Status have no length or required rule here, so their limits come from EF
            ' conventions for their types.
            Me.Property(Function(t) t.Notes).HasColumnName("Notes")
            Me.Property(Function(t) t.Status).HasColumnName("Status")

        End Sub

    End Class

End Namespace
