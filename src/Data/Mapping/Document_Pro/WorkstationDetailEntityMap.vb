' Maps a snapshot of a workstation's environment to the WorkstationDetails table: machine name,
' user, OS, hardware, versions and timestamps. The first block sets required flags and length
' limits. The second block names the columns, and EF merges both blocks into one configuration for
' each property.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Core.Attributes
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums

Namespace Data.Mapping.Document_Pro
	Public Class WorkstationDetailEntityMap
		Inherits EntityTypeConfiguration(Of WorkstationDetailEntity)

		<ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.NotImplemented)>
		Public Sub New()
			' Primary Key
			HasKey(Function(t) t.ID)

			' Properties
			Me.Property(Function(t) t.WorkstationName).IsRequired().HasMaxLength(25)
			' Each of these strings is required, so saving a null value fails. Each limit is a
			' maximum length in characters, for example 25 for WindowsUser and 3 for the
			' architecture value.
			Me.Property(Function(t) t.WindowsUser).IsRequired().HasMaxLength(25)
			Me.Property(Function(t) t.OperatingSystem).IsRequired().HasMaxLength(100)
			Me.Property(Function(t) t.Memory).IsRequired().HasMaxLength(25)
			Me.Property(Function(t) t.CPU).IsRequired().HasMaxLength(250)
			Me.Property(Function(t) t.DocuProVersion).IsRequired().HasMaxLength(15)
			Me.Property(Function(t) t.ScreenResolution).IsRequired().HasMaxLength(250)
			Me.Property(Function(t) t.CPUArchitechture).IsRequired().HasMaxLength(3)
			Me.Property(Function(t) t.ComputerDescription).IsRequired().HasMaxLength(150)
			Me.Property(Function(t) t.Domain).IsRequired().HasMaxLength(50)
			' MaxDotNet and ShellVersion are marked non-Unicode, while the other strings here keep
			' EF's default of Unicode.
			Me.Property(Function(t) t.MaxDotNet).IsRequired().HasMaxLength(15).IsUnicode(False)
			Me.Property(Function(t) t.ShellVersion).IsRequired().HasMaxLength(15).IsUnicode(False)
			' Because this value is computed, EF never writes FirstRunDateTime and reads the
			' database's value back after an insert or update, so any value set in code is
			' ignored.
			Me.Property(Function(t) t.FirstRunDateTime).HasDatabaseGeneratedOption(DatabaseGeneratedOption.Computed)

			' Table & Column Mappings
			ToTable("WorkstationDetails")
			Me.Property(Function(t) t.ID).HasColumnName("ID")
			Me.Property(Function(t) t.WorkstationName).HasColumnName("WorkstationName")
			Me.Property(Function(t) t.WindowsUser).HasColumnName("WindowsUser")
			' The OperatingSystem property is stored in a column named OS, which raw SQL must use.
			Me.Property(Function(t) t.OperatingSystem).HasColumnName("OS")
			Me.Property(Function(t) t.Memory).HasColumnName("Memory")
			Me.Property(Function(t) t.CPU).HasColumnName("CPU")
			' IsInternetConnected and DateStamp get no facets, so their types and nullability come
			' from EF conventions.
			Me.Property(Function(t) t.IsInternetConnected).HasColumnName("IsInternetConnected")
			' The DocuProVersion property maps to the DPVersion column.
			Me.Property(Function(t) t.DocuProVersion).HasColumnName("DPVersion")
			Me.Property(Function(t) t.FirstRunDateTime).HasColumnName("FirstRunDateTime")
			Me.Property(Function(t) t.DateStamp).HasColumnName("DateStamp")
			Me.Property(Function(t) t.ScreenResolution).HasColumnName("ScreenResolution")
			Me.Property(Function(t) t.CPUArchitechture).HasColumnName("CPUArchitechture")
			Me.Property(Function(t) t.ComputerDescription).HasColumnName("ComputerDescription")
			Me.Property(Function(t) t.Domain).HasColumnName("Domain")
			Me.Property(Function(t) t.MaxDotNet).HasColumnName("MaxDotNet")
			Me.Property(Function(t) t.ShellVersion).HasColumnName("ShellVersion")
		End Sub
	End Class
End Namespace
