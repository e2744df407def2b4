' Stand-in for DAO (Data Access Objects 3.6, COM): DBEngineClass.OpenDatabase and Database.NewPassword/Close, as
' MDIForm.ChangePassword calls them (nothing calls ChangePassword). The database is SQLite here (stubs/OleDb), which
' has no database password, so NewPassword changes nothing.
Imports System.IO

Namespace Global.DAO

    Public Class DBEngineClass
        ''' <summary>Opens the database file; a missing file throws, as DAO does. Options and connect text are ignored.</summary>
        Public Function OpenDatabase(ByVal Name As String, ByVal Options As Object, ByVal [ReadOnly] As Object, ByVal Connect As Object) As Database
            If Not File.Exists(Name.Replace("\"c, "/"c)) Then Throw New FileNotFoundException("Could not find file '" & Name & "'.", Name)
            Return New Database
        End Function
    End Class

    Public Class Database
        ''' <summary>Does nothing: a SQLite database has no password to change.</summary>
        Public Sub NewPassword(ByVal bstrOld As String, ByVal bstrNew As String)
        End Sub

        Public Sub Close()
        End Sub
    End Class

End Namespace
