Imports System.Data.Entity.Infrastructure
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.History
Imports System.Data.Entity.Migrations.Infrastructure
Imports SoldaZa.Migrations
Imports Xunit

''' <summary>
''' Scripts the project's migrations with EF's MigratorScriptingDecorator and checks that fragments
''' of each migration's Up or Down appear in the generated script in the expected order. The
''' migration SQL is scripted here, not run.
''' </summary>
Public Class MigrationScriptTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own SQLite file path under
    ''' the shared temporary folder.
    ''' </summary>
    Private ReadOnly _connectionString As String = TestDatabase.NewConnectionString()

    ''' <summary>Every migration in Id order, with a statement of its Up and of its Down (Nothing when empty).</summary>
    Private Shared ReadOnly Migrations As (Id As String, Up As String, Down As String)() = {
        ("201612121757493_2017-1-1", "SET [Name] = 'Recording Volume By Source' WHERE [InternalKey] = 7", "SET [Name] = 'Submission Type Comparison' WHERE [InternalKey] = 7"),
        ("201612122026478_2017_1_2", "SET [Name] = 'Metrics' WHERE [Name] = 'Statistics'", "SET [Name] = 'Statistics' WHERE [Name] = 'Metrics'"),
        ("201701122305451_2017_2_1", "SET [OptionKey] = 'uppercase_citysubdivision' WHERE [OptionKey] = 'uppercase_citysubdivion'", "WHERE [OptionKey] = 'uppercase_partylookup'"),
        ("201701301640209_2017_2_2", "ADD [HelperPrivateImage] [bit] NOT NULL DEFAULT 0", "DROP COLUMN [HelperPrivateImage]"),
        ("201702101704493_2017_2_3", "WHERE w.Name = 'Pending Workflow Tasks' AND wc.Name = 'Workflow'", "DELETE FROM [dbo].[Widgets] WHERE [InternalKey] = 8"),
        ("201702131646387_2017_2_4", "SELECT 'hi_edit_image', KeyGroupID", "DELETE FROM [dbo].[Keys] WHERE KeyID IN ('hi_delete_image', 'hi_edit_image')"),
        ("201703281811074_2017_2_ModelChanges", Nothing, Nothing),
        ("201704051922208_2017_3_ModelChanges", Nothing, Nothing),
        ("201704171706289_2017_3_1_ModelChanges", Nothing, Nothing),
        ("201705031742405_2017_3_2_ModelChanges", Nothing, Nothing),
        ("201705031804130_2017_3_1", "SELECT RoleID , 'bv_view_inactivate_records' From RoleKeys", "DELETE FROM KEYS WHERE KEYID = 'bv_view_inactivate_records'"),
        ("201705032037268_2017_3_2", "SELECT 'bv_add_records', KeyGroupID", "DELETE FROM KEYS WHERE KEYID = 'bv_add_records'"),
        ("201705042151318_2017_3_3_ModelChanges", Nothing, Nothing),
        ("202004212155531_2020_2_Sync", Nothing, Nothing),
        ("202102261717224_2021_2_4_4", "ADD CONSTRAINT [FK_dbo.HistoricalIndexRecordSyncQueue_dbo.SyncProcesses_ProcessID] FOREIGN KEY ([ProcessID]) REFERENCES [dbo].[SyncProcesses] ([ProcessID])",
            "@objname = N'dbo.HistoricalIndexRecordSyncQueue.HistoricalIndexListingID', @newname = N'DocumentID'"),
        ("202107281554469_2021_4_2_2", "SET [SortOrder] = 270 WHERE [FieldName] = 'Government Lot'", Nothing),
        ("202108042032086_2021_2_P6_1", "WHERE [MarriageStateID] = 6 And [MarriageFieldID] = 57", "Values (6, 57, 2, 'Race', 17)"),
        ("202108161541305_2021_4_3_1", "SELECT 'eRecording_AllowToggleRedesign', KeyGroupID", "DELETE FROM [dbo].[KEYS] WHERE KeyID = 'eRecording_AllowToggleRedesign'"),
        ("202110262218244_2022_1_2_1", "SET LastModDateTime = GetDate()", Nothing)}

    ''' <summary>
    ''' The invariant name is the one that StandInConfiguration registers. EF therefore uses its
    ''' factory, its provider services and SqlServerMigrationSqlGenerator for this database, and the
    ''' script comes out as SQL Server T-SQL, for example with sp_rename.
    ''' </summary>
    Private Function NewMigrator() As DbMigrator
        Return New DbMigrator(New Configuration() With {
            .TargetDatabase = New DbConnectionInfo(_connectionString, SqlServerStandIn.StandInConfiguration.InvariantName)})
    End Function

    ''' <summary>Asserts that the fragments stand in the script in this order.</summary>
    Private Shared Sub AssertInOrder(script As String, fragments As IEnumerable(Of String))
        ' Each search starts where the previous fragment ended, so the fragments must appear in
        ' the given order without overlapping. For example, "A" then "B" in the script "xAyB" are
        ' found at 1 and 3, and position moves to 2 and then to 4.
        Dim position = 0
        ' Nothing entries are skipped. A migration whose Up or Down is Nothing in the table
        ' therefore adds only its guard and history fragments.
        For Each fragment In fragments.Where(Function(f) f IsNot Nothing)
            Dim found = script.IndexOf(fragment, position, StringComparison.Ordinal)
            ' The message gives the position where the search began, which points to the end of
            ' the fragment that matched before it.
            Assert.True(found >= 0, $"Not found after position {position}: {fragment}")
            position = found + fragment.Length
        Next
    End Sub

    <Fact>
    Public Sub UpgradeScriptFromAnEmptyDatabaseRunsEveryUpInIdOrderGuardedAndRecorded()
        ' Going from "0" (no migration applied) to Nothing (the latest migration) scripts the Up
        ' of every migration.
        Dim script = New MigratorScriptingDecorator(NewMigrator()).ScriptUpdate("0", Nothing)

        ' For each migration in the array's Id order, three fragments are expected: the guard
        ' against the current migration, then a fragment of its Up, then the insert of its history
        ' row. Because each search carries on from the last match, the sequence shows that every
        ' migration is guarded before it runs, recorded after it runs, and placed after the one
        ' before it.
        AssertInOrder(script, Migrations.SelectMany(Function(m) {$"IF @CurrentMigration < '{m.Id}'", m.Up, $"VALUES (N'{m.Id}'"}))
        ' This second search starts again at the beginning of the script. It checks only the
        ' relative order of the two sp_rename column renames and the three foreign keys, apart
        ' from the per-migration pass.
        AssertInOrder(script, {"EXECUTE sp_rename @objname = N'dbo.HistoricalIndexRecordSyncQueue.DocumentID', @newname = N'HistoricalIndexListingID'",
                               "@objname = N'dbo.HistoricalIndexRecordSyncQueue.ImageID', @newname = N'HistoricalIndexImageID'",
                               "REFERENCES [dbo].[SyncActions] ([ActionID])", "REFERENCES [dbo].[SyncItemTypes] ([TypeID])", "REFERENCES [dbo].[SyncProcesses] ([ProcessID])"})
    End Sub

    <Fact>
    Public Sub DowngradeScriptFromTheLastMigrationRunsEveryDownNewestFirst()
        Dim migrator = NewMigrator()
        ' HistoryRow needs a Model value. The last migration's snapshot, decoded from its base64
        ' Target, is written into every row.
        Dim model = Convert.FromBase64String(DirectCast(New _2022_1_2_1(), IMigrationMetadata).Target)
        ' The history table is built directly through a HistoryContext on its own connection. The
        ' database then holds rows for all local migrations without any migration's SQL having
        ' run.
        Using connection As New SqlServerStandIn.StandInConnection() With {.ConnectionString = _connectionString}
            Using history As New HistoryContext(connection, "dbo")
                ' On this connection CreateDatabase reaches
                ' StandInProviderServices.DbCreateDatabase, which creates HistoryContext's tables
                ' in the SQLite file.
                DirectCast(history, IObjectContextAdapter).ObjectContext.CreateDatabase()
                For Each id In migrator.GetLocalMigrations()
                    ' The ContextKey is the full name of Configuration, the key that the
                    ' migrator's rows are filed under. Rows with another key would not count as
                    ' applied migrations of this configuration.
                    history.History.Add(New HistoryRow With {.MigrationId = id, .ContextKey = GetType(Configuration).FullName, .Model = model, .ProductVersion = "6.4.4"})
                Next
                history.SaveChanges()
            End Using
        End Using

        ' Going from Nothing (the current migration, read from the history rows just written) to
        ' "0" scripts every Down, newest first.
        Dim script = New MigratorScriptingDecorator(migrator).ScriptUpdate(Nothing, "0")

        ' Down to "0" drops the history table instead of deleting the first migration's row.
        AssertInOrder(script, Migrations.Reverse().SelectMany(
            Function(m) {m.Down, If(m.Id = Migrations(0).Id, "DROP TABLE [dbo].[__MigrationHistory]", $"WHERE (([MigrationId] = N'{m.Id}')")}))
        ' Checks that the WidgetCatalogWidgets row and the WidgetCatalog row are deleted before
        ' the widget with InternalKey 8.
        AssertInOrder(script, {"DELETE FROM dbo.WidgetCatalogWidgets WHERE [WidgetID] = (SELECT [ID] FROM dbo.Widgets WHERE [Name] = 'Pending Workflow Tasks')",
                               "DELETE FROM dbo.WidgetCatalog WHERE NAME = 'Workflow'", "DELETE FROM [dbo].[Widgets] WHERE [InternalKey] = 8"})
    End Sub
End Class
