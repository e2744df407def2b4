' Stand-in for System.Data.OleDb.OleDbDataAdapter (Jet OLE DB 4.0): Fill runs the SelectCommand through OleDbCommand.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>
        ''' Unlike the real class, no constructor here takes an OleDbCommand or a connection string.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Dim cmd As New OleDbCommand
            cmd.CommandText = selectCommandText
            cmd.Connection = selectConnection
            SelectCommand = cmd
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

End Namespace
