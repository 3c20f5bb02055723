' Stand-in for System.Data.OleDb with the Jet provider (Microsoft.Jet.OLEDB.4.0), which Mono does
' not implement. Compiled into the program on non-Windows builds only; Visual Basic binds these
' Friend types ahead of the same names in System.Data. Each connection opens the SQLite file at the
' connection string's Data Source path (backslashes read as '/') through Mono.Data.Sqlite. Only
' the Jet syntax that the program's SQL uses is translated: #MM/dd/yyyy# and #MM/dd/yyyy HH:mm#
' date literals, SELECT TOP n, and parameters (? and @name), bound by position in the order they
' were added, as Jet does.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Enum OleDbType
        [Date] = 7
        [Boolean] = 11
        VarWChar = 202
    End Enum

    Friend Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection
        Public ReadOnly Property ConnectionString As String

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
            ' Only Data Source is read; the provider and every other key, a database password
            ' included, are ignored, where System.Data.OleDb hands them to the provider.
            Dim source = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            Sqlite = New SqliteConnection("Data Source=" & source.Replace("\", "/") & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction(), Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Friend Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly inner As SqliteTransaction
        Public ReadOnly Property Connection As OleDbConnection

        Public Sub New(inner As SqliteTransaction, connection As OleDbConnection)
            Me.inner = inner
            Me.Connection = connection
        End Sub

        Public Sub Commit()
            inner.Commit()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Friend Class OleDbParameter
        Public Property Value As Object
    End Class

    Friend Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        ''' <summary>
        ''' Name and type are dropped, as AddWithValue drops the name; System.Data.OleDb keeps both
        ''' on the parameter.
        ''' </summary>
        Public Function Add(name As String, type As OleDbType) As OleDbParameter
            Return AddWithValue(name, Nothing)
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            MyBase.Add(p)
            Return p
        End Function
    End Class

    Friend Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' ToSqlite never reads this, so commands run on the connection alone; System.Data.OleDb
        ''' throws when a connection with a pending transaction runs a command whose Transaction is
        ''' unset.
        ''' </summary>
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(commandText As String, connection As OleDbConnection, Optional transaction As OleDbTransaction = Nothing)
            Me.CommandText = commandText
            Me.Connection = connection
            Me.Transaction = transaction
        End Sub

        ''' <summary>The command in SQLite's dialect, with the parameters bound by position.</summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim cmd = Connection.Sqlite.CreateCommand()
            cmd.CommandText = Translate(CommandText)
            For Each p In Parameters
                ' Jet keeps True as -1.
                Dim value = If(TypeOf p.Value Is Boolean, If(CBool(p.Value), -1, 0), If(p.Value, DBNull.Value))
                ' Nothing is bound as NULL here, whereas System.Data.OleDb fails the command for a
                ' parameter whose Value is Nothing.
                cmd.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>Jet's date literals, TOP and named parameters in SQLite's terms; quoted text is left alone.</summary>
        Friend Shared Function Translate(sql As String) As String
            Dim top = Regex.Match(sql, "^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            ' LIMIT stops at exactly n rows, whereas Jet's TOP also returns rows tied with the
            ' last on the ORDER BY columns; TOP anywhere but the start is left as it is.
            If top.Success Then sql = "SELECT " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            Dim result As New StringBuilder()
            Dim i = 0
            While i < sql.Length
                Dim c = sql(i)
                If c = "'"c Then
                    Dim close = sql.IndexOf("'"c, i + 1)
                    While close >= 0 AndAlso close + 1 < sql.Length AndAlso sql(close + 1) = "'"c
                        close = sql.IndexOf("'"c, close + 2)
                    End While
                    If close < 0 Then close = sql.Length - 1
                    result.Append(sql, i, close - i + 1)
                    i = close + 1
                ElseIf c = "#"c Then
                    Dim close = sql.IndexOf("#"c, i + 1)
                    ' Only two-digit month and day, with or without HH:mm, parse here and any
                    ' other form throws FormatException; Jet also takes literals such as
                    ' #1/5/2020# or times with seconds.
                    Dim value = Date.ParseExact(sql.Substring(i + 1, close - i - 1), {"MM/dd/yyyy", "MM/dd/yyyy HH:mm"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                    result.Append("'").Append(value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append("'")
                    i = close + 1
                ElseIf c = "@"c Then
                    Dim name = Regex.Match(sql.Substring(i), "^@\w+")
                    result.Append("?")
                    i += name.Length
                Else
                    result.Append(c)
                    i += 1
                End If
            End While
            Return result.ToString()
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Implements IDisposable

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            SelectCommand = New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub

        Public Function Fill(dataTable As DataTable) As Integer
            ' Opened and left open until Dispose; System.Data.OleDb's Fill closes a connection it
            ' opened itself.
            SelectCommand.Connection.Open()
            Using cmd = SelectCommand.ToSqlite(), adapter As New SqliteDataAdapter(cmd)
                Return adapter.Fill(dataTable)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SelectCommand.Connection.Dispose()
        End Sub
    End Class

    ''' <summary>A forward-only reader over the SQLite result; an IDataReader, as ReaderExtensions needs.</summary>
    Friend Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly inner As SqliteDataReader

        Public Sub New(inner As SqliteDataReader)
            Me.inner = inner
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return inner.Depth
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return inner.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return inner.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return inner.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return inner.RecordsAffected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return inner(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return inner(name)
            End Get
        End Property
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return inner.GetBoolean(ordinal)
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return inner.GetByte(ordinal)
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return inner.GetChar(ordinal)
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return inner.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return inner.GetDateTime(ordinal)
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return inner.GetDecimal(ordinal)
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return inner.GetDouble(ordinal)
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return inner.GetEnumerator()
        End Function
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return inner.GetFieldType(ordinal)
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return inner.GetFloat(ordinal)
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return inner.GetGuid(ordinal)
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return inner.GetInt16(ordinal)
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return inner.GetInt32(ordinal)
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return inner.GetInt64(ordinal)
        End Function
        Public Overrides Function GetName(ordinal As Integer) As String
            Return inner.GetName(ordinal)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Return inner.GetOrdinal(name)
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return inner.GetString(ordinal)
        End Function
        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return inner.GetValue(ordinal)
        End Function
        Public Overrides Function GetValues(values() As Object) As Integer
            Return inner.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return inner.IsDBNull(ordinal)
        End Function
        Public Overrides Function NextResult() As Boolean
            Return inner.NextResult()
        End Function
        Public Overrides Function Read() As Boolean
            Return inner.Read()
        End Function
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
