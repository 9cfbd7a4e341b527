Imports System.Data.Entity
Imports DocuProCommon.Entities.iDocCounty
Imports SoldaZa.Data.Mapping.iDocCounty

Namespace Data
    ''' <summary>
    ''' The iDoc county database: documents with their children, images, the historical index and
    ''' options. The database exists already, so EF neither creates nor checks it.
    ''' </summary>
    Public Class iDocCountyDataContext
        Inherits DbContext

        ''' <summary>
        ''' The shared constructor runs once, before the first instance, so the setting is in place
        ''' before EF first builds the model or opens the database.
        ''' </summary>
        Shared Sub New()
            Database.SetInitializer(Of iDocCountyDataContext)(Nothing)
        End Sub

        ''' <summary>
        ''' Unlike DocuProDataContext, this class has no parameterless constructor, so every caller
        ''' must pass the county connection string.
        ''' </summary>
        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        ''' <summary>
        ''' The seven document child types have no DbSet here; they are reached through
        ''' DocumentEntity's collections or through Set(Of T).
        ''' </summary>
        Public Property DocumentEntities As DbSet(Of DocumentEntity)
        Public Property ImageEntities As DbSet(Of ImageEntity)
        Public Property HistoricalIndexEntities As DbSet(Of HistoricalIndexEntity)
        Public Property HistoricalIndexImageEntities As DbSet(Of HistoricalIndexImageEntity)
        Public Property OptionEntities As DbSet(Of OptionEntity)

        Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
            ' Each type needs its map registered here, or EF falls back to its own naming
            ' conventions for tables and columns; the child maps are added even without a DbSet so
            ' that their tables and DocID columns are known to the model.
            modelBuilder.Configurations.Add(New DocumentEntityMap())
            modelBuilder.Configurations.Add(New AssessorNumberEntityMap())
            modelBuilder.Configurations.Add(New CollateralEntityMap())
            modelBuilder.Configurations.Add(New CustomFieldEntityMap())
            modelBuilder.Configurations.Add(New DocumentClassEntityMap())
            modelBuilder.Configurations.Add(New LegalEntityMap())
            modelBuilder.Configurations.Add(New PartyEntityMap())
            modelBuilder.Configurations.Add(New RelatedDocumentEntityMap())
            modelBuilder.Configurations.Add(New ImageEntityMap())
            modelBuilder.Configurations.Add(New HistoricalIndexEntityMap())
            modelBuilder.Configurations.Add(New HistoricalIndexImageEntityMap())
            modelBuilder.Configurations.Add(New OptionEntityMap())
        End Sub
    End Class
End Namespace
