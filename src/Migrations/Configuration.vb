Imports System.Data.Entity.Migrations
Imports SoldaZa.Data

Namespace Migrations
    ''' <summary>
    ''' Drives the migrations of the main database. Every change comes from an explicit migration.
    ''' </summary>
    Public NotInheritable Class Configuration
        Inherits DbMigrationsConfiguration(Of DocuProDataContext)

        Public Sub New()
            AutomaticMigrationsEnabled = False
        End Sub
    End Class
End Namespace
