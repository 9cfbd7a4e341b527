' Maps user accounts onto the Users table, keyed by UserId. The constructor caps the text fields
' and leaves EmailSignature uncapped, then binds each property to its column. Column names match
' the property names apart from the case of the Id suffix on UserId and CashDrawerId.
Imports System.Data.Entity.ModelConfiguration
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
    Public Class UserEntityMap

        Inherits EntityTypeConfiguration(Of UserEntity)
        ''' <summary>
        ''' Initializes with data
        ''' </summary>
        <Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage()>
        Public Sub New()
            Me.HasKey(Function(t) t.UserId)
            ' A UserName over 20 characters or a FullName over 70 fails validation on save.
            ' Password is likewise limited to 32 characters and Title to 50.
            Me.Property(Function(t) t.UserName).HasMaxLength(20)
            Me.Property(Function(t) t.FullName).HasMaxLength(70)
            Me.Property(Function(t) t.Password).HasMaxLength(32)
            Me.Property(Function(t) t.Title).HasMaxLength(50)
            ' Passing Nothing removes any length cap, so EmailSignature takes the default column
            ' length rather than a fixed size.
            Me.Property(Function(t) t.EmailSignature).HasMaxLength(Nothing)

            Me.ToTable("Users")
            Me.Property(Function(t) t.UserId).HasColumnName("UserID")
            Me.Property(Function(t) t.UserName).HasColumnName("UserName")
            Me.Property(Function(t) t.FullName).HasColumnName("FullName")
            Me.Property(Function(t) t.Password).HasColumnName("Password")
            ' CashDrawerId is stored in CashDrawerID, and each column mapped after it shares its
            ' property's name.
            Me.Property(Function(t) t.CashDrawerId).HasColumnName("CashDrawerID")
            Me.Property(Function(t) t.Active).HasColumnName("Active")
            Me.Property(Function(t) t.Internal).HasColumnName("Internal")
            Me.Property(Function(t) t.RequireReceiptLogin).HasColumnName("RequireReceiptLogin")
            Me.Property(Function(t) t.WorkflowEnabled).HasColumnName("WorkflowEnabled")
            Me.Property(Function(t) t.LockDeptFilter).HasColumnName("LockDeptFilter")
            Me.Property(Function(t) t.Title).HasColumnName("Title")
            Me.Property(Function(t) t.SystemUser).HasColumnName("SystemUser")
            Me.Property(Function(t) t.TrackPrinting).HasColumnName("TrackPrinting")
            Me.Property(Function(t) t.PublicPrinting).HasColumnName("PublicPrinting")
            Me.Property(Function(t) t.EmailSignature).HasColumnName("EmailSignature")
        End Sub
    End Class
End Namespace
