' Wraps the class's OleDb connection, MyOleDbConnection1, with functions that read and update
' session and account rows in tblTemp, tblTempDebtors, tblContractNames, tblContractPCUse, tblPCs
' and tblSales. Each function opens the shared connection, runs its select, update or insert, and
' closes the connection before returning. An OleDbConnection cannot be opened while it is already
' open, so calls must run one at a time. Lookups return comma-joined strings, or defaults such as
' "No,0", "0,0" or "-1", and updates return True or False. Exceptions inside the Try blocks are
' turned into these failure values.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Data
Imports System.Object
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Management
Imports System.Timers.Timer
Partial Public Class clsMDBConn
    ''' <summary>
    ''' Finds the active tblTemp session for this PC and password: AddTime above zero and loggedOff
    ''' = 0. A match returns "Yes" followed by columns 0 and 2 to 9, skipping PCname at index 1. For
    ''' example, AddTime 3600 gives "Yes,3600,&lt;blackprint&gt;,...,&lt;AddMB&gt;". No match, or
    ''' any database error, gives "No,0".
    ''' </summary>
    Public Function logonn(ByVal strpassowrd As String, ByVal strPcname As String) As String
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim rn As New Random
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Try
            ' The index reads below depend on this column order, so reordering the select list
            ' changes the meaning of every field in the returned string.
            STrselect = "Select AddTime,PCname,blackprint,colorprint,MBuploads,MBDownloads,LimitMB,MBLimit,timeused,AddMB from tblTemp where PCname = ? and Addtime > 0 and loggedOff = 0  and ppassword = ?"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            ' OleDb binds ? placeholders by position, not by name, so PCname must be added before
            ' the password to match the WHERE clause. A null argument is sent as "".
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPcname, ""))
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))
            Mydatasetext = New DataSet
            ' Fill returns the number of rows loaded. If several rows match, only the first is
            ' used.
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                ' Val checks AddTime numerically a second time, although the query already filters
                ' Addtime > 0.
                If Val(mytable.Rows(0)(0)) > 0 Then
                    logonn = "Yes" & "," & mytable.Rows(0)(0) & "," & mytable.Rows(0)(2) & "," & mytable.Rows(0)(3) & "," & mytable.Rows(0)(4) & "," & mytable.Rows(0)(5) & "," & mytable.Rows(0)(6) & "," & mytable.Rows(0)(7) & "," & mytable.Rows(0)(8) & "," & mytable.Rows(0)(9)
                    ' Cleanup happens before Exit Function because the shared connection must be
                    ' closed for the next call's Open to succeed.
                    myoleDbDataAdapter.Dispose()
                    MyOleDbConnection1.Close()
                    Exit Function
                End If
            End If
            logonn = "No" & "," & "0"
            myoleDbDataAdapter.Dispose()
            MyOleDbConnection1.Close()
        Catch
            logonn = "No" & "," & "0"
            ' The ?. guard is needed because the adapter is still Nothing when Open itself throws.
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Checks for a logged-on tblTempDebtors row for this PC and password. Unlike logonn, no time
    ''' column is filtered, so any matching row gives "Yes," followed by its Timeusedup value.
    ''' Otherwise the result is "No,0".
    ''' </summary>
    Public Function logonnDebtor(ByVal strpassowrd As String, ByVal strPcname As String) As String
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim rn As New Random
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Try
            STrselect = "Select Timeusedup from tblTempDebtors where PCname = ? and loggedOff = 0  and ppassword = ?"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPcname, ""))
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))
            Mydatasetext = New DataSet
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                ' Timeusedup is the value that UploadtimeInTempDebtors keeps overwriting during a
                ' session.
                logonnDebtor = "Yes" & "," & mytable.Rows(0)(0)
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            End If
            logonnDebtor = "No" & "," & "0"
            myoleDbDataAdapter.Dispose()
            MyOleDbConnection1.Close()
        Catch
            logonnDebtor = "No" & "," & "0"
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Validates contract credentials and reports three outcomes. A positive total time gives
    ''' "Yes,&lt;seconds&gt;,&lt;bytes&gt;,&lt;flag&gt;". A matching row with no time left gives
    ''' "Exp". No active match, or an error, gives "WrongPSWD".
    ''' </summary>
    Public Function logonnContract(ByVal strpassowrd As String, ByVal strUsername As String) As String
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim rn As New Random
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Dim strADD As String
        strADD = "1"
        Try
            ' ttime and bbytes add the pending Add columns to the current balances. For example,
            ' AddSeconds 600 plus Seconds 1200 gives 1800. IIF turns the Limitbandwidth boolean
            ' into 1 or 0. The password placeholder comes first here, so the parameter order below
            ' is password then username.
            STrselect = "Select AddSeconds + Seconds as ttime, AddBytes + Bytes as bbytes,IIF(Limitbandwidth=True,1,0) from tblContractNames where  ppassword = ? and username = ? and AActive = true"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strUsername, ""))
            Mydatasetext = New DataSet
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                ' A total of zero or less takes the "Exp" branch, even though the credentials
                ' matched.
                If Val(mytable.Rows(0)(0)) > 0 Then
                    logonnContract = "Yes" & "," & mytable.Rows(0)(0) & "," & mytable.Rows(0)(1) & "," & mytable.Rows(0)(2)
                    myoleDbDataAdapter.Dispose()
                    MyOleDbConnection1.Close()
                    Exit Function
                Else
                    logonnContract = "Exp"
                    myoleDbDataAdapter.Dispose()
                    MyOleDbConnection1.Close()
                    Exit Function
                End If
            End If
            ' A database error also ends here, so callers see the same result for a failure as for
            ' a wrong password.
            logonnContract = "WrongPSWD"
            myoleDbDataAdapter.Dispose()
            MyOleDbConnection1.Close()
        Catch
            logonnContract = "WrongPSWD"
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Overwrites Addtime, rather than adding to it, on the tblTemp row matching this password and
    ''' PC. The number goes into the SQL text as a quoted literal, while the keys are bound as
    ''' parameters.
    ''' </summary>
    Public Function AddTimeOld(ByVal strpassowrd As String, ByVal inttime As Integer, ByVal strPCName As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            strupdate = "Update tblTemp set Addtime = '" & inttime & "' where ppassword = ? and PCName = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(strpassowrd, ""))
            cmd.Parameters.AddWithValue("?", If(strPCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            ' The row count from ExecuteNonQuery is ignored, so True means the statement ran, not
            ' that any row changed. The same holds for every update function here.
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            AddTimeOld = True
        Catch
            MyOleDbConnection1.Close()
            AddTimeOld = False
        End Try
    End Function
    ''' <summary>
    ''' Like AddTimeOld, but it also replaces AddMB. CheckAddTime later reads both values back as
    ''' "AddTime,AddMB".
    ''' </summary>
    Public Function AddTime(ByVal strpassowrd As String, ByVal inttime As Integer, ByVal strPCName As String, ByVal dblMB As Double) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            strupdate = "Update tblTemp set Addtime = '" & inttime & "', AddMB = '" & dblMB & "' where ppassword = ? and PCName = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(strpassowrd, ""))
            cmd.Parameters.AddWithValue("?", If(strPCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            AddTime = True
        Catch
            MyOleDbConnection1.Close()
            AddTime = False
        End Try
    End Function
    ''' <summary>
    ''' Sets the pending AddSeconds and AddBytes for a contract user, replacing any earlier pending
    ''' amounts. TransferAddSecUpdatePCName later folds them into Seconds and Bytes.
    ''' </summary>
    Public Function AddTimeContract(ByVal str_Username As String, ByVal inttime As Integer, ByVal intBytes As Integer) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            strupdate = "Update tblContractNames set AddSeconds = '" & inttime & "', AddBytes = '" & intBytes & "' where username = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(str_Username, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            AddTimeContract = True
        Catch
            MyOleDbConnection1.Close()
            AddTimeContract = False
        End Try
    End Function
    ''' <summary>
    ''' Stores the remaining seconds for the user's row that is logged on at this PC. Bytes is left
    ''' unchanged, in contrast to UploadtimeInContract.
    ''' </summary>
    Public Function UploadtimeInContractUnlimitedMB(ByVal strUsername As String, ByVal inttime As Integer, ByVal str_PCName As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            ' A negative balance is stored as 0; for example, -5 becomes 0. This keeps the
            ' logonnContract total from going below zero because of this column.
            If inttime < 0 Then inttime = 0
            strupdate = "Update tblContractNames set Seconds = '" & inttime & "' where Username = ? and loggedOff=0 and PCName = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(strUsername, ""))
            cmd.Parameters.AddWithValue("?", If(str_PCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UploadtimeInContractUnlimitedMB = True
        Catch
            MyOleDbConnection1.Close()
            UploadtimeInContractUnlimitedMB = False
        End Try
    End Function
    ''' <summary>
    ''' Writes the balance snapshot to one tblContractPCUse row, chosen by ID. dbl_bbytesBal goes
    ''' into UsedMB.
    ''' </summary>
    Public Function UpdateinTblContractPCUseUnlimitedMB(ByVal str_ID As String, ByVal str_Timebal As String, ByVal dbl_bbytesBal As Double, ByVal int_Colourpages As Integer, ByVal int_Blackwhitepges As Integer) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            strupdate = "Update tblContractPCUse set balancesec = ?, UsedMB = '" & dbl_bbytesBal & "', Colourpages = '" & int_Colourpages & "', Blackwhitepges = '" & int_Blackwhitepges & "'  where ID = ?"
            cmd.CommandText = strupdate
            ' balancesec is the first placeholder and ID the second, so str_Timebal must be added
            ' before str_ID.
            cmd.Parameters.AddWithValue("?", If(str_Timebal, ""))
            cmd.Parameters.AddWithValue("?", If(str_ID, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UpdateinTblContractPCUseUnlimitedMB = True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            UpdateinTblContractPCUseUnlimitedMB = False
        End Try
    End Function
    ''' <summary>
    ''' Adds purchased time and MB to tblTemp and records the sale in tblSales inside one
    ''' transaction. Either both changes commit or neither does. On failure it rolls back, shows the
    ''' error message with " 1" appended, and returns False.
    ''' </summary>
    Public Function AddMoreTime(ByVal strpassowrd As String, ByVal int_timetoAdd As Integer, ByVal Str_PCName As String, ByVal str_Productname As String, ByVal str_productCat As String, ByVal dbl_Cost As Double, ByVal str_employee As String, ByVal dbl_MBtoAdd As Double) As Boolean
        Dim strupdate As String
        Dim StrSales As String
        Dim strSalesES As String
        Dim cmd As OleDbCommand = New OleDbCommand
        ' Open and BeginTransaction sit outside the Try, so a failure at this point reaches the
        ' caller as an exception instead of returning False.
        MyOleDbConnection1.Open()
        Dim trans As OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        ' OleDb refuses to execute a command on a connection with a pending transaction unless the
        ' command carries that transaction.
        cmd.Transaction = trans
        Try
            ' Increments instead of overwriting: Addtime 1800 with int_timetoAdd 600 becomes 2400.
            ' It also clears LoggedOff and records the employee. The row is matched by password
            ' alone, so every tblTemp row with that password is changed, whatever its PCName.
            strupdate = "Update tblTemp set Addtime = Addtime + '" & int_timetoAdd & "',AddMB = AddMB + '" & dbl_MBtoAdd & "', LoggedOff ='0', employee = ? where ppassword = ?"
            ' shiftID comes from the class's int_ShiftID, qnty is always 1 and Amount is dbl_Cost.
            ' The three ? placeholders take the product name, category and employee, in that
            ' order.
            strSalesES = "'" & int_ShiftID & "',?,?,'" & 1 & "','" & dbl_Cost & "',?"
            StrSales = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,employee) VALUES (" & strSalesES & ")"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(str_employee, ""))
            cmd.Parameters.AddWithValue("?", If(strpassowrd, ""))
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            cmd.CommandText = StrSales
            ' The parameters are cleared so the insert's three values bind from the first
            ' placeholder. Otherwise the two update parameters would take those positions.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", If(str_Productname, ""))
            cmd.Parameters.AddWithValue("?", If(str_productCat, ""))
            cmd.Parameters.AddWithValue("?", If(str_employee, ""))
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            trans.Commit()
            MyOleDbConnection1.Close()
            AddMoreTime = True
        Catch ex As Exception
            ' Rolling back here undoes the tblTemp increment when the sales insert fails, so time
            ' is never granted without a matching sale row.
            trans.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " 1", MsgBoxStyle.Critical)
            AddMoreTime = False
        End Try
    End Function
    ''' <summary>
    ''' Moves a contract user's pending AddSeconds and AddBytes into Seconds and Bytes, zeroes the
    ''' pending columns, marks the user logged on and records the PC. For example, Seconds 1000 and
    ''' AddSeconds 300 become Seconds 1300 and AddSeconds 0. It returns False when the username is
    ''' not found or an error occurs.
    ''' </summary>
    Public Function TransferAddSecUpdatePCName(ByVal str_PCName As String, ByVal Str_Username As String) As Boolean
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Dim strAdd As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            STrselect = "Select AddSeconds,AddBytes from tblContractNames where " & "Username = ?"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(Str_Username, ""))
            Mydatasetext = New DataSet
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                ' The pending amounts just read are embedded as quoted literals. The PC name and
                ' username are bound in SET-then-WHERE order.
                strAdd = "Update tblContractNames set loggedOff = '0', Seconds = Seconds + '" & mytable.Rows(0)(0) & "', Bytes = Bytes + '" & mytable.Rows(0)(1) & "', AddSeconds ='0',AddBytes = '0', PCName = ? where Username = ?"
                cmd.CommandText = strAdd
                cmd.Parameters.AddWithValue("?", If(str_PCName, ""))
                cmd.Parameters.AddWithValue("?", If(Str_Username, ""))
                cmd.Connection = MyOleDbConnection1
                ' The update reuses the connection the adapter opened, so both statements run
                ' within one Open/Close pair.
                cmd.ExecuteNonQuery()
                TransferAddSecUpdatePCName = True
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                TransferAddSecUpdatePCName = False
            End If

            myoleDbDataAdapter.Dispose()
            MyOleDbConnection1.Close()
        Catch
            TransferAddSecUpdatePCName = False
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes the current usage snapshot into the tblTemp row that is logged on for this password
    ''' and PC. A negative duration is stored as 0.
    ''' </summary>
    Public Function UploadtimeInTemp(ByVal strpassowrd As String, ByVal inttime As Integer, ByVal str_PCName As String, ByVal strBlackprint As String, ByVal strColorprint As String, ByVal strMBUploads As String, ByVal strMBDownloads As String, ByVal strLimitMB As String, ByVal strMBLimit As String, ByVal strTimeUSed As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            If inttime < 0 Then inttime = 0
            ' Only a case-insensitive "TRUE" becomes 1. Every other value, including "1" or "yes",
            ' is stored as 0.
            If UCase(strLimitMB) = "TRUE" Then strLimitMB = "1" Else strLimitMB = "0"
            strupdate = "Update tblTemp set duration = '" & inttime & "', blackprint = ?, colorprint = ?, MBuploads = ?" _
            & ", MBDownloads = ?, LimitMB = '" & strLimitMB & "', MBLimit = ?, timeused = ?" _
                & "  where ppassword = ? and loggedOff=0 and PCName = ?"
            cmd.CommandText = strupdate
            ' These eight parameters must follow the placeholder order: six SET values
            ' (blackprint, colorprint, MBuploads, MBDownloads, MBLimit, timeused), then password
            ' and PCName.
            cmd.Parameters.AddWithValue("?", If(strBlackprint, ""))
            cmd.Parameters.AddWithValue("?", If(strColorprint, ""))
            cmd.Parameters.AddWithValue("?", If(strMBUploads, ""))
            cmd.Parameters.AddWithValue("?", If(strMBDownloads, ""))
            cmd.Parameters.AddWithValue("?", If(strMBLimit, ""))
            cmd.Parameters.AddWithValue("?", If(strTimeUSed, ""))
            cmd.Parameters.AddWithValue("?", If(strpassowrd, ""))
            cmd.Parameters.AddWithValue("?", If(str_PCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UploadtimeInTemp = True
        Catch
            MyOleDbConnection1.Close()
            UploadtimeInTemp = False
        End Try
    End Function
    ''' <summary>
    ''' Overwrites both Seconds and Bytes with the remaining balances for the user logged on at this
    ''' PC. logonnContract then adds any pending Add columns to these values.
    ''' </summary>
    Public Function UploadtimeInContract(ByVal strUsername As String, ByVal inttime As Integer, ByVal dblBytes As Double, ByVal str_PCName As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            If inttime < 0 Then inttime = 0
            strupdate = "Update tblContractNames set Seconds = '" & inttime & "', Bytes = '" & dblBytes & "' where Username = ? and loggedOff=0 and PCName = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(strUsername, ""))
            cmd.Parameters.AddWithValue("?", If(str_PCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UploadtimeInContract = True
        Catch
            MyOleDbConnection1.Close()
            UploadtimeInContract = False
        End Try
    End Function
    ''' <summary>
    ''' Stores the remaining seconds for one tblContractPCUse row, with negatives stored as 0. Only
    ''' the ID selects the row.
    ''' </summary>
    Public Function UploadtimeInContractPCUse(ByVal str_ID As String, ByVal inttime As Integer, ByVal str_PCName As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            If inttime < 0 Then inttime = 0
            strupdate = "Update tblContractPCUse set balanceSec = '" & inttime & "' where ID = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(str_ID, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UploadtimeInContractPCUse = True
        Catch
            MyOleDbConnection1.Close()
            UploadtimeInContractPCUse = False
        End Try
    End Function
    ''' <summary>
    ''' Overwrites Timeusedup for the logged-on debtor row matching this password and PC. A negative
    ''' value is stored as 0.
    ''' </summary>
    Public Function UploadtimeInTempDebtors(ByVal strpassowrd As String, ByVal inttime As Integer, ByVal str_PCName As String) As Boolean
        Dim strupdate As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            If inttime < 0 Then inttime = 0
            strupdate = "Update tblTempDebtors set Timeusedup = '" & inttime & "' where ppassword = ? and loggedOff=0 and PCName = ?"
            cmd.CommandText = strupdate
            cmd.Parameters.AddWithValue("?", If(strpassowrd, ""))
            cmd.Parameters.AddWithValue("?", If(str_PCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UploadtimeInTempDebtors = True
        Catch
            MyOleDbConnection1.Close()
            UploadtimeInTempDebtors = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the AddTime of the first tblTemp row for this password and PC, converted to Integer
    ''' through Option Strict Off. It returns 0 when there is no match or an error occurs.
    ''' </summary>
    Public Function CheckAddTimeOLD(ByVal strpassowrd As String, ByVal strPCName As String) As Integer
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim rn As New Random
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Try
            STrselect = "Select AddTime from tblTemp where ppassword = ? and PCName = ?"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            Mydatasetext = New DataSet
            Mydatasetext.Dispose()
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            myoleDbDataAdapter.Dispose()
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                CheckAddTimeOLD = mytable.Rows(0)(0)
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                CheckAddTimeOLD = 0
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch
            CheckAddTimeOLD = 0
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns "AddTime,AddMB" from the first matching tblTemp row, or "0,0" when there is none or
    ''' an error occurs. A zero balance therefore looks the same as a missing row.
    ''' </summary>
    Public Function CheckAddTime(ByVal strpassowrd As String, ByVal strPCName As String) As String
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim rn As New Random
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Try
            STrselect = "Select AddTime,AddMB from tblTemp where ppassword = ? and PCName = ?"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strpassowrd, ""))
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            Mydatasetext = New DataSet
            Mydatasetext.Dispose()
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            myoleDbDataAdapter.Dispose()
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                CheckAddTime = mytable.Rows(0)(0) & "," & mytable.Rows(0)(1)
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Exit Function
            Else
                CheckAddTime = "0" & "," & "0"
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch
            CheckAddTime = "0" & "," & "0"
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes int_TrueFalse into the Busy column of the named PC. The value is written exactly as
    ''' given; no range check is made.
    ''' </summary>
    Public Function MakePCBusy(ByVal strPCName As String, ByVal int_TrueFalse As Integer) As Boolean
        Dim Stradd As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            Stradd = "Update tblPCs set Busy = '" & int_TrueFalse & "' where PCName = ?"
            cmd.CommandText = Stradd
            cmd.Parameters.AddWithValue("?", If(strPCName, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            MakePCBusy = True
        Catch
            MyOleDbConnection1.Close()
            MakePCBusy = False
        End Try
    End Function
    ''' <summary>
    ''' Despite the name, this writes the LoggedOff column of every tblTemp row with this password.
    ''' 0 makes the rows visible to logonn and to the loggedOff=0 updates, and a non-zero value
    ''' hides them.
    ''' </summary>
    Public Function MakeAcctBusyinTemp(ByVal strPswd As String, ByVal int_TrueFalse As Integer) As Boolean
        Dim Stradd As String
        Dim cmd As OleDbCommand = New OleDbCommand
        Try
            Stradd = "Update tblTemp set LoggedOff = " & int_TrueFalse & " where ppassword = ?"
            cmd.CommandText = Stradd
            cmd.Parameters.AddWithValue("?", If(strPswd, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            MakeAcctBusyinTemp = True
        Catch
            MyOleDbConnection1.Close()
            MakeAcctBusyinTemp = False
        End Try
    End Function
    ''' <summary>
    ''' Maps a position number to a PC name from tblPCs. It returns "-1" when nothing matches or the
    ''' query fails, so callers must test for "-1" before using the result as a name.
    ''' </summary>
    Public Function GetPCKnowingArrayPos(ByVal ArrayPos As String) As String
        Dim myoleDbDataAdapter As OleDbDataAdapter
        Dim mytable As New DataTable
        Dim I As Integer
        Dim Mydatasetext As DataSet
        Dim STrselect As String
        Try
            ' If several rows share an arraypos, ordering by pposition picks the lowest one
            ' consistently.
            STrselect = "Select PCName from tblPCs where arraypos = ? order by pposition"
            MyOleDbConnection1.Open()
            myoleDbDataAdapter = New OleDbDataAdapter(STrselect, MyOleDbConnection1)
            myoleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(ArrayPos, ""))
            Mydatasetext = New DataSet
            I = myoleDbDataAdapter.Fill(Mydatasetext)
            mytable = Mydatasetext.Tables(0)
            If I > 0 Then
                myoleDbDataAdapter.Dispose()
                GetPCKnowingArrayPos = mytable.Rows(0)(0)
                MyOleDbConnection1.Close()
                Exit Function
            Else
                myoleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                GetPCKnowingArrayPos = "-1"
            End If
        Catch
            myoleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
            GetPCKnowingArrayPos = "-1"
        End Try
    End Function
End Class
