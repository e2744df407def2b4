' Reads the active prepaid product rows from a Jet database file and returns them as a DataTable.
' The one function builds the connection, opens it, fills a DataSet through an adapter, takes its
' first table, then disposes the adapter and closes the connection. Errors are swallowed, so
' callers get a table rather than an exception.
Imports System.Data.OleDb
Imports System.Data.DataSet
Public Class ClsMDBConn2
    Function getTbl() As DataTable
        Dim dat As OleDbDataAdapter
        Dim i As Integer
        Dim sql As String
        Dim ds As DataSet
        Dim conn As OleDbConnection
        Dim tbl As New DataTable
        Dim ok As Boolean = False
        conn = New OleDbConnection

        Try
            ' The file path comes from Application.StartupPath, so sundrey.mdb must sit in the
            ' application's own folder.
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;" _
                                    & "Data Source=" & Application.StartupPath & "\sundrey.mdb;" _
                                    & "Mode=Share Deny None;Extended Properties="""";" _
                                    & "Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";" _
                                    & "Jet OLEDB:Database Password=""YOUR_DB_PASSWORD"";" _
                                    & "Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;" _
                                    & "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;" _
                                    & "Jet OLEDB:New Database Password="""";Jet OLEDB:Create System Database=False;" _
                                    & "Jet OLEDB:Encrypt Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;" _
                                    & "Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False"
        Catch

        End Try

        Try
            ' Only rows whose AAActive field is true and whose category is 'Prepaid' are returned,
            ' sorted by pposition.
            sql = "Select ttime,cost,productname,productCategory,bbytes,limitprepaidMB from tbltimeandCost where AAActive and Productcategory = 'Prepaid' order by pposition"
            conn.Open()
            dat = New OleDbDataAdapter(sql, conn)
            ds = New DataSet

            ' Fill returns the number of rows added; zero rows still creates the result table with
            ' the query's columns.
            i = dat.Fill(ds)

            tbl = ds.Tables(0)
            ' Both branches return the same table and do the same cleanup, so the row count does
            ' not change the result.
            If i > 0 Then
                getTbl = tbl
                dat.Dispose()
                conn.Close()
            Else
                getTbl = tbl
                dat.Dispose()
                conn.Close()
                Exit Function
            End If
        Catch
            ' After a failure, the returned table is whatever tbl holds then, which is the empty
            ' new DataTable if the fill never finished. The inner Try keeps cleanup errors from
            ' escaping.
            Try
                getTbl = tbl
                dat.Dispose()
                conn.Close()
            Catch
                getTbl = tbl
            End Try

            Exit Function
        End Try
    End Function
End Class
