' Migration that removes the MarriageStateFields row pairing state ID 6 with field ID 57 and
' reports one DBUpdate tagged with the release constant. Down rebuilds the row from literal
' values, not from anything saved during Up.
Imports System.Data.Entity.Migrations
Imports DocuProCommon.POCO

Namespace Migrations
    Public Partial Class _2021_2_P6_1
        Inherits DbMigration
        Implements IDBUpdate

#Region "GLOBAL VARS"

        Private Const RELEASE_VERSION As String = "2021.4.0.0"

#End Region

#Region "PROPERTIES"

        ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Return New List(Of DBUpdate) From
                {
                    New DBUpdate("Removed race from marriage license validated fields for the state of Minnesota", RELEASE_VERSION)
                }
            End Get
        End Property

#End Region

#Region "SUBS"

        Public Overrides Sub Up()
            Me.Sql(String.Format("DELETE FROM [dbo].[MarriageStateFields] WHERE [MarriageStateID] = {0} And [MarriageFieldID] = {1}",
                                 6, 57))
        End Sub

        Public Overrides Sub Down()
            ' The restored row gets field type 2, label Race and sort order 17; only the label is
            ' quoted in the SQL because it is text.
            Me.Sql(String.Format("INSERT INTO MarriageStateFields (MarriageStateID, MarriageFieldID, MarriageFieldTypeID, FieldLabel, SortOrder) Values ({0}, {1}, {2}, '{3}', {4})",
                                 6, 57, 2, "Race", 17))
        End Sub

#End Region

    End Class
End Namespace
