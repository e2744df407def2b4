' Stand-in for System.Data.OleDb.OleDbConnection and OleDbTransaction (Jet OLE DB 4.0): a connection to the SQLite
' file named by Data Source (Mono.Data.Sqlite). A missing file is created from the .sql script of the same name.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private Shared ReadOnly CreateLock As New Object
        Private Shared ReadOnly Schemas As New Dictionary(Of String, JetSchema)

        Private _connectionString As String = ""
        Private _path As String = ""
        Private _sqlite As SqliteConnection
        Private _pending As OleDbTransaction

        Shared Sub New()
            JetFunctions.Register()
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Any text is taken; only Data Source is used (the Jet password and options are ignored).
        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If _sqlite IsNot Nothing Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(_sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return DataSourceOf(_connectionString)
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed string, returned even while the connection is closed; OleDb asks the
                ' provider for it and throws InvalidOperationException on a closed connection.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Open()
            If _sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            If _connectionString.Length = 0 Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim path As String = DataSourceOf(_connectionString)
            ' The Provider keyword is never read, so a string without one still opens here, where
            ' OleDb would throw this ArgumentException; here it is thrown only when Data Source is
            ' empty.
            If path.Length = 0 Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.")
            path = IO.Path.GetFullPath(path)
            EnsureDatabase(path)
            Dim cn As New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True")
            cn.Open()
            Try
                Using cmd As SqliteCommand = cn.CreateCommand()
                    ' Other connections (threads, forms) may be writing: wait for them rather than fail.
                    cmd.CommandText = "PRAGMA busy_timeout = 10000"
                    cmd.ExecuteNonQuery()
                End Using
            Catch
                cn.Dispose()
                Throw
            End Try
            _path = path
            _sqlite = cn
        End Sub

        Public Overrides Sub Close()
            If _sqlite Is Nothing Then Return
            If _pending IsNot Nothing Then _pending.Abandon()
            _pending = Nothing
            Try
                _sqlite.Dispose()
            Finally
                _sqlite = Nothing
            End Try
        End Sub

        ' Dispose closes and forgets the connection string, as OleDb does.
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Close()
                _connectionString = ""
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            If _sqlite Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            If _pending IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            _pending = New OleDbTransaction(Me, _sqlite.BeginTransaction())
            Return _pending
        End Function

        ''' <summary>
        ''' The isolation level is dropped and SQLite's default applies, whereas OleDb passes the
        ''' requested level to the provider; the transaction then reports ReadCommitted whatever was
        ''' asked.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Dim cmd As New OleDbCommand
            cmd.Connection = Me
            Return cmd
        End Function

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return _sqlite
            End Get
        End Property

        Friend ReadOnly Property PendingTransaction As OleDbTransaction
            Get
                Return _pending
            End Get
        End Property

        Friend Sub TransactionEnded(tx As OleDbTransaction)
            If _pending Is tx Then _pending = Nothing
        End Sub

        ' Declared column types of this database, read once per file (again after a CREATE/DROP/ALTER).
        Friend ReadOnly Property Schema As JetSchema
            Get
                SyncLock Schemas
                    Dim s As JetSchema = Nothing
                    If Not Schemas.TryGetValue(_path, s) Then
                        s = New JetSchema(_sqlite)
                        Schemas(_path) = s
                    End If
                    Return s
                End SyncLock
            End Get
        End Property

        Friend Sub SchemaChanged()
            SyncLock Schemas
                Schemas.Remove(_path)
            End SyncLock
        End Sub

        ' The Data Source value, with Windows "\" turned into "/".
        Friend Shared Function DataSourceOf(cs As String) As String
            Dim parts As New List(Of String)
            Dim sb As New StringBuilder
            Dim inQuote As Boolean = False
            For Each c As Char In If(cs, "")
                If c = """"c Then inQuote = Not inQuote
                If c = ";"c AndAlso Not inQuote Then
                    parts.Add(sb.ToString()) : sb.Clear()
                Else
                    sb.Append(c)
                End If
            Next
            parts.Add(sb.ToString())
            For Each p As String In parts
                Dim eq As Integer = p.IndexOf("="c)
                If eq > 0 AndAlso p.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Dim v As String = p.Substring(eq + 1).Trim()
                    If v.Length >= 2 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then v = v.Substring(1, v.Length - 2)
                    Return v.Replace("\"c, "/"c)
                End If
            Next
            Return ""
        End Function

        ' A missing database file is built from the SQLite script beside it (database.mdb <- database.sql).
        Private Shared Sub EnsureDatabase(path As String)
            If File.Exists(path) Then Return
            SyncLock CreateLock
                If File.Exists(path) Then Return
                Dim script As String = IO.Path.ChangeExtension(path, ".sql")
                ' OleDb with Jet reports a missing database file as an OleDbException; here it is
                ' a FileNotFoundException, and only when no script lies beside the file.
                If Not File.Exists(script) Then Throw New FileNotFoundException("Could not find file '" & path & "'.", path)
                Dim temp As String = path & ".creating"
                If File.Exists(temp) Then File.Delete(temp)
                Using cn As New SqliteConnection("Data Source=" & temp & ";Version=3")
                    cn.Open()
                    Using tx As SqliteTransaction = cn.BeginTransaction(), cmd As SqliteCommand = cn.CreateCommand()
                        cmd.Transaction = tx
                        cmd.CommandText = File.ReadAllText(script)
                        cmd.ExecuteNonQuery()
                        tx.Commit()
                    End Using
                End Using
                File.Move(temp, path)
                SyncLock Schemas
                    Schemas.Remove(path)
                End SyncLock
            End SyncLock
        End Sub
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private _connection As OleDbConnection
        Private ReadOnly _sqlite As SqliteTransaction

        Friend Sub New(connection As OleDbConnection, tx As SqliteTransaction)
            _connection = connection
            _sqlite = tx
        End Sub

        ' Nothing once committed or rolled back.
        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteTransaction
            Get
                Return _sqlite
            End Get
        End Property

        Public Overrides Sub Commit()
            CheckUsable()
            _sqlite.Commit()
            Ended()
        End Sub

        Public Overrides Sub Rollback()
            CheckUsable()
            _sqlite.Rollback()
            Ended()
        End Sub

        ' The connection closes with the transaction pending: SQLite rolls it back.
        Friend Sub Abandon()
            Try
                _sqlite.Rollback()
            Catch
            End Try
            _connection = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _connection IsNot Nothing Then
                Try
                    Rollback()
                Catch
                End Try
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub CheckUsable()
            If _connection Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
        End Sub

        Private Sub Ended()
            Dim cn As OleDbConnection = _connection
            _connection = Nothing
            cn.TransactionEnded(Me)
        End Sub
    End Class

End Namespace
