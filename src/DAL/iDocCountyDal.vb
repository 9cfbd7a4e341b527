' Reads and writes records in the iDocCounty database through Entity Framework, covering documents
' with their child rows, images, historical index listings and their images, and a key/value
' option table. Every method opens its own short-lived data context from the stored connection
' string and disposes it before returning, so nothing is tracked between calls and every entity
' handed back is detached. Lookups use SingleOrDefault, so a missing row yields Nothing (or 0 for
' an id) and a duplicate match throws. Document deletion and document update share a private
' routine that deletes child rows with raw SQL inside a transaction; the update then re-inserts
' the children carried by the supplied document.
Imports System.Data.Entity
Imports System.Data.SqlClient
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.iDocCounty
Imports DocuProCommon.Enums
Imports SoldaZa.Data

Namespace DAL
    Public Class iDocCountyDal
        ''' <summary>
        ''' Set once by a constructor and used to open a fresh data context in every method.
        ''' </summary>
        Private ReadOnly _connectionString As String

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToTheConstructor)>
        Public Sub New()
            ' Takes the connection string from the application settings.
            _connectionString = My.Settings.PrimaryConnectionString
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToTheConstructor)>
        Public Sub New(connectionString As String)
            ' Takes the connection string from the caller, so the same methods can run against
            ' another database.
            _connectionString = connectionString
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Function ExcludeDocumentFromPublicViewing(ByVal documentId As Integer) As String
            Dim errorMessage As String = String.Empty
            ' Runs inside an explicit transaction so the lookups and the save either commit
            ' together or roll back together.
            Using context As New iDocCountyDataContext(_connectionString)
                Using dbContextTransaction = context.Database.BeginTransaction()
                    Try
                        ' SingleOrDefault gives Nothing when no document has this id and throws if
                        ' more than one does; the throw lands in the Catch below.
                        Dim document = (From item In context.DocumentEntities
                                        Where item.DocumentId = documentId).SingleOrDefault()
                        Dim images = (From ie In context.ImageEntities
                                      Where ie.DocId = documentId
                                      Select ie).
                            ToList()
                        context.SaveChanges()
                        dbContextTransaction.Commit()
                    Catch ex As Exception
                        dbContextTransaction.Rollback()
                        errorMessage = ex.ToString()
                    End Try
                End Using
            End Using

            Return errorMessage
        End Function

        ''' <summary>
        ''' Looks a document up by its primary key; returns Nothing when none matches. Child
        ''' collections aren't loaded eagerly here, and the context is disposed before the return.
        ''' </summary>
        Public Function GetDocument(ByVal documentId As Integer) As DocumentEntity
            Dim iDocDocument As DocumentEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocDocument = (From de In context.DocumentEntities
                                Where de.DocumentId = documentId
                                Select de).SingleOrDefault()
            End Using

            Return iDocDocument
        End Function

        ''' <summary>
        ''' Finds a document by number within a department; both must match. Nothing when none does,
        ''' an exception when two rows share the pair.
        ''' </summary>
        Public Function GetDocument(ByVal documentNumber As String, ByVal departmentName As String) As DocumentEntity
            Dim iDocDocument As DocumentEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocDocument = (From de In context.DocumentEntities
                                Where (de.DocumentNumber = documentNumber) And (de.Department = departmentName)
                                Select de).SingleOrDefault()
            End Using

            Return iDocDocument
        End Function

        ''' <summary>
        ''' Returns documents whose LastModifiedDate is later than the given time, for alerting.
        ''' Rows whose LastModifiedDate is null never qualify.
        ''' </summary>
        Public Function GetDocumentsForDocumentAlerts(ByVal lastModifiedDate As DateTime) As List(Of DocumentEntity)
            Dim iDocDocuments As New List(Of DocumentEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                ' Parties and AssessorNumbers are loaded eagerly because the context is disposed
                ' before the list is returned, so they couldn't be fetched afterwards.
                Dim query = context.DocumentEntities.Include("Parties").Include("AssessorNumbers")
                Dim docs = (From de In query
                                Where de.LastModifiedDate.HasValue AndAlso de.LastModifiedDate.Value > lastModifiedDate
                                Select de)
                ' ToList runs the query while the context is still open; returning the bare query
                ' would fail once the Using block ends.
                iDocDocuments = docs.ToList()
            End Using

            Return iDocDocuments
        End Function

        ''' <summary>
        ''' Matches on DocumentProDocumentId, not the local DocumentId; Nothing when no row carries
        ''' that id.
        ''' </summary>
        Public Function GetDocumentByDocumentProID(ByVal documentProDocumentId As Integer) As DocumentEntity
            Dim iDocDocument As DocumentEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocDocument = (From de In context.DocumentEntities
                                Where de.DocumentProDocumentId = documentProDocumentId
                                Select de).SingleOrDefault()
            End Using

            Return iDocDocument
        End Function

        ''' <summary>
        ''' Returns only the local DocumentId. SingleOrDefault on an Integer projection gives 0 when
        ''' nothing matches, so callers treat 0 as not found.
        ''' </summary>
        Public Function GetDocumentId(ByVal documentNumber As String, ByVal departmentName As String) As Integer
            Dim iDocDocumentId As Integer
            Using context As New iDocCountyDataContext(_connectionString)
                iDocDocumentId = (From de In context.DocumentEntities
                                  Where (de.DocumentNumber = documentNumber) And (de.Department = departmentName)
                                  Select de.DocumentId).SingleOrDefault()
            End Using

            Return iDocDocumentId
        End Function

        ''' <summary>
        ''' Maps a DocumentProDocumentId to the local DocumentId, with 0 meaning no match, e.g. an
        ''' id not yet inserted returns 0.
        ''' </summary>
        Public Function GetDocumentIdByDocumentProID(ByVal documentProDocumentId As Integer) As Integer
            Dim iDocDocumentId As Integer
            Using context As New iDocCountyDataContext(_connectionString)
                iDocDocumentId = (From de In context.DocumentEntities
                                  Where de.DocumentProDocumentId = documentProDocumentId
                                  Select de.DocumentId).SingleOrDefault()
            End Using

            Return iDocDocumentId
        End Function

        ''' <summary>
        ''' Returns every image row whose DocId is the given document id; an empty list, not
        ''' Nothing, when there are none.
        ''' </summary>
        Public Function GetDocumentImages(ByVal iDocDocumentID As Integer) As List(Of ImageEntity)
            Dim iDocImages As List(Of ImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                iDocImages = (From ie In context.ImageEntities
                              Where ie.DocId = iDocDocumentID
                              Select ie).ToList()
            End Using

            Return iDocImages
        End Function

        ''' <summary>
        ''' Returns every historical index image belonging to one listing; an empty list when there
        ''' are none.
        ''' </summary>
        Public Function GeHistoricalIndextImages(ByVal historicalIndexId As Integer) As List(Of HistoricalIndexImageEntity)
            Dim iDocImages As List(Of HistoricalIndexImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                iDocImages = (From ie In context.HistoricalIndexImageEntities
                              Where ie.HistoricalIndexId = historicalIndexId
                              Select ie).ToList()
            End Using

            Return iDocImages
        End Function

        ''' <summary>
        ''' Finds the listing with this parent and name; both must match, and a duplicate pair
        ''' throws.
        ''' </summary>
        Public Function GetHistoricalIndexListing(ByVal parentId As Integer?, ByVal name As String) As HistoricalIndexEntity
            Dim iDocHiListing As HistoricalIndexEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHiListing = (From hie In context.HistoricalIndexEntities
                                 Where hie.ParentId = parentId And hie.Name = name
                                 Select hie).SingleOrDefault()
            End Using

            Return iDocHiListing
        End Function

        ''' <summary>
        ''' Same filter as GetHistoricalIndexListing but returns only the id, 0 when not found. Note
        ''' the parameter order is name then parentId here.
        ''' </summary>
        Public Function GetHistoricalIndexListingId(ByVal name As String, ByVal parentId As Integer?) As Integer
            Dim iDocHilId As Integer
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHilId = (From hie In context.HistoricalIndexEntities
                             Where hie.ParentId = parentId And hie.Name = name
                             Select hie.HistoricalIndexId).SingleOrDefault()
            End Using

            Return iDocHilId
        End Function

        ''' <summary>
        ''' Matches the given value against HistoricalIndexId itself, so it behaves as a lookup by
        ''' the local listing id.
        ''' </summary>
        Public Function GetHistoricalIndexListingByDocumentProListingId(
                ByVal documentProListingId As Integer) As HistoricalIndexEntity
            Dim iDocHiListing As HistoricalIndexEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHiListing = (From hie In context.HistoricalIndexEntities
                                 Where hie.HistoricalIndexId = documentProListingId
                                 Select hie).SingleOrDefault()
            End Using

            Return iDocHiListing
        End Function

        ''' <summary>
        ''' Returns the matching HistoricalIndexId, which equals the input when the row exists, or 0
        ''' when it doesn't; in effect an existence check.
        ''' </summary>
        Public Function GetHistoricalIndexListingIdByDocumentProID(ByVal documentProListingId As Integer) As Integer
            Dim iDocHilId As Integer
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHilId = (From hie In context.HistoricalIndexEntities
                             Where hie.HistoricalIndexId = documentProListingId
                             Select hie.HistoricalIndexId).SingleOrDefault()
            End Using

            Return iDocHilId
        End Function

        ''' <summary>
        ''' Finds the listing an image belongs to, first by DocumentProImageId and, failing that, by
        ''' path, file name and page.
        ''' </summary>
        Public Function GetHistoricalIndexIdForImage(ByVal relativePath As String, ByVal fileName As String,
                                                     ByVal pageNumber As Integer, ByVal documentProImageId As Integer) As Integer
            Dim historicalIndexId As Integer
            Using context As New iDocCountyDataContext(_connectionString)
                historicalIndexId = (From ie In context.HistoricalIndexImageEntities
                                     Where ie.DocumentProImageId = documentProImageId
                                     Select hiId = ie.HistoricalIndexId).SingleOrDefault()
                ' A 0 result means the id lookup found nothing, so the path/file/page lookup is
                ' tried; e.g. an image with no DocumentProImageId recorded falls through here. If
                ' both miss, 0 is returned.
                If historicalIndexId = 0 Then
                    historicalIndexId = (From ie In context.HistoricalIndexImageEntities
                                         Where (ie.RelativePath = relativePath) And (ie.Filename = fileName) And
                                               (ie.PageNumber = pageNumber)
                                         Select hiId = ie.HistoricalIndexId).SingleOrDefault()
                End If
            End Using

            Return historicalIndexId
        End Function

        ''' <summary>
        ''' Finds one image of a document by path, file name and page, and also requires the owning
        ''' document's department to match.
        ''' </summary>
        Public Function GetImage(ByVal iDocDocumentId As Integer, ByVal relativePath As String, ByVal filename As String,
                                 ByVal pageNumber As Integer, ByVal department As String) As ImageEntity
            Dim iDocImage As ImageEntity
            Using context As New iDocCountyDataContext(_connectionString)
                ' The join to DocumentEntities exists only to check the department; ToLower on
                ' both sides makes that comparison case-insensitive, e.g. "Recorder" matches
                ' "RECORDER".
                iDocImage = (From ie In context.ImageEntities
                             Join de In context.DocumentEntities On ie.DocId Equals de.DocumentId
                             Where (ie.DocId = iDocDocumentId) And (ie.RelativePath = relativePath) And
                                   (ie.Filename = filename) And (ie.PageNumber = pageNumber) And
                                   (de.Department.ToLower() = department.ToLower())
                             Select ie).SingleOrDefault()
            End Using

            Return iDocImage
        End Function

        ''' <summary>
        ''' Looks up an image by its DocumentProImageId; Nothing when absent, an exception when
        ''' duplicated.
        ''' </summary>
        Public Function GetImageByDocumentProImageId(ByVal documentProIamgeId As Integer) As ImageEntity
            Dim imageEntity As ImageEntity
            Using context As New iDocCountyDataContext(_connectionString)
                imageEntity = (From ie In context.ImageEntities
                               Where ie.DocumentProImageId = documentProIamgeId
                               Select ie).SingleOrDefault()
            End Using

            Return imageEntity
        End Function

        ''' <summary>
        ''' Finds a historical index image by path, file name and page, with a looser second
        ''' attempt.
        ''' </summary>
        Public Function GetHistoricalIndexImage(ByVal relativePath As String, ByVal fileName As String,
                                                ByVal pageNumber As Integer) As HistoricalIndexImageEntity
            Dim iDocHistoricalIndexImage As HistoricalIndexImageEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHistoricalIndexImage =
                    (From ie In context.HistoricalIndexImageEntities
                     Where (ie.RelativePath = relativePath) And (ie.Filename = fileName) And (ie.PageNumber = pageNumber)
                     Select ie).SingleOrDefault()
                ' When the exact match fails, the query is retried on path and page alone,
                ' ignoring the file name; this retry throws if several files share that path and
                ' page.
                If iDocHistoricalIndexImage Is Nothing Then
                    iDocHistoricalIndexImage =
                        (From ie In context.HistoricalIndexImageEntities
                         Where (ie.RelativePath = relativePath) And (ie.PageNumber = pageNumber)
                         Select ie).SingleOrDefault()
                End If
            End Using

            Return iDocHistoricalIndexImage
        End Function

        ''' <summary>
        ''' Looks up a historical index image by DocumentProImageId; Nothing when absent.
        ''' </summary>
        Public Function GetHistoricalIndexImageByDocumentProHistoricalIndexImageId(
                ByVal documentProImageId As Integer) As HistoricalIndexImageEntity
            Dim iDocHistoricalIndexImage As HistoricalIndexImageEntity
            Using context As New iDocCountyDataContext(_connectionString)
                iDocHistoricalIndexImage = (From ie In context.HistoricalIndexImageEntities
                                            Where ie.DocumentProImageId = documentProImageId
                                            Select ie).SingleOrDefault()
            End Using

            Return iDocHistoricalIndexImage
        End Function

        ''' <summary>
        ''' Reads the last_document_alert option as a date. Returns Nothing when the option is
        ''' missing, blank, or not parseable as a date.
        ''' </summary>
        Public Function GetLastAlertDate() As DateTime?
            Dim alertDate As DateTime?
            Using context As New iDocCountyDataContext(_connectionString)
                Dim optionEntity = (From oe In context.OptionEntities
                                    Where oe.OptionKey = "last_document_alert"
                                    Select oe).SingleOrDefault()
                If optionEntity IsNot Nothing Then
                    ' IsDate guards CDate, so a malformed value yields Nothing instead of an
                    ' exception; both parse using the current culture.
                    If Not String.IsNullOrWhiteSpace(optionEntity.OptionValue) AndAlso IsDate(optionEntity.OptionValue) Then
                        alertDate = CDate(optionEntity.OptionValue)
                    End If
                End If
            End Using

            Return alertDate
        End Function

        ''' <summary>
        ''' Adds a new document with whatever child collections it carries.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataInsertion)>
        Public Sub InsertDocument(ByVal iDocDocument As DocumentEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                ' Stamps the local current time so the document shows up in
                ' GetDocumentsForDocumentAlerts for any cutoff earlier than now.
                iDocDocument.LastModifiedDate = Now
                context.DocumentEntities.Add(iDocDocument)
                context.SaveChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Inserts a historical index listing as given; no duplicate check is made against parent
        ''' and name.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataInsertion)>
        Public Sub InsertHistoricalIndexListing(ByVal iDocHiListing As HistoricalIndexEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.HistoricalIndexEntities.Add(iDocHiListing)
                context.SaveChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Inserts an image row as given; no check against existing path, file and page.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataInsertion)>
        Public Sub InsertImage(ByVal iDocImage As ImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.ImageEntities.Add(iDocImage)
                context.SaveChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Inserts a historical index image row as given.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataInsertion)>
        Public Sub InsertHistoricalIndexImage(ByVal historicalIndexImageEntity As HistoricalIndexImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.HistoricalIndexImageEntities.Add(historicalIndexImageEntity)
                context.SaveChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Deletes a document and all its child rows, images included, in one transaction; returns
        ''' String.Empty on success or the exception text after rollback.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataDeletion)>
        Public Function RemoveDocumentAndRelatedRecords(ByVal iDocDocumentID As Integer) As String
            'Need to delete from the following tables in this order:
            ' 1. AssessorNumbers
            ' 2. Collateral
            ' 3. CustomFields
            ' 4. DocClasses
            ' 5. Images
            ' 6. Legals
            ' 7. Parties
            ' 8. RelatedDocs
            ' 9. Documents
            Dim errorMessage As String = String.Empty
            Using context As New iDocCountyDataContext(_connectionString)
                Using dbContextTransaction = context.Database.BeginTransaction()
                    Try
                        ' Children go first with removeImages True, so no child row still refers
                        ' to the document when its own row is deleted.
                        _RemoveDocumentChildren(context, iDocDocumentID, True)
                        ' Raw SQL with a parameter; it runs on the context's connection and so
                        ' inside the transaction begun above.
                        context.Database.ExecuteSqlCommand("DELETE FROM Documents WHERE DocID = @DocId",
                                                           New SqlParameter("@DocId", iDocDocumentID))
                        context.SaveChanges()
                        dbContextTransaction.Commit()
                    Catch ex As Exception
                        ' The message is captured before rollback; the exception isn't rethrown,
                        ' so callers must check the returned string.
                        errorMessage = ex.ToString()
                        dbContextTransaction.Rollback()
                    End Try
                End Using
            End Using

            Return errorMessage
        End Function

        ''' <summary>
        ''' Deletes one image row by ImageID directly in SQL, with no transaction and no check that
        ''' the row existed.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataDeletion)>
        Public Sub RemoveImageRecord(ByVal imageId As Integer)
            Using context As New iDocCountyDataContext(_connectionString)
                context.Database.ExecuteSqlCommand("DELETE FROM Images WHERE ImageID = @ImageId",
                                                   New SqlParameter("@ImageId", imageId))
                context.SaveChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Deletes one historical index image row by its id directly in SQL; a missing id simply
        ''' deletes nothing.
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToDataDeletion)>
        Public Sub RemoveHistoricalIndexImageRecord(ByVal historicalIndexImageId As Integer)
            Using context As New iDocCountyDataContext(_connectionString)
                context.Database.ExecuteSqlCommand("DELETE FROM HistoricalIndexImages WHERE HistoricalIndexImageID = @ImageId",
                                                   New SqlParameter("@ImageId", historicalIndexImageId))
                context.SaveChanges()
            End Using
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Sub SetOption(ByVal optionKey As String, ByVal optionValue As String)
            Using context As New iDocCountyDataContext(_connectionString)
                Dim optionEntity = (From oe In context.OptionEntities
                                    Where oe.OptionKey = optionKey
                                    Select oe).SingleOrDefault()
                If optionEntity Is Nothing Then
                    optionEntity = New OptionEntity() With {
                        .OptionKey = optionKey,
                        .OptionValue = optionValue
                    }
                    context.OptionEntities.Add(optionEntity)
                Else
                    optionEntity.OptionValue = optionValue
                End If
                context.SaveChanges()
            End Using
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Function UpdateDocument(ByVal iDocDocument As DocumentEntity) As String
            Dim errorMessage As String = String.Empty
            Using context As New iDocCountyDataContext(_connectionString)
                Using dbContextTransaction = context.Database.BeginTransaction()
                    Try
                        ' Existing child rows are deleted first, with images excluded, so the
                        ' re-inserted children replace them instead of adding to them.
                        _RemoveDocumentChildren(context, iDocDocument.DocumentId, False) 'Keep existing images
                        ' Marks each supplied child as Added under this document's id, so
                        ' SaveChanges inserts them as new rows.
                        _PrepareDocumentChildrenForInsert(context, iDocDocument)

                        iDocDocument.LastModifiedDate = Now
                        ' Attaching and setting Modified makes SaveChanges write every column of
                        ' the document row; DocumentId must be the key of an existing row.
                        context.DocumentEntities.Attach(iDocDocument)
                        context.Entry(iDocDocument).State = EntityState.Modified

                        ' One SaveChanges both inserts the children and updates the document,
                        ' inside the same transaction as the raw-SQL deletes.
                        context.SaveChanges()
                        dbContextTransaction.Commit()
                    Catch ex As Exception
                        errorMessage = $"Error updating document {iDocDocument.DocumentNumber}. Exception: {ex.ToString()}"
                        dbContextTransaction.Rollback()
                    End Try
                End Using
            End Using

            Return errorMessage
        End Function

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Sub UpdateHistoricalListing(ByVal historicalIndexEntity As HistoricalIndexEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.HistoricalIndexEntities.Attach(historicalIndexEntity)
                context.Entry(historicalIndexEntity).State = EntityState.Modified
                context.SaveChanges()
            End Using
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Sub UpdateHistoricalIndexImage(ByVal historicalIndexImageEntity As HistoricalIndexImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.HistoricalIndexImageEntities.Attach(historicalIndexImageEntity)
                context.Entry(historicalIndexImageEntity).State = EntityState.Modified
                context.SaveChanges()
            End Using
        End Sub

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Untestable)>
        Public Sub UpdateImage(ByVal existingImage As ImageEntity)
            Using context As New iDocCountyDataContext(_connectionString)
                context.ImageEntities.Attach(existingImage)
                context.Entry(existingImage).State = EntityState.Modified
                context.SaveChanges()
            End Using
        End Sub

#Region "Helper Methods"
        ''' <summary>
        '''     Prepares the document and its children for insert
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToPrivateMethodOfMethodThatCannotBeUnitTested)>
        Private Sub _PrepareDocumentChildrenForInsert(ByVal dbContext As iDocCountyDataContext,
                                                      ByVal iDocDocument As DocumentEntity)
            ' Each child gets the document's own DocumentId so it is inserted under that document.
            ' Every collection must be non-null, or For Each throws.
            For Each entity In iDocDocument.AssessorNumbers
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.Collaterals
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.CustomFields
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.DocumentClasses
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.Legals
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.Parties
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next

            For Each entity In iDocDocument.RelatedDocuments
                entity.DocumentId = iDocDocument.DocumentId
                dbContext.Entry(entity).State = EntityState.Added
            Next
        End Sub

        ''' <summary>
        '''     Removes all the document's children using sql to bypass the connection issue with EF
        ''' </summary>
        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.PertainsToPrivateMethodOfMethodThatCannotBeUnitTested)>
        Private Sub _RemoveDocumentChildren(ByVal dbContext As iDocCountyDataContext, ByVal iDocDocumentID As Integer,
                                            ByVal removeImages As Boolean)
            'Need to delete from the following tables in this order:
            ' 1. AssessorNumbers
            ' 2. Collateral
            ' 3. CustomFields
            ' 4. DocClasses
            ' 5. Images
            ' 6. Legals
            ' 7. Parties
            ' 8. RelatedDocs
            dbContext.Database.ExecuteSqlCommand("DELETE FROM AssessorNumbers WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            ' The order follows the list above, and every statement runs on the caller's context,
            ' so it joins the caller's transaction.
            dbContext.Database.ExecuteSqlCommand("DELETE FROM Collateral WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            dbContext.Database.ExecuteSqlCommand("DELETE FROM CustomFields WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            dbContext.Database.ExecuteSqlCommand("DELETE FROM DocClasses WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            ' UpdateDocument passes False to keep image rows, which aren't re-inserted;
            ' RemoveDocumentAndRelatedRecords passes True.
            If removeImages Then
                dbContext.Database.ExecuteSqlCommand("DELETE FROM Images WHERE DocID = @DocId",
                                                     New SqlParameter("@DocId", iDocDocumentID))
            End If
            dbContext.Database.ExecuteSqlCommand("DELETE FROM Legals WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            dbContext.Database.ExecuteSqlCommand("DELETE FROM Parties WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
            dbContext.Database.ExecuteSqlCommand("DELETE FROM RelatedDocs WHERE DocID = @DocId",
                                                 New SqlParameter("@DocId", iDocDocumentID))
        End Sub

#End Region
    End Class
End Namespace
