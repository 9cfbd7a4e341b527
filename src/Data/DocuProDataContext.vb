Imports System.Data.Entity
Imports DocuProCommon.Entities
Imports DocuProCommon.Entities.DocumentPro
Imports SoldaZa.Data.Mapping
Imports SoldaZa.Data.Mapping.Document_Pro

Namespace Data
    ''' <summary>
    ''' The main database: options and the record sync queue. The database exists already, so EF
    ''' neither creates nor checks it.
    ''' </summary>
    Public Class DocuProDataContext
        Inherits DbContext

        Shared Sub New()
            Database.SetInitializer(Of DocuProDataContext)(Nothing)
        End Sub

        Public Sub New()
            Me.New(My.Settings.PrimaryConnectionString)
        End Sub

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Public Property OptionEntities As DbSet(Of OptionEntity)
        Public Property RecordSyncQueueEntities As DbSet(Of RecordSyncQueueEntity)

        Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
            modelBuilder.Configurations.Add(New OptionEntityMap())
            modelBuilder.Configurations.Add(New RecordSyncQueueEntityMap())
        End Sub
    End Class
End Namespace
