' Maps the print queue entity to the PrintQueue table and sets up its one-to-many link to the
' items it holds. The constructor sets the key, two string length limits and the column names
' first. The relationship then ties each item's PrintQueueID to the queue's key.
#Region " Imports "

Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports System.Diagnostics.CodeAnalysis

#End Region

Namespace Data.Mapping.Document_Pro

    Public Class PrintQueueEntityMap
        Inherits EntityTypeConfiguration(Of PrintQueueEntity)


        ''' <summary>
        ''' WithOptional with no argument gives the item side no navigation back to the queue and
        ''' makes its PrintQueueID nullable, so an item can exist outside any queue. EF6 does not
        ''' turn on cascade delete by convention for such optional links.
        ''' </summary>
        <ExcludeFromCodeCoverage()>
        Public Sub New()


            ' Primary Key
            Me.HasKey(Function(t) t.PrintQueueID)

            ' Properties
            Me.Property(Function(t) t.Workstation).
                HasMaxLength(50)

            Me.Property(Function(t) t.ConfirmationName).
                HasMaxLength(100)

            ' Table & Column Mappings
            Me.ToTable("PrintQueue")

            Me.Property(Function(t) t.PrintQueueID).
                HasColumnName("PrintQueueID")

            Me.Property(Function(t) t.PrintQueueStatusID).
                HasColumnName("PrintQueueStatusID")

            Me.Property(Function(t) t.UserID).
                HasColumnName("UserID")

            Me.Property(Function(t) t.Workstation).
                HasColumnName("Workstation")

            Me.Property(Function(t) t.ConfirmationName).
                HasColumnName("ConfirmationName")

            Me.Property(Function(t) t.Notes).
                HasColumnName("Notes")

            Me.Property(Function(t) t.SubmittedDate).
                HasColumnName("SubmittedDate")

            Me.Property(Function(t) t.SubmittedByID).
                HasColumnName("SubmittedByID")

            Me.Property(Function(t) t.ReceiptID).
                HasColumnName("ReceiptID")

            Me.Property(Function(t) t.SelfCheckout).
                HasColumnName("SelfCheckout")

            ' Relationships
            Me.HasMany(Function(model) model.PrintQueueItems).
                WithOptional().
                HasForeignKey(Function(reverse) reverse.PrintQueueID)
        End Sub

    End Class

End Namespace
