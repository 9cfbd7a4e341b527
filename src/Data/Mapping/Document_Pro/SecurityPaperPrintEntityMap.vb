' Maps the security paper print entity to the SecurityPaperPrints table. It has a generated ID, a
' required item ID, optional related IDs, text details about issuing and voiding, and a print
' timestamp.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
    ''' <summary>
    ''' SecurityPaperPrintEntity entity configuration class
    ''' </summary>
    Public Class SecurityPaperPrintEntityMap
        Inherits EntityTypeConfiguration(Of SecurityPaperPrintEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.GeneratedCode)>
        Public Sub New()

            ToTable("SecurityPaperPrints")

            HasKey(Function(x) x.Id)
            Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
            ' ItemID is the only required column besides the key; TypeID, IssuedByID and ReceiptID
            ' may all be null.
            Me.Property(Function(x) x.ItemId).HasColumnName("ItemID").IsRequired().HasColumnType("int")
            Me.Property(Function(x) x.TypeId).HasColumnName("TypeID").IsOptional().HasColumnType("int")
            Me.Property(Function(x) x.IssuedById).HasColumnName("IssuedByID").IsOptional().HasColumnType("int")
            Me.Property(Function(x) x.ReceiptId).HasColumnName("ReceiptID").IsOptional().HasColumnType("int")
            ' The text columns are non-Unicode varchar with different limits: 50 for workstation,
            ' serial number and relationship, 75 for issued-to, and 150 for the void reason.
            Me.Property(Function(x) x.Workstation).HasColumnName("Workstation").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
            Me.Property(Function(x) x.SerialNumber).HasColumnName("SerialNumber").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
            Me.Property(Function(x) x.IssuedTo).HasColumnName("IssuedTo").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(75)
            Me.Property(Function(x) x.Relationship).HasColumnName("Relationship").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)
            ' Void is a nullable bit, so a row can hold true, false or null, and code that reads
            ' it must handle all three.
            Me.Property(Function(x) x.Void).HasColumnName("Void").IsOptional().HasColumnType("bit")
            Me.Property(Function(x) x.VoidReason).HasColumnName("VoidReason").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(150)
            ' SQL Server datetime rounds to about 3 milliseconds and cannot hold dates before
            ' 1753, so a saved timestamp may read back slightly different.
            Me.Property(Function(x) x.PrintDateTime).HasColumnName("PrintDateTime").IsOptional().HasColumnType("datetime")

        End Sub

    End Class

End Namespace
