' Stand-in for System.Data.OleDb.OleDbCommand (Jet OLE DB 4.0): runs the Jet SQL, translated by JetSql, on SQLite,
' binding the ? parameters by position as OleDb does.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _commandText As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _commandText
            End Get
            Set(value As String)
                _commandText = If(value, "")
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(value As DbTransaction)
                _transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>
        ''' Negative values are accepted here, unlike OleDb, which throws an ArgumentException for a
        ''' negative timeout.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Every command type is run as Jet SQL text here, whereas OleDb calls a stored procedure
        ''' or opens a whole table by name for StoredProcedure and TableDirect.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        ''' <summary>
        ''' Does nothing in this stub, whereas OleDb tries to stop a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, whereas OleDb prepares the command on the provider.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim cn As OleDbConnection = Ready("ExecuteNonQuery")
            Dim st As JetStatement = JetSql.Translate(_commandText, cn.Schema)
            Dim count As Integer = 0
            Try
                For Each sql As String In st.Sqls
                    Using c As SqliteCommand = SqliteCommandFor(cn, st, sql)
                        ' Negative counts add 0 here, while OleDb returns -1 for statements such
                        ' as DDL.
                        count += Math.Max(0, c.ExecuteNonQuery())
                    End Using
                Next
            Finally
                If st.IsDdl Then cn.SchemaChanged()
            End Try
            Return count
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        ''' <summary>
        ''' The behavior argument is ignored and all rows are read at once, unlike OleDb, which
        ''' streams rows and honours flags such as CloseConnection and SingleRow.
        ''' </summary>
        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim cn As OleDbConnection = Ready("ExecuteReader")
            Dim st As JetStatement = JetSql.Translate(_commandText, cn.Schema)
            Dim result As OleDbDataReader = Nothing
            Try
                For Each sql As String In st.Sqls
                    Using c As SqliteCommand = SqliteCommandFor(cn, st, sql)
                        Using r As SqliteDataReader = c.ExecuteReader()
                            result = OleDbDataReader.ReadAll(r)
                        End Using
                    End Using
                Next
            Finally
                If st.IsDdl Then cn.SchemaChanged()
            End Try
            Return result
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
            End Using
            Return Nothing
        End Function

        ' The checks OleDb makes before it runs a command.
        Private Function Ready(method As String) As OleDbConnection
            Dim cn As OleDbConnection = _connection
            If cn Is Nothing Then Throw New InvalidOperationException(method & ": Connection property has not been initialized.")
            If cn.State <> ConnectionState.Open Then Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            Dim tx As OleDbTransaction = _transaction
            If tx IsNot Nothing AndAlso tx.Connection Is Nothing Then tx = Nothing
            If cn.PendingTransaction IsNot Nothing AndAlso tx Is Nothing Then
                Throw New InvalidOperationException(method & " requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized.")
            End If
            If tx IsNot Nothing AndAlso tx IsNot cn.PendingTransaction Then
                Throw New InvalidOperationException("The transaction is either not associated with the current connection or has been completed.")
            End If
            If _commandText.Trim().Length = 0 Then Throw New InvalidOperationException(method & ": CommandText property has not been initialized")
            Return cn
        End Function

        ' The SQLite command for one translated statement, with the parameters bound by position.
        Private Function SqliteCommandFor(cn As OleDbConnection, st As JetStatement, sql As String) As SqliteCommand
            Dim c As SqliteCommand = cn.Sqlite.CreateCommand()
            c.CommandText = sql
            If cn.PendingTransaction IsNot Nothing Then c.Transaction = cn.PendingTransaction.Sqlite
            For i As Integer = 0 To st.ParamKinds.Count - 1
                If i >= _parameters.Count Then
                    c.Dispose()
                    Throw New InvalidOperationException("No value given for one or more required parameters.")
                End If
                c.Parameters.Add(New SqliteParameter("@p" & i.ToString(), JetSql.ToSqlite(_parameters.Item(i).Value, st.ParamKinds(i))))
            Next
            Return c
        End Function
    End Class

End Namespace
