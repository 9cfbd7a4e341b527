' Maps the export profile entity to the ExportProfiles table, keyed on ProfileID. Length limits
' come first and column names second. Each property is pinned to a column of its own name, so
' renaming a property leaves its column unchanged.
Imports System.Data.Entity.ModelConfiguration
Imports System.Diagnostics.CodeAnalysis
Imports DocuProCommon.Entities.DocumentPro

Namespace Data.Mapping.Document_Pro
 Public Class ExportProfileEntityMap
  Inherits EntityTypeConfiguration(Of ExportProfileEntity)

	''' <summary>
	''' Maps the ExportProfile entity to the ExportProfiles table.
	''' </summary>
	<ExcludeFromCodeCoverage>
	Public Sub New()
    ' Keys
    Me.HasKey(Function(t) t.ProfileID)

    ' Properties
    Me.Property(Function(t) t.Name).HasMaxLength(50)
    ' Both filter lists allow up to 255 characters, while Name, Workstation, Username and Password
    ' allow 50. EF validation rejects longer values on save.
    Me.Property(Function(t) t.DeptFilterList).HasMaxLength(255)
    Me.Property(Function(t) t.Workstation).HasMaxLength(50)
    Me.Property(Function(t) t.ClassFilterList).HasMaxLength(255)
    Me.Property(Function(t) t.Username).HasMaxLength(50)
    Me.Property(Function(t) t.Password).HasMaxLength(50)

    ' Table & Column Mappings
    Me.ToTable("ExportProfiles")
    Me.Property(Function(t) t.ProfileID).HasColumnName("ProfileID")
    Me.Property(Function(t) t.Name).HasColumnName("Name")
    ' LastExport and ControlState get no length or type here, so EF's conventions for their
    ' property types apply.
    Me.Property(Function(t) t.LastExport).HasColumnName("LastExport")
    Me.Property(Function(t) t.DeptFilterList).HasColumnName("DeptFilterList")
    Me.Property(Function(t) t.ControlState).HasColumnName("ControlState")
    Me.Property(Function(t) t.Workstation).HasColumnName("Workstation")
    Me.Property(Function(t) t.ClassFilterList).HasColumnName("ClassFilterList")
    Me.Property(Function(t) t.Username).HasColumnName("Username")
    Me.Property(Function(t) t.Password).HasColumnName("Password")

  End Sub
 End Class
End Namespace
