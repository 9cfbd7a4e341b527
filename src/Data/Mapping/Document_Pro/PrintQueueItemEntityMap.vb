' Maps the print queue item entity onto the PrintQueueItems table for Entity Framework Code First.
' The constructor sets the key, two string length limits and an explicit column name for every
' property. The rules take effect once an instance is added to a DbModelBuilder's configurations.
' EF validation checks the length limits when SaveChanges runs.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro

    Public Class PrintQueueItemEntityMap
        Inherits EntityTypeConfiguration(Of PrintQueueItemEntity)

        <System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()

            MyBase.New()

            ' Primary Key
            Me.HasKey(Function(t) t.PrintQueueItemID)

            ' Properties
            Me.Property(Function(t) t.Pages).HasMaxLength(50)
            ' A Description longer than 500 characters fails EF validation before any SQL is sent.
            Me.Property(Function(t) t.Description).HasMaxLength(500)

            Me.ToTable("PrintQueueItems")
            Me.Property(Function(t) t.PrintQueueItemID).HasColumnName("PrintQueueItemID")
            Me.Property(Function(t) t.PrintQueueID).HasColumnName("PrintQueueID")
            Me.Property(Function(t) t.Printed).HasColumnName("Printed")
            Me.Property(Function(t) t.DocumentID).HasColumnName("DocumentID")
            ' This call and the HasMaxLength(50) call above both configure the same Pages
            ' property, and their settings add up. A 51-character Pages value is still rejected
            ' even though this line only names the column.
            Me.Property(Function(t) t.Pages).HasColumnName("Pages")
            Me.Property(Function(t) t.NumberOfPages).HasColumnName("NumberOfPages")
            Me.Property(Function(t) t.DateStamp).HasColumnName("DateStamp")
            Me.Property(Function(t) t.RequiresCertification).HasColumnName("RequiresCertification")
            Me.Property(Function(t) t.Description).HasColumnName("Description")
            Me.Property(Function(t) t.Amount).HasColumnName("Amount")

        End Sub

    End Class


End Namespace
