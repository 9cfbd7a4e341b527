' Maps the link between users and roles onto the UserRoles table, one row per UserId and RoleId
' under its own UserRoleId key.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class UserRoleEntityMap

        Inherits EntityTypeConfiguration(Of UserRoleEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            ' Rows are told apart by UserRoleId alone, and this mapping places no uniqueness rule
            ' on the UserId and RoleId pair.
            Me.HasKey(Function(t) t.UserRoleId)
            Me.ToTable("UserRoles")
            Me.Property(Function(t) t.UserRoleId).HasColumnName("UserRoleID")
            Me.Property(Function(t) t.UserId).HasColumnName("UserID")
            Me.Property(Function(t) t.RoleId).HasColumnName("RoleID")
        End Sub
    End Class
End Namespace
