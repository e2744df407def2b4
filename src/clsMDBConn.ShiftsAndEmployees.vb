Imports System.Data.OleDb

Partial Public Class clsMDBConn



    ''' <summary>
    ''' Returns the id of the newest tblContractPCUse row for the contract. "order by -id" sorts on
    ''' the negated id, so TOP 1 takes the largest id. For example, ids 4, 9 and 12 sort as -12, -9,
    ''' -4, and the result is 12. The method returns -1 both when the contract has no rows and when
    ''' any step throws, so a caller sees the same value in both cases.
    ''' </summary>
    Public Function getTopIDforGivenContractID(ByVal str_ContractID As Object) As Integer
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try
            Dim str_Query As String = "Select top 1 id from  tblContractPCUse where ContractID = ? order by -id"

            ' MyOleDbConnection1 is shared by every method in this class, and each method closes
            ' it on every exit path, including its Catch. Opening an OleDbConnection that is
            ' already open throws, so a method that left it open would make the next call fail.
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ' OleDb binds parameters by position, not by name. The "?" name is ignored, so the
            ' order of AddWithValue calls must match the order of the ? marks in the query.
            adp.SelectCommand.Parameters.AddWithValue("?", str_ContractID)
            ds = New DataSet
            ' Fill returns the number of rows it added, and that count alone chooses the branch
            ' below.
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                MyOleDbConnection1.Close()

                Return tb.Rows(0)(0)
            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return -1
            End If

        Catch ex As Exception
            ' adp is still Nothing if Open or the adapter constructor threw, which is why the
            ' null-conditional Dispose is used here.
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Returns True when at least one tblContractNames row has this Username, and False when none
    ''' does or on any error. A Nothing username is sent as "", so the parameter always has a value.
    ''' </summary>
    Public Function CheckifUsernameexists(ByVal str_Username As String) As Boolean
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try

            Dim str_Query As String = "Select Username from  tblContractNames where Username = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return True
            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the stored PPassword of the first tblContractNames row with this username and compares
    ''' it to str_OldPswd after UCase on both sides, so "abc" matches "ABC". An unknown user, a
    ''' mismatch and an error all give False.
    ''' </summary>
    Public Function CheckIFOldPswdisCorrect(ByVal str_Username As String, ByVal str_OldPswd As String) As Boolean
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try

            Dim str_Query As String = "Select PPassword from  tblContractNames where Username = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                If UCase(str_OldPswd) = UCase(tb.Rows(0)(0)) Then
                    adp.Dispose()
                    MyOleDbConnection1.Close()
                    Return True
                Else
                    adp.Dispose()
                    MyOleDbConnection1.Close()
                    Return False
                End If

            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets PPassword on every tblContractNames row with this username. It returns True once the
    ''' statement runs, even when no row matched, because the count from ExecuteNonQuery is not
    ''' read.
    ''' </summary>
    Public Function ChangePswd(ByVal str_Username As String, ByVal str_NewPSWD As String) As Boolean
        Dim cmd As New OleDbCommand
        Try
            Dim str_query As String
            str_query = "Update tblContractNames set ppassword = ? where Username = ?"


            cmd.CommandText = str_query
            ' The new password is bound first because it fills the ? in SET, and the username
            ' second because it fills the ? in WHERE.
            cmd.Parameters.AddWithValue("?", If(str_NewPSWD, ""))
            cmd.Parameters.AddWithValue("?", If(str_Username, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes a shift by writing the closing date and the closer into the tblShifts row whose
    ''' ShiftNo equals str_ID. The date is joined into the SQL text as quoted text made by the
    ''' default Date-to-String conversion. The closer and the shift number go in as parameters.
    ''' </summary>
    Public Function EndShift(ByVal str_ID As String, ByVal dte_closingdate As Date, ByVal str_closedby As String) As Boolean
        Dim cmd As New OleDbCommand
        Try
            Dim str_query As String
            str_query = "Update tblShifts set closingdate = '" & dte_closingdate & "', shiftclosedby = ? where ShiftNo = ?"

            cmd.CommandText = str_query
            ' The first ? is shiftclosedby and the second is ShiftNo. Swapping these two calls
            ' would match the closer's name against ShiftNo.
            cmd.Parameters.AddWithValue("?", If(str_closedby, ""))
            cmd.Parameters.AddWithValue("?", If(str_ID, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Does the same shift update as EndShift, then copies that shift's rows from tblTemp into
    ''' tblPCUTilization. Both statements run under one transaction on the shared connection.
    ''' </summary>
    Public Function EndShiftB(ByVal str_ID As String, ByVal dte_closingdate As Date, ByVal str_closedby As String) As Boolean
        Dim cmd As New OleDbCommand
        Dim dt As New DataTable
        Dim str_query As String
        Dim str2, str3 As String
        Dim adp As OleDbDataAdapter

        ' The connection is opened and the transaction begun before the Try. A failure here
        ' therefore is not caught by this method and reaches the caller.
        MyOleDbConnection1.Open()
        Dim Tx = MyOleDbConnection1.BeginTransaction
        ' A command on a connection with a pending transaction must carry that transaction. The
        ' same cmd is reused for both statements, so it keeps Tx throughout.
        cmd.Transaction = Tx

        Try
            str_query = "Update tblShifts set closingdate = '" & dte_closingdate & "', shiftclosedby = ? where ShiftNo = ?"

            cmd.CommandText = str_query
            cmd.Parameters.AddWithValue("?", If(str_closedby, ""))
            cmd.Parameters.AddWithValue("?", If(str_ID, ""))

            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()

            ' This SELECT feeds an INSERT ... SELECT, and its columns map by position onto the
            ' insert list. As a result, duration lands in timeleft, and iif turns the LimitMB
            ' Boolean into 1 or 0. A new column must be added at the same position in both lists.
            str3 = "Select shiftID,Logontime,blackprint, colorprint, MBuploads, MBDownloads, iif(LimitMB=True,1,0),MBlimit, timeused, PCName,duration,Employee from tblTemp where ShiftID = ?"
            Try
                str2 = "Insert into tblPCUTilization (shiftID,Logontime,blackprint, colorprint, MBuploads, MBDownloads, LimitMB,MBlimit, timeused, PCName,timeleft,Employee)" & str3


                cmd.CommandText = str2
                ' Clear removes the two update parameters, so the single ? in the SELECT binds to
                ' str_ID.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("?", If(str_ID, ""))
                cmd.Connection = MyOleDbConnection1
                ' Any error from the copy is swallowed by the inner Try. The commit then still
                ' runs, and the shift stays closed even when no usage rows were copied.
                cmd.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            Tx.Commit()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            ' This is reached only when the update fails. The message is shown, both statements
            ' are rolled back together, and False is returned.
            MsgBox(ex.Message)
            Tx.Rollback()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens a new shift by inserting a tblShifts row with the start date and the name of the
    ''' person who started it. ShiftNo is not in the insert list. getHighestShiftNo reads the
    ''' largest ShiftNo afterwards.
    ''' </summary>
    Public Function StartNewShift(ByVal dte_startdate As Date, ByVal str_Startedby As String) As Boolean
        Dim cmd As New OleDbCommand
        Try
            Dim str_values As String
            ' The date is embedded as quoted text, so the only ? bound in this insert is the one
            ' for Shiftstartedby.
            str_values = "'" & dte_startdate & "',?"

            Dim str_query As String


            str_query = "Insert into tblShifts (StartDate,Shiftstartedby) VALUES (" & str_values & ")"

            cmd.CommandText = str_query
            cmd.Parameters.AddWithValue("?", If(str_Startedby, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()

            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return False

        End Try
    End Function


    ''' <summary>
    ''' Returns the largest ShiftNo in tblShifts, for example 3 for shifts 1, 2 and 3. It returns 0
    ''' when the table is empty and -1, after showing a message, on any error.
    ''' </summary>
    Public Function getHighestShiftNo() As Integer
        Dim adp As OleDbDataAdapter
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Dim Rnd As New Random
        Try
            Dim str_Query As String = "Select top 1 ShiftNo from tblShifts order by -ShiftNo"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            ds.Dispose()
            cntt = adp.Fill(ds)
            adp.Dispose()
            tb = ds.Tables(0)
            If cntt > 0 Then
                Dim id As Integer
                id = tb.Rows(0)(0)


                adp.Dispose()
                MyOleDbConnection1.Close()
                Return id
            Else
                cntt = 0

                adp.Dispose()
                MyOleDbConnection1.Close()
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " getHighestShiftNo")
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Reports the state of the newest shift only, judged by the highest ShiftNo. An older shift
    ''' that was left open does not change the result. The codes are 0 for open, 1 for closed, 2 for
    ''' an empty table and -1 for an error.
    ''' </summary>
    Public Function CheckStatusofLatestShift() As Integer
        Dim adp As OleDbDataAdapter
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Dim Rnd As New Random
        Try
            Dim str_Query As String = "Select top 1 ClosingDate from tblShifts order by -ShiftNo"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            ds.Dispose()
            cntt = adp.Fill(ds)
            adp.Dispose()
            tb = ds.Tables(0)
            If cntt > 0 Then
                Dim int_Status As Integer

                ' A missing ClosingDate arrives as DBNull.Value, not Nothing, so IsDBNull is the
                ' test that detects an open shift.
                If IsDBNull(tb.Rows(0)(0)) Then
                    ''this shift is still open
                    int_Status = 0
                    adp.Dispose()
                Else
                    ''this shift is  closed
                    int_Status = 1
                End If

                MyOleDbConnection1.Close()
                Return int_Status

            Else
                cntt = 0
                ''means this is the first go of the system
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return 2
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " CheckStatusofLatestShift")
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Returns all shifts, newest first, in a table named "XXX". Each computed column reuses an
    ''' alias defined before it. For 3725 seconds, hhours is 1, mminutes is Fix(125/60) = 2 and
    ''' sseconds is 3725 - 3600 - 120 = 5, giving diff "01:02:05". An open shift has a NULL
    ''' ClosingDate, so all of its duration columns are NULL. Hours above 99 print with more digits.
    ''' </summary>
    Public Function getDSSHIFTS() As DataSet
        Dim CNTT As Integer
        CNTT = 0
        Dim cmd As New OleDbCommand
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        Try
            Dim tb As New DataTable

            Dim str_Query As String = "Select shiftNo,StartDate,ShiftStartedby,ShiftClosedby,ClosingDate, (DateDiff('s',StartDate,closingdate)) as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as diff from tblShifts order by -ShiftNo"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            CNTT = adp.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            Return ds
        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return ds
        End Try


    End Function


    ''' <summary>
    ''' Makes the same existence check as CheckifUsernameexists, but against tblEmployees. On an
    ''' error it also shows a message box before returning False.
    ''' </summary>
    Public Function CheckifEmployeeUsernameexists(ByVal str_Username As String) As Boolean
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try

            Dim str_Query As String = "Select Username from  tblEmployees where Username = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return True
            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message & " CheckifUsernameexists")
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Checks an employee's password. It reads PPassword for the username and compares
    ''' case-insensitively through UCase. An unknown user, a mismatch and an error all give False.
    ''' </summary>
    Public Function CheckIFEmployeePswdCorrect(ByVal str_Username As String, ByVal str_Pswd As String) As Boolean
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try

            Dim str_Query As String = "Select PPassword from  tblEmployees where Username = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(str_Username, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                If UCase(str_Pswd) = UCase(tb.Rows(0)(0)) Then
                    adp.Dispose()
                    MyOleDbConnection1.Close()
                    Return True
                Else
                    adp.Dispose()
                    MyOleDbConnection1.Close()
                    Return False
                End If

            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True when any tblTempDebtors row has a PPassword equal to the given value. The value
    ''' itself is the lookup key, and no username is involved.
    ''' </summary>
    Public Function CheckifDebtorAcctExists(ByVal str_Pswd As String) As Boolean
        Dim adp As OleDbDataAdapter
        Dim cmd As New OleDbCommand
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try

            Dim str_Query As String = "Select PPassword from  tblTempDebtors where PPassword = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(str_Pswd, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)

            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return True
            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Writes strPin into Izwi of the tblMusuwo row with ID 1. Only that fixed row is ever written
    ''' here, and getLicencepinFromdatabase reads the same row back. The update has no effect if
    ''' that row does not exist, yet True is still returned.
    ''' </summary>
    Public Function savepin(ByVal strPin As String) As Boolean
        Dim cmd As New OleDbCommand
        Try
            Dim str_Query As String

            str_Query = "Update tblMusuwo set Izwi = ? where ID = 1"

            cmd.CommandText = str_Query
            cmd.Parameters.AddWithValue("?", If(strPin, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            MyOleDbConnection1.Dispose()
            MyOleDbConnection1.Close()
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, , "Savepin")
            cmd.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads Izwi from the tblMusuwo row with ID 1 and returns it as text. It returns "-1" when the
    ''' row is missing or when any step throws. A NULL Izwi makes the conversion to String throw, so
    ''' it also ends in "-1".
    ''' </summary>
    Public Function getLicencepinFromdatabase() As String
        Dim adp As OleDbDataAdapter
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try
            ' The constant 1 is concatenated, so the query text reads "... where ID = 1".
            Dim str_Query As String = "Select Izwi from tblMusuwo where ID = " & 1
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            cntt = adp.Fill(ds)
            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                Dim pin As String
                pin = tb.Rows(0)(0)
                MyOleDbConnection1.Close()
                Return pin
            Else

                adp.Dispose()
                MyOleDbConnection1.Close()
                Return "-1"
            End If

        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return "-1"
        End Try

    End Function

    ''' <summary>
    ''' Returns the stored PPassword of the first tblEmployees row with this username. It returns
    ''' "-1" when no row matches or when anything fails.
    ''' </summary>
    Public Function getPSWDserver(ByVal strUsername As String) As String
        Dim adp As OleDbDataAdapter
        Dim cntt As Integer
        Dim ds As DataSet
        Dim tb As New DataTable
        Try
            Dim str_Query As String = "Select PPassword from tblEmployees where username = ?"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            adp.SelectCommand.Parameters.AddWithValue("?", If(strUsername, ""))
            ds = New DataSet
            cntt = adp.Fill(ds)
            tb = ds.Tables(0)
            If cntt > 0 Then
                adp.Dispose()
                Dim pin As String
                pin = tb.Rows(0)(0)
                MyOleDbConnection1.Close()
                Return pin
            Else
                adp.Dispose()
                MyOleDbConnection1.Close()
                Return "-1"
            End If

        Catch ex As Exception
            adp?.Dispose()
            MyOleDbConnection1.Close()
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Replaces PPassword on every tblEmployees row with the given username. It shows a message on
    ''' error. The parameters are bound in SET-then-WHERE order: password first, then username.
    ''' </summary>
    Public Function savePSWDServer(ByVal str_Pswd As String, ByVal str_Username As String) As String
        Dim cmd As New OleDbCommand
        Dim str_Query As String
        Try

            str_Query = "Update tblEmployees set PPassword = ? where username  = ?"

            cmd.CommandText = str_Query
            cmd.Parameters.AddWithValue("?", If(str_Pswd, ""))
            cmd.Parameters.AddWithValue("?", If(str_Username, ""))
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            MyOleDbConnection1.Close()
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, , "savePSWDServer")
            cmd.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Lists employees sorted by Username in a table named "XXX". frmEmployees binds to this table
    ''' and maps its ID, Username, PPassword and Fullname columns by name. If the failure comes
    ''' before the DataSet is created, ds is still Nothing and that is returned.
    ''' </summary>
    Public Function getDSEmployees() As DataSet
        Dim cntt As Integer

        Dim cmd As New OleDbCommand
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        Try
            Dim tb As New DataTable

            Dim str_Query As String = "Select ID,Username , PPassword, Fullname  from tblEmployees order by  Username"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            cntt = adp.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            Return ds
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return ds
        End Try
    End Function

    ''' <summary>
    ''' Inserts one tblEmployees row. It does no uniqueness check itself; callers that need one call
    ''' CheckifEmployeeUsernameexists first. The three parameters follow the column order Username,
    ''' PPassword, Fullname.
    ''' </summary>
    Public Function AddnewEmployee(ByVal strUsername As String, ByVal strPaswd As String, ByVal strFullname As String) As Boolean

        Dim cmd As New OleDbCommand
        Dim str1 As String
        Dim str2 As String
        Try


            str2 = "?,?,?"


            str1 = "Insert into tblEmployees (Username,PPassword,Fullname) VALUES (" & str2 & ")"

            cmd.CommandText = str1
            cmd.Parameters.AddWithValue("?", If(strUsername, ""))
            cmd.Parameters.AddWithValue("?", If(strPaswd, ""))
            cmd.Parameters.AddWithValue("?", If(strFullname, ""))
            Me.MyOleDbConnection1.Open()
            cmd.Connection = Me.MyOleDbConnection1
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            Me.MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            ' Assigning to the function name sets the return value to False. Control then leaves
            ' the function after the message box.
            AddnewEmployee = False
            Me.MyOleDbConnection1.Close()
            MsgBox(ex.Message & " AddnewEmployee", MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Lists the tblTimeandCost rows whose category is 'Contract', ordered by ttime. ttime seconds
    ''' are split into hh:mm:ss the same way as in getDSSHIFTS. bbbytes is bbytes divided by
    ''' 1,000,000 with one decimal, so 2,500,000 shows as "2.5". The table is named "XXX".
    ''' </summary>
    Public Function getDSContracttimeandCost() As DataSet
        Dim cntt As Integer
        Dim cmd As New OleDbCommand
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        Try
            Dim tb As New DataTable

            Dim str_Query As String = "Select ID, ttime,Fix(ttime / 3600) as hhours, Fix((ttime - hhours * 3600) / 60) as mminutes, ttime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as diff,Cost , Productname, ProductCategory,AAACtive,Employee,ShiftID,format(bbytes/1000000,'0.0')  as bbbytes  from tblTimeandCost where Productcategory = 'Contract' order by  ttime"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            cntt = adp.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            Return ds
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return ds
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as getDSContracttimeandCost, minus the bbbytes column.
    ''' </summary>
    Public Function getDSContracttimeandCostOLD() As DataSet
        Dim cntt As Integer
        Dim cmd As New OleDbCommand
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        Try
            Dim tb As New DataTable

            Dim str_Query As String = "Select ID, ttime,Fix(ttime / 3600) as hhours, Fix((ttime - hhours * 3600) / 60) as mminutes, ttime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as diff,Cost , Productname, ProductCategory,AAACtive,Employee,ShiftID  from tblTimeandCost where Productcategory = 'Contract' order by  ttime"
            MyOleDbConnection1.Open()
            adp = New OleDbDataAdapter(str_Query, MyOleDbConnection1)
            ds = New DataSet
            cntt = adp.Fill(ds, "XXX")
            MyOleDbConnection1.Close()
            Return ds
        Catch ex As Exception

            MyOleDbConnection1.Close()
            Return ds
        End Try
    End Function


End Class
