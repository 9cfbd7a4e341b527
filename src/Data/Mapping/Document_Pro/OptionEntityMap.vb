' Maps rows of the Options table, each holding an option key and value alongside department, user
' and workstation columns, keyed by OptionID.
Imports DocuProCommon.Entities.DocumentPro
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis

Namespace Data.Mapping.Document_Pro
    Public Class OptionEntityMap
        Inherits EntityTypeConfiguration(Of OptionEntity)
        <ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Primary Key
            Me.HasKey(Function(t) t.OptionId)

            ' Properties
            Me.Property(Function(t) t.Workstation).HasMaxLength(50)
            ' Workstation and OptionKey are capped at 50 characters; OptionValue has no limit set
            ' here.
            Me.Property(Function(t) t.OptionKey).HasMaxLength(50)

            ' Table & Column Mappings
            Me.ToTable("Options")
            Me.Property(Function(t) t.OptionId).HasColumnName("OptionID")
            ' DepartmentId is stored in the abbreviated column DeptID.
            Me.Property(Function(t) t.DepartmentId).HasColumnName("DeptID")
            Me.Property(Function(t) t.UserId).HasColumnName("UserID")
            Me.Property(Function(t) t.Workstation).HasColumnName("Workstation")
            Me.Property(Function(t) t.OptionKey).HasColumnName("OptionKey")
            Me.Property(Function(t) t.OptionValue).HasColumnName("OptionValue")
        End Sub
    End Class
End Namespace
