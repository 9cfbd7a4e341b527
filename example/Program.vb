Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports DocuProCommon.Criteria
Imports DocuProCommon.Entities
Imports DocuProCommon.Entities.iDocCounty
Imports SoldaZa.DAL
Imports SoldaZa.Data

''' <summary>
''' A caller of the library: it keeps an option, records a county document, lists the sync queue
''' and scripts the migrations, on the SQL Server stand-in (SQLite files in the current folder).
''' </summary>
Module Program
    Private Const CountyConnectionString As String = "Data Source=localhost;Initial Catalog=iDocCounty;Integrated Security=True"

    Sub Main()
        DbConfiguration.SetConfiguration(New SqlServerStandIn.StandInConfiguration())
        CreateTables(New DocuProDataContext())
        CreateTables(New iDocCountyDataContext(CountyConnectionString))

        ' An option through OptionsDal's parameterless constructor, which reads My.Settings.
        Dim options As New OptionsDal()
        Dim theme As New OptionCriteria With {.OptionKey = "theme", .OptionValue = "dark", .UserId = 1}
        If options.DoesOptionExist(theme) Then options.SetOption(theme) Else options.AddOption(theme)
        Console.WriteLine($"Option 'theme' of user 1: {options.GetOptionValue(New OptionCriteria With {.OptionKey = "theme", .UserId = 1})}")

        ' A document with a party and an image in the county database, found again.
        Dim county As New iDocCountyDal(CountyConnectionString)
        Dim previous = county.GetDocumentId("2024-0001", "Recorder")
        If previous <> 0 Then county.RemoveDocumentAndRelatedRecords(previous)
        county.InsertDocument(New DocumentEntity With {.DocumentNumber = "2024-0001", .Department = "Recorder", .Parties = New List(Of PartyEntity) From {New PartyEntity()}})
        Dim document = county.GetDocument("2024-0001", "Recorder")
        county.InsertImage(New ImageEntity With {.DocId = document.DocumentId, .RelativePath = "2024", .Filename = "0001.tif", .PageNumber = 1})
        Dim alerted = county.GetDocumentsForDocumentAlerts(document.LastModifiedDate.Value.AddSeconds(-1)).Single(Function(d) d.DocumentId = document.DocumentId)
        Console.WriteLine($"Document {document.DocumentNumber} ({document.Department}): id {document.DocumentId}, {alerted.Parties.Count} party, images {String.Join(", ", county.GetDocumentImages(document.DocumentId).Select(Function(i) $"{i.RelativePath}/{i.Filename} page {i.PageNumber}"))}")

        ' The document queued for sync, and the queue listed through iDocSyncDal.
        Using context As New DocuProDataContext()
            context.RecordSyncQueueEntities.Add(New RecordSyncQueueEntity With {.DocumentId = document.DocumentId, .TypeId = 1, .ActionId = 1, .ProcessId = 1})
            context.SaveChanges()
        End Using
        Dim queue = New iDocSyncDal().GetListOfSyncQueueItems()
        Console.WriteLine($"Sync queue: {queue.Count} item(s), documents {String.Join(", ", queue.Select(Function(q) q.DocumentId))}")

        ' The first lines of the migrations' upgrade script.
        Dim script = New MigratorScriptingDecorator(New DbMigrator(New SoldaZa.Migrations.Configuration())).ScriptUpdate("0", Nothing)
        Console.WriteLine("Upgrade script:")
        For Each line In script.Split(ControlChars.Lf).Where(Function(l) l.Trim() <> "").Take(20)
            Console.WriteLine("  " & line.TrimEnd())
        Next
    End Sub

    Private Sub CreateTables(context As DbContext)
        Using context
            If Not context.Database.Exists() Then DirectCast(context, IObjectContextAdapter).ObjectContext.CreateDatabase()
        End Using
    End Sub
End Module
