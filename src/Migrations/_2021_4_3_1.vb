' Migration that adds the eRecording_AllowToggleRedesign security key under the eRecording key
' group, and removes it along with its role grants on rollback.
Imports System.Data.Entity.Migrations
Imports DocuProCommon.POCO

Namespace Migrations
    Public Partial Class _2021_4_3_1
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
                    New DBUpdate("Added new security key for toggling new forms in eRecording", RELEASE_VERSION)
                }
            End Get
        End Property

#End Region

#Region "SUBS"
        Public Overrides Sub Up()
            ' The group ID is read from KeyGroups, so nothing is inserted if no group is named
            ' eRecording, and one row per match is inserted if several are.
            Me.Sql("INSERT INTO [dbo].[Keys] ([KeyID], [KeyGroupID], [KeyName], [Description], [Warning]) SELECT 'eRecording_AllowToggleRedesign', KeyGroupID, 'Allow toggling eRecording redesign', '', 0 FROM KeyGroups WHERE GroupName = 'eRecording'")
        End Sub

        Public Overrides Sub Down()
            ' Role grants are deleted first so no RoleKeys row is left naming a key that no longer
            ' exists.
            Me.Sql("DELETE FROM [dbo].[RoleKeys] WHERE KeyID = 'eRecording_AllowToggleRedesign'")
            Me.Sql("DELETE FROM [dbo].[KEYS] WHERE KeyID = 'eRecording_AllowToggleRedesign'")
        End Sub
#End Region

    End Class
End Namespace
