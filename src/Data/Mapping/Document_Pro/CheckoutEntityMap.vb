' Maps CheckoutEntity to the Checkouts table: CheckoutID is the key, Workstation and ApplicationId
' get length limits, and every other property is only bound to its column by name.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration.Configuration
Imports System.Data.Entity
Imports BrateNoCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class CheckoutEntityMap
        Inherits EntityTypeConfiguration(Of CheckoutEntity)

        <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811", Justification:="Dev Tool")>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
        Public Sub New()
            HasKey(Function(t As CheckoutEntity) t.CheckoutID)
            Me.Property(Function(t As CheckoutEntity) t.Workstation).HasMaxLength(200)
            ' 36 is exactly the length of a GUID written in its hyphenated text form; a longer
            ' string fails validation on save.
            Me.Property(Function(t As CheckoutEntity) t.ApplicationId).HasMaxLength(36)

            ToTable("Checkouts")
            ' Each column name equals its property name, which restates EF's default but keeps the
            ' mapping fixed if a property is renamed.
            Me.Property(Function(t As CheckoutEntity) t.CheckoutID).HasColumnName("CheckoutID")
            Me.Property(Function(t As CheckoutEntity) t.ItemID).HasColumnName("ItemID")
            Me.Property(Function(t As CheckoutEntity) t.ItemType).HasColumnName("ItemType")
            Me.Property(Function(t As CheckoutEntity) t.UserId).HasColumnName("UserId")
            Me.Property(Function(t As CheckoutEntity) t.Workstation).HasColumnName("Workstation")
            Me.Property(Function(t As CheckoutEntity) t.Expiration).HasColumnName("Expiration")
            Me.Property(Function(t As CheckoutEntity) t.CheckedOut).HasColumnName("CheckedOut")
            Me.Property(Function(t As CheckoutEntity) t.ApplicationId).HasColumnName("ApplicationId")

        End Sub
    End Class
End Namespace
