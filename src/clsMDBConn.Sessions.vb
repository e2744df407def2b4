Option Explicit On


Imports System.Data.OleDb
Partial Public Class clsMDBConn

    ''' <summary>
    ''' Looks up the newest tblTemp row for the given PC and packs five fields into one
    ''' comma-separated string: password, total seconds (duration plus addtime), logon time, a
    ''' bandwidth figure in megabytes, and the LimitMB flag. The no-row and error paths return
    ''' "-1,-1,-1,-1,-1", which has the same five-part shape, so callers can split the result the
    ''' same way on every path and test the first part for -1.
    ''' </summary>
    Public Function getPSWDTimeforMostRecentUser(ByVal PCName As String) As String
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Try
            ' Ordering by -Id sorts by Id descending, so TOP 1 picks the row with the highest Id,
            ' the latest one inserted for that PC. The bandwidth column switches on LimitMB. When
            ' it is False it reports (MBuploads+MBDownloads)/1000000, so 1,500,000 plus 2,000,000
            ' gives "3.5". When it is True it reports (MBLimit+AddMB)/1000000 instead.
            strSQL = "Select top 1 PPassword, duration,logontime,addtime,iif(LimitMB=False,format((MBuploads+MBDownloads)/1000000,'#0.0'),format((MBLimit+AddMB)/1000000,'#0.0')) as bandwidth,LimitMB from tblTemp where PCName = ? order by -Id"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            ' Jet OLE DB parameters are positional, so the single ? is bound by order rather than
            ' by name. If(PCName, "") sends an empty string in place of Nothing rather than a null
            ' parameter value.
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(PCName, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            ' Fill returns the number of rows loaded, and that count drives the branch below. The
            ' table itself is taken from Tables(0) even when it is empty.
            intCount = UsersDataAdapter.Fill(DataSet1)


            user = DataSet1.Tables(0)
            If intCount > 0 Then
                ' In Visual Basic + binds tighter than &, so the two CInt values are summed before
                ' the concatenation. Duration 600 and addtime 1800 therefore produce "2400" in the
                ' second field, not "6001800". A DBNull in either column makes CInt throw, which
                ' lands in the Catch and yields the -1 string.
                getPSWDTimeforMostRecentUser = user.Rows(0).Item(0) & "," & CInt(user.Rows(0).Item(1)) + CInt(user.Rows(0).Item(3)) & "," & user.Rows(0).Item(2) & "," & user.Rows(0).Item(4) & "," & user.Rows(0).Item(5)
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                getPSWDTimeforMostRecentUser = "-1,-1,-1,-1,-1"
                UsersDataAdapter.Dispose()
                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            getPSWDTimeforMostRecentUser = "-1,-1,-1,-1,-1"
            ' The null-conditional call is needed because the adapter is still Nothing when Open
            ' fails before it is created.
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Returns the active Prepaid products ordered by pposition, with bbytes converted to a
    ''' one-decimal megabyte string in the MB column; for example, 250000000 becomes "250.0". The
    ''' same table object is returned whether it holds rows or not. If the query fails, the caller
    ''' receives the DataTable created at the top, which has no columns.
    ''' </summary>
    Public Function getTbltimeCost() As DataTable
        Dim products As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Try
            ' AAActive stands alone as a truth test in the WHERE clause. The category literal is
            ' fixed in the SQL text, so Contract rows come from getTbltimeCostContract instead.
            strSQL = "Select ttime,cost,productname,productCategory,format(bbytes/1000000,'0.0') as [MB],limitprepaidMB from tbltimeandCost where AAActive and Productcategory = 'Prepaid' order by pposition"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            products = DataSet1.Tables(0)
            If intCount > 0 Then
                getTbltimeCost = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                getTbltimeCost = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            getTbltimeCost = products

            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Gives the same prepaid product list as getTbltimeCost, narrowed to rows whose limitprepaidMB
    ''' equals the argument. The MB column is 0 for rows where limitprepaidMB is not True and
    ''' bbytes/1000000 otherwise.
    ''' </summary>
    Public Function getTbltimeCostPrepaidforExtending(ByVal str_limitMB As String) As DataTable
        Dim products As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Try
            ' str_limitMB is concatenated into the SQL text rather than bound as a parameter, so
            ' it has to be a literal Jet can compare with limitprepaidMB, such as True or False.
            ' Text Jet cannot parse makes Fill throw, and the Catch then returns the empty table.
            strSQL = "Select ttime,cost,productname,productCategory,iif(limitprepaidMB = True,format(bbytes/1000000,'0.0'),0) as [MB],limitprepaidMB from tbltimeandCost where AAActive and Productcategory = 'Prepaid' and limitprepaidMB = " & str_limitMB & " order by pposition"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            products = DataSet1.Tables(0)
            If intCount > 0 Then
                getTbltimeCostPrepaidforExtending = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                getTbltimeCostPrepaidforExtending = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            getTbltimeCostPrepaidforExtending = products
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Reads the active prepaid products from a separate database file, sundrey.mdb in the
    ''' application's startup folder, through its own connection instead of MyOleDbConnection1.
    ''' Unlike the other product queries it returns bbytes raw, so any megabyte conversion is left
    ''' to the caller.
    ''' </summary>
    Public Function getTbltimeCostPrepaidforExtendingB() As DataTable
        Dim products As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Dim sundreyConnection As New OleDbConnection
        Try
            ' The connection string is assembled with Chr(34) quote characters around each value.
            ' Application.StartupPath ties the file location to the folder the executable runs
            ' from. An error here is swallowed, so the failure only surfaces when Open in the next
            ' block throws and the Catch returns the empty table.
            sundreyConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Password=" & Chr(34) & Chr(34) & "; User ID=Admin;Data Source=" & Application.StartupPath & _
                "\sundrey.mdb;Mode=Share Deny None;Extended Properties=" & Chr(34) & Chr(34) & ";Jet OLEDB:System database=" & Chr(34) & Chr(34) & ";Jet OLEDB:Registry Path=" & Chr(34) & Chr(34) & ";Jet OLEDB:Database Password=" & Chr(34) & "YOUR_DATABASE_PASSWORD" & Chr(34) & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;Jet OLEDB:New Database Password=" & Chr(34) & Chr(34) & ";Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;Jet OLEDB:SFP=False"

        Catch

        End Try

        Try
            strSQL = "Select ttime,cost,productname,productCategory,bbytes,limitprepaidMB from tbltimeandCost where AAActive and Productcategory = 'Prepaid' order by pposition"

            sundreyConnection.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, sundreyConnection)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            products = DataSet1.Tables(0)
            If intCount > 0 Then
                getTbltimeCostPrepaidforExtendingB = products

                UsersDataAdapter.Dispose()

                sundreyConnection.Close()

            Else
                getTbltimeCostPrepaidforExtendingB = products

                UsersDataAdapter.Dispose()

                sundreyConnection.Close()

            End If

        Catch excep As Exception
            ' The Catch uses a nested Try because UsersDataAdapter is Nothing when Open fails, so
            ' its Dispose throws. The inner Catch still sets the return value to the empty table.
            Try
                getTbltimeCostPrepaidforExtendingB = products
                UsersDataAdapter.Dispose()

                sundreyConnection.Close()
            Catch
                getTbltimeCostPrepaidforExtendingB = products
            End Try

        End Try
    End Function


    ''' <summary>
    ''' Returns active Contract products ordered by pposition, with bbytes shown in megabytes and
    ''' ttime repeated as a Minutes column computed by ttime/60. For example, ttime 3600 gives
    ''' Minutes 60, while the ttime column keeps 3600 for callers that need the raw value.
    ''' </summary>
    Public Function getTbltimeCostContract() As DataTable
        Dim products As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Try
            strSQL = "Select ttime/60 as [Minutes],cost,productname,productCategory,ttime,format(bbytes/1000000,'0.0') as [MB]  from tbltimeandCost where AAActive and Productcategory = 'Contract' order by pposition"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            products = DataSet1.Tables(0)
            If intCount > 0 Then
                getTbltimeCostContract = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                getTbltimeCostContract = products

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            getTbltimeCostContract = products
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function
    ''' <summary>
    ''' Lists PC names from tblPCs in pposition order. On failure the returned DataTable has no
    ''' columns, so callers reading the PCName column need to check Rows.Count first.
    ''' </summary>
    Public Function getPCs() As DataTable
        Dim pcs As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Try
            strSQL = "Select PCName from tblPCs order by pposition"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            pcs = DataSet1.Tables(0)
            If intCount > 0 Then
                getPCs = pcs

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                getPCs = pcs

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            getPCs = pcs
            UsersDataAdapter?.Dispose()


            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Builds the next password in memory by adding a random step to the class field
    ''' int_LatestPasswd and storing the sum back, so successive calls return increasing values.
    ''' Random.Next(1, 100) excludes the upper bound, so the step is 1 to 99. A stored 500 plus a
    ''' step of 37 returns 537 and leaves 537 for the next call.
    ''' </summary>
    Public Function CreatePassword() As Integer
        Dim rnd As New Random
        Dim affect As Integer = rnd.Next(1, 100)
        int_LatestPasswd += affect
        Return int_LatestPasswd
    End Function

    ''' <summary>
    ''' Derives a new password from the newest PPassword in tblTemp across all PCs, adding a random
    ''' step of 1 to 99; a latest password of 1200 and a step of 45 gives 1245. With an empty
    ''' tblTemp the result is a random 1 to 4. A failing query returns -1, which marks failure
    ''' rather than a password.
    ''' </summary>
    Public Function CreatePasswordA() As Integer
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Dim rnd As New Random
        Dim affect As Integer
        Try
            strSQL = "Select top 1 PPassword from tblTemp order by -Id"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            user = DataSet1.Tables(0)
            If intCount > 0 Then
                affect = rnd.Next(1, 100)
                ' The Object read from the row is added to the Integer by late binding. A
                ' PPassword that cannot be converted to a number throws here and ends in the Catch
                ' with -1.
                CreatePasswordA = user.Rows(0).Item(0) + affect

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                affect = rnd.Next(1, 5)
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()
                CreatePasswordA = affect

            End If

        Catch excep As Exception
            affect = -1
            UsersDataAdapter?.Dispose()
            MyOleDbConnection1.Close()

            CreatePasswordA = affect

        End Try
    End Function


    ''' <summary>
    ''' Returns the newest PPassword in tblTemp unchanged, or a random 1 to 4 when the table is
    ''' empty. On an exception it shows a critical message box, and the End statement terminates the
    ''' whole application, so callers never receive a value from the failure path.
    ''' </summary>
    Public Function getLatestPrepaidPSWD() As Integer
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim NewrecordExists As Boolean
        Dim intCount As Integer
        Dim rnd As New Random
        Dim affect As Integer
        Try
            strSQL = "Select top 1 PPassword from tblTemp order by -Id"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            intCount = UsersDataAdapter.Fill(DataSet1)


            user = DataSet1.Tables(0)
            If intCount > 0 Then
                affect = rnd.Next(1, 2)
                ' The column's Object is converted to Integer on assignment, so a non-numeric
                ' PPassword sends control to the terminating Catch.
                getLatestPrepaidPSWD = user.Rows(0).Item(0)

                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                affect = rnd.Next(1, 5)
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()
                getLatestPrepaidPSWD = affect

            End If

        Catch excep As Exception
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()
            MsgBox("Error incurred while creating password. EvdaRex will be closed", MsgBoxStyle.Critical)
            End

        End Try
    End Function

    ''' <summary>
    ''' Records the start of a prepaid session as two inserts in one transaction, so both rows
    ''' commit together or neither does. The first is a tblTemp row holding shift, password, time to
    ''' add, PC, employee and megabyte settings. The second is a tblSales row charging one unit of
    ''' the product at dbl_Cost. The connection is opened and the transaction begun before the Try,
    ''' so a failure there propagates to the caller instead of returning False.
    ''' </summary>
    Public Function CreateNewSession(ByVal str_PCName As String, ByVal int_Pswd As Integer, ByVal str_Productname As String, ByVal str_productCat As String, ByVal int_timeToAdd As Integer, ByVal dbl_Cost As Double, ByVal str_employee As String, ByVal dbl_AddMB As Double, ByVal int_LimitMB As Integer) As Boolean
        Dim myCommand As New OleDbCommand

        Dim strInsertStatement1 As String
        Dim strInsertStatement2 As String
        Dim str_VALUES1 As String
        Dim str_VALUES2 As String

        MyOleDbConnection1.Open()
        ' Create a new transaction within the current connection.
        Dim myTrx As OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        ' Assign the transaction to the command object.
        myCommand.Transaction = myTrx

        Try

            ' Numeric values, including the class field int_ShiftID, are written into the VALUES
            ' list as quoted literals, while the two text values stay as ? placeholders. The first
            ' ? is PCName and the second is employee, matching the column order of the INSERT.
            str_VALUES1 = "'" & int_ShiftID & "','" & int_Pswd & "','" & int_timeToAdd & "',?,?,'" & dbl_AddMB & "','" & int_LimitMB & "'"

            ' Here the placeholders map to ProductName, ProductCatGry and employee in that order.
            ' qnty is fixed at 1, so each session sale is booked as a single item of the chosen
            ' product.
            str_VALUES2 = "'" & int_ShiftID & "',?,?,'" & 1 & "','" & dbl_Cost & "',?"


            strInsertStatement1 = "Insert into tblTemp (shiftID,ppassword,Addtime,PCName,employee,AddMB,LimitMB) VALUES (" & str_VALUES1 & ")"
            strInsertStatement2 = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,employee) VALUES (" & str_VALUES2 & ")"


            'Inserts a new record in tblTemp
            myCommand.CommandText = strInsertStatement1
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.AddWithValue("?", If(str_PCName, ""))
            myCommand.Parameters.AddWithValue("?", If(str_employee, ""))
            myCommand.ExecuteNonQuery()

            'Inserts a new record in tblSales
            myCommand.CommandText = strInsertStatement2
            myCommand.Connection = MyOleDbConnection1
            ' The same command object is reused, so the two parameters from the first insert must
            ' be cleared. Otherwise they would occupy the first positions, and the values would no
            ' longer line up with the placeholders.
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("?", If(str_Productname, ""))
            myCommand.Parameters.AddWithValue("?", If(str_productCat, ""))
            myCommand.Parameters.AddWithValue("?", If(str_employee, ""))
            myCommand.ExecuteNonQuery()


            ' Attempt to commit the transaction.
            myTrx.Commit()
            MyOleDbConnection1.Close()
            CreateNewSession = True


        Catch excep As Exception
            ' Attempt to roll back the transaction.
            myTrx.Rollback()
            MyOleDbConnection1.Close()
            CreateNewSession = False
            ' The " 3" suffix on the message tells this error site apart from the " 4" used in
            ' ReloginAcct.
            MsgBox(excep.Message & " 3", MsgBoxStyle.Critical)

        End Try
    End Function

    ''' <summary>
    ''' Ends a prepaid session in one transaction: the tblTemp row matching both password and PC
    ''' gets LoggedOff set, and the PC is marked not busy in tblPCs. With no declared return type
    ''' the function returns Object, holding True on commit or False after rollback. As in
    ''' CreateNewSession, errors from Open or BeginTransaction are raised to the caller.
    ''' </summary>
    Public Function Loggoffindatabase(ByVal Strpasswd As String, ByVal strPCname As String)
        Dim myCommand As New OleDbCommand

        Dim strInsertStatement1 As String
        Dim strInsertStatement2 As String

        MyOleDbConnection1.Open()
        ' Create a new transaction within the current connection.
        Dim myTrx As OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        ' Assign the transaction to the command object.
        myCommand.Transaction = myTrx

        Try

            ' Matching on password and PC together means the same password on another PC is left
            ' untouched. If no row matches, the update affects nothing and the function still
            ' commits and returns True.
            strInsertStatement1 = "Update tblTemp set LoggedOff = '" & 1 & "' where PPassword = ? and PCName = ?"

            strInsertStatement2 = "Update tblPCs set Busy = '" & 0 & "' where PCName = ?"

            'Marks the session as logged off in tblTemp
            myCommand.CommandText = strInsertStatement1
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            myCommand.Parameters.AddWithValue("?", If(strPCname, ""))
            myCommand.ExecuteNonQuery()

            'Marks the PC as free in tblPCs
            myCommand.CommandText = strInsertStatement2
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("?", If(strPCname, ""))
            myCommand.ExecuteNonQuery()


            ' Attempt to commit the transaction.
            myTrx.Commit()
            MyOleDbConnection1.Close()
            Loggoffindatabase = True


        Catch excep As Exception
            ' Attempt to roll back the transaction.
            myTrx.Rollback()
            MyOleDbConnection1.Close()
            Loggoffindatabase = False

        End Try

    End Function
    ''' <summary>
    ''' Marks a contract user as logged off by Username with a single update and no transaction.
    ''' Unlike Loggoffindatabase it does not free the PC in tblPCs. It returns True whenever the
    ''' statement runs, whether or not a row matched.
    ''' </summary>
    Public Function LoggoffindatabaseContract(ByVal Str_Username As String, ByVal strPCname As String) As Boolean
        Dim myCommand As New OleDbCommand


        Dim strInsertStatement1 As String
        Dim strInsertStatement2 As String


        Try

            strInsertStatement1 = "Update tblContractNames set LoggedOff = '" & 1 & "' where Username = ?"

            myCommand.CommandText = strInsertStatement1
            myCommand.Parameters.AddWithValue("?", If(Str_Username, ""))
            MyOleDbConnection1.Open()
            myCommand.Connection = MyOleDbConnection1
            myCommand.ExecuteNonQuery()


            MyOleDbConnection1.Close()
            LoggoffindatabaseContract = True


        Catch excep As Exception

            MyOleDbConnection1.Close()
            LoggoffindatabaseContract = False

        End Try

    End Function

    ''' <summary>
    ''' Performs the same logoff as LoggoffindatabaseContract but keyed on PCName. Every
    ''' tblContractNames row recorded for that PC is marked logged off, whichever user it belongs
    ''' to.
    ''' </summary>
    Public Function LoggoffindatabaseContractB(ByVal strPCname As String) As Boolean
        Dim myCommand As New OleDbCommand


        Dim strInsertStatement1 As String
        Dim strInsertStatement2 As String


        Try

            strInsertStatement1 = "Update tblContractNames set LoggedOff = '" & 1 & "' where PCName = ?"

            myCommand.CommandText = strInsertStatement1
            myCommand.Parameters.AddWithValue("?", If(strPCname, ""))
            MyOleDbConnection1.Open()
            myCommand.Connection = MyOleDbConnection1
            myCommand.ExecuteNonQuery()


            MyOleDbConnection1.Close()
            LoggoffindatabaseContractB = True


        Catch excep As Exception

            MyOleDbConnection1.Close()
            LoggoffindatabaseContractB = False

        End Try

    End Function


    ''' <summary>
    ''' Reports a prepaid session's state by password: 1 when LoggedOff is True, 0 when False, and
    ''' -1 when no row matches or the query fails. Only the first returned row is examined and the
    ''' query has no ORDER BY, so if several tblTemp rows share the password, the result depends on
    ''' the order Jet returns them in.
    ''' </summary>
    Public Function CheckIFAcctISLoggedOff(ByVal strpassowrd As String) As Integer
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Try
            strSQL = "Select LoggedOff from tblTemp where ppassword = ?"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            DataSet1.Dispose()

            intCount = UsersDataAdapter.Fill(DataSet1)
            UsersDataAdapter.Dispose()


            user = DataSet1.Tables(0)
            If intCount > 0 Then

                If user.Rows(0).Item(0) = True Then
                    CheckIFAcctISLoggedOff = 1
                ElseIf user.Rows(0).Item(0) = False Then
                    CheckIFAcctISLoggedOff = 0
                End If
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                CheckIFAcctISLoggedOff = -1
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception

            CheckIFAcctISLoggedOff = -1
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Fetches the AddSeconds and AddBytes values for a contract user and returns them as strings
    ''' at indexes 0 and 1. arr(2) declares three elements, so index 2 exists but stays Nothing. An
    ''' unknown user and a failed query both return "0" and "0", the same as a user whose stored
    ''' values are zero.
    ''' </summary>
    Public Function CheckAddTimeContract(ByVal str_Username As String) As Array
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Dim rnd As New Random
        Dim affect As Integer
        Dim arr(2) As String
        Try
            strSQL = "Select AddSeconds, AddBytes from tblContractnames where username = ?"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            DataSet1.Dispose()

            intCount = UsersDataAdapter.Fill(DataSet1)
            UsersDataAdapter.Dispose()


            user = DataSet1.Tables(0)
            If intCount > 0 Then
                '0-- addSeocnds
                '1-- AddBytes
                arr(0) = user.Rows(0).Item(0)
                ' These assignments convert the column values to String implicitly. A DBNull in
                ' either column throws, and the Catch then overwrites both entries with "0", even
                ' if arr(0) was already set.
                arr(1) = user.Rows(0).Item(1)
                CheckAddTimeContract = arr
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                arr(0) = "0"
                arr(1) = "0"
                CheckAddTimeContract = arr
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            arr(0) = "0"
            arr(1) = "0"
            CheckAddTimeContract = arr
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function
    ''' <summary>
    ''' Applies the same 1/0/-1 convention as CheckIFAcctISLoggedOff to tblContractNames, keyed by
    ''' username. An unknown username and a failed query both give -1.
    ''' </summary>
    Public Function CheckIFAcctISLoggedOffContract(ByVal str_Username As String) As Integer
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Try
            strSQL = "Select LoggedOff from tblContractNames where username = ?"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            DataSet1.Dispose()

            intCount = UsersDataAdapter.Fill(DataSet1)
            UsersDataAdapter.Dispose()


            user = DataSet1.Tables(0)
            If intCount > 0 Then

                If user.Rows(0).Item(0) = True Then
                    CheckIFAcctISLoggedOffContract = 1
                ElseIf user.Rows(0).Item(0) = False Then
                    CheckIFAcctISLoggedOffContract = 0
                End If
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                CheckIFAcctISLoggedOffContract = -1
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception

            CheckIFAcctISLoggedOffContract = -1
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function

    ''' <summary>
    ''' Checks the LoggedOff flag for a debtor password in tblTempDebtors, returning 1 for True and
    ''' 0 for False. Unlike the other checks, a password with no row returns 1, so it reads as
    ''' logged off rather than unknown. A failed query returns -1.
    ''' </summary>
    Public Function CheckIFAcctISLoggedOffDebtor(ByVal strpassowrd As String) As Integer
        Dim user As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Try
            strSQL = "Select LoggedOff from tblTempDebtors where ppassword = ?"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            DataSet1.Dispose()

            intCount = UsersDataAdapter.Fill(DataSet1)
            UsersDataAdapter.Dispose()


            user = DataSet1.Tables(0)
            If intCount > 0 Then

                If user.Rows(0).Item(0) = True Then
                    CheckIFAcctISLoggedOffDebtor = 1
                ElseIf user.Rows(0).Item(0) = False Then
                    CheckIFAcctISLoggedOffDebtor = 0
                End If
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            ElseIf intCount = 0 Then


                MyOleDbConnection1.Close()
                CheckIFAcctISLoggedOffDebtor = 1

            Else
                CheckIFAcctISLoggedOffDebtor = -1
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception

            CheckIFAcctISLoggedOffDebtor = -1
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function
    ''' <summary>
    ''' Reads the busy flag of one PC from tblPCs: 1 busy, 0 free, and -1 when the PC is not listed
    ''' or the query fails. Unlike the other checks, it also shows the exception text in a message
    ''' box before returning -1.
    ''' </summary>
    Public Function CheckIFPCISBusyinTblPCs(ByVal strPCName As String) As Integer
        Dim pcs As New DataTable
        Dim strSQL As String
        Dim strMessage As String
        Dim UsersDataAdapter As OleDb.OleDbDataAdapter
        Dim oleDbCommand1 As OleDbCommand
        Dim DataSet1 As DataSet
        Dim intCount As Integer
        Try
            strSQL = "Select busy from tblPCS where PCName = ?"

            MyOleDbConnection1.Open()
            UsersDataAdapter = New OleDb.OleDbDataAdapter(strSQL, MyOleDbConnection1)
            UsersDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))

            'Create a DataSet class variable
            DataSet1 = New DataSet()
            DataSet1.Dispose()

            intCount = UsersDataAdapter.Fill(DataSet1)
            UsersDataAdapter.Dispose()


            pcs = DataSet1.Tables(0)
            If intCount > 0 Then

                If pcs.Rows(0).Item(0) = True Then
                    CheckIFPCISBusyinTblPCs = 1
                ElseIf pcs.Rows(0).Item(0) = False Then
                    CheckIFPCISBusyinTblPCs = 0
                End If
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            Else
                CheckIFPCISBusyinTblPCs = -1
                UsersDataAdapter.Dispose()

                MyOleDbConnection1.Close()

            End If

        Catch excep As Exception
            MsgBox(excep.Message)
            CheckIFPCISBusyinTblPCs = -1
            UsersDataAdapter?.Dispose()

            MyOleDbConnection1.Close()

        End Try
    End Function
    ''' <summary>
    ''' Resumes a prepaid session in one transaction: it clears LoggedOff, adds duration into
    ''' Addtime and MBLimit into AddMB, zeroes duration and MBLimit, and marks the PC busy. The sums
    ''' read by getPSWDTimeforMostRecentUser keep their values. For example, duration 600 with
    ''' Addtime 1800 becomes duration 0 with Addtime 2400, still 2400 in total. With no declared
    ''' return type, True or False comes back as Object.
    ''' </summary>
    Public Function ReloginAcct(ByVal Strpasswd As String, ByVal strPCName As String)
        Dim myCommand As OleDbCommand
        Dim strUpdateMember As String
        myCommand = New OleDbCommand
        Dim Myreader As OleDbDataReader
        Dim Strqry As String
        Dim Strqry2 As String
        Dim Addtime As Integer
        Dim Addmb As Double
        Dim objCls_gen As New ClsGeneral
        MyOleDbConnection1.Open()
        ' Create a new transaction within the current connection.
        Dim myTrx As OleDbTransaction
        myTrx = MyOleDbConnection1.BeginTransaction()
        ' Assign the transaction to the command object.
        myCommand.Transaction = myTrx

        Try

            ' Both tblTemp updates match on password alone, so every tblTemp row with that
            ' password is changed regardless of PC. strPCName is used only for the tblPCs update.
            strUpdateMember = "Update tblTemp set LoggedOff = '" & 0 & "' where PPassword = ?"
            Strqry = "Select duration, MBLimit from  tblTemp where PPassword = ?"

            'Marks the session as logged on again in tblTemp
            myCommand.CommandText = strUpdateMember
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            myCommand.ExecuteNonQuery()

            myCommand.CommandText = Strqry
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            ' SingleRow asks the provider for the first matching row only, so with duplicate
            ' passwords the values come from whichever row Jet returns first. CInt and CDbl throw
            ' on DBNull, which sends the transaction to the Catch and its rollback.
            Myreader = myCommand.ExecuteReader(CommandBehavior.SingleRow)
            If Myreader.Read() Then
                Addtime = CInt(Myreader.GetValue(0))
                Addmb = CDbl(Myreader.GetValue(1))
            Else
                Addtime = -1
                Addmb = -1.0
            End If
            ' The reader is closed before the same command and connection run the next statement.
            Myreader.Close()
            ' When no row was found, the rollback also undoes the LoggedOff update already
            ' executed, so tblTemp is left as it was. A stored duration or MBLimit of exactly -1
            ' takes the same path.
            If Addtime = -1 Or Addmb = -1.0 Then
                myTrx.Rollback()
                MyOleDbConnection1.Close()
                Return False

            End If
            ' The values read above are written into the SQL as quoted literals and added to the
            ' existing columns. For example, AddMB 100000000 with MBLimit 50000000 becomes AddMB
            ' 150000000 and MBLimit 0.
            Strqry2 = "Update tblTemp set Addtime  = Addtime +  '" & Addtime & "', duration = '0', AddMB = AddMB + '" & Addmb & "', MBLimit = '0'  where PPassword = ?"

            myCommand.CommandText = Strqry2
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            myCommand.ExecuteNonQuery()

            'Update tblPCS
            Dim Strqry3 As String
            ' Setting busy to 1 is the counterpart of the 0 written by Loggoffindatabase. Because
            ' it runs inside the same transaction, the PC is not flagged busy if any earlier step
            ' fails.
            Strqry3 = "Update tblPCS set busy  = '1' where PCName = ?"
            myCommand.CommandText = Strqry3
            myCommand.Connection = MyOleDbConnection1
            myCommand.Parameters.Clear()
            myCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            myCommand.ExecuteNonQuery()

            ' Attempt to commit the transaction.
            myTrx.Commit()
            MyOleDbConnection1.Close()
            Return True


        Catch excep As Exception
            ' Attempt to roll back the transaction.
            myTrx.Rollback()
            ' The " 4" suffix distinguishes this message from the " 3" in CreateNewSession, and it
            ' is shown only after the rollback has run.
            MsgBox(excep.Message & " 4", MsgBoxStyle.Critical)

            MyOleDbConnection1.Close()
            Return False

        End Try

    End Function

End Class
