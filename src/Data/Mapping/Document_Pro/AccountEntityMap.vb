' Maps AccountEntity to the Accounts table for Entity Framework. The constructor names the key,
' the table and each column, and caps the two text columns. These calls only record mapping rules;
' nothing here reads or writes the database.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
Public Class AccountEntityMap
    Inherits EntityTypeConfiguration(Of AccountEntity)

    <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage>
    Public Sub New()

        Me.HasKey(Function(t) t.accountId)

        Me.ToTable("Accounts")
        Me.Property(Function(t) t.accountId).HasColumnName("AccountID")
        ' The 30- and 25-character caps set the column widths the model expects for name and
        ' accountNumber.
        Me.Property(Function(t) t.name).HasColumnName("Name").HasMaxLength(30)
        Me.Property(Function(t) t.accountNumber).HasColumnName("AccountNumber").HasMaxLength(25)
        Me.Property(Function(t) t.active).HasColumnName("Active")
        Me.Property(Function(t) t.sortOrder).HasColumnName("SortOrder")
        Me.Property(Function(t) t.accountType).HasColumnName("AccountType")
        Me.Property(Function(t) t.groupId).HasColumnName("GroupId")
    End Sub
End Class
End Namespace
