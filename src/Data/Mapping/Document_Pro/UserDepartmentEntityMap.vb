' Maps the link between users and departments onto the UserDept table, where each row ties one
' UserID to one DeptID under its own UserDeptID key.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class UserDepartmentEntityMap

        Inherits EntityTypeConfiguration(Of UserDepartmentEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            Me.HasKey(Function(t) t.UserDepartmentId)
            Me.ToTable("UserDept")
            Me.Property(Function(t) t.UserDepartmentId).HasColumnName("UserDeptID")
            Me.Property(Function(t) t.UserId).HasColumnName("UserID")
            Me.Property(Function(t) t.DepartmentId).HasColumnName("DeptID")
            ' IsDefaultDepartment is stored in the Default column, as DepartmentId is in DeptID.
            ' Without these lines Entity Framework would look for columns named after the
            ' properties.
            Me.Property(Function(t) t.IsDefaultDepartment).HasColumnName("Default")
        End Sub
    End Class
End Namespace
