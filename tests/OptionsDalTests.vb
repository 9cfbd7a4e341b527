Imports System.Text
Imports DocuProCommon.Criteria
Imports DocuProCommon.Entities.DocumentPro
Imports SoldaZa.DAL
Imports SoldaZa.Data
Imports Xunit

''' <summary>
''' Runs OptionsDal against a new SQLite database for each test. Most results are read back through
''' a separate DocuProDataContext rather than through the DAL.
''' </summary>
Public Class OptionsDalTests
    ''' <summary>
    ''' TestDatabase.Create builds the context's tables in a new file. xUnit makes a new instance
    ''' for each test, so every test starts on empty tables.
    ''' </summary>
    Private ReadOnly _connectionString As String = TestDatabase.Create(Function(c) New DocuProDataContext(c))
    Private ReadOnly _dal As New OptionsDal(_connectionString)

    Private Function StoredOptions() As List(Of OptionEntity)
        Using context As New DocuProDataContext(_connectionString)
            ' Sorting by OptionId gives the asserts that compare whole sequences a fixed order.
            Return context.OptionEntities.OrderBy(Function(o) o.OptionId).ToList()
        End Using
    End Function

    ''' <summary>
    ''' Adds every given row through one context and commits them with a single SaveChanges.
    ''' </summary>
    Private Sub Store(ParamArray options As OptionEntity())
        Using context As New DocuProDataContext(_connectionString)
            context.OptionEntities.AddRange(options)
            context.SaveChanges()
        End Using
    End Sub

    <Fact>
    Public Sub AddOptionStoresTheValueForTheUserAndWorkstation()
        _dal.AddOption(New OptionCriteria With {.OptionKey = "theme", .OptionValue = "dark", .UserId = 5, .WorkstationName = "WS1"})

        Dim stored = StoredOptions().Single()
        ' UserId is compared as text so that all four stored fields fit one string array.
        Assert.Equal({"theme", "dark", "5", "WS1"}, {stored.OptionKey, stored.OptionValue, CStr(stored.UserId), stored.Workstation})
    End Sub

    <Fact>
    Public Sub AddOptionWithAnEncryptionKeyStoresNeitherThePlainNorTheBase64Text()
        _dal.AddOption(New OptionCriteria With {.OptionKey = "password", .OptionValue = "secret", .EncryptionKey = "k3y"})

        Dim stored = StoredOptions().Single().OptionValue
        ' These asserts only show that the key changed the stored value: it is not empty, not the
        ' plain text and not just its UTF-8 base64. The cipher itself is not checked.
        Assert.False(String.IsNullOrEmpty(stored))
        Assert.NotEqual("secret", stored)
        Assert.NotEqual(Convert.ToBase64String(Encoding.UTF8.GetBytes("secret")), stored)
    End Sub

    <Fact>
    Public Sub GetOptionValueNarrowsByUserAndWorkstationAndGivesEmptyForMissingOrBlank()
        Store(New OptionEntity With {.OptionKey = "theme", .UserId = 1, .Workstation = "A", .OptionValue = "light"},
              New OptionEntity With {.OptionKey = "theme", .UserId = 2, .Workstation = "B", .OptionValue = "dark"},
              New OptionEntity With {.OptionKey = "blank", .OptionValue = "  "})

        ' Row one is user 1 at workstation A and row two is user 2 at workstation B. User 2 alone
        ' finds row two and workstation A alone finds row one. User 1 with workstation B matches
        ' neither row and gives an empty string, as do an unknown key and a value made only of
        ' spaces.
        Assert.Equal("dark", _dal.GetOptionValue(New OptionCriteria With {.OptionKey = "theme", .UserId = 2}))
        Assert.Equal("light", _dal.GetOptionValue(New OptionCriteria With {.OptionKey = "theme", .WorkstationName = "A"}))
        Assert.Equal("", _dal.GetOptionValue(New OptionCriteria With {.OptionKey = "theme", .UserId = 1, .WorkstationName = "B"}))
        Assert.Equal("", _dal.GetOptionValue(New OptionCriteria With {.OptionKey = "missing"}))
        Assert.Equal("", _dal.GetOptionValue(New OptionCriteria With {.OptionKey = "blank"}))
    End Sub

    <Fact>
    Public Sub DoesOptionExistAnswersAndKeepsOnlyTheNewestOfSeveralMatches()
        Store(New OptionEntity With {.OptionKey = "dup", .OptionValue = "1"},
              New OptionEntity With {.OptionKey = "dup", .OptionValue = "2"},
              New OptionEntity With {.OptionKey = "dup", .OptionValue = "3"},
              New OptionEntity With {.OptionKey = "other", .OptionValue = "x"})

        Assert.False(_dal.DoesOptionExist(New OptionCriteria With {.OptionKey = "missing"}))
        Assert.True(_dal.DoesOptionExist(New OptionCriteria With {.OptionKey = "dup"}))
        ' Of the three "dup" rows with values 1, 2 and 3, only the one with 3 is expected to
        ' remain after DoesOptionExist, while the "other" row is untouched.
        Assert.Equal({"3", "x"}, StoredOptions().Select(Function(o) o.OptionValue))
    End Sub

    <Fact>
    Public Sub SetOptionOverwritesTheMatchingRowAndCreatesNone()
        Store(New OptionEntity With {.OptionKey = "theme", .UserId = 1, .OptionValue = "light"},
              New OptionEntity With {.OptionKey = "theme", .UserId = 2, .OptionValue = "light"})

        _dal.SetOption(New OptionCriteria With {.OptionKey = "theme", .UserId = 2, .OptionValue = "dark"})
        ' A key with no matching row must not be inserted by SetOption, so the table still holds
        ' exactly the two stored rows.
        _dal.SetOption(New OptionCriteria With {.OptionKey = "missing", .OptionValue = "x"})

        ' The user-1 row keeps "light"; only the user-2 row that matches the criteria changes.
        Assert.Equal({"light", "dark"}, StoredOptions().Select(Function(o) o.OptionValue))
    End Sub

    <Fact>
    Public Sub DeleteOptionsForDepartmentRemovesOnlyThatDepartmentsRows()
        Store(New OptionEntity With {.OptionKey = "a", .DepartmentId = 2},
              New OptionEntity With {.OptionKey = "b", .DepartmentId = 3},
              New OptionEntity With {.OptionKey = "c", .DepartmentId = 2})

        ' Rows a and c belong to department 2 and are expected to go; row b, in department 3, is
        ' expected to stay.
        _dal.DeleteOptionsForDepartment(2)

        Assert.Equal({"b"}, StoredOptions().Select(Function(o) o.OptionKey))
    End Sub
End Class
