' STAND-IN for SQL Server: an ADO.NET provider (DbProviderFactory) over SQLite, through the
' Mono.Data.Sqlite provider that Mono registers under the invariant name "Mono.Data.Sqlite".
' It takes the T-SQL that the program sends as it is and turns it into SQLite's dialect:
' isnull, + joining strings, GETDATE(), @@identity, scope_identity(), with(nolock),
' DELETE without FROM, batches joined by ";", IDENTITY columns and positional "?" parameters.
' A database file that does not exist yet is built from the schema and the sample data named
' in the connection string: "Data Source=approve.db;Schema=Schema.sql;Data=SampleData.sql".
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace SqlServerStandIn

    Public NotInheritable Class StandInFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New StandInFactory

        Friend Shared ReadOnly Property Sqlite As DbProviderFactory
            Get
                Return DbProviderFactories.GetFactory("Mono.Data.Sqlite")
            End Get
        End Property

        Public Overrides Function CreateConnection() As DbConnection
            Return New StandInConnection
        End Function

        Public Overrides Function CreateCommand() As DbCommand
            Return New StandInCommand
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            Return Sqlite.CreateParameter
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New StandInDataAdapter
        End Function
    End Class

    Public Class StandInDataAdapter
        Inherits DbDataAdapter
    End Class

    Public Class StandInConnection
        Inherits DbConnection

        Friend Inner As DbConnection = StandInFactory.Sqlite.CreateConnection
        Private _connectionString As String = ""
        Private _file As String, _schema As String, _data As String

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = value
                Dim b As New DbConnectionStringBuilder With {.ConnectionString = value}
                _file = FullPath(b("Data Source"))
                _schema = If(b.ContainsKey("Schema"), FullPath(b("Schema")), Nothing)
                _data = If(b.ContainsKey("Data"), FullPath(b("Data")), Nothing)
                Inner.ConnectionString = "Data Source=" & _file & ";Version=3"
            End Set
        End Property

        Private Shared Function FullPath(p As String) As String
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, p)
        End Function

        Public Overrides Sub Open()
            Dim fresh As Boolean = Not File.Exists(_file)
            Inner.Open()
            Run("PRAGMA busy_timeout = 10000")
            If fresh Then
                For Each script As String In {_schema, _data}
                    If script IsNot Nothing Then Run(File.ReadAllText(script))
                Next
            End If
        End Sub

        Private Sub Run(sql As String)
            Using cmd As New StandInCommand With {.Connection = Me, .CommandText = sql}
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        ''' <summary>
        ''' The requested isolation level is dropped and SQLite's default transaction is begun,
        ''' whereas SqlConnection starts its transaction at the level asked for.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return New StandInTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New StandInCommand With {.Connection = Me}
        End Function

        ''' <summary>
        ''' Empty body: asking for another database changes nothing here, unlike SqlConnection,
        ''' which switches the open connection to that database.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(databaseName As String)
        End Sub

        ''' <summary>
        ''' Gives the full path of the SQLite file, where SqlConnection gives the name of the
        ''' current database.
        ''' </summary>
        Public Overrides ReadOnly Property Database As String
            Get
                Return _file
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return _file
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class StandInTransaction
        Inherits DbTransaction

        Private ReadOnly _conn As StandInConnection
        Friend ReadOnly Inner As DbTransaction

        Friend Sub New(conn As StandInConnection, inner As DbTransaction)
            _conn = conn
            Me.Inner = inner
        End Sub

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property
    End Class

    Public Class StandInCommand
        Inherits DbCommand

        ' Only holds the parameters; every statement of the batch runs on its own SQLite command.
        Private ReadOnly _holder As DbCommand = StandInFactory.Sqlite.CreateCommand
        Private _conn As StandInConnection
        Private _tran As StandInTransaction

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
            Set(value As DbConnection)
                _conn = CType(value, StandInConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _tran
            End Get
            Set(value As DbTransaction)
                _tran = CType(value, StandInTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _holder.Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return _holder.CreateParameter
        End Function

        ''' <summary>
        ''' Cancel and Prepare do nothing here, and CommandTimeout is kept but never handed to the
        ''' SQLite commands, while SqlCommand acts on all three.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' A negative count from a statement adds 0 and the counts of all statements in the batch
        ''' are summed, so this never returns -1, which SqlCommand.ExecuteNonQuery gives for
        ''' statements other than UPDATE, INSERT and DELETE.
        ''' </summary>
        Public Overrides Function ExecuteNonQuery() As Integer
            Dim total As Integer = 0
            For Each cmd As DbCommand In Statements()
                total += Math.Max(0, cmd.ExecuteNonQuery)
            Next
            Return total
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As DbDataReader = ExecuteDbDataReader(CommandBehavior.Default)
                If r.Read AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
            End Using
            Return Nothing
        End Function

        ''' <summary>
        ''' The statements before the last run as they come; the last one gives the reader.
        ''' </summary>
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Dim last As DbCommand = Nothing
            For Each cmd As DbCommand In Statements()
                If last IsNot Nothing Then last.ExecuteNonQuery()
                last = cmd
            Next
            Return last.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
        End Function

        ''' <summary>
        ''' Splits the batch on ";" and yields one SQLite command per statement, each prepared just
        ''' before it runs, so that @@identity holds the key of the statement before it.
        ''' </summary>
        Private Iterator Function Statements() As IEnumerable(Of DbCommand)
            If _conn.State <> ConnectionState.Open Then _conn.Open()
            Dim used As Integer = 0
            For Each text As String In Split(CommandText)
                Dim cmd As DbCommand = _conn.Inner.CreateCommand
                If _tran IsNot Nothing Then cmd.Transaction = _tran.Inner
                cmd.CommandText = Translate(text, used, cmd)
                Yield cmd
            Next
        End Function

        Private Shared Function Split(batch As String) As List(Of String)
            Dim parts As New List(Of String), sb As New StringBuilder, quoted As Boolean
            For Each c As Char In batch
                If c = "'"c Then quoted = Not quoted
                If c = ";"c AndAlso Not quoted Then
                    parts.Add(sb.ToString) : sb.Clear()
                Else
                    sb.Append(c)
                End If
            Next
            parts.Add(sb.ToString)
            parts.RemoveAll(Function(p) p.Trim = "")
            Return parts
        End Function

        ''' <summary>
        ''' Rewrites the parts outside string literals; each "?" takes the next parameter in order.
        ''' </summary>
        Private Function Translate(sql As String, ByRef used As Integer, cmd As DbCommand) As String
            Dim pieces As String() = sql.Split("'"c)
            For i As Integer = 0 To pieces.Length - 1 Step 2
                Dim s As String = pieces(i)
                s = Regex.Replace(s, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bgetdate\s*\(\s*\)", "datetime('now','localtime')", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bwith\s*\(\s*nolock\s*\)", "", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "^(\s*delete)\s+(?!from\b)", "$1 from ", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "(\w+)\s+\w+\s+identity\s*\(\s*\d+\s*,\s*\d+\s*\)(\s+not\s+null)?(\s+primary\s+key)?", _
                                  "$1 INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\b(n?varchar\s*\(\s*(\d+|max)\s*\))", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase)
                s = s.Replace("+", "||")
                If Regex.IsMatch(s, "@@identity|\bscope_identity\s*\(\s*\)", RegexOptions.IgnoreCase) Then
                    Using q As DbCommand = _conn.Inner.CreateCommand
                        q.CommandText = "select last_insert_rowid()"
                        s = Regex.Replace(s, "@@identity|\bscope_identity\s*\(\s*\)", q.ExecuteScalar.ToString, RegexOptions.IgnoreCase)
                    End Using
                End If
                Dim sb As New StringBuilder
                For Each c As Char In s
                    If c = "?"c Then
                        Dim p As DbParameter = Parameters(used)
                        Dim copy As DbParameter = cmd.CreateParameter
                        copy.ParameterName = "@p_" & used
                        copy.DbType = p.DbType
                        copy.Value = p.Value
                        cmd.Parameters.Add(copy)
                        sb.Append(copy.ParameterName)
                        used += 1
                    Else
                        sb.Append(c)
                    End If
                Next
                pieces(i) = sb.ToString
            Next
            Return String.Join("'", pieces)
        End Function
    End Class

End Namespace
