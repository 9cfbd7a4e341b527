Imports DocuProCommon.Entities.iDocCounty
Imports SoldaZa.DAL
Imports SoldaZa.Data
Imports Xunit

''' <summary>
''' Runs iDocCountyDal against a new SQLite database for each test. Child and image rows are counted
''' with raw SQL, so the counts do not depend on what the DAL loads with a document.
''' </summary>
Public Class iDocCountyDalTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own file with freshly
    ''' created tables.
    ''' </summary>
    Private ReadOnly _connectionString As String = TestDatabase.Create(Function(c) New iDocCountyDataContext(c))
    Private ReadOnly _dal As New iDocCountyDal(_connectionString)

    ''' <summary>
    ''' Each document gets one row of every child kind except parties, which get two. The counts
    ''' from RowsOf then show which kinds were stored, replaced or removed.
    ''' </summary>
    Private Function NewDocument(number As String, Optional department As String = "Recorder", Optional documentProId As Integer = 0) As DocumentEntity
        Return New DocumentEntity With {
            .DocumentNumber = number, .Department = department, .DocumentProDocumentId = documentProId,
            .AssessorNumbers = {New AssessorNumberEntity()}.ToList(), .Collaterals = {New CollateralEntity()}.ToList(),
            .CustomFields = {New CustomFieldEntity()}.ToList(), .DocumentClasses = {New DocumentClassEntity()}.ToList(),
            .Legals = {New LegalEntity()}.ToList(), .Parties = {New PartyEntity(), New PartyEntity()}.ToList(),
            .RelatedDocuments = {New RelatedDocumentEntity()}.ToList()}
    End Function

    ''' <summary>How many rows of each child table, and of Images, belong to the document.</summary>
    Private Function RowsOf(documentId As Integer) As Integer()
        Using context As New iDocCountyDataContext(_connectionString)
            ' The order of the table names fixes the order of the result, with Images last. For
            ' example, a freshly inserted document gives {1, 1, 1, 1, 1, 2, 1, 0}: one row in each
            ' child table, two parties and no images. The table name goes into the SQL text, and
            ' the document id is passed as parameter @p0.
            Return {"AssessorNumbers", "Collateral", "CustomFields", "DocClasses", "Legals", "Parties", "RelatedDocs", "Images"}.
                Select(Function(table) context.Database.SqlQuery(Of Integer)($"SELECT COUNT(*) FROM {table} WHERE DocID = @p0", documentId).Single()).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub InsertDocumentStoresItsChildrenAndStampsIt()
        ' Taking one second off gives the range check below some slack at its lower end.
        Dim before = Now.AddSeconds(-1)
        Dim document = NewDocument("100")

        ' The test relies on InsertDocument filling in document.DocumentId, which the lines below
        ' use.
        _dal.InsertDocument(document)

        ' No image is expected, because images are stored only through InsertImage.
        Assert.Equal({1, 1, 1, 1, 1, 2, 1, 0}, RowsOf(document.DocumentId))
        ' The stamp must fall between one second before the insert and the time of this check.
        Assert.InRange(_dal.GetDocument(document.DocumentId).LastModifiedDate.Value, before, Now)
    End Sub

    <Fact>
    Public Sub DocumentLookupsFindByIdNumberAndDepartmentOrDocumentProIdAndGiveNothingOrZero()
        Dim document = NewDocument("100", "Recorder", 55)
        _dal.InsertDocument(document)
        ' A second document has the same number in another department, so the
        ' number-and-department lookups must use both values to find the first one.
        _dal.InsertDocument(NewDocument("100", "Vitals", 56))

        Assert.Equal("Recorder", _dal.GetDocument(document.DocumentId).Department)
        Assert.Equal(document.DocumentId, _dal.GetDocument("100", "Recorder").DocumentId)
        Assert.Equal(document.DocumentId, _dal.GetDocumentByDocumentProID(55).DocumentId)
        Assert.Equal(document.DocumentId, _dal.GetDocumentId("100", "Recorder"))
        Assert.Equal(document.DocumentId, _dal.GetDocumentIdByDocumentProID(55))
        ' A miss gives Nothing from the lookups that return an entity and 0 from those that return
        ' an id.
        Assert.Null(_dal.GetDocument(999))
        Assert.Null(_dal.GetDocument("100", "Land"))
        Assert.Null(_dal.GetDocumentByDocumentProID(99))
        Assert.Equal(0, _dal.GetDocumentId("101", "Recorder"))
        Assert.Equal(0, _dal.GetDocumentIdByDocumentProID(99))
    End Sub

    <Fact>
    Public Sub GetDocumentsForDocumentAlertsGivesDocumentsStampedStrictlyAfterWithPartiesAndAssessorNumbers()
        Dim older = NewDocument("1")
        Dim newer = NewDocument("2")
        _dal.InsertDocument(older)
        _dal.InsertDocument(newer)
        ' The older document's own stamp is the cutoff, so it must be left out and only the newer
        ' document returned. This relies on the two inserts getting different stamps.
        Dim stamp = _dal.GetDocument(older.DocumentId).LastModifiedDate.Value

        Dim alerts = _dal.GetDocumentsForDocumentAlerts(stamp)

        Dim alert = Assert.Single(alerts)
        Assert.Equal(newer.DocumentId, alert.DocumentId)
        ' The alert document is expected to come with its parties and assessor numbers loaded,
        ' while Legals stays Nothing.
        Assert.Equal(2, alert.Parties.Count)
        Assert.Equal(1, alert.AssessorNumbers.Count)
        Assert.Null(alert.Legals)
    End Sub

    <Fact>
    Public Sub ImageLookupsFindByDocumentPathFilePageAndDepartmentIgnoringCase()
        Dim document = NewDocument("100", "Recorder")
        _dal.InsertDocument(document)
        Dim image As New ImageEntity With {.DocId = document.DocumentId, .RelativePath = "vol1", .Filename = "p1.tif", .PageNumber = 1, .DocumentProImageId = 77}
        _dal.InsertImage(image)
        ' The second image has no DocumentProImageId, so only the first one can be found by id 77.
        _dal.InsertImage(New ImageEntity With {.DocId = document.DocumentId, .RelativePath = "vol1", .Filename = "p2.tif", .PageNumber = 2})

        Assert.Equal({"p1.tif", "p2.tif"}, _dal.GetDocumentImages(document.DocumentId).Select(Function(i) i.Filename).OrderBy(Function(f) f))
        Assert.Empty(_dal.GetDocumentImages(999))
        ' "RECORDER" in upper case still finds the image of the document stored as "Recorder",
        ' while "Vitals" finds nothing.
        Assert.Equal(image.ImageId, _dal.GetImage(document.DocumentId, "vol1", "p1.tif", 1, "RECORDER").ImageId)
        Assert.Null(_dal.GetImage(document.DocumentId, "vol1", "p1.tif", 1, "Vitals"))
        Assert.Equal(image.ImageId, _dal.GetImageByDocumentProImageId(77).ImageId)
        Assert.Null(_dal.GetImageByDocumentProImageId(78))
    End Sub

    <Fact>
    Public Sub HistoricalIndexListingLookupsFindByNameAndParentOrById()
        Dim parent As New HistoricalIndexEntity With {.Name = "Deeds"}
        _dal.InsertHistoricalIndexListing(parent)
        ' The child's ParentId is the id that InsertHistoricalIndexListing filled in on the
        ' parent.
        Dim child As New HistoricalIndexEntity With {.Name = "1901", .ParentId = parent.HistoricalIndexId}
        _dal.InsertHistoricalIndexListing(child)

        Assert.Equal(child.HistoricalIndexId, _dal.GetHistoricalIndexListing(parent.HistoricalIndexId, "1901").HistoricalIndexId)
        Assert.Equal(child.HistoricalIndexId, _dal.GetHistoricalIndexListingId("1901", parent.HistoricalIndexId))
        ' The lookups by DocumentPro listing id are given the listing's own id here, and the test
        ' expects them to find it.
        Assert.Equal("1901", _dal.GetHistoricalIndexListingByDocumentProListingId(child.HistoricalIndexId).Name)
        Assert.Equal(child.HistoricalIndexId, _dal.GetHistoricalIndexListingIdByDocumentProID(child.HistoricalIndexId))
        Assert.Null(_dal.GetHistoricalIndexListing(parent.HistoricalIndexId, "1902"))
        ' The right name under the wrong parent gives 0.
        Assert.Equal(0, _dal.GetHistoricalIndexListingId("1901", child.HistoricalIndexId))
        Assert.Null(_dal.GetHistoricalIndexListingByDocumentProListingId(999))
        Assert.Equal(0, _dal.GetHistoricalIndexListingIdByDocumentProID(999))
    End Sub

    <Fact>
    Public Sub HistoricalIndexImageLookupsTryTheExactMatchFirstThenFallBack()
        ' No listing rows exist for the ids 4 and 6; the images are stored with these ids anyway.
        _dal.InsertHistoricalIndexImage(New HistoricalIndexImageEntity With {.HistoricalIndexId = 4, .RelativePath = "vol3", .Filename = "p12.tif", .PageNumber = 1, .DocumentProImageId = 5521})
        _dal.InsertHistoricalIndexImage(New HistoricalIndexImageEntity With {.HistoricalIndexId = 6, .RelativePath = "vol3", .Filename = "p13.tif", .PageNumber = 2})

        Assert.Equal({"p12.tif"}, _dal.GeHistoricalIndextImages(4).Select(Function(i) i.Filename))
        ' With DocumentProImageId 5521, listing 4 is found even though path, file and page match
        ' the other image. With the unknown id 9999 the lookup falls back to path, file and page
        ' and finds listing 6. With nothing matching, it gives 0.
        Assert.Equal(4, _dal.GetHistoricalIndexIdForImage("vol3", "p13.tif", 2, 5521))
        Assert.Equal(6, _dal.GetHistoricalIndexIdForImage("vol3", "p13.tif", 2, 9999))
        Assert.Equal(0, _dal.GetHistoricalIndexIdForImage("vol4", "p13.tif", 2, 9999))
        Assert.Equal(4, _dal.GetHistoricalIndexImage("vol3", "p12.tif", 1).HistoricalIndexId)
        ' Path and page are enough to find a match: "renamed.tif" still finds listing 6, while
        ' page 3 matches nothing.
        Assert.Equal(6, _dal.GetHistoricalIndexImage("vol3", "renamed.tif", 2).HistoricalIndexId)
        Assert.Null(_dal.GetHistoricalIndexImage("vol3", "p12.tif", 3))
        Assert.Equal(4, _dal.GetHistoricalIndexImageByDocumentProHistoricalIndexImageId(5521).HistoricalIndexId)
        Assert.Null(_dal.GetHistoricalIndexImageByDocumentProHistoricalIndexImageId(1))
    End Sub

    <Fact>
    Public Sub SetOptionInsertsOrOverwritesTheLastAlertDateThatGetLastAlertDateReads()
        ' With no option row the date is Nothing, and after a value that does not parse as a date
        ' it is still Nothing.
        Assert.Null(_dal.GetLastAlertDate())
        _dal.SetOption("last_document_alert", "not a date")
        Assert.Null(_dal.GetLastAlertDate())

        Dim alertDate As New DateTime(2024, 3, 1, 8, 30, 0)
        ' The second SetOption writes a real date under the same key, formatted with the current
        ' culture, and the test expects it to read back to the same value, to the second.
        _dal.SetOption("last_document_alert", alertDate.ToString())

        Assert.Equal(alertDate, _dal.GetLastAlertDate().Value)
    End Sub

    <Fact>
    Public Sub UpdateDocumentReplacesTheChildrenKeepsTheImagesAndRestamps()
        Dim document = NewDocument("100")
        _dal.InsertDocument(document)
        _dal.InsertImage(New ImageEntity With {.DocId = document.DocumentId, .RelativePath = "vol1", .Filename = "p1.tif", .PageNumber = 1})
        Dim stamp = _dal.GetDocument(document.DocumentId).LastModifiedDate
        ' This is a new graph that carries the stored document's id: it has no parties, two legals
        ' and one of each other child kind. The image inserted above is not part of it.
        Dim changed = NewDocument("100-A")
        changed.DocumentId = document.DocumentId
        changed.Parties.Clear()
        changed.Legals.Add(New LegalEntity())

        Assert.Equal("", _dal.UpdateDocument(changed))

        ' After the update there are two legals and no parties, the other kinds still have one row
        ' each, and the image row is kept.
        Assert.Equal({1, 1, 1, 1, 2, 0, 1, 1}, RowsOf(document.DocumentId))
        Dim stored = _dal.GetDocument(document.DocumentId)
        Assert.Equal("100-A", stored.DocumentNumber)
        ' The new stamp must be strictly later than the one written on insert.
        Assert.True(stored.LastModifiedDate > stamp)
    End Sub

    <Fact>
    Public Sub UpdateDocumentReturnsTheErrorAndChangesNothingWhenItFails()
        Dim document = NewDocument("100")
        _dal.InsertDocument(document)
        ' The document loaded back through GetDocument is passed in. The test expects
        ' UpdateDocument to return the message of a NullReferenceException instead of throwing.
        Dim loaded = _dal.GetDocument(document.DocumentId)
        loaded.DocumentNumber = "100-A"

        Dim errorMessage = _dal.UpdateDocument(loaded)

        Assert.StartsWith("Error updating document 100-A. Exception: System.NullReferenceException", errorMessage)
        ' Nothing may have been written: the counts are as they were after the insert, and the
        ' document number is still "100".
        Assert.Equal({1, 1, 1, 1, 1, 2, 1, 0}, RowsOf(document.DocumentId))
        Assert.Equal("100", _dal.GetDocument(document.DocumentId).DocumentNumber)
    End Sub

    <Fact>
    Public Sub UpdatesOfImagesListingsAndHistoricalIndexImagesWriteEveryColumn()
        ' DocId 1 names no stored document; the image is stored with it anyway.
        Dim image As New ImageEntity With {.DocId = 1, .RelativePath = "vol1", .Filename = "p1.tif", .PageNumber = 1}
        _dal.InsertImage(image)
        Dim listing As New HistoricalIndexEntity With {.Name = "Deeds"}
        _dal.InsertHistoricalIndexListing(listing)
        Dim historicalImage As New HistoricalIndexImageEntity With {.HistoricalIndexId = listing.HistoricalIndexId, .RelativePath = "vol3", .Filename = "p12.tif", .PageNumber = 1}
        _dal.InsertHistoricalIndexImage(historicalImage)

        ' Each update passes a new entity that takes only the key of the inserted one, so every
        ' value read back must come from the update.
        _dal.UpdateImage(New ImageEntity With {.ImageId = image.ImageId, .DocId = 1, .RelativePath = "vol2", .Filename = "p9.tif", .PageNumber = 9})
        _dal.UpdateHistoricalListing(New HistoricalIndexEntity With {.HistoricalIndexId = listing.HistoricalIndexId, .Name = "Mortgages", .ParentId = 3})
        _dal.UpdateHistoricalIndexImage(New HistoricalIndexImageEntity With {.HistoricalIndexImageId = historicalImage.HistoricalIndexImageId, .HistoricalIndexId = listing.HistoricalIndexId, .RelativePath = "vol4", .Filename = "p2.tif", .PageNumber = 2})

        ' Each change is read back through a lookup on its new values; the listing, for example,
        ' is found by the name "Mortgages" under parent 3.
        Assert.Equal("vol2/p9.tif/9", _dal.GetDocumentImages(1).Select(Function(i) $"{i.RelativePath}/{i.Filename}/{i.PageNumber}").Single())
        Assert.Equal(listing.HistoricalIndexId, _dal.GetHistoricalIndexListingId("Mortgages", 3))
        Assert.Equal(historicalImage.HistoricalIndexImageId, _dal.GetHistoricalIndexImage("vol4", "p2.tif", 2).HistoricalIndexImageId)
    End Sub

    <Fact>
    Public Sub RemoveDocumentAndRelatedRecordsDeletesTheDocumentItsChildrenAndImagesOnly()
        Dim document = NewDocument("100")
        Dim other = NewDocument("200")
        _dal.InsertDocument(document)
        _dal.InsertDocument(other)
        _dal.InsertImage(New ImageEntity With {.DocId = document.DocumentId, .RelativePath = "vol1", .Filename = "p1.tif", .PageNumber = 1})

        ' An empty string counts as success, as it does for UpdateDocument.
        Assert.Equal("", _dal.RemoveDocumentAndRelatedRecords(document.DocumentId))

        Assert.Null(_dal.GetDocument(document.DocumentId))
        ' All eight counts are 0 for the removed document, its one image included, while the other
        ' document's rows stay as they were inserted.
        Assert.Equal({0, 0, 0, 0, 0, 0, 0, 0}, RowsOf(document.DocumentId))
        Assert.Equal({1, 1, 1, 1, 1, 2, 1, 0}, RowsOf(other.DocumentId))
    End Sub

    <Fact>
    Public Sub RemoveImageRecordsDeleteOnlyTheGivenRow()
        _dal.InsertImage(New ImageEntity With {.DocId = 3, .RelativePath = "vol1", .Filename = "p1.tif", .PageNumber = 1})
        _dal.InsertImage(New ImageEntity With {.DocId = 3, .RelativePath = "vol1", .Filename = "p2.tif", .PageNumber = 2})
        _dal.InsertHistoricalIndexImage(New HistoricalIndexImageEntity With {.HistoricalIndexId = 4, .RelativePath = "vol3", .Filename = "p12.tif", .PageNumber = 1})
        _dal.InsertHistoricalIndexImage(New HistoricalIndexImageEntity With {.HistoricalIndexId = 4, .RelativePath = "vol3", .Filename = "p13.tif", .PageNumber = 2})

        ' The ids are picked by page number. Removing id 999, which matches no row, must not
        ' throw.
        _dal.RemoveImageRecord(_dal.GetDocumentImages(3).First(Function(i) i.PageNumber = 1).ImageId)
        _dal.RemoveHistoricalIndexImageRecord(_dal.GeHistoricalIndextImages(4).First(Function(i) i.PageNumber = 2).HistoricalIndexImageId)
        _dal.RemoveImageRecord(999)

        ' Only the image and the historical index image that were named are gone; the other row of
        ' each table stays.
        Assert.Equal({"p2.tif"}, _dal.GetDocumentImages(3).Select(Function(i) i.Filename))
        Assert.Equal({"p12.tif"}, _dal.GeHistoricalIndextImages(4).Select(Function(i) i.Filename))
    End Sub

    <Fact>
    Public Sub ExcludeDocumentFromPublicViewingRunsThrough()
        Dim document = NewDocument("100")
        _dal.InsertDocument(document)

        ' This only checks that the call returns an empty string; nothing stored is read back.
        Assert.Equal("", _dal.ExcludeDocumentFromPublicViewing(document.DocumentId))
    End Sub
End Class
