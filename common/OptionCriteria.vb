Namespace DocuProCommon.Criteria
    ''' <summary>
    ''' Selects option rows by key, narrowed by user and workstation when they are given.
    ''' </summary>
    Public Class OptionCriteria
        Public Property OptionKey As String
        Public Property OptionValue As String
        Public Property UserId As Integer?
        Public Property WorkstationName As String
        Public Property EncryptionKey As String
    End Class
End Namespace
