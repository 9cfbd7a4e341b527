' Maps the receipt adjustment type entity onto the ReceiptAdjustmentTypes table. Name is the only
' property marked required, and it is capped at 50 characters. Description is optional and limited
' to 250 characters. Every property is mapped to a column of the same name.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro

    Public Class ReceiptAdjustmentTypeEntityMap
        Inherits EntityTypeConfiguration(Of ReceiptAdjustmentTypeEntity)


        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key:
            Me.HasKey(Function(t) t.ReceiptAdjustmentTypeID)

            'Required Properties:
            Me.Property(Function(t) t.Name).IsRequired.HasMaxLength(50)

            ' Description has no IsRequired call, so EF accepts a null value, but a value of 251
            ' characters fails validation.
            Me.Property(Function(t) t.Description).HasMaxLength(250)

            'Colums:
            Me.ToTable("ReceiptAdjustmentTypes")
            Me.Property(Function(t) t.ReceiptAdjustmentTypeID).HasColumnName("ReceiptAdjustmentTypeID")
            Me.Property(Function(t) t.Name).HasColumnName("Name")
            Me.Property(Function(t) t.Description).HasColumnName("Description")
            ' IsNegative, AffectsCash and the two ID properties get no fluent rules here. Whether
            ' each can be null depends on its CLR type under EF conventions.
            Me.Property(Function(t) t.IsNegative).HasColumnName("IsNegative")
            Me.Property(Function(t) t.AffectsCash).HasColumnName("AffectsCash")
            Me.Property(Function(t) t.RevenueAccountID).HasColumnName("RevenueAccountID")
            Me.Property(Function(t) t.PaymentTypeID).HasColumnName("PaymentTypeID")

        End Sub

    End Class

End Namespace
