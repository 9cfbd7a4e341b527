Imports DocuProCommon.POCO
Imports SoldaZa.Migrations
Imports Xunit

''' <summary>
''' Pins the full list of IDBUpdate descriptions, so a change to any update's text or release
''' version shows up here.
''' </summary>
Public Class MigrationDescriptionTests

    <Fact>
    Public Sub EveryUpdateListsItsDescriptionsWithTheirReleaseVersions()
        ' Takes every type assignable to IDBUpdate in the assembly that holds Configuration and
        ' creates each one with Activator.CreateInstance, so a type without a public parameterless
        ' constructor makes the test throw. The ordinal sort puts names that begin with an
        ' underscore after those that begin with an upper-case letter, as the expected list shows.
        Dim listed = GetType(Configuration).Assembly.GetTypes().
            Where(Function(t) GetType(IDBUpdate).IsAssignableFrom(t)).
            OrderBy(Function(t) t.Name, StringComparer.Ordinal).
            SelectMany(Function(t) DirectCast(Activator.CreateInstance(t), IDBUpdate).UpdateDescriptions.
                Select(Function(u) $"{t.Name}: {u.Description} ({u.ReleaseVersion})")).
            ToList()

        ' The comparison goes element by element and in order. Adding, removing or renaming an
        ' update, or changing a description or a version, means editing this list. A type with two
        ' descriptions, such as ViewInactiveBookVaultRecordsKey, gives two adjacent lines in the
        ' order that it returns them.
        Assert.Equal({
            "AddBookVaultRecordsKey: Adding 'Add Book Vault Records' security key (2017.3.3)",
            "AddHistoricalIndexSyncForeignKeys: Added foreign keys to historical index sync table. (2021.2.0.0)",
            "ExistingTablesSyncApril2017: Model Sync - Existing tables added to model (2017.3)",
            "FinalAllTablesModelSync: Final model sync - Added all tables to the model that had not been added (no db changes) (2017.3.3)",
            "TitleReleasedNullableApril2017: Model Sync - Update TitleEntity.Released to allow NULL (2017.3.1)",
            "ViewInactiveBookVaultRecordsKey: Adding 'View Inactive Book Vault Records' security key (2017.3.3)",
            "ViewInactiveBookVaultRecordsKey: Grant access to view inactive book vault records for roles with book vault access (2017.3.3)",
            "WorkflowFieldsTableMay2017: Model Sync - Added WorkflowFields table to model (2017.3.3)",
            "_2020_2_Sync: Migration for syncing databases for the 2020.2 patch. (2020.2.0.0)",
            "_2021_2_P6_1: Removed race from marriage license validated fields for the state of Minnesota (2021.4.0.0)",
            "_2021_4_2_2: Reordered skippable document fields (2021.4.0.0)",
            "_2021_4_3_1: Added new security key for toggling new forms in eRecording (2021.4.0.0)",
            "_2022_1_2_1: Running query to update LastModDateTime on some parent documents of related documents (2022.1.0.0)"
        }, listed)
    End Sub
End Class
