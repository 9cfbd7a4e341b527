' Maps the e-mail addresses saved for users onto the UserEmailAddresses table, keyed by the pair
' of user and address.
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Namespace Data.Mapping.Document_Pro
    Public Class UserEmailAddressEntityMap

        Inherits EntityTypeConfiguration(Of UserEmailAddressEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DefaultConstructors)>
        Public Sub New()
            ' The key is the pair in this order, so one user can hold many addresses and one
            ' address can appear under several users. Saving the same UserID and EmailAddress
            ' twice conflicts.
            Me.HasKey(Function(t) New With {t.UserID, t.EmailAddress})

            ' UserID values must be set on the entity before saving, since the database is told
            ' never to generate them.
            Me.Property(Function(t) t.UserID).HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)

            ' EmailAddress is part of the key, so it must be present and is capped at 255
            ' characters.
            Me.Property(Function(t) t.EmailAddress).IsRequired().HasMaxLength(255)

            Me.ToTable("UserEmailAddresses")
            Me.Property(Function(t) t.UserID).HasColumnName("UserID")
            Me.Property(Function(t) t.EmailAddress).HasColumnName("EmailAddress")
            Me.Property(Function(t) t.LastUsedDateTime).HasColumnName("LastUsedDateTime")
        End Sub
    End Class
End Namespace
