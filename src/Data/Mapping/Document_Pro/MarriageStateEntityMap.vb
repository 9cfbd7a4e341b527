' Maps the marriage state entity to the MarriageStates table, keyed on MarriageStateID, with one
' required two-character abbreviation.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    Public Class MarriageStateEntityMap
        Inherits EntityTypeConfiguration(Of MarriageStateEntity)


        ''' <summary>
        ''' IsFixedLength with a length of 2 creates a fixed-width column, so SQL Server pads a
        ''' one-letter value with a trailing space when it stores it.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()

            ' Primary Key
            Me.HasKey(Function(t) t.MarriageStateID)

            ' Properties
            Me.Property(Function(t) t.StateAbbreviation).
                IsRequired().
                IsFixedLength().
                HasMaxLength(2)

            ' Table & Column Mappings
            Me.ToTable("MarriageStates")

            Me.Property(Function(t) t.MarriageStateID).
                HasColumnName("MarriageStateID")

            Me.Property(Function(t) t.StateAbbreviation).
                HasColumnName("StateAbbreviation")

        End Sub

    End Class

End Namespace
