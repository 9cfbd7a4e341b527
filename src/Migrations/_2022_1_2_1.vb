' Migration that sets LastModDateTime to the server's current time on documents linked to a
' related document whose DocNumber is shared with another document. Down changes nothing.
Imports System.Data.Entity.Migrations
Imports DocuProCommon.POCO

Namespace Migrations

    Public Partial Class _2022_1_2_1
        Inherits DbMigration
        Implements IDBUpdate

#Region "GLOBAL VARS"

        Private Const RELEASE_VERSION As String = "2022.1.0.0"

#End Region

#Region "PROPERTIES"

        ReadOnly Property UpdateDescriptions As List(Of DBUpdate) Implements IDBUpdate.UpdateDescriptions
            Get
                Return New List(Of DBUpdate) From
                {
                    New DBUpdate("Running query to update LastModDateTime on some parent documents of related documents", RELEASE_VERSION)
                }
            End Get
        End Property

#End Region

#Region "SUBS"

        Public Overrides Sub Up()
            Dim sql As New System.Text.StringBuilder
            ' Example: documents 5 and 9 both carry DocNumber A-1, and RelatedDocs links document
            ' 3 to 9. The group count for A-1 is 2, so document 3 is updated.
            sql.AppendLine("UPDATE Documents ")
            sql.AppendLine("SET LastModDateTime = GetDate() ")
            sql.AppendLine("WHERE DocId In ")
            sql.AppendLine("(SELECT rd.DocId FROM RelatedDocs rd ")
            sql.AppendLine("JOIN Documents d on rd.RelatedDocId = d.DocID ")
            sql.AppendLine("WHERE d.DocNumber IN ")
            sql.AppendLine("(SELECT DocNumber FROM ")
            sql.AppendLine("(SELECT DocNumber, COUNT(*) occurrences ")
            sql.AppendLine("FROM Documents ")
            sql.AppendLine("GROUP BY DocNumber ")
            ' SQL Server requires an alias on a derived table in FROM, which is why the unused
            ' alias a is present.
            sql.AppendLine("HAVING COUNT(*) > 1) a)); ")
            Me.Sql(sql.ToString())
        End Sub

        Public Overrides Sub Down()
            'DO NOTHING
        End Sub

#End Region

    End Class
End Namespace
