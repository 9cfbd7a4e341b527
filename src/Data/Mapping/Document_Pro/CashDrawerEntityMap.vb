' Maps CashDrawerEntity to the CashDrawers table with CashDrawerID as the key and 50-character
' limits on Name and Workstation; a value over a limit fails validation on save.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration.Configuration
Imports System.Data.Entity
Imports BrateNoCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class CashDrawerEntityMap
        Inherits EntityTypeConfiguration(Of CashDrawerEntity)

        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811", Justification:="Dev Tool")>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()
            HasKey(Function(t As CashDrawerEntity) t.CashDrawerID)
            Me.Property(Function(t As CashDrawerEntity) t.Name).HasMaxLength(50)
            Me.Property(Function(t As CashDrawerEntity) t.Workstation).HasMaxLength(50)

            ToTable("CashDrawers")
            ' Unlike the business registration map, the key is not explicitly marked as
            ' store-generated, so EF's conventions for its type decide that.
            Me.Property(Function(t As CashDrawerEntity) t.CashDrawerID).HasColumnName("CashDrawerID")
            Me.Property(Function(t As CashDrawerEntity) t.Name).HasColumnName("Name")
            Me.Property(Function(t As CashDrawerEntity) t.Workstation).HasColumnName("Workstation")
            ' Active gets only a column name, so its type comes from the property.
            Me.Property(Function(t As CashDrawerEntity) t.Active).HasColumnName("Active")


        End Sub
    End Class
End Namespace
