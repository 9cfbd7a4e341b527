' Maps the server info entity onto the ServerInfo table. Nine string properties are required and
' each has a length cap, so a record missing any of them fails validation on SaveChanges. Three
' properties are stored under shorter column names, and the explicit ToTable keeps the table name
' singular instead of following the context's naming conventions.
Imports System.Data.Entity.ModelConfiguration
Imports DocuProCommon.Entities.DocumentPro
Imports DocuProCommon.Enums
Imports DocuProCommon.Core.Attributes

Namespace Data.Mapping.Document_Pro

    Public Class ServerInfoEntityMap
        Inherits EntityTypeConfiguration(Of ServerInfoEntity)

        <ExcludeFromCodeCoverage(ExcludeFromCodeCoverageReasons.DatabaseObject)>
        Public Sub New()

            MyBase.New()

            ' Primary Key:
            Me.HasKey(Function(t) t.ID)

            'Required Properties:
            Me.Property(Function(t) t.SQLServerName).IsRequired.HasMaxLength(250)
            ' Each limit applies to its own property. A SQLServerVersion of up to 500 characters
            ' and a CPU description of up to 1000 pass, but DocuProServerVersion fails beyond 25.
            Me.Property(Function(t) t.SQLServerVersion).IsRequired.HasMaxLength(500)
            Me.Property(Function(t) t.OperatingSystem).IsRequired.HasMaxLength(250)
            Me.Property(Function(t) t.DocuProServerVersion).IsRequired.HasMaxLength(25)
            Me.Property(Function(t) t.Memory).IsRequired.HasMaxLength(250)
            Me.Property(Function(t) t.CPU).IsRequired.HasMaxLength(1000)
            Me.Property(Function(t) t.FreeDiskSpace).IsRequired.HasMaxLength(250)
            Me.Property(Function(t) t.ServerName).IsRequired.HasMaxLength(100)
            Me.Property(Function(t) t.ServerIPAddress).IsRequired.HasMaxLength(250)


            'Colums:
            Me.ToTable("ServerInfo")
            Me.Property(Function(t) t.ID).HasColumnName("ID")
            Me.Property(Function(t) t.SQLServerName).HasColumnName("SQLServerName")
            Me.Property(Function(t) t.SQLServerVersion).HasColumnName("SQLServerVersion")
            ' OperatingSystem is stored in the column "OS", DocuProServerVersion in
            ' "DPServerVersion" and ServerIPAddress in "ServerIP". Queries written in SQL must use
            ' these column names.
            Me.Property(Function(t) t.OperatingSystem).HasColumnName("OS")
            Me.Property(Function(t) t.DocuProServerVersion).HasColumnName("DPServerVersion")
            Me.Property(Function(t) t.Memory).HasColumnName("Memory")
            Me.Property(Function(t) t.CPU).HasColumnName("CPU")
            Me.Property(Function(t) t.FreeDiskSpace).HasColumnName("FreeDiskSpace")
            ' DateStamp has no IsRequired call and no length rule here, so whether it can be null
            ' depends on its CLR type.
            Me.Property(Function(t) t.DateStamp).HasColumnName("DateStamp")
            Me.Property(Function(t) t.ServerName).HasColumnName("ServerName")
            Me.Property(Function(t) t.ServerIPAddress).HasColumnName("ServerIP")

        End Sub

    End Class

End Namespace
