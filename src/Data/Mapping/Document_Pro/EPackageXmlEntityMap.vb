' Maps the entity that holds a package's XML onto the ePackageXML table, with an identity ID, a
' required ePackageID and the document in an xml column.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class EPackageXmlEntityMap
        Inherits EntityTypeConfiguration(Of EPackageXmlEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("ePackageXML")

            ' Primary Key
            HasKey(Function(x) x.Id)

            ' Properties
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.EPackageId).HasColumnName("ePackageID").IsRequired().HasColumnType("int")

            ' With the SQL Server xml type, the server parses the text on insert or update, so
            ' malformed XML makes the save fail, and whitespace or formatting may not come back
            ' exactly as sent.
            Me.Property(Function(x) x.FullXml).HasColumnName("FullXML").IsRequired().HasColumnType("xml")
        End Sub
    End Class
End Namespace
