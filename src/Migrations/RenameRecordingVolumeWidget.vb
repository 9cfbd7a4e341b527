' Renames the widget whose InternalKey is 7 to 'Recording Volume By Source' on Up and back to
' 'Submission Type Comparison' on Down.
Imports System.Data.Entity.Migrations

Namespace Migrations
    Public Partial Class RenameRecordingVolumeWidget
        Inherits DbMigration
    
        Public Overrides Sub Up()
            Dim updateSubmissionTypeComparisonWidget As String = _BuildRenameSubmissionTypeComparisonWidgetSql()
            Sql(updateSubmissionTypeComparisonWidget)
        End Sub
        
        Public Overrides Sub Down()
            Sql("UPDATE [dbo].[Widgets] SET [Name] = 'Submission Type Comparison' WHERE [InternalKey] = " & 7)
        End Sub


        
        Private Function _BuildRenameSubmissionTypeComparisonWidgetSql() As String
            ' The integer 7 is appended as plain text, giving a numeric comparison, and no row
            ' changes if none has that key.
            Return "UPDATE [dbo].[Widgets] SET [Name] = 'Recording Volume By Source' WHERE [InternalKey] = " & 7
        End Function
    End Class
End Namespace
