' Maps TorrensTransferEntity onto the TorrensTransfers table. TransferID is the database-generated
' key. Every other column is optional, including the from and to ids, the transfer date and the
' source certificate, book and page. Only scalar columns are configured here.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Namespace Data.Mapping.Document_Pro
	Public Class TorrensTransferEntityMap
		Inherits EntityTypeConfiguration(Of TorrensTransferEntity)
		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.Configuration)>
		Sub New()
			Me.ToTable("TorrensTransfers")
			Me.HasKey(Function(x) x.TransferId)
			Me.Property(Function(x) x.TransferId).HasColumnName("TransferID").IsRequired().[HasColumnType]("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)
			' TransferFromID and TransferToID are plain optional int columns, and this map
			' configures no foreign keys or navigation properties for them.
			Me.Property(Function(x) x.TransferFromId).HasColumnName("TransferFromID").IsOptional().[HasColumnType]("int")
			Me.Property(Function(x) x.TransferToId).HasColumnName("TransferToID").IsOptional().[HasColumnType]("int")
			Me.Property(Function(x) x.TransferredFromCertificateNumber).HasColumnName("TransferredFromCertificateNumber").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(150)
			Me.Property(Function(x) x.TransferDate).HasColumnName("TransferDate").IsOptional().[HasColumnType]("datetime")
			Me.Property(Function(x) x.TransferredFromBook).HasColumnName("TransferredFromBook").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(30)
			' Page is kept as varchar(10) text rather than a number, limited to ten characters.
			Me.Property(Function(x) x.TransferredFromPage).HasColumnName("TransferredFromPage").IsOptional().IsUnicode(False).[HasColumnType]("varchar").HasMaxLength(10)
		End Sub
	End Class
End Namespace
