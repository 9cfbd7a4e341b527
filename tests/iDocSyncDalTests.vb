Imports DocuProCommon.Entities
Imports SoldaZa.DAL
Imports SoldaZa.Data
Imports Xunit

''' <summary>
''' Checks that the sync-queue data access class returns every row seeded into a freshly created
''' test database, with all five fields intact.
''' </summary>
Public Class iDocSyncDalTests
    <Fact>
    Public Sub GetListOfSyncQueueItemsListsEveryQueuedRowOfTheGivenDatabase()
        ' The seeding context and the class under test share this connection string, so both see
        ' the same database.
        Dim connectionString = TestDatabase.Create(Function(c) New DocuProDataContext(c))
        Using context As New DocuProDataContext(connectionString)
            context.RecordSyncQueueEntities.Add(New RecordSyncQueueEntity With {.DocumentId = 10, .TypeId = 1, .ActionId = 2, .ProcessId = 3})
            context.RecordSyncQueueEntities.Add(New RecordSyncQueueEntity With {.DocumentId = 11, .ImageId = 7, .TypeId = 2, .ActionId = 1, .ProcessId = 3})
            context.SaveChanges()
        End Using

        Dim items = New iDocSyncDal(connectionString).GetListOfSyncQueueItems()

        ' Sorting by DocumentId keeps the check independent of query order, and the first row's
        ' unset ImageId appears as the empty field in "10::1:2:3".
        Assert.Equal({"10::1:2:3", "11:7:2:1:3"}, items.OrderBy(Function(i) i.DocumentId).
            Select(Function(i) $"{i.DocumentId}:{i.ImageId}:{i.TypeId}:{i.ActionId}:{i.ProcessId}"))
    End Sub
End Class
