Namespace DocuProCommon.Entities.iDocCounty
    ''' <summary>
    ''' A document of the county database. The child collections are left Nothing until they are
    ''' set or loaded.
    ''' </summary>
    Public Class DocumentEntity
        ''' <summary>
        ''' As an Integer key, EF's conventions treat it as generated by the database, so it stays 0
        ''' on a new entity until SaveChanges fills it in.
        ''' </summary>
        Public Property DocumentId As Integer
        Public Property DocumentNumber As String
        Public Property Department As String
        ''' <summary>
        ''' This is a plain Integer, so a document inserted without it stores 0.
        ''' </summary>
        Public Property DocumentProDocumentId As Integer
        ''' <summary>
        ''' A read document may carry no modification time, so callers must check HasValue before
        ''' using Value.
        ''' </summary>
        Public Property LastModifiedDate As DateTime?
        ''' <summary>
        ''' None of these collections is Overridable, so EF cannot lazy-load them; they fill only
        ''' through eager loading or through entities already tracked by the same context.
        ''' </summary>
        Public Property AssessorNumbers As ICollection(Of AssessorNumberEntity)
        Public Property Collaterals As ICollection(Of CollateralEntity)
        Public Property CustomFields As ICollection(Of CustomFieldEntity)
        Public Property DocumentClasses As ICollection(Of DocumentClassEntity)
        Public Property Legals As ICollection(Of LegalEntity)
        Public Property Parties As ICollection(Of PartyEntity)
        Public Property RelatedDocuments As ICollection(Of RelatedDocumentEntity)
    End Class

    Public Class AssessorNumberEntity
        Public Property AssessorId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class CollateralEntity
        Public Property CollateralId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class CustomFieldEntity
        Public Property FieldId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class DocumentClassEntity
        Public Property DocumentClassId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class LegalEntity
        Public Property LegalId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class PartyEntity
        Public Property PartyId As Integer
        Public Property DocumentId As Integer
    End Class

    Public Class RelatedDocumentEntity
        ''' <summary>
        ''' This is the row's own key; DocumentId is what ties the row to its document.
        ''' </summary>
        Public Property PrimaryId As Integer
        Public Property DocumentId As Integer
    End Class

    ''' <summary>
    ''' A page image of a county document.
    ''' </summary>
    Public Class ImageEntity
        Public Property ImageId As Integer
        ''' <summary>
        ''' This holds the document's DocumentId under another name than in the child classes, and
        ''' ImageEntity is not among DocumentEntity's collections, so images are looked up by this
        ''' value on their own.
        ''' </summary>
        Public Property DocId As Integer
        Public Property RelativePath As String
        Public Property Filename As String
        Public Property PageNumber As Integer
        Public Property DocumentProImageId As Integer
    End Class

    ''' <summary>
    ''' A listing of the historical index, named within its parent listing.
    ''' </summary>
    Public Class HistoricalIndexEntity
        Public Property HistoricalIndexId As Integer
        ''' <summary>
        ''' This is Nothing for a listing that has no parent listing.
        ''' </summary>
        Public Property ParentId As Integer?
        Public Property Name As String
    End Class

    ''' <summary>
    ''' A page image of a historical index listing.
    ''' </summary>
    Public Class HistoricalIndexImageEntity
        Public Property HistoricalIndexImageId As Integer
        ''' <summary>
        ''' This is the HistoricalIndexId of the listing that this page belongs to.
        ''' </summary>
        Public Property HistoricalIndexId As Integer
        Public Property RelativePath As String
        Public Property Filename As String
        Public Property PageNumber As Integer
        Public Property DocumentProImageId As Integer
    End Class

    ''' <summary>
    ''' An option row of the county database.
    ''' </summary>
    Public Class OptionEntity
        ''' <summary>
        ''' Unlike the main database's OptionEntity, this one carries no department, user or
        ''' workstation.
        ''' </summary>
        Public Property OptionId As Integer
        Public Property OptionKey As String
        Public Property OptionValue As String
    End Class
End Namespace
