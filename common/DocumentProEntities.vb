Namespace DocuProCommon.Entities.DocumentPro
    ''' <summary>
    ''' One option row of the main database: a key and its value for a department, user and
    ''' workstation.
    ''' </summary>
    Public Class OptionEntity
        Public Property OptionId As Integer
        Public Property DepartmentId As Integer
        Public Property UserId As Integer
        Public Property Workstation As String
        Public Property OptionKey As String
        Public Property OptionValue As String
    End Class
End Namespace

Namespace DocuProCommon.Entities
    ''' <summary>
    ''' A document or image waiting to be synchronised to the county database.
    ''' </summary>
    Public Class RecordSyncQueueEntity
        Public Property RecordSyncQueueId As Integer
        Public Property DocumentId As Integer
        Public Property ImageId As Integer?
        Public Property TypeId As Integer
        Public Property ActionId As Integer
        Public Property ProcessId As Integer
    End Class
End Namespace
