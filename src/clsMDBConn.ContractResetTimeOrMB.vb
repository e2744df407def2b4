' Resets prepaid contract balances in tblContractNames, either the time balance (the C methods) or
' the data balance (the D methods), for one username or for every contract. Each method first
' reads the contract row or rows into a DataTable over the shared MyOleDbConnection1. Then, inside
' one OleDb transaction, it writes an audit line to tblContractsModifications, a balancing row to
' tblContractPayments, and an UPDATE that zeroes the chosen counters. Audit and payment values
' come from the snapshot read before the transaction, so the order of the UPDATE and the payment
' insert does not change what is stored. The connection is opened at the start and closed on each
' return. Errors roll back, show a message box and report failure.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb


'Rev 6.0.x

Partial Public Class clsMDBConn

#Region "Reset contract balances"
    'Reset contract balances, Method C, the hard way zeroing the time balance in contractnames
    'Returns a boolean, True if succesfull
    'Method also succesfully resets balances for between transfers by inserting a modification
    Public Function resetSingleContractC(ByVal strUsername As String) As Boolean
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim dtExists As New DataTable
        Dim rowsFound As Integer
        Dim strSQL1, strActionName1, strSQL4C, _
        strContractsModificationsC, strActivity1, strHead, strTail, strSQL3CC As String
        Dim cmdADO As New OleDb.OleDbCommand
        Dim MyOleDbTrans As OleDb.OleDbTransaction = Nothing
        Dim cGeneral As ClsGeneral
        Dim strbandwidthState As String

        ' Open sits outside the Try, so a connection that fails to open throws to the caller
        ' instead of producing the message box and a False result.
        MyOleDbConnection1.Open()

        Try
            ' Column positions matter because every later Rows(0)(n) reads by index: 0 = total
            ' seconds, 1 = formatted MB text, 2 = username, 3 to 5 = names and FurtherID, 6 =
            ' contract ID, 7 = total bytes, 8 = Limitbandwidth. For example, Seconds 3000 and
            ' AddSeconds 600 give ttime 3600, and Bytes 2500000 plus AddBytes 500000 give bbytes
            ' 3000000 and Mbytes "3.0 MB".
            strSQL1 = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames where username = ?"
            da = New OleDb.OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            ' OleDb binds ? placeholders by position, not by name, so the "@Username" label is
            ' only descriptive. The order of AddWithValue calls must match the order of the ?
            ' marks.
            da.SelectCommand.Parameters.AddWithValue("@Username", strUsername)
            ds = New DataSet()
            ' If the username matches no row, the table is empty and Rows(0) below throws, so the
            ' Catch shows the message and the method returns False. With more than one match, only
            ' the first row is logged and offset, while the UPDATE zeroes every match.
            rowsFound = da.Fill(ds, "YYY")
            da.Dispose()
            dtExists = ds.Tables(0)

            cGeneral = New ClsGeneral

            'Contract modification to customer record and bandwidth balance
            If UCase(dtExists.Rows(0)(8)) = UCase("True") Then
                ' With Option Strict Off, UCase turns the Limitbandwidth value into text, so the
                ' test is against "TRUE". The flag itself is never changed here; it is only
                ' described in the audit text.
                strbandwidthState = "Bandwidth remained limited"
            Else : strbandwidthState = "Bandwidth remained unlimited"
            End If

            'Same script as in frmCafe used to reset contract minutes
            strTail = "; " & cGeneral.hhmmssConverter(dtExists.Rows(0)(0)) & "->00:00:00; " & dtExists.Rows(0)(1) & "->" & dtExists.Rows(0)(1) & " " & strbandwidthState
            ' The audit text carries the converted ttime followed by "->00:00:00", then the MB
            ' text on both sides of "->", recording that time went to zero while data stayed as it
            ' was.
            strHead = "Username: " & strUsername & strTail & "; " & "First name: " & dtExists.Rows(0)(3) & "; " & "Last name: " & dtExists.Rows(0)(4) & "; " & "FurtherID: " & dtExists.Rows(0)(5) & "; Staff member: " & g_str_employee
            ' Only ActionRecord is a ? parameter. The action name is a quoted literal and
            ' int_ShiftID is concatenated into the SQL, so the VALUES list is literal, ?, number
            ' in that order.
            strActionName1 = "'Contract reset - single customer for (time)',?," & int_ShiftID
            ' The transaction starts only after the read. cmdADO.Transaction must be set because
            ' OleDb will not run a command on a connection with a pending transaction unless the
            ' command is enlisted in it.
            MyOleDbTrans = MyOleDbConnection1.BeginTransaction()
            cmdADO.Transaction = MyOleDbTrans
            strContractsModificationsC = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strActionName1 & ")"
            cmdADO.CommandText = strContractsModificationsC
            cmdADO.Connection = MyOleDbConnection1
            ' cmdADO is reused for all three statements, so its parameters are cleared before each
            ' one to keep an earlier value from binding to the next ?.
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@ActionRecord", strHead)
            cmdADO.ExecuteNonQuery()

            'Contract minutes payment records. Also covers for MB= effectively reseting bandwidth balance as well
            strActivity1 = CInt(dtExists.Rows(0)(6)) & "," & (-CDbl(dtExists.Rows(0)(0))) & "," & 0 & "," & 0 & "," & int_ShiftID & ",?," & 0 & "," & CDbl(dtExists.Rows(0)(7)) & ""
            strSQL3CC = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strActivity1 & ")"
            cmdADO.CommandText = strSQL3CC
            cmdADO.Connection = MyOleDbConnection1
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@employee", g_str_employee)
            cmdADO.ExecuteNonQuery()

            'Reset time balance in contractNames table
            strSQL4C = "Update tblContractNames set Seconds = 0, AddSeconds = 0 where Username = ?"
            ' Zeroing both Seconds and AddSeconds matches the ttime sum that was logged and offset
            ' above. The byte columns are left untouched.
            cmdADO.CommandText = strSQL4C
            cmdADO.Connection = MyOleDbConnection1
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@Username", strUsername)
            cmdADO.ExecuteNonQuery()

            ' All three writes become visible together. If any ExecuteNonQuery throws, control
            ' jumps to the Catch before this Commit.
            MyOleDbTrans.Commit()

            MyOleDbConnection1.Close()
            Return True

        Catch myerror As Exception
            ' MyOleDbTrans is still Nothing if the failure happened during the read or while
            ' building the audit text, so the rollback runs only once a transaction exists.
            If MyOleDbTrans IsNot Nothing Then MyOleDbTrans.Rollback()
            MyOleDbConnection1.Close()
            ' The suffix in the message tells which reset routine failed.
            MsgBox(myerror.Message & " 200811-SingleC", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    'Reset contract balances, Method C, the hard way zeroing the time balances in contractnames
    'Returns -1 if succesfull, 0 otherwise
    Public Function resetAllContractbalancesC() As Integer
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim daExists As OleDb.OleDbDataReader = Nothing
        Dim dtExists As New DataTable
        Dim intRowsfound, x As Integer
        Dim strSQL1, strActionName1, strSQL4C, _
        strContractsModificationsC, strActivity1, strHead, strTail, strSQL3CC As String
        Dim cmdADO As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim MyOleDbTrans As OleDb.OleDbTransaction = Nothing
        Dim cGeneral As ClsGeneral
        Dim strbandwidthState As String

        ' As in the single version, a failed Open throws to the caller rather than returning 0.
        MyOleDbConnection1.Open()

        Try
            ' With no WHERE clause, every contract row is read and reset, using the same column
            ' layout as the single-customer query.
            strSQL1 = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames"
            da = New OleDb.OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            ds = New DataSet()
            intRowsfound = da.Fill(ds, "YYY")
            da.Dispose()
            dtExists = ds.Tables(0)

            intRowsfound = dtExists.Rows.Count
            ' An empty table returns 0, the same code as a failure, before any transaction is
            ' opened.
            If intRowsfound <= 0 Then
                MyOleDbConnection1.Close()
                Return (0)
            End If

            ' One transaction covers every row, so an error on any customer rolls back the resets
            ' already done for earlier customers in the loop.
            MyOleDbTrans = MyOleDbConnection1.BeginTransaction()
            cmdADO.Transaction = MyOleDbTrans

            For x = 0 To intRowsfound - 1

                cGeneral = New ClsGeneral
                'Contract modification to customer record and bandwidth balance
                If UCase(dtExists.Rows(x)(8)) = UCase("True") Then
                    strbandwidthState = "Bandwidth remained limited"
                Else
                    strbandwidthState = "Bandwidth remained unlimited"
                End If

                ' This text differs from the single version only in putting "; " before the
                ' bandwidth state and in taking the username from column 2 instead of the
                ' argument.
                strTail = "; " & cGeneral.hhmmssConverter(dtExists.Rows(x)(0)) & "->00:00:00; " & dtExists.Rows(x)(1) & "->" & dtExists.Rows(x)(1) & "; " & strbandwidthState
                strHead = "Username: " & dtExists.Rows(x)(2) & strTail & "; " & "First name: " & dtExists.Rows(x)(3) & "; " & "Last name: " & dtExists.Rows(x)(4) & "; " & "FurtherID: " & dtExists.Rows(x)(5) & "; Staff member: " & g_str_employee
                strActionName1 = "'Contract reset - All customers for (time)',?," & int_ShiftID
                strContractsModificationsC = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strActionName1 & ")"
                cmdADO.CommandText = strContractsModificationsC
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                cmdADO.Parameters.AddWithValue("@ActionRecord", strHead)
                cmdADO.ExecuteNonQuery()

                'Reset contract time balance
                strSQL4C = "Update tblContractNames set Seconds = 0, AddSeconds = 0 where Username = ?"
                cmdADO.CommandText = strSQL4C
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                ' The username comes from the snapshot row. If two rows share a username, each
                ' UPDATE zeroes both, and each row still gets its own audit and payment entry.
                cmdADO.Parameters.AddWithValue("@Username", dtExists.Rows(x)(2))
                cmdADO.ExecuteNonQuery()

                'Contract minutes payment records
                strActivity1 = CInt(dtExists.Rows(x)(6)) & "," & (-CDbl(dtExists.Rows(x)(0))) & "," & 0 & "," & 0 & "," & int_ShiftID & ",?," & 0 & "," & CDbl(dtExists.Rows(x)(7)) & ""
                strSQL3CC = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strActivity1 & ")"
                cmdADO.CommandText = strSQL3CC
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                cmdADO.Parameters.AddWithValue("@employee", g_str_employee)
                cmdADO.ExecuteNonQuery()

            Next

            ' Reaching this point means every row in the snapshot was logged, zeroed and offset.
            MyOleDbTrans.Commit()

            MyOleDbConnection1.Close()
            Return (-1)

        Catch myerror As Exception
            If MyOleDbTrans IsNot Nothing Then MyOleDbTrans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(myerror.Message & " 200811C-All", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            Return (0)
        End Try

    End Function


    'Reset contract balances, Method D
    'Returns a boolean, True if succesfull
    Public Function resetSingleContractD(ByVal strUsername As String) As Boolean
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim dtExists As New DataTable
        Dim rowsFound As Integer
        Dim strSQL1, strActionName1, strSQL4C, _
        strContractsModificationsC, strActivity1, strHead, strTail, strSQL3CC As String
        Dim cmdADO As New OleDb.OleDbCommand
        Dim MyOleDbTrans As OleDb.OleDbTransaction = Nothing
        Dim cGeneral As ClsGeneral
        Dim strbandwidthState As String

        MyOleDbConnection1.Open()

        Try
            ' This is the same read as in resetSingleContractC, with the same column positions,
            ' but the D path resets bytes instead of seconds.
            strSQL1 = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames where username = ?"
            da = New OleDb.OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            da.SelectCommand.Parameters.AddWithValue("@Username", strUsername)
            ds = New DataSet()
            rowsFound = da.Fill(ds, "YYY")
            da.Dispose()
            dtExists = ds.Tables(0)

            cGeneral = New ClsGeneral

            'Contract modification to customer record and bandwidth balance
            If UCase(dtExists.Rows(0)(8)) = UCase("True") Then
                strbandwidthState = "Bandwidth remained limited"
            Else : strbandwidthState = "Bandwidth remained unlimited"
            End If

            'Same script as in frmCafe used to reset contract minutes
            strTail = "; " & cGeneral.hhmmssConverter(dtExists.Rows(0)(0)) & "->" & cGeneral.hhmmssConverter(dtExists.Rows(0)(0)) & "; " & dtExists.Rows(0)(1) & "->0.0 MB " & strbandwidthState
            strHead = "Username: " & strUsername & strTail & "; " & "First name: " & dtExists.Rows(0)(3) & "; " & "Last name: " & dtExists.Rows(0)(4) & "; " & "FurtherID: " & dtExists.Rows(0)(5) & "; Staff member: " & g_str_employee
            ' As in the C version, the shift ID is concatenated into the SQL and ActionRecord is
            ' the only ? parameter.
            strActionName1 = "'Contract reset - single customer for (MB)',?," & int_ShiftID
            MyOleDbTrans = MyOleDbConnection1.BeginTransaction()
            cmdADO.Transaction = MyOleDbTrans
            strContractsModificationsC = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strActionName1 & ")"
            cmdADO.CommandText = strContractsModificationsC
            cmdADO.Connection = MyOleDbConnection1
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@ActionRecord", strHead)
            cmdADO.ExecuteNonQuery()

            'Contract minutes payment records
            strActivity1 = CInt(dtExists.Rows(0)(6)) & "," & 0 & "," & CDbl(dtExists.Rows(0)(0)) & "," & 0 & "," & int_ShiftID & ",?," & -CDbl(dtExists.Rows(0)(7)) & "," & 0 & ""
            strSQL3CC = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strActivity1 & ")"
            cmdADO.CommandText = strSQL3CC
            cmdADO.Connection = MyOleDbConnection1
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@employee", g_str_employee)
            cmdADO.ExecuteNonQuery()

            'Reset data balance in contractNames table
            strSQL4C = "Update tblContractNames set Bytes = 0, AddBytes = 0 where Username = ?"
            ' Bytes and AddBytes, the two parts of bbytes, are zeroed, while Seconds and
            ' AddSeconds stay as they are.
            cmdADO.CommandText = strSQL4C
            cmdADO.Connection = MyOleDbConnection1
            cmdADO.Parameters.Clear()
            cmdADO.Parameters.AddWithValue("@Username", strUsername)
            cmdADO.ExecuteNonQuery()

            MyOleDbTrans.Commit()

            MyOleDbConnection1.Close()
            Return True

        Catch myerror As Exception
            ' This uses the same rollback guard as the other methods, and its message carries the
            ' plain 200811 suffix.
            If MyOleDbTrans IsNot Nothing Then MyOleDbTrans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(myerror.Message & " 200811", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function


    'Reset contract balances, Method D, the hard way zeroing the data balances in contractnames
    'Returns -1 if succesfull, 0 otherwise
    Public Function resetAllContractbalancesD() As Integer
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim daExists As OleDb.OleDbDataReader = Nothing
        Dim dtExists As New DataTable
        Dim intRowsfound, x As Integer
        Dim strSQL1, strActionName1, strSQL4C, _
        strContractsModificationsC, strActivity1, strHead, strTail, strSQL3CC As String
        Dim cmdADO As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim MyOleDbTrans As OleDb.OleDbTransaction = Nothing
        Dim cGeneral As ClsGeneral
        Dim strbandwidthState As String

        MyOleDbConnection1.Open()

        Try
            strSQL1 = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames"
            da = New OleDb.OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            ds = New DataSet()
            intRowsfound = da.Fill(ds, "YYY")
            da.Dispose()
            dtExists = ds.Tables(0)

            ' As in the C bulk reset, a table with no contracts returns 0 without starting a
            ' transaction.
            intRowsfound = dtExists.Rows.Count
            If intRowsfound <= 0 Then
                MyOleDbConnection1.Close()
                Return (0)
            End If

            ' All rows share one transaction, so one failing row undoes the whole batch.
            MyOleDbTrans = MyOleDbConnection1.BeginTransaction()
            cmdADO.Transaction = MyOleDbTrans

            For x = 0 To intRowsfound - 1

                cGeneral = New ClsGeneral
                'Contract modification to customer record and bandwidth balance
                If UCase(dtExists.Rows(x)(8)) = UCase("True") Then
                    strbandwidthState = "Bandwidth remained limited"
                Else
                    strbandwidthState = "Bandwidth remained unlimited"
                End If

                ' Unlike the single D version, this text has a space after "0.0 MB" followed by ";
                ' " before the bandwidth state.
                strTail = "; " & cGeneral.hhmmssConverter(dtExists.Rows(x)(0)) & "->" & cGeneral.hhmmssConverter(dtExists.Rows(x)(0)) & "; " & dtExists.Rows(x)(1) & "->0.0 MB " & "; " & strbandwidthState
                strHead = "Username: " & dtExists.Rows(x)(2) & strTail & "; " & "First name: " & dtExists.Rows(x)(3) & "; " & "Last name: " & dtExists.Rows(x)(4) & "; " & "FurtherID: " & dtExists.Rows(x)(5) & "; Staff member: " & g_str_employee
                strActionName1 = "'Contract reset - All customers for (MB)',?," & int_ShiftID
                strContractsModificationsC = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strActionName1 & ")"
                cmdADO.CommandText = strContractsModificationsC
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                cmdADO.Parameters.AddWithValue("@ActionRecord", strHead)
                cmdADO.ExecuteNonQuery()

                'Reset contract data balance
                strSQL4C = "Update tblContractNames set Bytes = 0, AddBytes = 0  where Username = ?"
                cmdADO.CommandText = strSQL4C
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                ' Every row with this username has its bytes zeroed, even if it appears again
                ' later in the snapshot.
                cmdADO.Parameters.AddWithValue("@Username", dtExists.Rows(x)(2))
                cmdADO.ExecuteNonQuery()

                'Contract minutes payment records
                strActivity1 = CInt(dtExists.Rows(x)(6)) & "," & 0 & "," & CDbl(dtExists.Rows(x)(0)) & "," & 0 & "," & int_ShiftID & ",?," & -CDbl(dtExists.Rows(x)(7)) & "," & 0 & ""
                strSQL3CC = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strActivity1 & ")"
                cmdADO.CommandText = strSQL3CC
                cmdADO.Connection = MyOleDbConnection1
                cmdADO.Parameters.Clear()
                cmdADO.Parameters.AddWithValue("@employee", g_str_employee)
                cmdADO.ExecuteNonQuery()

            Next

            ' The commit happens only after every contract has its audit row, byte reset and
            ' payment row.
            MyOleDbTrans.Commit()

            MyOleDbConnection1.Close()
            Return (-1)

        Catch myerror As Exception
            If MyOleDbTrans IsNot Nothing Then MyOleDbTrans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(myerror.Message & " 200811D-All", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            Return (0)
        End Try

    End Function
#End Region

End Class
