' Stand-in for SQL Server: an ADO.NET provider over SQLite (Mono.Data.Sqlite).
' Its command rewrites the T-SQL forms the program's SQL uses before handing it on:
'   select top N ...       -> select ... limit N  (at the end of that select's own scope)
'   convert(varchar, x)    -> cast(x as text)
'   a + 'b', 'b' + cast(.) -> a || 'b', 'b' || cast(.)  (a + beside a string literal or convert/cast)
' [a.b] names work in SQLite as they are.
Imports System.Data.Common
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class Fabrica
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New Fabrica

    Public Overrides Function CreateConnection() As DbConnection
        Return New SqliteConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New Comando
    End Function

    Public Overrides Function CreateParameter() As DbParameter
        Return New SqliteParameter
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New Adaptador
    End Function
End Class

Public Class Adaptador
    Inherits DbDataAdapter
End Class

Public Class Comando
    Inherits DbCommand

    Private interno As New SqliteCommand

    Public Overrides Property CommandText As String
        Get
            Return interno.CommandText
        End Get
        Set(value As String)
            interno.CommandText = Reescribir(value)
        End Set
    End Property

    Public Overrides Property CommandTimeout As Integer
        Get
            Return interno.CommandTimeout
        End Get
        Set(value As Integer)
            interno.CommandTimeout = value
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Return interno.CommandType
        End Get
        Set(value As CommandType)
            interno.CommandType = value
        End Set
    End Property

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return interno.Connection
        End Get
        Set(value As DbConnection)
            interno.Connection = value
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return interno.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return interno.Transaction
        End Get
        Set(value As DbTransaction)
            interno.Transaction = value
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean
        Get
            Return interno.DesignTimeVisible
        End Get
        Set(value As Boolean)
            interno.DesignTimeVisible = value
        End Set
    End Property

    Public Overrides Property UpdatedRowSource As UpdateRowSource
        Get
            Return interno.UpdatedRowSource
        End Get
        Set(value As UpdateRowSource)
            interno.UpdatedRowSource = value
        End Set
    End Property

    Public Overrides Sub Cancel()
        interno.Cancel()
    End Sub

    Public Overrides Sub Prepare()
        interno.Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return interno.CreateParameter()
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Return interno.ExecuteReader(behavior)
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return interno.ExecuteNonQuery()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Return interno.ExecuteScalar()
    End Function

    ' T-SQL -> SQLite
    Public Shared Function Reescribir(sql As String) As String
        sql = Regex.Replace(sql, "\bconvert\s*\(\s*varchar\s*(\(\s*\d+\s*\))?\s*,\s*([^()]*?)\s*\)", "cast($2 as text)", RegexOptions.IgnoreCase)
        ' String literals are matched whole and kept, so a + inside one is never touched.
        sql = Regex.Replace(sql, "'[^']*'|(?<=(?:'|\bcast\s*\([^()]*\))\s*)\+|\+(?=\s*(?:'|cast\s*\())",
                            Function(m) If(m.Value = "+", "||", m.Value), RegexOptions.IgnoreCase)
        Return QuitarTop(sql)
    End Function

    ' Drops "top N" and puts " limit N" where that select's scope ends: before the ) that
    ' closes its sub-query, or at the end of the text.
    Private Shared Function QuitarTop(sql As String) As String
        Dim top As New Regex("\G(?<!\w)(select\s+)top\s+(\d+)\s+", RegexOptions.IgnoreCase)
        Dim limites As New Stack(Of String)
        Dim sb As New StringBuilder
        limites.Push(Nothing)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            If c = "'"c Then
                Dim fin As Integer = sql.IndexOf("'"c, i + 1)
                If fin < 0 Then fin = sql.Length - 1
                sb.Append(sql, i, fin - i + 1)
                i = fin + 1
                Continue While
            End If
            Dim m As Match = top.Match(sql, i)
            If m.Success Then
                limites.Pop()
                limites.Push(m.Groups(2).Value)
                sb.Append(m.Groups(1).Value)
                i += m.Length
                Continue While
            End If
            If c = "("c Then limites.Push(Nothing)
            If c = ")"c AndAlso limites.Count > 1 Then
                Dim n As String = limites.Pop()
                If n IsNot Nothing Then sb.Append(" limit " & n)
            End If
            sb.Append(c)
            i += 1
        End While
        If limites.Peek() IsNot Nothing Then sb.Append(" limit " & limites.Peek())
        Return sb.ToString()
    End Function
End Class
