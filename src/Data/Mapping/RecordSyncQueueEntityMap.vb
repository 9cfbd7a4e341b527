Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities

Namespace Data.Mapping
    ''' <summary>
    ''' The document sync queue: one row per document or image to synchronise, with its item type,
    ''' action and process.
    ''' </summary>
    Public Class RecordSyncQueueEntityMap
        Inherits EntityTypeConfiguration(Of RecordSyncQueueEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.RecordSyncQueueId)

            ' Table & Column Mappings
            Me.ToTable("RecordSyncQueue")
            Me.Property(Function(t) t.RecordSyncQueueId).HasColumnName("RecordSyncQueueID")
            Me.Property(Function(t) t.DocumentId).HasColumnName("DocumentID")
            Me.Property(Function(t) t.ImageId).HasColumnName("ImageID")
            Me.Property(Function(t) t.TypeId).HasColumnName("TypeID")
            Me.Property(Function(t) t.ActionId).HasColumnName("ActionID")
            Me.Property(Function(t) t.ProcessId).HasColumnName("ProcessID")
        End Sub
    End Class
End Namespace
