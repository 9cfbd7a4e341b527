' Stores and reads option rows keyed by option key and narrowed by an optional user id and
' workstation name, through an Entity Framework context created fresh for each call and disposed
' when the call ends. Each method builds the same filter and, where it writes, calls SaveChanges
' before the context is disposed. Adding always inserts a new row, while setting only updates a
' row that already exists and never inserts one. The existence check also collapses duplicate
' matches down to the row with the highest OptionId, which keeps the single-row lookup used when
' setting from throwing.
Imports System.Data.Entity
Imports System.Text
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Criteria
Imports DocuProCommon.Entities.DocumentPro
Imports SoldaZa.Data

Namespace DAL
    Public Class OptionsDal

        ''' <summary>
        ''' Fixed at construction, so every context opened by this instance targets the same
        ''' database.
        ''' </summary>
        Private ReadOnly _connectionString As String
        <ExcludeFromCodeCoverage>
        Public Sub New()
            _connectionString = My.Settings.PrimaryConnectionString
        End Sub
        <ExcludeFromCodeCoverage>
        Public Sub New(connectionString As String)
            _connectionString = connectionString
        End Sub
        <ExcludeFromCodeCoverage>
        Public Sub AddOption(criteria As OptionCriteria)
            Using applicationDbContext As DocuProDataContext = New DocuProDataContext(_connectionString)
                Dim optionEntity As OptionEntity = New OptionEntity
                ' A criterion that is missing leaves the matching entity field unassigned, so the
                ' row is not tied to that user or workstation.
                If criteria.UserId.HasValue Then optionEntity.UserId = criteria.UserId.Value
                If Not String.IsNullOrWhiteSpace(criteria.WorkstationName) Then optionEntity.Workstation = criteria.WorkstationName
                ' Only a non-blank key triggers encryption: the value is turned into UTF-8 bytes,
                ' then Base64, then encrypted. For example, "abc" becomes "YWJj" before it is
                ' encrypted.
                If Not String.IsNullOrWhiteSpace(criteria.EncryptionKey) Then
                    Dim input As Byte() = Encoding.UTF8.GetBytes(criteria.OptionValue)
                    Dim base64Value As String = Convert.ToBase64String(input)
                    Dim security As DocuProSecUtil.Security = New DocuProSecUtil.Security
                    optionEntity.OptionValue = security.Encrypt(base64Value, criteria.EncryptionKey)
                Else
                    optionEntity.OptionValue = criteria.OptionValue
                End If
                optionEntity.OptionKey = criteria.OptionKey
                applicationDbContext.OptionEntities.Add(optionEntity)
                applicationDbContext.SaveChanges()
            End Using
        End Sub
        <ExcludeFromCodeCoverage>
        Public Sub DeleteOptionsForDepartment(departmentId As Integer)
            Using applicationDbContext As DocuProDataContext = New DocuProDataContext(_connectionString)
                ' The matching rows are loaded first because RemoveRange needs tracked entities.
                ' If nothing matches, the list is empty and nothing is deleted.
                Dim optionEntities As List(Of OptionEntity) = (From optionEntity In applicationDbContext.OptionEntities
                                                               Where optionEntity.DepartmentId = departmentId
                                                               Select optionEntity).ToList()
                applicationDbContext.OptionEntities.RemoveRange(optionEntities)
                applicationDbContext.SaveChanges()
            End Using
        End Sub

        Public Function GetOptionValue(criteria As OptionCriteria) As String
            Dim value As String
            Using applicationDbContext As DocuProDataContext = New DocuProDataContext(_connectionString)
                Dim query = From foundOption In applicationDbContext.OptionEntities
                            Where foundOption.OptionKey = criteria.OptionKey
                            Select foundOption
                ' These filters can only narrow the match. With neither a user id nor a
                ' workstation, any row with the key can be returned, including user-specific ones.
                If criteria.UserId.HasValue Then query = query.Where(Function(optionEntity) optionEntity.UserId = criteria.UserId.Value)
                If Not String.IsNullOrWhiteSpace(criteria.WorkstationName) Then query = query.Where(Function(optionEntity) optionEntity.Workstation = criteria.WorkstationName)
                ' The query has no ordering, so when several rows match, the query does not fix
                ' which one comes back.
                Dim returnEntity As OptionEntity = query.FirstOrDefault()
                ' The stored text is returned as is, with no decryption. Values written encrypted
                ' by AddOption come back in their encrypted form.
                value = If(returnEntity IsNot Nothing, returnEntity.OptionValue, String.Empty)
            End Using
            ' A missing row and a blank stored value both give String.Empty, so callers cannot
            ' tell them apart.
            Return If(String.IsNullOrWhiteSpace(value), String.Empty, value)
        End Function

        Public Function DoesOptionExist(criteria As OptionCriteria) As Boolean
            Dim exists As Boolean
            Using applicationDbContext As DocuProDataContext = New DocuProDataContext(_connectionString)
                Dim query = From optionEntity In applicationDbContext.OptionEntities
                            Where optionEntity.OptionKey = criteria.OptionKey
                            Select optionEntity
                If criteria.UserId.HasValue Then query = query.Where(Function(optionEntity) optionEntity.UserId = criteria.UserId.Value)
                If Not String.IsNullOrWhiteSpace(criteria.WorkstationName) Then query = query.Where(Function(optionEntity) optionEntity.Workstation = criteria.WorkstationName)
                Dim optionEntities = query.ToList()
                ' Existence is decided before any cleanup, so a key with duplicates still reports
                ' True.
                exists = optionEntities IsNot Nothing AndAlso optionEntities.Any()
                ' For matches with OptionIds 4, 7 and 9, the loop keeps 9 and deletes 7, then 4.
                ' Each removal is saved on its own.
                If optionEntities.Count > 1 Then
                    Dim currentCounter As Integer = 0
                    For Each item In optionEntities.OrderByDescending(Function(x) x.OptionId)
                        If currentCounter > 0 Then
                            applicationDbContext.OptionEntities.Remove(item)
                            applicationDbContext.SaveChanges()
                        End If
                        currentCounter += 1
                    Next
                End If
            End Using
            Return exists
        End Function

        Public Sub SetOption(criteria As OptionCriteria)
            Using applicationDbContext As DocuProDataContext = New DocuProDataContext(_connectionString)
                Dim query = From optionEntity In applicationDbContext.OptionEntities
                            Where optionEntity.OptionKey = criteria.OptionKey
                            Select optionEntity
                If criteria.UserId.HasValue Then query = query.Where(Function(optionEntity) optionEntity.UserId = criteria.UserId.Value)
                If Not String.IsNullOrWhiteSpace(criteria.WorkstationName) Then query = query.Where(Function(optionEntity) optionEntity.Workstation = criteria.WorkstationName)
                ' SingleOrDefault throws when more than one row matches. When no row matches, the
                ' method changes nothing and reports nothing.
                Dim existingOption As OptionEntity = query.SingleOrDefault()
                If existingOption IsNot Nothing Then
                    ' The new value is stored as plain text. Any EncryptionKey in the criteria is
                    ' ignored here.
                    existingOption.OptionValue = criteria.OptionValue
                    applicationDbContext.SaveChanges()
                End If
            End Using
        End Sub
    End Class

End Namespace
