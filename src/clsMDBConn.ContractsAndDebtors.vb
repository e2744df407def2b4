Imports System.Data.OleDb

Partial Public Class clsMDBConn

#Region "Create new Contract stuff"

#Region "Contract stuff"
    ''' <summary>
    ''' Inserts a contract row and its audit row in one transaction, so both are stored or neither
    ''' is. It returns True on commit. On any failure inside the Try it rolls back, shows the
    ''' message and returns False.
    ''' </summary>
    Public Function AddnewContract(ByVal strFirstname As String, ByVal strLastname As String, ByVal strUsername As String, _
                           ByVal strFurtherID As String, ByVal str_Active As String, ByVal str_employee As String, ByVal str_pswd As String, ByVal str_LimitBNDWDTH As String, ByVal str_Email As String, _
                           ByVal str_PhoneNo As String, ByVal str_Address As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String
        Dim strActive As String
        Dim str_data As String
        Dim strBandwidth As String
        Dim strTransactionName As String
        Dim str_sqlAudit As String

        ' Open and BeginTransaction run before the Try, so a failure here propagates to the caller
        ' instead of returning False. The command must also be given the transaction, as the next
        ' lines do, because OleDb refuses to execute a command that lacks the pending transaction
        ' on its connection.
        MyOleDbConnection1.Open()
        Dim myTrans As OleDbTransaction
        myTrans = MyOleDbConnection1.BeginTransaction()
        mycmd.Transaction = myTrans
        Try


            ' OleDb binds "?" placeholders strictly by position and ignores the "?" names, so the
            ' eleven AddWithValue calls below must follow the column list order exactly.
            Dim strData2 As String = "?,?,?,?,?,?,?,?,?,?,?"

            str_sql = "Insert into tblContractNames (FirstName,LastName,Username,FurtherID,AActive,employee,PPassword,Limitbandwidth,email,phoneNo,Address) VALUES (" & strData2 & ")"
            'Execute Insert data
            mycmd.CommandText = str_sql
            mycmd.Connection = MyOleDbConnection1
            ' If(x, "") replaces a Nothing argument with an empty string, so every placeholder
            ' receives a value.
            mycmd.Parameters.AddWithValue("?", If(strFirstname, ""))
            mycmd.Parameters.AddWithValue("?", If(strLastname, ""))
            mycmd.Parameters.AddWithValue("?", If(strUsername, ""))
            mycmd.Parameters.AddWithValue("?", If(strFurtherID, ""))
            mycmd.Parameters.AddWithValue("?", If(str_Active, ""))
            mycmd.Parameters.AddWithValue("?", If(str_employee, ""))
            mycmd.Parameters.AddWithValue("?", If(str_pswd, ""))
            mycmd.Parameters.AddWithValue("?", If(str_LimitBNDWDTH, ""))
            mycmd.Parameters.AddWithValue("?", If(str_Email, ""))
            mycmd.Parameters.AddWithValue("?", If(str_PhoneNo, ""))
            mycmd.Parameters.AddWithValue("?", If(str_Address, ""))
            mycmd.ExecuteNonQuery()

            ' Only "1" and "0" are mapped. Any other flag value leaves strActive as Nothing, which
            ' concatenates as an empty string in the audit text, e.g. "Active: ;".
            If str_Active = "1" Then
                strActive = "Yes"
            ElseIf str_Active = "0" Then
                strActive = "No"
            End If

            ' The bandwidth-limit flag uses the same mapping, so "1" is logged as "Limit
            ' bandwidth: Yes" and "0" as "Limit bandwidth: No".
            If str_LimitBNDWDTH = "1" Then
                strBandwidth = "Yes"
            ElseIf str_LimitBNDWDTH = "0" Then
                strBandwidth = "No"
            End If

            'AUDIT THIS ACTION************ Contract add new information*********************
            str_data = "First name: " & strFirstname & "; Last name: " & strLastname & "; Username: " & strUsername & "; FurtherID: " & strFurtherID & "; Active: " & strActive & "; Employee: " & str_employee & "; Limit bandwidth: " & strBandwidth & "; Email: " & str_Email & "; Phone no: " & str_PhoneNo & "; Address: " & str_Address
            ' Builds the VALUES list from a quoted action name, one placeholder for the record
            ' text and int_ShiftID appended as a literal. With a shift ID of 7 it reads 'Contract
            ' Add New',?,7.
            strTransactionName = "'" & "Contract Add New" & "',?," & int_ShiftID
            str_sqlAudit = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strTransactionName & ")"
            'Execute Insert Audit data
            mycmd.CommandText = str_sqlAudit
            mycmd.Connection = MyOleDbConnection1
            ' The command is reused, so the eleven contract parameters must be cleared first.
            ' Otherwise the leftover contract values would be bound to this statement ahead of
            ' str_data.
            mycmd.Parameters.Clear()
            ' The audit text needs no If fallback because it is always a concatenated string.
            ' Nothing parts simply vanish from it.
            mycmd.Parameters.AddWithValue("?", str_data)
            mycmd.ExecuteNonQuery()

            ' One commit covers both inserts, so the contract row and its audit row appear
            ' together.
            myTrans.Commit()
            mycmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            ' Rollback also discards the contract insert when the audit insert fails, so no
            ' contract is left without its audit entry.
            myTrans.Rollback()
            MyOleDbConnection1.Close()
            AddnewContract = False
            MsgBox(myException.Message & " AddnewContract", MsgBoxStyle.Critical)
        End Try

    End Function

    'Contract.  add new time and cost
    Public Function AddnewPrepaidtimeandcost(ByVal strProductName As String, ByVal strTime As String, ByVal strActive As String, ByVal strCost As String, _
                                    ByVal strCategory As String, ByVal str_employee As String, ByVal str_ShiftID As String, ByVal str_MB As String, ByVal intLimitMB As Integer) As Boolean

        ' Adds one sellable time/cost product row. Unlike AddnewContracttimeandcost, it also
        ' stores intLimitMB in limitPrepaidMB. It returns True on success, or shows the message
        ' and returns False on any failure, including a failed Open.
        Dim mycmd As New OleDbCommand()
        Dim str_sql As String
        Dim str_data As String

        Try

            Dim strData2 As String = "?,?,?,?,?,?,?,?,?"

            str_sql = "Insert into tbltimeandCost (ProductName,ttime,AAActive,Cost,Productcategory,employee,ShiftID,limitPrepaidMB,BBytes) VALUES (" & strData2 & ")"
            ' Parameters may be added before CommandText is set, because only their order counts.
            ' That order must match the nine columns listed above: ShiftID, then limitPrepaidMB,
            ' then BBytes last.
            mycmd.Parameters.AddWithValue("?", If(strProductName, ""))
            mycmd.Parameters.AddWithValue("?", If(strTime, ""))
            mycmd.Parameters.AddWithValue("?", If(strActive, ""))
            mycmd.Parameters.AddWithValue("?", If(strCost, ""))
            mycmd.Parameters.AddWithValue("?", If(strCategory, ""))
            mycmd.Parameters.AddWithValue("?", If(str_employee, ""))
            ' CInt and CDbl run inside the Try. A non-numeric shift ID or MB text therefore raises
            ' a conversion error that ends in the catch with a False result and nothing inserted.
            mycmd.Parameters.AddWithValue("?", CInt(str_ShiftID))
            mycmd.Parameters.AddWithValue("?", intLimitMB)
            mycmd.Parameters.AddWithValue("?", CDbl(str_MB))
            'Execute Insert data
            mycmd.CommandText = str_sql
            ' The connection is opened inside the Try, so a failed Open also ends in the message
            ' and a False result rather than an unhandled error.
            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            mycmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            AddnewPrepaidtimeandcost = False
            MyOleDbConnection1.Close()
            MsgBox(myException.Message & " AddnewPrepaidtimeandcost", MsgBoxStyle.Critical)
        End Try

    End Function

#Region "Contract. add new time and cost."
    ''' <summary>
    ''' Performs the same insert as AddnewPrepaidtimeandcost without the limitPrepaidMB column. The
    ''' eight values bind by position in the column order shown, with BBytes last.
    ''' </summary>
    Public Function AddnewContracttimeandcost(ByVal strProductName As String, ByVal strTime As String, ByVal strActive As String, ByVal strCost As String, _
                                    ByVal strCategory As String, ByVal str_employee As String, ByVal str_ShiftID As String, ByVal str_MB As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String
        Dim str_data As String

        Try

            Dim strData2 As String = "?,?,?,?,?,?,?,?"

            str_sql = "Insert into tbltimeandCost (ProductName,ttime,AAActive,Cost,Productcategory,employee,ShiftID,BBytes) VALUES (" & strData2 & ")"
            mycmd.Parameters.AddWithValue("?", If(strProductName, ""))
            mycmd.Parameters.AddWithValue("?", If(strTime, ""))
            mycmd.Parameters.AddWithValue("?", If(strActive, ""))
            mycmd.Parameters.AddWithValue("?", If(strCost, ""))
            mycmd.Parameters.AddWithValue("?", If(strCategory, ""))
            mycmd.Parameters.AddWithValue("?", If(str_employee, ""))
            ' A shift ID or MB text that is not numeric fails conversion here, and the method
            ' returns False without writing a row.
            mycmd.Parameters.AddWithValue("?", CInt(str_ShiftID))
            mycmd.Parameters.AddWithValue("?", CDbl(str_MB))
            'Execute Insert data
            mycmd.CommandText = str_sql
            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            mycmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            AddnewContracttimeandcost = False
            MyOleDbConnection1.Close()
            MsgBox(myException.Message & " AddnewContracttimeandcost", MsgBoxStyle.Critical)
        End Try

    End Function

#End Region 'add new time and cost

    'Contract. Get Purchase history information ( time purchased so far and timepurchased)
    Public Function getDSPurchaseHistory(ByVal str_ID As String) As DataSet

        Dim num_of_Records As Integer
        Dim mycmd As New OleDbCommand
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable

        Try
            ' Access lets each expression reuse earlier aliases, so seconds are split step by
            ' step. For example, 3725 seconds gives hhours 1, mminutes Fix(125/60) = 2 and
            ' sseconds 3725 - 3600 - 120 = 5, shown as 01:02:05. The same chain formats
            ' SecondsBought, the byte columns are divided by 1,000,000, and ordering by -ID lists
            ' the newest payment first.
            str_sql = "Select Date, SecondsBalance as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [Minutes balance],SecondsBought as nnewtime,Fix(nnewtime / 3600) as hhhours, Fix((nnewtime - hhhours * 3600) / 60) as mmminutes, nnewtime - hhhours * 3600 - mmminutes * 60 as ssseconds, format(hhhours,'00') & ':' & format(mmminutes,'00') & ':' & format(ssseconds,'00') as [Minutes bought], Amount as [Cost(Rands)],employee,MBbought/1000000 as [Mbbytes],MBbalance/1000000 as [MBBalancee]  from tblContractPayments where ContractID = ? order by  -ID"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            ' The contract ID is converted before the DataSet exists. A non-numeric str_ID
            ' therefore reaches the catch while myDataSet is still Nothing, and the caller
            ' receives Nothing.
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", CInt(str_ID))
            myDataSet = New DataSet
            ' The rows go into a table named "YYY", which is the name callers must use to read
            ' them from the DataSet.
            num_of_Records = mydataAdapt.Fill(myDataSet, "YYY")
            MyOleDbConnection1.Close()
            Return myDataSet
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return myDataSet
        End Try

    End Function

    'Contract. Get PC use history information from again
    Public Function getDSPCUseHistory(ByVal str_ID As String) As DataSet

        Dim num_of_Records As Integer
        Dim mycmd As New OleDbCommand
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable

        Try
            ' newtime is the number of seconds consumed in one session: balance at logon plus
            ' seconds bought during use minus the closing balance. For example, 1000 + 600 - 400 =
            ' 1200, shown as 00:20:00. Megabytes use the same formula on the byte columns, divided
            ' by 1,000,000 and shown with one decimal, so 2,500,000 bytes appear as 2.5.
            str_sql = "Select Logontime, balanceSecAtLogon + PurchasedSecDuringUse - balanceSec  as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [balanceMin], format((balanceMBAtLogon + PurchasedMBDuringUse - balanceMB)/1000000,'#0.0') as MMMegabytes,PCName, Employee from tblContractPCUse where ContractID = ? order by  -ID"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            ' As in getDSPurchaseHistory, a non-numeric ID makes this method return Nothing,
            ' because the DataSet has not been created yet.
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", CInt(str_ID))
            myDataSet = New DataSet
            num_of_Records = mydataAdapt.Fill(myDataSet, "ZZZ")
            MyOleDbConnection1.Close()
            Return myDataSet
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return myDataSet
        End Try
    End Function

    'Contract. Get the last recorded time use balance in minutes
    Public Function getContractPCuseBalance(ByVal str_ID As String) As String

        Dim num_of_Records As Integer
        Dim mycmd As New OleDbCommand
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable

        Try


            ' Reads the seconds balance of the latest payment row, converted to minutes with one
            ' decimal; 754 seconds gives 12.6. A contract with no payments returns "-1", as does
            ' any error.
            str_sql = "Select top 1 Round(Secondsbalance/60,1) as [balanceMin] from tblContractPayments where ContractID = ? order by  -ID"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", CInt(str_ID))
            myDataSet = New DataSet
            ' Fill returns the row count, which decides below between returning the balance and
            ' returning "-1".
            num_of_Records = mydataAdapt.Fill(myDataSet, "ZZZ")
            myDataTable = myDataSet.Tables("ZZZ")

            If num_of_Records > 0 Then
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                ' The single value leaves through the String return type, so a balance such as
                ' 12.6 reaches the caller as text.
                Return myDataTable.Rows(0).Item(0)
            Else
                MyOleDbConnection1.Close()
                Return "-1"
            End If
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return "-1"
        End Try

    End Function

#Region "Contraces"
    ' Contract . To get value of addseconds. This value will be added to the time left on the contract to give a new value which will be assigned to the contract's ontime automatic session use
    Public Function getSecondsBalanceContract(ByVal int_ID As Integer) As Integer

        Dim num_of_Records As Integer
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable
        Dim intbalsecs As Integer
        Dim r As New Random

        ' Returns the contract's total seconds, Seconds plus Addseconds. It returns 0 when the ID
        ' has no row or anything fails, and a failure also shows a message box. A 0 result
        ' therefore looks the same as a real zero balance.
        Try
            str_sql = "Select Seconds + Addseconds from tblContractNames where ID = " & int_ID

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            myDataSet = New DataSet
            myDataSet.Dispose()
            num_of_Records = mydataAdapt.Fill(myDataSet)
            mydataAdapt.Dispose()
            myDataTable = myDataSet.Tables(0)

            If num_of_Records > 0 Then
                ' If either column is Null, the sum is Null, and assigning that to an Integer
                ' throws. Such a contract ends in the catch and returns 0 after the message box.
                intbalsecs = myDataTable.Rows(0).Item(0)
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Return intbalsecs
            Else
                intbalsecs = 0
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Return intbalsecs
            End If
        Catch myException As Exception
            MsgBox(myException.Message & " 10")
            getSecondsBalanceContract = 0
            MyOleDbConnection1.Close()
            ' The null-conditional call disposes the adapter only if it was created before the
            ' failure.
            mydataAdapt?.Dispose()
        End Try

    End Function

#End Region
#End Region 'Contract stuff
#End Region 'Create new contract stuff

#Region "DebtorNameMaint"
    ' Debtor.  Create a random password
    Public Function CreatePasswordDebtor() As Integer

        Dim num_of_Records As Integer
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable
        Dim intPassword As Integer
        Dim r As New Random

        Try
            ' Takes the password of the most recently inserted debtor (highest Id first, via order
            ' by -Id) as the base for the next password.
            str_sql = "Select top 1 PPassword from tblTempDebtors order by -Id"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            myDataSet = New DataSet
            num_of_Records = mydataAdapt.Fill(myDataSet)
            myDataTable = myDataSet.Tables(0)

            If num_of_Records > 0 Then
                ' Random.Next(1, 100) returns a value from 1 to 99, so the new password is the
                ' latest stored one plus that step, e.g. 4521 + 37 = 4558. The stored value must
                ' convert to a number, or the catch returns 0.
                intPassword = r.Next(1, 100)
                intPassword += myDataTable.Rows(0).Item(0)
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Return intPassword
            Else
                'NO PASSWORD VALUE STORED YET
                intPassword = 0
                MyOleDbConnection1.Close()
                Return intPassword
            End If
        Catch myException As Exception
            ' Any failure, including a stored password that is not numeric, yields 0. This is the
            ' same value as the empty-table case, so callers cannot tell the two apart.
            intPassword = 0
            MyOleDbConnection1.Close()
            Return intPassword
        End Try

    End Function

    'Debtor. Create a new session .this views the PC as busy
    Public Function CreateNewSessionDebtor(ByVal str_CustomerName As String, ByVal Str_PCName As String, ByVal int_PSWD As Integer, ByVal int_ShiftID As Integer, ByVal bl_loggedoff As Integer, ByVal bl_busy As Integer, ByVal str_employee As String) As Boolean

        ' Inserts one tblTempDebtors row for a new debtor session inside a transaction and returns
        ' True on commit. On a failure after the connection opens, it rolls back, shows a message
        ' and returns False. A failure to open the connection propagates to the caller.
        Dim mycmd As New OleDbCommand()
        Dim myReader As OleDbDataReader
        Dim str_sql As String
        Dim num_of_Records As Integer

        MyOleDbConnection1.Open()
        Dim myTrans As OleDbTransaction
        myTrans = MyOleDbConnection1.BeginTransaction()
        mycmd.Transaction = myTrans
        Try
            Dim strData As String = "?,?,?,?,?,?,?"
            str_sql = "Insert into tblTempDebtors (CustomerName,PCName,PPassword,ShiftID,loggedOff,Busy,employee) VALUES (" & strData & ")"
            mycmd.Parameters.AddWithValue("?", If(str_CustomerName, ""))
            mycmd.Parameters.AddWithValue("?", If(Str_PCName, ""))
            ' The numeric password is stored as text via CStr. LoggoffinDbaseDebtor and
            ' SetLoggedOffInTempDebtor later match PPassword against string arguments.
            mycmd.Parameters.AddWithValue("?", CStr(int_PSWD))
            ' This int_ShiftID is the method's parameter, which shadows the int_ShiftID used by
            ' the contract audit inserts, so the caller's shift is what gets stored.
            mycmd.Parameters.AddWithValue("?", int_ShiftID)
            mycmd.Parameters.AddWithValue("?", bl_loggedoff)
            mycmd.Parameters.AddWithValue("?", bl_busy)
            mycmd.Parameters.AddWithValue("?", If(str_employee, ""))

            'Execute Insert data
            mycmd.CommandText = str_sql
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            myTrans.Commit()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            myTrans.Rollback()
            MyOleDbConnection1.Close()
            CreateNewSessionDebtor = False
            MsgBox(myException.Message & " 11", MsgBoxStyle.Critical)
        End Try

    End Function

    ' Debtor. Get latest password and PCName and nameID
    Public Function getlatestDebtorNameID(ByVal str_PCName As String) As Array
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable
        Dim num_of_Records As Integer
        Dim r As New Random
        Dim str_latestDebtorValues(4) As String

        Try
            ' Picks the newest session for the given PC. The result is a five-slot array (indices
            ' 0 to 4) holding the password, the ID, the customer name, then "1" as a found flag;
            ' slot 4 is never set.
            str_sql = "Select top 1 PPassword,ID,CustomerName from tblTempDebtors where PCName= ? order by -ID"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", If(str_PCName, ""))
            myDataSet = New DataSet
            myDataSet.Dispose()
            num_of_Records = mydataAdapt.Fill(myDataSet)
            mydataAdapt.Dispose()
            myDataTable = myDataSet.Tables(0)

            If num_of_Records > 0 Then
                str_latestDebtorValues(0) = myDataTable.Rows(0).Item(0)
                str_latestDebtorValues(1) = myDataTable.Rows(0).Item(1)
                str_latestDebtorValues(2) = myDataTable.Rows(0).Item(2)
                str_latestDebtorValues(3) = "1"
                getlatestDebtorNameID = str_latestDebtorValues
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                'NO records found
                str_latestDebtorValues(0) = "-1"
                str_latestDebtorValues(1) = "-1"
                str_latestDebtorValues(2) = "-1"
                str_latestDebtorValues(3) = "-1"
                getlatestDebtorNameID = str_latestDebtorValues
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            End If
        Catch myException As Exception
            MsgBox(myException.Message, MsgBoxStyle.Critical)
            ' Errors show a message and then return the same all "-1" array as the not-found case.
            ' Slot 3 therefore only tells callers whether usable values came back, not why they
            ' did not.
            str_latestDebtorValues(0) = "-1"
            str_latestDebtorValues(1) = "-1"
            str_latestDebtorValues(2) = "-1"
            str_latestDebtorValues(3) = "-1"
            getlatestDebtorNameID = str_latestDebtorValues
            mydataAdapt?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function

    'Used also in Debtor details to edit debtor name and set logged on if PC is on again and re-show PC usage
    Public Function EditDebtor(ByVal strCustName As String, ByVal str_ID As String, ByVal bl_loggedoff As Integer, ByVal bl_busy As Integer) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String

        Try


            ' Updates one session by its ID. ExecuteNonQuery's row count is ignored, so True means
            ' the statement ran, even when no row has that ID.
            str_sql = "Update tblTempDebtors set CustomerName = ?, loggedOff = ?, Busy = ?  where ID = ?"
            mycmd.Parameters.AddWithValue("?", If(strCustName, ""))
            mycmd.Parameters.AddWithValue("?", bl_loggedoff)
            mycmd.Parameters.AddWithValue("?", bl_busy)
            ' CInt runs inside the Try, so a non-numeric str_ID shows a message and returns False
            ' without any update.
            mycmd.Parameters.AddWithValue("?", CInt(str_ID))

            'Execute update data
            mycmd.CommandText = str_sql
            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            MyOleDbConnection1.Close()
            EditDebtor = False
            MsgBox(myException.Message & " 12", MsgBoxStyle.Critical)
        End Try

    End Function

    'Debtor. Get time used per debtor
    Public Function getTblDebtorDetails(ByVal strPCName As String) As DataSet
        Dim Forward As Boolean = False
        Dim num_of_Records As Integer
        Dim mycmd As New OleDbCommand
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable

        Try


            ' Lists every session for the PC, newest first, with Timeusedup split into hh:mm:ss by
            ' the same alias chain as getDSPurchaseHistory; 59 seconds gives 00:00:59. The
            ' trailing ID column is the key that EditDebtor and getPCUseCreationDateTime take.
            str_sql = "Select PCName,PPassword,Timeusedup as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [TimeUsedUp], CustomerName, AcctCreationTime, ID  from tblTempDebtors where  PCName = ? order by -id"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            myDataSet = New DataSet
            num_of_Records = mydataAdapt.Fill(myDataSet, "XXX")
            ' Rows land in table "XXX". If Open fails, the catch returns myDataSet while it is
            ' still Nothing.
            MyOleDbConnection1.Close()
            Return myDataSet
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return myDataSet
        End Try

    End Function

    'Debtor. Set loggedoff to true. Good when PC has encountered a black screen
    Public Function LoggoffinDbaseDebtor(ByVal str_PCname As String, ByVal str_PSWD As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String

        Try

            ' The concatenation puts the literal '1' into the SQL; only the PC name and password
            ' are parameters. Every row matching both is marked logged off, and failures return
            ' False without a message.
            str_sql = "Update tblTempDebtors set LoggedOff = '" & 1 & "' where PCName = ? and ppassword = ?"
            mycmd.Parameters.AddWithValue("?", If(str_PCname, ""))
            mycmd.Parameters.AddWithValue("?", If(str_PSWD, ""))

            'Execute update data
            mycmd.CommandText = str_sql

            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

    'Debtor .Set loggedoff to true or false . depending on whether PC has just been poweredback on or not respectively.
    Public Function SetLoggedOffInTempDebtor(ByVal str_PSWD As String, ByVal str_logoff As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String

        Try

            ' Matches on password alone, so all rows sharing that password are updated, whatever
            ' their PC. Failures return False without a message.
            str_sql = "Update tblTempDebtors set LoggedOff = ? where PPassword = ?"
            mycmd.Parameters.AddWithValue("?", If(str_logoff, ""))
            mycmd.Parameters.AddWithValue("?", If(str_PSWD, ""))
            'Execute update data
            mycmd.CommandText = str_sql

            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

#Region "Products. Get price and product name"
    Public Function getProductandPrice() As DataTable

        Dim mydataAdapt As OleDbDataAdapter
        Dim num_of_Records As Integer
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable
        Dim mustShowtopupPswd As Boolean
        Dim str_sql As String

        Try

            mustShowtopupPswd = False


            ' Returns all products ordered by category. Both branches below return the same table,
            ' so an empty product list gives an empty DataTable rather than Nothing.
            str_sql = "Select productname, price,category,TaxPcnt from tblProductsforSale order by category"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            myDataSet = New DataSet
            num_of_Records = mydataAdapt.Fill(myDataSet)
            myDataTable = myDataSet.Tables(0)

            If num_of_Records > 0 Then
                getProductandPrice = myDataTable
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                getProductandPrice = myDataTable
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            End If
        Catch myException As Exception
            ' If the failure comes before Fill, myDataTable is still the empty table created at
            ' its declaration, so callers receive an empty table rather than Nothing.
            getProductandPrice = myDataTable
            mydataAdapt?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function
#End Region

#Region "Debtor.Add, edit, save productline"
    'Debtor. Get the other products sold on a debtor session
    Public Function getDSOtherproducts(ByVal strID As String) As DataSet

        Dim Forward As Boolean = False
        Dim num_of_Records As Integer
        Dim mycmd As New OleDbCommand
        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable

        Try
            ' Lists the product lines whose rlnID equals the given ID, newest first. Amount is
            ' price × quantity − discount rounded to 2 places, e.g. 12.50 × 3 − 2 = 35.50.
            str_sql = "Select productname, price, Quantity, Discount,Round(price*Quantity-Discount,2) as [Amount],Comment,ID,Category from tblTempDebtorSales where rlnID = ? order by -id"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", CInt(strID))
            myDataSet = New DataSet
            num_of_Records = mydataAdapt.Fill(myDataSet, "XXX")
            MyOleDbConnection1.Close()
            Return myDataSet
        Catch myException As Exception
            MyOleDbConnection1.Close()
            Return myDataSet
        End Try

    End Function

    'Debtor. Save a debtor productline transaction
    Public Function SaveproductlineDebtor(ByVal rlnID As String, ByVal strproductname As String, ByVal strPrice As String, ByVal strQTY As String, ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, ByVal str_employee As String, ByVal strCategory As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String
        Dim str_data As String

        Try

            Dim strData2 As String = "?,?,?,?,?,?,?,?,?"

            ' Nine positional values are bound in column order. rlnID is converted with CInt
            ' inside the Try, so a non-numeric value shows a message and returns False with
            ' nothing inserted.
            str_sql = "Insert into tblTempDebtorSales (rlnID,ProductName,Price,Quantity,Discount,Comment,ShiftID,Employee,category) VALUES (" & strData2 & ")"
            mycmd.Parameters.AddWithValue("?", CInt(rlnID))
            ' Appending a space stores a trailing blank after every product name and turns Nothing
            ' into a single space, so this value needs no If fallback.
            mycmd.Parameters.AddWithValue("?", strproductname & " ")
            mycmd.Parameters.AddWithValue("?", If(strPrice, ""))
            mycmd.Parameters.AddWithValue("?", If(strQTY, ""))
            mycmd.Parameters.AddWithValue("?", If(strDisc, ""))
            mycmd.Parameters.AddWithValue("?", If(strComment, ""))
            mycmd.Parameters.AddWithValue("?", If(str_ShiftID, ""))
            mycmd.Parameters.AddWithValue("?", If(str_employee, ""))
            mycmd.Parameters.AddWithValue("?", If(strCategory, ""))
            'Execute Insert data
            mycmd.CommandText = str_sql
            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            MyOleDbConnection1.Close()
            SaveproductlineDebtor = False
            MsgBox(myException.Message & " 13", MsgBoxStyle.Critical)
        End Try

    End Function

    'Debtor. Delete other product line ( tblTempDebtorSales)
    Public Function DeleteOtherProductline(ByVal str_ID As String) As Boolean

        Dim mycmd As New OleDbCommand()
        Dim str_sql As String
        Dim str_data As String

        Try

            ' Deletes a single product line by its own ID. A non-numeric ID fails CInt and returns
            ' False after a message.
            str_sql = "Delete from tblTempDebtorSales where ID = ?"
            mycmd.Parameters.AddWithValue("?", CInt(str_ID))

            'Execute delete data
            mycmd.CommandText = str_sql
            MyOleDbConnection1.Open()
            mycmd.Connection = MyOleDbConnection1
            mycmd.ExecuteNonQuery()
            mycmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch myException As Exception
            mycmd.Dispose()
            MyOleDbConnection1.Close()
            DeleteOtherProductline = False
            MsgBox(myException.Message & " 15", MsgBoxStyle.Critical)
        End Try

    End Function

    ' Debtor. Get PC use creation time and time used up
    Public Function getPCUseCreationDateTime(ByVal str_ID) As Array

        Dim str_sql As String
        Dim mydataAdapt As OleDbDataAdapter
        Dim myDataSet As DataSet
        Dim myDataTable As New DataTable
        Dim num_of_Records As Integer
        Dim r As New Random
        Dim str_latestDebtorValues(2) As String

        Try
            ' str_ID is untyped, so any value CInt can convert is accepted. The result has three
            ' slots (indices 0 to 2): creation time as text and time used, with slot 2 left unset.
            ' When the ID has no row or anything fails, slots 0 and 1 hold "-1".
            str_sql = "Select AcctCreationTime,Timeusedup from tblTempDebtors where ID = ?"

            MyOleDbConnection1.Open()
            mydataAdapt = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            mydataAdapt.SelectCommand.Parameters.AddWithValue("?", CInt(str_ID))
            myDataSet = New DataSet
            myDataSet.Dispose()
            num_of_Records = mydataAdapt.Fill(myDataSet)
            mydataAdapt.Dispose()
            myDataTable = myDataSet.Tables(0)

            If num_of_Records > 0 Then
                ' Format with an empty pattern turns the creation date/time into text before it is
                ' stored in the String array.
                str_latestDebtorValues(0) = Format(myDataTable.Rows(0).Item(0), "")
                str_latestDebtorValues(1) = myDataTable.Rows(0).Item(1)
                getPCUseCreationDateTime = str_latestDebtorValues
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                'NO records found
                str_latestDebtorValues(0) = "-1"
                str_latestDebtorValues(1) = "-1"
                getPCUseCreationDateTime = str_latestDebtorValues
                mydataAdapt.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            End If
        Catch myException As Exception
            str_latestDebtorValues(0) = "-1"
            str_latestDebtorValues(1) = "-1"
            getPCUseCreationDateTime = str_latestDebtorValues
            mydataAdapt?.Dispose()
            MyOleDbConnection1.Close()
        End Try

    End Function

#End Region 'Debtor add, edit and save productline

#End Region 'Prepaid customer stuff

End Class
