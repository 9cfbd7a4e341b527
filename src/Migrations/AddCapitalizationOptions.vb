' Database migration that seeds four global capitalization options, each stored with DeptID 0,
' UserID 0 and the value 'False', and removes them on rollback. Up runs the guarded insert batch
' from _GetCapitalizationOptionsSql and then renames one key, so the rename also reaches the row
' the batch just added. Down deletes the four keys by the names they have after Up.
Imports System.CodeDom.Compiler
Imports System.Data.Entity.Migrations
Imports System.Data.Entity.Migrations.Infrastructure
Imports System.Resources

Namespace Migrations

    <GeneratedCode("EntityFramework.Migrations", "6.1.3-40302")>
    Public NotInheritable Class AddCapitalizationOptions
        Inherits DbMigration
        Implements IMigrationMetadata

        ''' <summary>
        ''' Looks up resources named after this class; only the Target property reads from it.
        ''' </summary>
        Private ReadOnly Resources As ResourceManager = New ResourceManager(GetType(AddCapitalizationOptions))

        #Region "IMigrationMetadata Properties"

        Private ReadOnly Property Id() As String Implements IMigrationMetadata.Id
            Get
                Return "201701122305451_2017_2_1"
            End Get
        End Property

        Private ReadOnly Property Source() As String Implements IMigrationMetadata.Source
            Get
                Return Nothing
            End Get
        End Property

        Private ReadOnly Property Target() As String Implements IMigrationMetadata.Target
            Get
                Return Resources.GetString("Target")
            End Get
        End Property

        #End Region

        Public Overrides Sub Up()
            Dim capitalizationOptionsSql As String = _GetCapitalizationOptionsSql()
            Me.Sql(capitalizationOptionsSql)
            ' Renames any row stored as 'uppercase_citysubdivion', including the one the batch
            ' above inserts, so after Up only the 'uppercase_citysubdivision' key remains, which
            ' is the name Down deletes.
            Me.Sql("UPDATE [dbo].[Options] SET [OptionKey] = 'uppercase_citysubdivision' WHERE [OptionKey] = 'uppercase_citysubdivion'")
        End Sub

        Public Overrides Sub Down()
            Me.Sql("DELETE FROM [dbo].[Options] WHERE [OptionKey] = 'uppercase_instrumenttype'")
            Me.Sql("DELETE FROM [dbo].[Options] WHERE [OptionKey] = 'uppercase_customers'")
            Me.Sql("DELETE FROM [dbo].[Options] WHERE [OptionKey] = 'uppercase_citysubdivision'")
            Me.Sql("DELETE FROM [dbo].[Options] WHERE [OptionKey] = 'uppercase_partylookup'")
        End Sub

        Private Function _GetCapitalizationOptionsSql() As String
            ' Only 'uppercase_instrumenttype' is checked: if that key exists, none of the four
            ' rows are inserted even when others are absent; if it does not, all four are
            ' inserted, whether or not any of the other three already exist.
            Return "IF NOT EXISTS (SELECT [OptionID] FROM [dbo].[Options] Where [OptionKey] = 'uppercase_instrumenttype') BEGIN INSERT INTO Options (DeptID, UserID, OptionKey, OptionValue) VALUES (0,0,'uppercase_instrumenttype', 'False'); INSERT INTO Options (DeptID, UserID, OptionKey, OptionValue) VALUES (0,0,'uppercase_customers', 'False'); INSERT INTO Options (DeptID, UserID, OptionKey, OptionValue) VALUES (0,0,'uppercase_citysubdivion', 'False'); INSERT INTO Options (DeptID, UserID, OptionKey, OptionValue) VALUES (0,0,'uppercase_partylookup', 'False'); END"
        End Function
    End Class
End Namespace
