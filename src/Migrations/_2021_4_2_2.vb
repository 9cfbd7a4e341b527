' Migration that rewrites SortOrder for 27 named FieldOptions rows in one batch and reports a
' single DBUpdate carrying the release constant. The change is one-way: Down makes no change, so
' after a rollback the new order stays in place.
Imports System.Data.Entity.Migrations
Imports DocuProCommon.POCO

Namespace Migrations
    Public Partial NotInheritable Class _2021_4_2_2
        Inherits DbMigration
        Implements IDBUpdate

#Region "GLOBAL VARS"

        Private Const RELEASE_VERSION As String = "2021.4.0.0"

#End Region

#Region "PROPERTIES"

        ''' <summary>
        ''' A new list is built on each read, so a caller that changes it does not affect later
        ''' reads.
        ''' </summary>
        ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Return New List(Of DBUpdate) From
                {
                    New DBUpdate("Reordered skippable document fields", RELEASE_VERSION)
                }
            End Get
        End Property

#End Region

#Region "SUBS"
        Public Overrides Sub Up()
            ' The literals are joined with + into one string with no separator added, so each
            ' statement must end in its own semicolon or the next UPDATE would run on straight
            ' after the closing quote. Values rise in steps of 10 (Instrument 20, Document Date
            ' 30), leaving nine unused values between neighbours. Rows are matched on FieldName
            ' text, so every row with a given name takes the value, and a name with no row updates
            ' nothing without raising an error.
            Me.Sql("UPDATE [dbo].[FieldOptions] SET [SortOrder] = 10 WHERE [FieldName] = 'Document #';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 20 WHERE [FieldName] = 'Instrument';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 30 WHERE [FieldName] = 'Document Date';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 40 WHERE [FieldName] = 'Record Date';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 50 WHERE [FieldName] = 'Record Time';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 60 WHERE [FieldName] = 'Received Date';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 70 WHERE [FieldName] = 'Pages';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 80 WHERE [FieldName] = 'Grantor';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 90 WHERE [FieldName] = 'Grantee';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 100 WHERE [FieldName] = 'VolCert';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 110 WHERE [FieldName] = 'Book';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 120 WHERE [FieldName] = 'Page';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 130 WHERE [FieldName] = 'File Number';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 140 WHERE [FieldName] = 'Consideration';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 150 WHERE [FieldName] = 'Mortgage Amount';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 160 WHERE [FieldName] = 'Expiration Date';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 170 WHERE [FieldName] = 'Description';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 180 WHERE [FieldName] = 'Notes';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 190 WHERE [FieldName] = 'Classes';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 200 WHERE [FieldName] = 'Returned';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 210 WHERE [FieldName] = 'Validated';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 220 WHERE [FieldName] = 'Section End';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 230 WHERE [FieldName] = 'Internal Notes';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 240 WHERE [FieldName] = 'Source';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 250 WHERE [FieldName] = 'Return Method';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 260 WHERE [FieldName] = 'Received From';" +
"UPDATE [dbo].[FieldOptions] SET [SortOrder] = 270 WHERE [FieldName] = 'Government Lot';")

        End Sub

        ''' <summary>
        ''' Earlier SortOrder values are not recorded anywhere, so there is nothing to restore.
        ''' </summary>
        Public Overrides Sub Down()
            'DO NOTHING
        End Sub

#End Region

    End Class
End Namespace
