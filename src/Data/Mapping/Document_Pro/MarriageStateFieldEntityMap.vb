' Maps per-state marriage field settings to the MarriageStateFields table, where a state and a
' field together identify each row. The key is composite and supplied by the application.
' FieldLabel is required and holds up to 50 characters, and four flag columns are mapped by name.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    Public Class MarriageStateFieldEntityMap
        Inherits EntityTypeConfiguration(Of MarriageStateFieldEntity)


        ''' <summary>
        ''' The anonymous type lists MarriageStateID before MarriageFieldID, and EF takes the key
        ''' column order from it, so Find must be given the values in that order.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()

            ' Primary Key
            Me.HasKey(Function(t) New With {
                          t.MarriageStateID, t.MarriageFieldID})

            ' Properties

            Me.Property(Function(t) t.MarriageStateID).
                HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            ' DatabaseGeneratedOption.None means the database generates neither key part. Both
            ' must be set before insert, and a second row with the same pair, for example state 5
            ' with field 12, violates the key.
            Me.Property(Function(t) t.MarriageFieldID).
                HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)

            Me.Property(Function(t) t.FieldLabel).
                IsRequired().
                HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("MarriageStateFields")

            Me.Property(Function(t) t.MarriageStateID).
                HasColumnName("MarriageStateID")

            Me.Property(Function(t) t.MarriageFieldID).
                HasColumnName("MarriageFieldID")

            Me.Property(Function(t) t.MarriageFieldTypeID).
                HasColumnName("MarriageFieldTypeID")

            Me.Property(Function(t) t.FieldLabel).
                HasColumnName("FieldLabel")

            Me.Property(Function(t) t.WarnProcess).
                HasColumnName("WarnProcess")

            Me.Property(Function(t) t.RequireProcess).
                HasColumnName("RequireProcess")

            Me.Property(Function(t) t.WarnRecord).
                HasColumnName("WarnRecord")

            Me.Property(Function(t) t.RequireRecord).
                HasColumnName("RequireRecord")

        End Sub

    End Class

End Namespace
