' Maps AccountGroupEntity to the AccountGroups table. Each column gets an explicit SQL type, and
' all four are required. The two text columns are fixed as non-Unicode varchar with short caps.
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro


Namespace Data.Mapping.Document_Pro
<ExcludeFromCodeCoverage()>
Public Class AccountGroupEntityMap
    Inherits System.Data.Entity.ModelConfiguration.EntityTypeConfiguration(Of AccountGroupEntity)

    Public Sub New()
        MyBase.New()
        Me.ToTable("AccountGroups")
        ' The table is named before the key here. Both calls only add to one configuration, so
        ' their order does not change the result.
        Me.HasKey(Function(x) x.Id)

        ' With Identity, the database assigns ID on insert. EF then reads the new value back
        ' instead of sending one.
        Me.Property(Function(x) x.Id).HasColumnName("ID").IsRequired.HasColumnType("int").HasDatabaseGeneratedOption(System.ComponentModel.DataAnnotations.Schema.DatabaseGeneratedOption.Identity)
        ' IsUnicode(False) together with varchar keeps ReportName single-byte, at most 10
        ' characters, and never null.
        Me.Property(Function(x) x.ReportName).HasColumnName("ReportName").IsRequired.IsUnicode(False).HasMaxLength(10).HasColumnType("varchar")
        Me.Property(Function(x) x.Description).HasColumnName("Description").IsRequired.IsUnicode(False).HasMaxLength(50).HasColumnType("varchar")
        Me.Property(Function(x) x.Sort).HasColumnName("Sort").IsRequired.HasColumnType("int")

    End Sub
End Class
End Namespace
