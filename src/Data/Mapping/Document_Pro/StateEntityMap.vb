' Maps the state entity onto the States table. It turns off database generation for StateID, so
' the application must supply the key on insert. Otherwise EF conventions would treat a numeric
' key as an identity column. Abbreviation is limited to 2 characters, and Name and Entry to 50.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Data.Mapping.Document_Pro

    Public Class StateEntityMap
        Inherits EntityTypeConfiguration(Of StateEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key:
            Me.HasKey(Function(t) t.StateID)

            'Properties:
            Me.Property(Function(t) t.StateID).HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)
            ' A 3-character value such as "TEX" fails validation, so only two-letter abbreviations
            ' fit.
            Me.Property(Function(t) t.Abbreviation).HasMaxLength(2)
            Me.Property(Function(t) t.Name).HasMaxLength(50)
            Me.Property(Function(t) t.Entry).HasMaxLength(50)

            'Colums:
            Me.ToTable("States")
            Me.Property(Function(t) t.StateID).HasColumnName("StateID")
            Me.Property(Function(t) t.Abbreviation).HasColumnName("Abbreviation")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Entry).HasColumnName("Entry")
            ' Code is mapped by column name only, with no length or required rule.
            Me.Property(Function(t) t.Code).HasColumnName("Code")

        End Sub

    End Class

End Namespace
