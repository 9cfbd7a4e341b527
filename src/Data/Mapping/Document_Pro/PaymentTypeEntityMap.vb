' Maps the payment type entity to the PaymentTypes table, keyed on PaymentTypeID, with length
' limits on three string properties and an explicit column name for each property.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    Public Class PaymentTypeEntityMap
        Inherits EntityTypeConfiguration(Of PaymentTypeEntity)


        ''' <summary>
        ''' Name is capped at 12 characters, so a longer name fails EF validation on save before it
        ''' reaches the database.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()


            ' Primary Key
            Me.HasKey(Function(t) t.PaymentTypeID)

            ' Properties
            Me.Property(Function(t) t.Name).
                HasMaxLength(12)

            Me.Property(Function(t) t.Reference).
                HasMaxLength(25)

            Me.Property(Function(t) t.AccountNumber).
                HasMaxLength(20)

            ' Table & Column Mappings
            Me.ToTable("PaymentTypes")

            ' Column names that equal the property names are still stated, so the columns stay
            ' fixed if a property is renamed.
            Me.Property(Function(t) t.PaymentTypeID).
                HasColumnName("PaymentTypeID")

            Me.Property(Function(t) t.Name).
                HasColumnName("Name")

            Me.Property(Function(t) t.Reference).
                HasColumnName("Reference")

            Me.Property(Function(t) t.OnAccount).
                HasColumnName("OnAccount")

            ' ReferenceRequired and IsRefund are stored under the shorter column names RefRequired
            ' and Refund; raw SQL or reports against the table must use those names, not the
            ' property names.
            Me.Property(Function(t) t.ReferenceRequired).
                HasColumnName("RefRequired")

            Me.Property(Function(t) t.ChargeDefault).
                HasColumnName("ChargeDefault")

            Me.Property(Function(t) t.NonChargeDefault).
                HasColumnName("NonChargeDefault")

            Me.Property(Function(t) t.IsRefund).
                HasColumnName("Refund")

            Me.Property(Function(t) t.DefaultRefund).
                HasColumnName("DefaultRefund")

            Me.Property(Function(t) t.NegativeRevenue).
                HasColumnName("NegativeRevenue")

            Me.Property(Function(t) t.AccountNumber).
                HasColumnName("AccountNumber")

        End Sub

    End Class

End Namespace
