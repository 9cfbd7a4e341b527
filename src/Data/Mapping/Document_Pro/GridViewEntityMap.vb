' Holds two EF mappings: GridViewEntityMap for the GridViews table and GridViewTypeEntityMap for
' the GridViewTypes table. Both tables have a GridViewTypeID column, but neither map declares a
' relationship between them. The keys are assigned differently: GridViews lets the database
' generate IDs, while GridViewTypes expects the caller to supply them.
Imports System.Data.Entity.ModelConfiguration
Imports System.Data.Entity
Imports DocuProCommon.Entities.DocumentPro
Imports System.ComponentModel.DataAnnotations.Schema
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro
    Public Class GridViewEntityMap
        Inherits EntityTypeConfiguration(Of GridViewEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.OtherTesting)>
        Public Sub New()
            ' Table Mapping
            ToTable("GridViews")

            ' Primary Key
            HasKey(Function(x) x.GridViewId)

            ' Properties
            Me.Property(Function(x) x.GridViewId).HasColumnName("GridViewID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.Identity)

            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(50)

            ' UserID and GridViewTypeID are required ints, so every saved view must carry both
            ' values.
            Me.Property(Function(x) x.UserId).HasColumnName("UserID").IsRequired().HasColumnType("int")

            Me.Property(Function(x) x.GridViewTypeId).HasColumnName("GridViewTypeID").IsRequired().HasColumnType("int")

            ' ViewData is non-Unicode varchar with no length set here, and it may be NULL.
            Me.Property(Function(x) x.ViewData).HasColumnName("ViewData").IsOptional().IsUnicode(False).HasColumnType("varchar")
        End Sub
    End Class

    Public Class GridViewTypeEntityMap
        Inherits EntityTypeConfiguration(Of GridViewTypeEntity)

        ''' <summary>
        ''' GridViewTypeID uses DatabaseGeneratedOption.None, overriding EF's default of treating an
        ''' integer key as an identity, so every insert must set the key itself; inserting an ID
        ''' that already exists fails with a key violation in the database.
        ''' </summary>
        Public Sub New()
            ' Table Mapping
            ToTable("GridViewTypes")

            ' Primary Key
            HasKey(Function(x) x.GridViewTypeId)

            ' Properties
            Me.Property(Function(x) x.GridViewTypeId).HasColumnName("GridViewTypeID").IsRequired().HasColumnType("int").HasDatabaseGeneratedOption(DatabaseGeneratedOption.None)

            ' Type names are limited to 25 characters, half the 50 allowed for a view's Name.
            Me.Property(Function(x) x.Name).HasColumnName("Name").IsOptional().IsUnicode(False).HasColumnType("varchar").HasMaxLength(25)
        End Sub
    End Class
End Namespace
