' A stand-in for SQL Server. A command keeps the T-SQL that the code sends and hands SQLite the
' same statements, rewritten only where SQLite cannot read them, with the parameters' names and
' values (System.Data.SqlClient parameters included).
Imports System.Data
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Class StandInCommand
    Inherits DbCommand

    Private ReadOnly _parameters As New StandInParameterCollection()

    Public Overrides Property CommandText As String
    ''' <summary>
    ''' The timeout is stored but never passed to the SQLite command, so nothing here times out,
    ''' unlike SqlCommand, which stops a command after 30 seconds by default.
    ''' </summary>
    Public Overrides Property CommandTimeout As Integer
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource
    Protected Overrides Property DbConnection As DbConnection
    Protected Overrides Property DbTransaction As DbTransaction

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _parameters
        End Get
    End Property

    ''' <summary>
    ''' Cancel does nothing in this stub, while SqlCommand tries to stop the running command.
    ''' </summary>
    Public Overrides Sub Cancel()
    End Sub

    Public Overrides Sub Prepare()
    End Sub

    ''' <summary>
    ''' New parameters are SqliteParameter objects here, where SqlCommand creates SqlParameter.
    ''' </summary>
    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New SqliteParameter()
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Using command = CreateSqliteCommand()
            Return command.ExecuteNonQuery()
        End Using
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using command = CreateSqliteCommand()
            Return command.ExecuteScalar()
        End Using
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Return CreateSqliteCommand().ExecuteReader(behavior)
    End Function

    Private Function CreateSqliteCommand() As SqliteCommand
        Dim connection = DirectCast(DbConnection, StandInConnection)
        Dim command = connection.Inner.CreateCommand()
        command.CommandText = ToSqlite(CommandText)
        ' The transaction is taken from the connection, and the command's own Transaction property
        ' is ignored; SqlCommand instead throws when its connection has a pending local
        ' transaction that the command does not carry.
        command.Transaction = connection.CurrentTransaction?.Inner
        For Each parameter As DbParameter In _parameters
            ' Only each parameter's name and value are passed on, so Direction and CommandType are
            ' ignored and output parameters are never filled, unlike SqlCommand.
            command.Parameters.AddWithValue(parameter.ParameterName, If(parameter.Value, DBNull.Value))
        Next
        Return command
    End Function

    ''' <summary>
    ''' Rewrites what SQLite cannot read in the T-SQL that EF and the code send: the [dbo]. prefix,
    ''' TOP (n), INSERT and DELETE without INTO and FROM, N'' literals, @@ROWCOUNT and
    ''' scope_identity(), and the missing ; between the statements of one command.
    ''' </summary>
    Private Shared Function ToSqlite(sql As String) As String
        sql = sql.Replace("[dbo].", String.Empty)
        sql = Regex.Replace(sql, "\bINSERT\s+(?!INTO\b)", "INSERT INTO ", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bDELETE\s+(?!FROM\b)", "DELETE FROM ", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "(?<![\w'])N'", "'")
        sql = sql.Replace("@@ROWCOUNT > 0", "changes() > 0").Replace("scope_identity()", "last_insert_rowid()")
        sql = SeparateStatements(sql)
        Do
            Dim top = Regex.Match(sql, "\bTOP\s*\((\d+)\)\s*", RegexOptions.IgnoreCase)
            If Not top.Success Then Return sql
            sql = sql.Remove(top.Index, top.Length)
            sql = sql.Insert(EndOfScope(sql, top.Index), " LIMIT " & top.Groups(1).Value & " ")
        Loop
    End Function

    ''' <summary>
    ''' Puts a ; before each line that starts a new statement outside any parentheses, unless the
    ''' text before it already ends one or joins it to the next (a set operator).
    ''' </summary>
    Private Shared Function SeparateStatements(sql As String) As String
        Dim result As New StringBuilder()
        Dim depth = 0
        Dim before = String.Empty
        For Each line In sql.Split(ControlChars.Lf)
            If depth = 0 AndAlso before.Length > 0 AndAlso
               Regex.IsMatch(line, "^\s*(SELECT|INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase) AndAlso
               Not Regex.IsMatch(before, "(;|\bUNION|\bALL|\bEXCEPT|\bINTERSECT)$", RegexOptions.IgnoreCase) Then
                result.Append(";")
            End If
            result.Append(line).Append(ControlChars.Lf)
            If line.Trim().Length > 0 Then before = line.TrimEnd()
            depth += line.Count(Function(c) c = "("c) - line.Count(Function(c) c = ")"c)
        Next
        Return result.ToString()
    End Function

    ''' <summary>The end of the select that starts before the position: its closing parenthesis or ;.</summary>
    Private Shared Function EndOfScope(sql As String, position As Integer) As Integer
        Dim depth = 0
        Dim inString = False
        For index = position To sql.Length - 1
            Dim c = sql(index)
            If c = "'"c Then
                inString = Not inString
            ElseIf Not inString Then
                If c = "("c Then depth += 1
                If c = ")"c Then depth -= 1
                If depth < 0 OrElse (depth = 0 AndAlso c = ";"c) Then Return index
            End If
        Next
        Return sql.Length
    End Function
End Class

Public Class StandInParameterCollection
    Inherits DbParameterCollection

    Private ReadOnly _items As New List(Of DbParameter)()

    Public Overrides ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public Overrides ReadOnly Property SyncRoot As Object
        Get
            Return _items
        End Get
    End Property

    Public Overrides Function Add(value As Object) As Integer
        _items.Add(DirectCast(value, DbParameter))
        Return _items.Count - 1
    End Function

    Public Overrides Sub AddRange(values As Array)
        For Each value In values
            Add(value)
        Next
    End Sub

    Public Overrides Sub Clear()
        _items.Clear()
    End Sub

    Public Overrides Function Contains(value As Object) As Boolean
        Return _items.Contains(value)
    End Function

    Public Overrides Function Contains(value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function

    Public Overrides Sub CopyTo(array As Array, index As Integer)
        DirectCast(_items, ICollection).CopyTo(array, index)
    End Sub

    Public Overrides Function GetEnumerator() As IEnumerator
        Return _items.GetEnumerator()
    End Function

    Public Overrides Function IndexOf(value As Object) As Integer
        Return _items.IndexOf(value)
    End Function

    Public Overrides Function IndexOf(parameterName As String) As Integer
        Return _items.FindIndex(Function(p) p.ParameterName = parameterName)
    End Function

    Public Overrides Sub Insert(index As Integer, value As Object)
        _items.Insert(index, DirectCast(value, DbParameter))
    End Sub

    Public Overrides Sub Remove(value As Object)
        _items.Remove(value)
    End Sub

    Public Overrides Sub RemoveAt(index As Integer)
        _items.RemoveAt(index)
    End Sub

    Public Overrides Sub RemoveAt(parameterName As String)
        _items.RemoveAt(IndexOf(parameterName))
    End Sub

    Protected Overrides Function GetParameter(index As Integer) As DbParameter
        Return _items(index)
    End Function

    Protected Overrides Function GetParameter(parameterName As String) As DbParameter
        Return _items(IndexOf(parameterName))
    End Function

    Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
        _items(index) = value
    End Sub

    Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
        _items(IndexOf(parameterName)) = value
    End Sub
End Class
