' Database routines for contract accounts and registered PCs, run through the shared connection
' MyOleDbConnection1. Each method opens that connection at the start and closes it before
' returning, so a caller must not leave it open between calls. The reset methods read current
' balances first. Then, inside one transaction, they write audit or ledger rows and zero the
' Seconds, AddSeconds, Bytes and AddBytes counters. They commit only after every statement
' succeeds and roll back on an exception. The variants differ in scope (one username or every
' contract), in which tables record the reset, and in whether PPassword is set to the username.
Imports System.Data.OleDb
Partial Public Class clsMDBConn


#Region "Pc database table code"

    ''' <summary>
    ''' Returns True when the query returns at least one tblPCs row whose PCName equals the
    ''' argument, and False otherwise. Any exception also gives False, including Open failing
    ''' because the connection is already open.
    ''' </summary>
    Public Function checkifPCExistsInTblPCS(ByVal str_PCName As String) As Boolean
        Dim oledba As OleDbDataAdapter
        Dim ds_1 As System.Data.DataSet
        Dim rnd1 As System.Random = New Random()
        Dim datatable As New System.Data.DataTable
        Dim rowscount As Integer
        Dim str_random_adap As String
        Try
            Dim str_Command As String = "Select PCName from tblPCs where PCName = ?"
            MyOleDbConnection1.Open()

            oledba = New OleDbDataAdapter(str_Command, MyOleDbConnection1)
            ' OleDb binds parameters by position, so the "?" name is ignored. Nothing is sent as
            ' an empty string, so the parameter always has a value.
            oledba.SelectCommand.Parameters.AddWithValue("?", If(str_PCName, ""))
            ds_1 = New DataSet()
            ds_1.Dispose()
            ' Fill returns the number of rows added, and that count alone decides the result. Two
            ' matching rows for the same name still give True.
            rowscount = oledba.Fill(ds_1)
            oledba.Dispose()
            datatable = ds_1.Tables(0)
            If rowscount > 0 Then
                checkifPCExistsInTblPCS = True
                oledba.Dispose()
                MyOleDbConnection1.Close()
                Return checkifPCExistsInTblPCS
            Else
                checkifPCExistsInTblPCS = False
                oledba.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception

            ' Errors are swallowed here. A caller cannot tell a failed query apart from a PC that
            ' is not listed.
            checkifPCExistsInTblPCS = False
            oledba?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
#End Region

#Region "contract reset"
    ''' <summary>
    ''' Returns a table with MBytesBalance and Username for the contract with this ID. Bytes
    ''' 2,500,000 plus AddBytes 500,000 give MBytesBalance 3. No match and failure both come back as
    ''' a table without rows, so callers must check Rows.Count.
    ''' </summary>
    Public Function gettblContractmbbalance(ByVal strID As String) As DataTable
        Dim oledba As OleDbDataAdapter
        Dim ds_1 As System.Data.DataSet
        Dim datatable As New System.Data.DataTable
        Dim rowscount As Integer
        Try
            Dim str_HourlyFillRate As Double
            Dim blnValueFound As Boolean = False
            Dim str_SQLstatement, strGetmbbalance As String
            strGetmbbalance = "Select (bytes + AddBytes)/1000000 as MBytesBalance,Username from tblContractNames where ID = ?"
            MyOleDbConnection1.Open()
            oledba = New OleDbDataAdapter(strGetmbbalance, MyOleDbConnection1)
            ' strID must convert to Long. "12" becomes 12, while "abc" throws an invalid cast that
            ' is caught below.
            oledba.SelectCommand.Parameters.AddWithValue("?", CLng(strID))
            ds_1 = New DataSet()
            rowscount = oledba.Fill(ds_1)

            datatable = ds_1.Tables(0)
            ' Both branches return the same table. Only the closing of the adapter and connection
            ' happens on each path.
            If rowscount > 0 Then
                gettblContractmbbalance = datatable
                oledba.Dispose()
                MyOleDbConnection1.Close()
                Return gettblContractmbbalance
            Else
                gettblContractmbbalance = datatable
                oledba.Dispose()
                MyOleDbConnection1.Close()
            End If

        Catch
            ' If the failure came before Fill, this is the empty table created at declaration.
            gettblContractmbbalance = datatable
            oledba?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Zeroes one contract's time and byte balances and sets PPassword to the username. The reset
    ''' is recorded in tblContractsModifications and tblContractPayments. Returns True after commit.
    ''' On any error it returns False after a rollback (when a transaction was begun) and a message
    ''' box, instead of throwing.
    ''' </summary>
    Public Function resetSingleContract(ByVal strUsername As String) As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim oledba As OleDbDataAdapter
        Dim oleTrans As OleDbTransaction
        Dim ds As System.Data.DataSet
        Dim datatable As New System.Data.DataTable
        Dim ctr As Integer
        ' Open sits outside the Try, so a failure to open propagates to the caller instead of
        ' returning False.
        MyOleDbConnection1.Open()
        Try
            Dim strsql, strsqlModifs, strtblContract, strGetContractdetails, struPDATEcONTRACTzEROISED, strMbytesOutput As String
            Dim strtblPayments As String
            ' Later code reads this result by index, so the column order matters: 0 total seconds,
            ' 1 formatted MB text, 2 Username, 3 first name, 4 last name, 5 FurtherID, 6 ID, 7 raw
            ' byte total, 8 Limitbandwidth. Reordering the SELECT breaks every Rows(0)(n) lookup.
            strGetContractdetails = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames where username = ?"
            oledba = New OleDbDataAdapter(strGetContractdetails, MyOleDbConnection1)
            oledba.SelectCommand.Parameters.AddWithValue("?", strUsername)
            ds = New DataSet()
            ctr = oledba.Fill(ds, "YYY")
            oledba.Dispose()
            ' Rows(0) is read without a count check. An unknown username throws before the
            ' transaction starts, so nothing is written. With duplicate usernames, only the first
            ' row is logged and paid out, while the final UPDATE zeroes every matching row.
            datatable = ds.Tables(0)
            Dim objGeneral As New ClsGeneral
            Dim strlimitbandwidth As String
            ' Limitbandwidth is compared as text, ignoring case. A Boolean True converts to "True"
            ' and matches; any other value is reported as unlimited.
            If UCase(datatable.Rows(0)(8)) = UCase("True") Then
                strlimitbandwidth = "Bandwidth remained limited"
            Else
                strlimitbandwidth = "Bandwidth remained unlimited"
            End If
            ' For 3600 seconds and "2.5 MB", this yields "; <converted 3600>->00:00:00; 2.5
            ' MB->0.0 MB; Bandwidth remained limited; Password was reset to equate the username".
            strMbytesOutput = "; " & objGeneral.hhmmssConverter(datatable.Rows(0)(0)) & "->00:00:00; " & datatable.Rows(0)(1) & "->0.0 MB" & "; " & strlimitbandwidth & "; Password was reset to equate the username"
            strtblContract = "Username: " & strUsername & strMbytesOutput & "; First name: " & datatable.Rows(0)(3) & "; Last name: " &
              datatable.Rows(0)(4) & "; FurtherID: " & datatable.Rows(0)(5) & "; Staff member: " & g_str_employee
            ' The action name is an inline literal and the audit text goes in as the parameter.
            ' The shift ID is concatenated into the SQL as a number.
            strsql = "'Contract reset - single customer for (time/MB/PSWD)',?," & int_ShiftID
            ' The transaction starts only after the read. OleDb requires each command run on a
            ' connection with a pending transaction to carry that transaction, hence the
            ' assignment to cmd.Transaction.
            oleTrans = MyOleDbConnection1.BeginTransaction()
            cmd.Transaction = oleTrans
            strsqlModifs = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strsql & ")"
            cmd.CommandText = strsqlModifs
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", strtblContract)
            cmd.ExecuteNonQuery()
            ' This builds a ledger row that cancels the balances. SecondsBought is minus the
            ' current seconds and MBbought is minus the raw byte total from column 7, which is not
            ' divided by 1000000. SecondsBalance, Amount and MBbalance are 0. For ID 42, 3600
            ' seconds and 2,500,000 bytes, the values are "42,-3600,0,0,<shift>,?,-2500000,0".
            strtblPayments = CInt(datatable.Rows(0)(6)) & "," & -CDbl(datatable.Rows(0)(0)) & "," & CDbl(0) & "," & CDbl(0) & "," & int_ShiftID & ",?," & -CDbl(datatable.Rows(0)(7)) & "," & CDbl(0) & ""
            strsqlModifs = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strtblPayments & ")"
            cmd.CommandText = strsqlModifs
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", g_str_employee)
            cmd.ExecuteNonQuery()
            ' The two placeholders are filled in order. The first sets PPassword and the second
            ' matches Username, so the username is added twice below.
            struPDATEcONTRACTzEROISED = "Update tblContractNames set Seconds = 0, AddSeconds = 0, Bytes = 0, AddBytes = 0,  PPassword = ? where Username = ?"
            cmd.CommandText = struPDATEcONTRACTzEROISED
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", strUsername)
            cmd.Parameters.AddWithValue("?", strUsername)
            cmd.ExecuteNonQuery()
            ' Commit comes after all three statements, so the log row, the ledger row and the
            ' zeroing are kept together or not at all.
            oleTrans.Commit()
            MyOleDbConnection1.Close()
            resetSingleContract = True
        Catch ex As Exception
            ' oleTrans is still Nothing when the failure happened before BeginTransaction, for
            ' example when no row was found.
            If oleTrans IsNot Nothing Then oleTrans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " 200811", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            resetSingleContract = False
        End Try
    End Function
    ''' <summary>
    ''' Applies the single-contract reset (log row, zeroing with PPassword = username, ledger row)
    ''' to every row of tblContractNames in one transaction. Returns False when the table has no
    ''' rows or on error, and True after commit.
    ''' </summary>
    Public Function resetAllContract() As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim oledba As OleDbDataAdapter
        Dim oleTrans As OleDbTransaction
        Dim dreader As OleDbDataReader
        Dim ds As System.Data.DataSet
        Dim datatable As New System.Data.DataTable
        Dim ctr As Integer
        dreader = Nothing
        MyOleDbConnection1.Open()
        Try
            Dim strsql, strsqlModifs, strtblContract, strGetContractdetails, struPDATEcONTRACTzEROISED, strMbytesOutput As String
            Dim strtblPayments As String
            ' This uses the same column order as the single-contract query, so indices 0 to 8 mean
            ' the same here.
            strGetContractdetails = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames"
            oledba = New OleDbDataAdapter(strGetContractdetails, MyOleDbConnection1)
            ds = New DataSet()
            ctr = oledba.Fill(ds, "YYY")
            oledba.Dispose()
            datatable = ds.Tables(0)
            ' ctr is reused and now holds the row count, which bounds the loop.
            ctr = datatable.Rows.Count
            If ctr > 0 Then
                oleTrans = MyOleDbConnection1.BeginTransaction()
                cmd.Transaction = oleTrans
                ' All rows share one transaction. An error on any contract rolls back the changes
                ' for every contract, including those already processed.
                For inicntr As Integer = 0 To ctr - 1
                    Dim objGeneral As New ClsGeneral
                    Dim strlimitbandwidth As String
                    If UCase(datatable.Rows(inicntr)(8)) = UCase("True") Then
                        strlimitbandwidth = "Bandwidth remained limited"
                    Else
                        strlimitbandwidth = "Bandwidth remained unlimited"
                    End If
                    strMbytesOutput = "; " & objGeneral.hhmmssConverter(datatable.Rows(inicntr)(0)) & "->00:00:00; " & datatable.Rows(inicntr)(1) & "->0.0 MB" & "; " & strlimitbandwidth & ";  Password was reset to equate the username"
                    strtblContract = "Username: " & datatable.Rows(inicntr)(2) & strMbytesOutput & "; First name: " & datatable.Rows(inicntr)(3) & "; Last name: " & datatable.Rows(inicntr)(4) & "; FurtherID: " & datatable.Rows(inicntr)(5) & "; Staff member: " & g_str_employee
                    strsql = "'Contract reset - All customers for (time/MB/PSWD)',?," & int_ShiftID
                    strsqlModifs = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strsql & ")"
                    cmd.CommandText = strsqlModifs
                    cmd.Connection = MyOleDbConnection1
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", strtblContract)
                    cmd.ExecuteNonQuery()
                    struPDATEcONTRACTzEROISED = "Update tblContractNames set Seconds = 0, AddSeconds = 0, Bytes = 0, AddBytes = 0,  PPassword = ? where Username = ?"
                    cmd.CommandText = struPDATEcONTRACTzEROISED
                    cmd.Connection = MyOleDbConnection1
                    cmd.Parameters.Clear()
                    ' Column 2, the username, fills both the PPassword value and the WHERE match.
                    cmd.Parameters.AddWithValue("?", datatable.Rows(inicntr)(2))
                    cmd.Parameters.AddWithValue("?", datatable.Rows(inicntr)(2))
                    cmd.ExecuteNonQuery()
                    strtblPayments = CInt(datatable.Rows(inicntr)(6)) & "," & -CDbl(datatable.Rows(inicntr)(0)) & "," & CDbl(0) & "," & CDbl(0) & "," & int_ShiftID & ",?," & -CDbl(datatable.Rows(inicntr)(7)) & "," & CDbl(0) & ""
                    strsqlModifs = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strtblPayments & ")"
                    cmd.CommandText = strsqlModifs
                    cmd.Connection = MyOleDbConnection1
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("?", g_str_employee)
                    cmd.ExecuteNonQuery()
                Next
                oleTrans.Commit()
                MyOleDbConnection1.Close()
                resetAllContract = True
            Else
                MyOleDbConnection1.Close()
                resetAllContract = False
            End If
        Catch ex As Exception
            ' The null-conditional call covers failures before BeginTransaction, such as a failed
            ' read.
            oleTrans?.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " 200811", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            resetAllContract = False
        End Try
    End Function

    ''' <summary>
    ''' Works like resetSingleContract, with three differences: it leaves PPassword unchanged, logs
    ''' the action as "(time/MB)", and its audit text has no password sentence. The same rules apply
    ''' for a missing row, duplicate usernames and rollback.
    ''' </summary>
    Public Function resetSingleContractB(ByVal strUsername As String) As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand()
        Dim oledba As OleDbDataAdapter
        Dim oleTrans As OleDbTransaction
        Dim ds As System.Data.DataSet
        Dim datatable As New System.Data.DataTable
        Dim ctr As Integer
        MyOleDbConnection1.Open()
        Try
            Dim strsql, strsqlModifs, strtblContract, strGetContractdetails, struPDATEcONTRACTzEROISED, strMbytesOutput As String
            Dim strtblPayments As String
            strGetContractdetails = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames where username = ?"
            oledba = New OleDbDataAdapter(strGetContractdetails, MyOleDbConnection1)
            oledba.SelectCommand.Parameters.AddWithValue("?", strUsername)
            ds = New DataSet()
            ctr = oledba.Fill(ds, "YYY")
            oledba.Dispose()
            datatable = ds.Tables(0)
            Dim objGeneral As New ClsGeneral
            Dim strlimitbandwidth As String
            If UCase(datatable.Rows(0)(8)) = UCase("True") Then
                strlimitbandwidth = "Bandwidth remained limited"
            Else
                strlimitbandwidth = "Bandwidth remained unlimited"
            End If
            ' Here the bandwidth note is joined with a space instead of "; ", so it runs on
            ' directly after "->0.0 MB".
            strMbytesOutput = "; " & objGeneral.hhmmssConverter(datatable.Rows(0)(0)) & "->00:00:00; " & datatable.Rows(0)(1) & "->0.0 MB" & " " & strlimitbandwidth
            strtblContract = "Username: " & strUsername & strMbytesOutput & "; First name: " & datatable.Rows(0)(3) & "; Last name: " &
              datatable.Rows(0)(4) & "; FurtherID: " & datatable.Rows(0)(5) & "; Staff member: " & g_str_employee
            strsql = "'Contract reset - single customer for (time/MB)',?," & int_ShiftID
            oleTrans = MyOleDbConnection1.BeginTransaction()
            cmd.Transaction = oleTrans
            strsqlModifs = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strsql & ")"
            cmd.CommandText = strsqlModifs
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", strtblContract)
            cmd.ExecuteNonQuery()
            strtblPayments = CInt(datatable.Rows(0)(6)) & "," & -CDbl(datatable.Rows(0)(0)) & "," & CDbl(0) & "," & CDbl(0) & "," & int_ShiftID & ",?," & -CDbl(datatable.Rows(0)(7)) & "," & CDbl(0) & ""
            strsqlModifs = "Insert into tblContractPayments (ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) VALUES (" & strtblPayments & ")"
            cmd.CommandText = strsqlModifs
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", g_str_employee)
            cmd.ExecuteNonQuery()
            ' There is only one placeholder, so a single parameter is added below.
            struPDATEcONTRACTzEROISED = "Update tblContractNames set Seconds = 0, AddSeconds = 0, Bytes = 0, AddBytes = 0 where Username = ?"
            cmd.CommandText = struPDATEcONTRACTzEROISED
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", strUsername)
            cmd.ExecuteNonQuery()
            oleTrans.Commit()
            MyOleDbConnection1.Close()
            resetSingleContractB = True
        Catch ex As Exception
            If oleTrans IsNot Nothing Then oleTrans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " 200811", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            resetSingleContractB = False
        End Try
    End Function


    ''' <summary>
    ''' Resets every contract and records each one as a tblSales row instead of using the
    ''' modifications and payments tables. Returns 0 when there are no contracts, 1 after commit,
    ''' and -1 on any error. The two catch blocks distinguish failures inside the transaction from
    ''' failures before it.
    ''' </summary>
    Public Function resetAllContractbalances() As Integer
        Dim cmd As OleDbCommand = New OleDbCommand() 'used to run db commands
        Dim oledba As OleDbDataAdapter
        Dim oleTrans As OleDbTransaction
        Dim ds As System.Data.DataSet
        Dim datatable As New System.Data.DataTable
        Dim objgen As New ClsGeneral
        Dim f As Integer
        Dim ctr As Integer
        Dim strsql, struPDATEcONTRACTzEROISED, strSalesEntry As String
        Try
            MyOleDbConnection1.Open()
            ' Column order is 0 username, 1 total seconds, 2 formatted MB text; the sales loop
            ' reads these by index.
            strsql = "Select username, Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes from tblContractNames"
            oledba = New OleDbDataAdapter(strsql, MyOleDbConnection1)
            ds = New DataSet()
            ctr = oledba.Fill(ds, "YYY")
            oledba.Dispose()
            datatable = ds.Tables(0)
            ' Fill never returns a negative count, so any nonzero ctr takes the ElseIf branch.
            If ctr = 0 Then
                MyOleDbConnection1.Close()
                resetAllContractbalances = 0
                Exit Function
            ElseIf ctr > 0 Then
                Try
                    oleTrans = MyOleDbConnection1.BeginTransaction()
                    cmd.Transaction = oleTrans
                    For f = 0 To ctr - 1
                        ' The value list maps to shiftID, ProductName = username parameter,
                        ' ProductCatGry = fixed literal, qnty = time/MB parameter, Amount = 0, and
                        ' employee parameter.
                        strSalesEntry = int_ShiftID & ",?,'" & "Contract reset - All customers for (time/MB/PSWD)" & "',?" & ",0,?"
                        strsql = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,employee) VALUES (" & strSalesEntry & ")"
                        cmd.CommandText = strsql
                        cmd.Connection = MyOleDbConnection1
                        cmd.Parameters.Clear()
                        ' Concatenating with "" turns a DBNull username into an empty string
                        ' instead of passing DBNull.
                        cmd.Parameters.AddWithValue("?", datatable.Rows(f)(0) & "")
                        ' The qnty text combines the converted seconds with the MB text, for
                        ' example "<converted 3600>/2.5 MB".
                        cmd.Parameters.AddWithValue("?", objgen.hhmmssConverter(datatable.Rows(f)(1)) & "/" & datatable.Rows(f)(2))
                        cmd.Parameters.AddWithValue("?", g_str_employee)
                        cmd.ExecuteNonQuery()
                    Next
                    ' A single UPDATE with no WHERE clause zeroes every row. It copies each row's
                    ' own Username into PPassword within the SQL, so no parameters are needed.
                    struPDATEcONTRACTzEROISED = "Update tblContractNames set Seconds = 0, AddSeconds = 0,Bytes = 0, AddBytes = 0, PPassword = Username"
                    cmd.CommandText = struPDATEcONTRACTzEROISED
                    cmd.Connection = MyOleDbConnection1
                    cmd.Parameters.Clear()
                    cmd.ExecuteNonQuery()
                    oleTrans.Commit()
                    MyOleDbConnection1.Close()
                    resetAllContractbalances = 1
                    Exit Function
                Catch ex As Exception
                    ' The inner catch handles failures after the transaction began and undoes
                    ' every sales row and the zeroing. The outer catch below handles open and read
                    ' failures, which occur before any transaction exists.
                    oleTrans?.Rollback()
                    MyOleDbConnection1.Close()
                    MsgBox(ex.Message & " 20083", MsgBoxStyle.Critical)
                    resetAllContractbalances = -1
                    Exit Function
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " 20084", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            resetAllContractbalances = -1
        End Try
    End Function
#End Region

End Class
