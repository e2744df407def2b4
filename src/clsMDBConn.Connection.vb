' Gives the rest of the program typed access to one Jet database file: it reads sales, debtor,
' contract and session rows, and it inserts, updates and deletes them. Every method uses the
' shared MyOleDbConnection1. Each one opens it, runs a single query or command, and closes it
' again before returning. Reads fill a new DataSet or DataTable through OleDbDataAdapter, and
' writes go through OleDbCommand.ExecuteNonQuery with positional ? parameters. The constructor
' must have set the connection string first, and calls must not overlap, because Open on an
' already open connection throws. Each method catches its own errors and turns them into a return
' value, sometimes after showing a message box.
Imports System.Data.OleDb
Partial Public Class clsMDBConn
    ''' <summary>
    ''' Shared by every method in the class. Its connection string is set only in New, and each
    ''' method leaves it closed when it finishes. Code elsewhere that opens it and leaves it open
    ''' will make the next method's Open throw, which sends that method to its Catch.
    ''' </summary>
    Public MyOleDbConnection1 As New OleDbConnection
    ''' <summary>
    ''' Returns the largest ID in tblSales. It returns 0 when the table is empty, and also 0 after
    ''' showing a message when anything fails.
    ''' </summary>
    Public Function getHighestIDinTblSales() As Integer

        Dim adapter As OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim table As New System.Data.DataTable
        Dim Rnd As New Random
        Dim strSQL As String
        Dim returnValue As Integer

        Try

            ' Sorting by the negated ID puts the highest ID first, and top 1 keeps only that row.
            ' For IDs 3, 7 and 5 the keys are -3, -7 and -5, so the row with ID 7 comes first and
            ' 7 is returned.
            strSQL = "Select top 1 ID from tblSales order by -ID"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(strSQL, MyOleDbConnection1)
            ds = New DataSet
            ds.Dispose()
            ' Fill returns the number of rows it added. That count separates an empty table (0)
            ' from a found row (1).
            Dim rowscount As Integer = adapter.Fill(ds)
            adapter.Dispose()
            table = ds.Tables(0)
            If rowscount > 0 Then

                ' The field is converted implicitly to Integer. A value that cannot be converted
                ' throws here and ends in the Catch, which returns 0.
                returnValue = table.Rows(0).Item(0) 'value stored in database

                adapter.Dispose()

                MyOleDbConnection1.Close()
                Return returnValue
            Else
                ' Assigning to the function name sets the return value. Control then falls through
                ' End If to End Function, which returns 0.
                getHighestIDinTblSales = 0

                adapter.Dispose()
                MyOleDbConnection1.Close()
            End If


        Catch ex As Exception
            ' Each method in this class that shows a message appends its own distinct number to
            ' the exception text.
            MsgBox(ex.Message & " 17")
            getHighestIDinTblSales = 0
            ' The null-conditional call is needed because adapter is still Nothing if Open threw
            ' before the adapter was created.
            adapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Loads every row of tblTempDebtors, highest ID first, into a table named "XXX" inside a new
    ''' DataSet. The seconds count is turned into readable hh:mm:ss text inside the SQL itself.
    ''' </summary>
    Public Function getDSunpaidAccts() As DataSet

        Dim RowsModified As Boolean = False
        Dim rows As Integer
        Dim myCmd As New OleDbCommand

        Dim strSQl As String
        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable

        Try

            ' Later expressions in the select list reuse earlier aliases, so newtime, hhours,
            ' mminutes and sseconds build on one another. For a timeusedup of 3725: hhours =
            ' Fix(1.03) = 1, mminutes = Fix(125/60) = 2, sseconds = 3725 - 3600 - 120 = 5, so
            ' TimeUsed is "01:02:05". The '00' format only pads, so 100 or more hours print with
            ' three digits.
            strSQl = "Select PPassword,PCName, timeusedup as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [TimeUsed], AcctCreationTime, customername, employee, ID from tblTempDebtors order by -id"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(strSQl, MyOleDbConnection1)
            ds = New DataSet
            ' Callers find the rows under ds.Tables("XXX"), which is also Tables(0).
            rows = adapter.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            getDSunpaidAccts = ds

        Catch
            MyOleDbConnection1.Close()
            ' If the exception came before the DataSet was created, the value returned here is
            ' Nothing, so callers must handle that case.
            getDSunpaidAccts = ds
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and hh:mm:ss conversion as getDSunpaidAccts, limited to rows whose
    ''' PCName equals the argument.
    ''' </summary>
    Public Function getDSunpaidAcctsPCSpecific(ByVal strPCName As String) As DataSet

        Dim RowsModified As Boolean = False
        Dim rows As Integer
        Dim myCmd As New OleDbCommand

        Dim strSQl As String
        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable

        Try

            strSQl = "Select PPassword,PCName,timeusedup as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [TimeUsed], AcctCreationTime, customername, employee, ID from tblTempDebtors where PCName = ? order by -id"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(strSQl, MyOleDbConnection1)
            ' OleDb binds parameters by position, so "@PCName" is only a label for the single ?. A
            ' Nothing argument becomes an empty string, which matches only rows whose PCName is an
            ' empty string.
            adapter.SelectCommand.Parameters.AddWithValue("@PCName", If(strPCName, ""))
            ds = New DataSet
            rows = adapter.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            getDSunpaidAcctsPCSpecific = ds

        Catch
            MyOleDbConnection1.Close()
            getDSunpaidAcctsPCSpecific = ds
        End Try

    End Function
    ''' <summary>
    ''' Lists the sale lines in tblTempSalesImmidiate, highest ID first, into table "XXX". Each
    ''' line's Amount is computed at read time and never stored.
    ''' </summary>
    Public Function getDSOtherproductsImmidiate() As DataSet
        Dim RowsModified As Boolean = False
        Dim rows As Integer
        Dim myCmd As New OleDbCommand

        Dim strSQl As String
        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable

        Try
            ' Amount is price times quantity minus discount, rounded to 2 places. For example,
            ' price 2.5, Quantity 3 and Discount 0.5 give 7.0. A Null in any of the three makes
            ' Amount Null.
            strSQl = "Select productname, price, Quantity, Discount,Round(price*Quantity-Discount,2) as [Amount],Comment,ID,Category,taxPCNT from tblTempSalesImmidiate order by -id"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(strSQl, MyOleDbConnection1)
            ds = New DataSet
            rows = adapter.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            getDSOtherproductsImmidiate = ds

        Catch
            MyOleDbConnection1.Close()
            getDSOtherproductsImmidiate = ds
        End Try
    End Function
    ''' <summary>
    ''' Deletes one sale line by ID. It returns True whenever the command runs, even if no row
    ''' matched, because the affected-row count is not checked. On error it shows a message and
    ''' returns False.
    ''' </summary>
    Public Function DeleteOtherProductlineImmidiate(ByVal str_ID As String) As Boolean

        Dim myCmd As New OleDbCommand

        Try

            Dim strSQL As String
            'delete row from table
            strSQL = "Delete from tblTempSalesImmidiate where ID = ?"

            myCmd.CommandText = strSQL
            ' The ID arrives as text and is bound as a string parameter. A Nothing ID becomes an
            ' empty string.
            myCmd.Parameters.AddWithValue("@ID", If(str_ID, ""))

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()
            ' The command is disposed on both the success path and the failure path.
            myCmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            myCmd.Dispose()
            MyOleDbConnection1.Close()
            DeleteOtherProductlineImmidiate = False
            MsgBox(ex.Message & " 18", MsgBoxStyle.Critical)
        End Try

    End Function
    ''' <summary>
    ''' Inserts one sale line and binds every value as a string. The eight ? placeholders are filled
    ''' in the order the parameters are added, so that order must match the column list in the
    ''' INSERT. Amount is not stored; the query in getDSOtherproductsImmidiate derives it.
    ''' </summary>
    Public Function SaveproductlineImmidiate(ByVal strproductname As String, ByVal strPrice As String, _
    ByVal strQTY As String, ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, ByVal str_employee As String, ByVal strCategory As String) As Boolean
        Dim myCmd As New OleDbCommand
        Try

            Dim strValues As String
            Dim strSQL As String

            strValues = "?,?,?,?,?,?,?,?"
            strSQL = "Insert into tblTempSalesImmidiate(ProductName,Price,Quantity,Discount,Comment,ShiftID,Employee,category) VALUES (" & strValues & ")"

            myCmd.CommandText = strSQL
            ' Unlike the other arguments, the product name is not null-coalesced. A trailing space
            ' is appended instead, and because concatenation treats Nothing as empty, a Nothing
            ' name is saved as a single space.
            myCmd.Parameters.AddWithValue("@ProductName", strproductname & " ")
            myCmd.Parameters.AddWithValue("@Price", If(strPrice, ""))
            myCmd.Parameters.AddWithValue("@Quantity", If(strQTY, ""))
            myCmd.Parameters.AddWithValue("@Discount", If(strDisc, ""))
            myCmd.Parameters.AddWithValue("@Comment", If(strComment, ""))
            myCmd.Parameters.AddWithValue("@ShiftID", If(str_ShiftID, ""))
            myCmd.Parameters.AddWithValue("@Employee", If(str_employee, ""))
            myCmd.Parameters.AddWithValue("@category", If(strCategory, ""))

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            SaveproductlineImmidiate = False
            MsgBox(ex.Message & " 19", MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Removes every row from tblTempSalesImmidiate. It returns True when the delete runs, and
    ''' shows a message and returns False on failure.
    ''' </summary>
    Public Function RefreshTempSalesImmidiate() As Boolean
        'void the transaction recorded so far
        Dim myCmd As New OleDbCommand
        Try
            Dim strSQL As String

            ' Jet accepts the "Delete *" form. With no WHERE clause, every row is removed.
            strSQL = "Delete * from tblTempSalesImmidiate"

            myCmd.CommandText = strSQL

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            RefreshTempSalesImmidiate = True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            RefreshTempSalesImmidiate = False
            MsgBox(ex.Message & " 20", MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Moves a debtor row to another PC by rewriting its PCName. The parameters are added in the
    ''' order PCName, then ID, matching the two ? placeholders in the SQL.
    ''' </summary>
    Public Function changePCNameintblTempDebtors(ByVal str_PCName As String, ByVal str_ID As String) As Boolean
        Dim myCmd As New OleDbCommand
        Try

            Dim strSQL As String

            strSQL = "Update tblTempDebtors set PCName = ? where ID = ?"

            myCmd.CommandText = strSQL
            myCmd.Parameters.AddWithValue("@PCName", If(str_PCName, ""))
            myCmd.Parameters.AddWithValue("@ID", If(str_ID, ""))

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            changePCNameintblTempDebtors = False
            MsgBox(ex.Message & 21, MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Only builds the connection string; nothing is opened here. The file is database.mdb in the
    ''' application's startup folder. Doubled quotes inside the literals produce quoted empty values
    ''' for several of the properties.
    ''' </summary>
    Public Sub New()
        Try
            ' An exception while assigning the string is swallowed by the empty Catch.
            ' ConnectionString then stays unset, and the first Open in any method fails and goes
            ' to that method's Catch.
            MyOleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                                        "Password=""""; " & _
                                        "User ID=Admin;" & _
                                        "Data Source=" & Application.StartupPath & "\database.mdb;" & _
                                        "Mode=Share Deny None;" & _
                                        "Extended Properties="""";" & _
                                        "Jet OLEDB:System database="""";" & _
                                        "Jet OLEDB:Registry Path="""";" & _
                                        "Jet OLEDB:Database Password=""YOUR_DATABASE_PASSWORD"";" & _
                                        "Jet OLEDB:Engine Type=5;" & _
                                        "Jet OLEDB:Database Locking Mode=1;" & _
                                        "Jet OLEDB:Global Partial Bulk Ops=2;" & _
                                        "Jet OLEDB:Global Bulk Transactions=1;" & _
                                        "Jet OLEDB:New Database Password="""";" & _
                                        "Jet OLEDB:Create System Database=False;" & _
                                        "Jet OLEDB:Encrypt Database=False;" & _
                                        "Jet OLEDB:Don't Copy Locale on Compact=False;" & _
                                        "Jet OLEDB:Compact Without Replica Repair=False;" & _
                                        "Jet OLEDB:SFP=False"

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Moves a prepaid session in tblTemp, keyed by password, to another PC. It reads the row,
    ''' deletes every row with that password, and inserts one new row with the new PCName. The time
    ''' already used is added onto Addtime, and duration and loggedoff are reset to 0. For example,
    ''' Addtime 600 and duration 1500 give a new Addtime of "2100" with duration 0. The method
    ''' returns True only after the commit succeeds.
    ''' </summary>
    Public Function TransferRecordToHighestID(ByVal strPSWD As String, ByVal strToPCName As String, ByVal int_LimitMB As Integer) As Boolean

        Dim adapter As OleDbDataAdapter
        Dim ds As System.Data.DataSet
        Dim table As New System.Data.DataTable
        Dim Rnd As New Random
        Dim StrSQl As String
        Dim rowsFound As Integer

        ' The reads below use column positions: 1 logontime, 2 Addtime, 3 duration, 7 Employee, 8
        ' and 9 the print counts, 10 and 11 the MB counters, 12 AddMB and 13 MBLimit. Reordering
        ' this list shifts every Item(n) read.
        StrSQl = "Select ppassword,logontime,Addtime,duration,PCName,LoggedOff,ShiftID,Employee,blackprint,colorprint,MBuploads,MBDownloads,AddMB,MBLimit from tblTemp where ppassword = ?"

        Dim transaction As OleDbTransaction
        Try
            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(StrSQl, MyOleDbConnection1)
            adapter.SelectCommand.Parameters.AddWithValue("@ppassword", If(strPSWD, ""))
            ds = New DataSet
            ' The read runs before BeginTransaction. Only the first returned row's values are
            ' carried over, while the delete below removes all rows with the password.
            rowsFound = adapter.Fill(ds, "YYY")
            adapter.Dispose()
            table = ds.Tables(0)
            ' The delete and the insert share one transaction, so a failure between them rolls back
            ' and the session row is not lost. A failure in Open or Fill closes the connection and
            ' returns False too.
            transaction = MyOleDbConnection1.BeginTransaction()
            ' While a transaction is pending on the connection, OleDb rejects any command on it
            ' that does not carry that transaction. That is why myCmd is bound before either
            ' statement runs.
            Dim myCmd As New OleDbCommand
            myCmd.Transaction = transaction

            If rowsFound > 0 Then
                Dim strSqlDelete As String
                strSqlDelete = "Delete from tblTemp where ppassword = ?"

                myCmd.CommandText = strSqlDelete
                myCmd.Parameters.AddWithValue("@ppassword", If(strPSWD, ""))

                'add the connection to the command object
                myCmd.Connection = MyOleDbConnection1

                'excute the command
                myCmd.ExecuteNonQuery()

                Dim strValues1 As String
                Dim strSQL1 As String

                ' There are 15 columns but only 13 placeholders: loggedoff and duration are
                ' written as literal zeros. The 13 parameters added below must follow the column
                ' order with those two skipped.
                strValues1 = "?,?,?,?,?,?,0,0,?,?,?,?,?,?,?"
                strSQL1 = "Insert into tblTemp (shiftID,ppassword,Addtime,PCName,employee,logontime,loggedoff,duration,blackprint,colorprint,MBuploads,MBDownloads,LimitMB,AddMB,MBLimit) VALUES (" & strValues1 & ")"

                myCmd.CommandText = strSQL1
                ' Clear drops the delete's single parameter, so the insert's positions start again
                ' at the first ?.
                myCmd.Parameters.Clear()
                ' The shift ID comes from ModuleConn.int_ShiftID, not from the source row's
                ' ShiftID. Concatenating with "" turns the value into a string.
                myCmd.Parameters.AddWithValue("@shiftID", "" & ModuleConn.int_ShiftID)
                myCmd.Parameters.AddWithValue("@ppassword", If(strPSWD, ""))
                ' CInt throws if either Addtime or duration is Null or not numeric. The Catch then
                ' rolls back, so the deleted row comes back.
                myCmd.Parameters.AddWithValue("@Addtime", CStr(CInt(table.Rows(0).Item(2)) + CInt(table.Rows(0).Item(3))))
                myCmd.Parameters.AddWithValue("@PCName", If(strToPCName, ""))
                myCmd.Parameters.AddWithValue("@employee", "" & table.Rows(0).Item(7))
                myCmd.Parameters.AddWithValue("@logontime", "" & table.Rows(0).Item(1))
                myCmd.Parameters.AddWithValue("@blackprint", "" & table.Rows(0).Item(8))
                myCmd.Parameters.AddWithValue("@colorprint", "" & table.Rows(0).Item(9))
                myCmd.Parameters.AddWithValue("@MBuploads", "" & table.Rows(0).Item(10))
                myCmd.Parameters.AddWithValue("@MBDownloads", "" & table.Rows(0).Item(11))
                ' LimitMB comes from the argument, while MBLimit and AddMB are copied from the
                ' existing row.
                myCmd.Parameters.AddWithValue("@LimitMB", int_LimitMB.ToString)
                myCmd.Parameters.AddWithValue("@AddMB", "" & table.Rows(0).Item(12))
                myCmd.Parameters.AddWithValue("@MBLimit", "" & table.Rows(0).Item(13))

                myCmd.Connection = MyOleDbConnection1

                'excute the command
                myCmd.ExecuteNonQuery()
                transaction.Commit()

                TransferRecordToHighestID = True
                adapter.Dispose()
                MyOleDbConnection1.Close()
            Else
                TransferRecordToHighestID = False
                ' No session row has this password. Rolling back the still-empty transaction ends
                ' it before the connection closes.
                transaction.Rollback()
                MyOleDbConnection1.Close()
            End If
        Catch
            ' The transaction is still Nothing if the failure happened in Open or Fill, before
            ' BeginTransaction ran.
            transaction?.Rollback()

            adapter?.Dispose()

            MyOleDbConnection1.Close()
            TransferRecordToHighestID = False
        End Try


    End Function
    ''' <summary>
    ''' Returns False only when the password exists in tblTemp and its first row names a different
    ''' PC. A missing password, a matching PC and any error all return True. For a stored row (abc,
    ''' PC3), the arguments ("ABC", "pc3") give True and ("abc", "PC4") give False.
    ''' </summary>
    Public Function checkifPSWDandPCNameCoexistPrepaid(ByVal strPSWD As String, ByVal str_PCName As String) As Boolean

        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable
        Dim StrSQl As String
        Dim rowscount As Integer

        Try
            StrSQl = "Select ppassword,PCName from tblTemp where ppassword= ?"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(StrSQl, MyOleDbConnection1)
            adapter.SelectCommand.Parameters.AddWithValue("@ppassword", If(strPSWD, ""))
            ds = New DataSet
            ds.Dispose()
            rowscount = adapter.Fill(ds)
            adapter.Dispose()
            table = ds.Tables(0)

            If rowscount > 0 Then

                ' UCase on both sides makes both comparisons case-insensitive. Only the first
                ' returned row is examined.
                If UCase(table.Rows(0).Item(0)) = UCase(strPSWD) And UCase(table.Rows(0).Item(1)) = UCase(str_PCName) Then
                    checkifPSWDandPCNameCoexistPrepaid = True
                Else
                    'record could have been inserted today but in another table
                    checkifPSWDandPCNameCoexistPrepaid = False
                End If

                MyOleDbConnection1.Close()
            Else
                'record not in tblTemp table yet
                checkifPSWDandPCNameCoexistPrepaid = True
                adapter.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception
            checkifPSWDandPCNameCoexistPrepaid = True
            adapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Applies the same rule to tblContractNames, looking up by Username. It returns False only
    ''' when that user is recorded against a different PC, and True when the user is missing or on
    ''' any error.
    ''' </summary>
    Public Function checkifUsernameandPCNameCoexistContract(ByVal str_Username As String, ByVal str_PCName As String) As Boolean

        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable
        Dim StrSQl As String
        Dim rowscount As Integer

        Try
            StrSQl = "Select Username,PCName from tblContractNames where Username = ?"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(StrSQl, MyOleDbConnection1)
            adapter.SelectCommand.Parameters.AddWithValue("@Username", If(str_Username, ""))
            ds = New DataSet
            ds.Dispose()
            rowscount = adapter.Fill(ds)
            adapter.Dispose()
            table = ds.Tables(0)

            If rowscount > 0 Then

                ' The comparison is case-insensitive and checks only the first returned row, as in
                ' the prepaid check.
                If UCase(table.Rows(0).Item(0)) = UCase(str_Username) And UCase(table.Rows(0).Item(1)) = UCase(str_PCName) Then
                    checkifUsernameandPCNameCoexistContract = True
                Else
                    'record could have been inserted today but in another table
                    checkifUsernameandPCNameCoexistContract = False
                End If

                MyOleDbConnection1.Close()
            Else
                checkifUsernameandPCNameCoexistContract = True
                adapter.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception
            checkifUsernameandPCNameCoexistContract = True
            adapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Applies the same rule to tblTempDebtors, looking up by password. An error is treated the
    ''' same as a match and returns True.
    ''' </summary>
    Public Function checkifPSWDandPCNameCoexistDebtor(ByVal strPSWD As String, ByVal str_PCName As String) As Boolean

        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable
        Dim StrSQl As String
        Dim rowscount As Integer

        Try
            StrSQl = "Select ppassword,PCName from tblTempDebtors where ppassword= ?"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(StrSQl, MyOleDbConnection1)
            adapter.SelectCommand.Parameters.AddWithValue("@ppassword", If(strPSWD, ""))
            ds = New DataSet
            ds.Dispose()
            rowscount = adapter.Fill(ds)
            adapter.Dispose()
            table = ds.Tables(0)

            If rowscount > 0 Then

                If UCase(table.Rows(0).Item(0)) = UCase(strPSWD) And UCase(table.Rows(0).Item(1)) = UCase(str_PCName) Then
                    checkifPSWDandPCNameCoexistDebtor = True
                Else
                    'record could have been inserted today but in another table
                    checkifPSWDandPCNameCoexistDebtor = False
                End If

                MyOleDbConnection1.Close()
            Else
                checkifPSWDandPCNameCoexistDebtor = True
                adapter.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception
            checkifPSWDandPCNameCoexistDebtor = True
            adapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Returns a DataTable with Totaltime (Seconds + AddSeconds), ID and totalMB (Bytes + addBytes)
    ''' for the user. A Null in either addend makes that total Null. Because table starts as a new
    ''' DataTable, an error returns an empty table rather than Nothing.
    ''' </summary>
    Public Function getDSSecContrID4romtblContractNames(ByVal str_Username As String) As DataTable

        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim table As New System.Data.DataTable

        Try

            Dim strSQl As String
            Dim RowsModified As Boolean = False
            strSQl = "Select Seconds + AddSeconds as Totaltime, ID, Bytes + addBytes as totalMB from tblContractNames where Username = ?"

            MyOleDbConnection1.Open()
            adapter = New OleDbDataAdapter(strSQl, MyOleDbConnection1)
            adapter.SelectCommand.Parameters.AddWithValue("@Username", If(str_Username, ""))
            ds = New DataSet
            Dim rows As Integer = adapter.Fill(ds)
            table = ds.Tables(0)
            ' Both branches return the filled table. With no match it has its columns but no rows,
            ' so callers should check Rows.Count.
            If rows > 0 Then

                getDSSecContrID4romtblContractNames = table
                adapter.Dispose()
                MyOleDbConnection1.Close()
            Else
                getDSSecContrID4romtblContractNames = table
                adapter.Dispose()
                MyOleDbConnection1.Close()
            End If


        Catch ex As Exception
            getDSSecContrID4romtblContractNames = table
            adapter?.Dispose()
            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Records one contract logon in tblContractPCUse, stamping it with the current time. On
    ''' failure it returns False without showing a message.
    ''' </summary>
    Public Function InsertinTblContractPCUse(ByVal Str_ContractID As String, ByVal str_balanceSec As String, ByVal str_ShiftID As String, ByVal str_Employee As String, ByVal str_PCName As String, ByVal strUsername As String, ByVal strBalanceatLogon As String, ByVal strBalanceMB As String, ByVal strbalanceMBAtLogon As String) As Boolean
        Dim myCmd As New OleDbCommand
        Try

            Dim strValues As String
            Dim strSQL As String

            strValues = "?,?,?,?,?,?,?,?,?,?"
            ' The column order here differs from the argument order: balanceSecAtLogon comes
            ' before Username. The Parameters.Add calls follow the columns, not the arguments.
            strSQL = "Insert into tblContractPCUse (ContractID,Logontime,balanceSec,ShiftID,Employee,PCName,balanceSecAtLogon,Username,balanceMB,balanceMBAtLogon) VALUES (" & strValues & ")"

            myCmd.CommandText = strSQL
            myCmd.Parameters.AddWithValue("@ContractID", If(Str_ContractID, ""))
            ' CStr(Now) formats the date with the current culture's settings, so the stored text
            ' depends on the machine's regional format.
            myCmd.Parameters.AddWithValue("@Logontime", CStr(Now))
            myCmd.Parameters.AddWithValue("@balanceSec", If(str_balanceSec, ""))
            myCmd.Parameters.AddWithValue("@ShiftID", If(str_ShiftID, ""))
            myCmd.Parameters.AddWithValue("@Employee", If(str_Employee, ""))
            myCmd.Parameters.AddWithValue("@PCName", If(str_PCName, ""))
            myCmd.Parameters.AddWithValue("@balanceSecAtLogon", If(strBalanceatLogon, ""))
            myCmd.Parameters.AddWithValue("@Username", If(strUsername, ""))
            myCmd.Parameters.AddWithValue("@balanceMB", If(strBalanceMB, ""))
            myCmd.Parameters.AddWithValue("@balanceMBAtLogon", If(strbalanceMBAtLogon, ""))

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch
            MyOleDbConnection1.Close()
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Updates the remaining time, the MB balance and the two page counts of one usage record. It
    ''' returns False on failure without a message.
    ''' </summary>
    Public Function UpdateinTblContractPCUse(ByVal str_ID As String, ByVal str_Timebal As String, ByVal dbl_bbytesBal As Double, ByVal int_Colourpages As Integer, ByVal int_Blackwhitepges As Integer) As Boolean

        Dim myCmd As New OleDbCommand
        Dim strSQL As String
        Try

            strSQL = "Update tblContractPCUse set balancesec = ?, balanceMB = ?, Colourpages = ?, Blackwhitepges = ?  where ID = ?"

            myCmd.CommandText = strSQL
            myCmd.Parameters.AddWithValue("@balancesec", If(str_Timebal, ""))
            ' CStr applies the current culture, so a fractional MB balance uses that culture's
            ' decimal separator. The ID parameter is added last because its ? is the last one, in
            ' the WHERE clause.
            myCmd.Parameters.AddWithValue("@balanceMB", CStr(dbl_bbytesBal))
            myCmd.Parameters.AddWithValue("@Colourpages", CStr(int_Colourpages))
            myCmd.Parameters.AddWithValue("@Blackwhitepges", CStr(int_Blackwhitepges))
            myCmd.Parameters.AddWithValue("@ID", If(str_ID, ""))

            'open connection
            MyOleDbConnection1.Open()

            'add the connection to the command object
            myCmd.Connection = MyOleDbConnection1

            'excute the command
            myCmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return False

        End Try
    End Function

End Class
