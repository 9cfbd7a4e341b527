' Maps transaction rows onto the Transactions table. Each row carries an amount, payment details
' and void flags. It also carries IDs pointing at receipts, receipt items, accounts, documents,
' fee items and another transaction, all mapped here as plain columns with no relationships
' configured. Only the three payment and type text properties get length caps.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class TransactionEntityMap

        Inherits EntityTypeConfiguration(Of TransactionEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            Me.HasKey(Function(t) t.TransactionId)
            ' Payment reference and payment type allow 20 characters, and transaction type allows
            ' 50. A 21-character payment reference, for example, fails validation when saved.
            Me.Property(Function(t) t.PaymentReference).HasMaxLength(20)
            Me.Property(Function(t) t.PaymentType).HasMaxLength(20)
            Me.Property(Function(t) t.TransactionType).HasMaxLength(50)

            Me.ToTable("Transactions")
            ' Listing AffectsCash before the key mapping changes nothing, because the key was
            ' already fixed by HasKey and column names apply per property.
            Me.Property(Function(t) t.AffectsCash).HasColumnName("AffectsCash")
            Me.Property(Function(t) t.TransactionId).HasColumnName("TransactionID")
            Me.Property(Function(t) t.ReceiptId).HasColumnName("ReceiptID")
            Me.Property(Function(t) t.ReceiptItemId).HasColumnName("ReceiptItemID")
            Me.Property(Function(t) t.AccountId).HasColumnName("AccountID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocumentID")
            Me.Property(Function(t) t.FeeItemId).HasColumnName("FeeItemID")
            ' RefTransID holds another transaction's ID in this table's own column, and no
            ' self-relationship is configured for it here.
            Me.Property(Function(t) t.RefTransId).HasColumnName("RefTransID")
            Me.Property(Function(t) t.POAReceiptId).HasColumnName("POAReceiptID")
            Me.Property(Function(t) t.Amount).HasColumnName("Amount")
            Me.Property(Function(t) t.PaymentReference).HasColumnName("PaymentReference")
            Me.Property(Function(t) t.PaymentType).HasColumnName("PaymentType")
            Me.Property(Function(t) t.TransactionType).HasColumnName("TransactionType")
            Me.Property(Function(t) t.Void).HasColumnName("Void")
            Me.Property(Function(t) t.ReceiptVoid).HasColumnName("ReceiptVoid")
            Me.Property(Function(t) t.CreatedDateStamp).HasColumnName("CreatedDateStamp")
            Me.Property(Function(t) t.Private).HasColumnName("Private")
        End Sub
    End Class
End Namespace
