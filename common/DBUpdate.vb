Namespace DocuProCommon.POCO
    ''' <summary>
    ''' Implemented by a database update that lists what it changes, for release notes.
    ''' </summary>
    Public Interface IDBUpdate
        ReadOnly Property UpdateDescriptions As List(Of DBUpdate)
    End Interface

    ''' <summary>
    ''' One change made by a database update, with the release that brings it.
    ''' </summary>
    Public Class DBUpdate
        Public Sub New(description As String, releaseVersion As String)
            Me.Description = description
            Me.ReleaseVersion = releaseVersion
        End Sub

        Public ReadOnly Property Description As String
        Public ReadOnly Property ReleaseVersion As String
    End Class
End Namespace
