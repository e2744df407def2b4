Option Strict Off
Option Explicit On

Imports System.Resources
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb

Partial Public Class clsMDBConn

    ''' <summary>
    ''' Returns the duration stored on the tblTemp row with this password as an Integer. It returns
    ''' -1 when no row matches or anything fails, including a Null duration, which CInt cannot
    ''' convert. With several matches, the first row Fill returns is used, since the query has no
    ''' ORDER BY.
    ''' </summary>
    Public Function getDuration(ByVal Strpasswd As String) As Integer
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim temp As Integer
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim StrSQLCommand As String

        Try
            StrSQLCommand = "Select duration from  tblTemp where PPassword = ?"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            myds = New DataSet
            temp = MyOleDbDataAdapter.Fill(myds)
            mydt = myds.Tables(0)

            If temp > 0 Then
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return CInt(mydt.Rows(0).Item(0))
            Else
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return -1
            End If

        Catch ex As Exception
            MyOleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Uses the same lookup and the same -1 convention as getDuration, but reads the Addtime
    ''' column.
    ''' </summary>
    Public Function getAddtime(ByVal Strpasswd As String) As Integer
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim temp As Integer
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim StrSQLCommand As String

        Try
            StrSQLCommand = "Select Addtime from  tblTemp where PPassword = ?"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(Strpasswd, ""))
            myds = New DataSet
            temp = MyOleDbDataAdapter.Fill(myds)
            mydt = myds.Tables(0)

            If temp > 0 Then
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return CInt(mydt.Rows(0).Item(0))
            Else
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return -1
            End If

        Catch ex As Exception
            MyOleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Sets PCName on every tblTemp row with this password. True means the update ran, even if no
    ''' row matched. Any failure returns False without a message.
    ''' </summary>
    Public Function setPCNameinTemp(ByVal strPswd As String, ByVal strPCName As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand

        Try
            Dim StrSQLCommand As String = "Update tblTemp set PCName = ? where ppassword = ?"

            MyOleDbCommand.CommandText = StrSQLCommand
            ' Values are added in placeholder order, PC name first and password second, which is
            ' the reverse of the method's parameter order.
            MyOleDbCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strPswd, ""))
            MyOleDbConnection1.Open()
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reports the state of the newest tblTemp session on a PC: 1 when its LoggedOff value equals
    ''' "True", 0 when it does not, and -1 on any error.
    ''' </summary>
    Public Function checkiflastsessionisloggedoff(ByVal strPCname As String) As Integer
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable

        Try
            Dim StrSQLCommand As String = "Select top 1 LoggedOff from  tblTemp where PCName = ? order by -id"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCname, ""))
            myds = New DataSet
            Dim intrecords As Integer = MyOleDbDataAdapter.Fill(myds)

            mydt = myds.Tables(0)

            If intrecords > 0 Then
                MyOleDbDataAdapter.Dispose()
                ' Option Strict Off lets the column's Object value be compared with the string
                ' "True" at run time.
                If mydt.Rows(0).Item(0) = "True" Then
                    MyOleDbConnection1.Close()
                    Return 1
                Else
                    MyOleDbConnection1.Close()
                    Return 0
                End If
            Else
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                ' A PC with no session history returns 1, the same as a logged-off latest session.
                Return 1
            End If

        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Returns the password of the newest tblTemp session on the PC. The Integer -1 returned when
    ''' there is no row or an error becomes the string "-1" through the String return type.
    ''' </summary>
    Public Function getPSWDforMostRecentUser(ByVal strPCName As String) As String
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable

        Try
            Dim StrSQLCommand As String = "Select top 1 ppassword from  tblTemp where PCName = ? order by -id"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            myds = New DataSet
            Dim intrecords As Integer = MyOleDbDataAdapter.Fill(myds)
            mydt = myds.Tables(0)
            If intrecords > 0 Then
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return CStr(mydt.Rows(0).Item(0))
            Else
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return -1
            End If
        Catch ex As Exception
            MyOleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Returns a three-slot array with the PC name, position and IP address of the tblPCs row for
    ''' this CmndBox. When no row matches, all three stay Nothing; only an exception fills them with
    ''' "false", so callers must check for both.
    ''' </summary>
    Public Function getPCNameandPosition(ByVal strCmnd As String) As Array
        Dim arr(2) As String
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable
        Try
            Dim StrSQLCommand As String = "Select PCName, pposition, IPAddress from  tblPCs where CmndBox = ?"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strCmnd, ""))
            myds = New DataSet
            Dim intrecords As Integer = MyOleDbDataAdapter.Fill(myds)

            mydt = myds.Tables(0)

            ' The DataTable already holds the filled rows, so reading mydt after the adapter is
            ' disposed and the connection closed still works.
            If intrecords > 0 Then
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()

                arr(0) = mydt.Rows(0).Item(0)
                arr(1) = mydt.Rows(0).Item(1)
                arr(2) = mydt.Rows(0).Item(2)

            End If
            MyOleDbDataAdapter.Dispose()
            MyOleDbConnection1.Close()
            Return arr
        Catch ex As Exception
            MyOleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()

            arr(0) = "false"
            arr(1) = "false"
            arr(2) = "false"
            Return arr
        End Try

    End Function

    ''' <summary>
    ''' Does the reverse of getPCNameandPosition: returns the CmndBox for a PC name, or "-1" when
    ''' none matches or anything fails. With duplicate PC names, the first row returned wins.
    ''' </summary>
    Public Function getCmndBox(ByVal strPCName As String) As String
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim StrSQLCommand As String
        Try
            StrSQLCommand = "Select CmndBox from  tblPCs where PCName = ?"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strPCName, ""))
            myds = New DataSet
            Dim intrecords As Integer = MyOleDbDataAdapter.Fill(myds)

            mydt = myds.Tables(0)

            If intrecords > 0 Then
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return mydt.Rows(0).Item(0)
            Else
                MyOleDbDataAdapter.Dispose()
                MyOleDbConnection1.Close()
                Return "-1"
            End If
        Catch ex As Exception
            MyOleDbDataAdapter?.Dispose()
            MyOleDbConnection1.Close()
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the name, position and IP of the tblPCs row keyed by CmndBox. CmndBox stays fixed
    ''' while the PC name itself can change. True means the update ran; failures return False
    ''' silently.
    ''' </summary>
    Public Function updatePCNameandPosition(ByVal Strpcname As String, ByVal Strpos As String, ByVal strcmnd As String, ByVal strIPAddress As String) As Boolean
        Dim myOleDbCommand As New OleDb.OleDbCommand
        Try
            Dim StrSQLCommand As String = "Update tblPCs set PCName = ?, PPosition = ?, IPAddress = ?  where CmndBox = ?"

            myOleDbCommand.CommandText = StrSQLCommand
            ' Values follow the SQL placeholder order (name, position, IP, then the CmndBox key),
            ' not the method's parameter order, in which the key comes before the IP.
            myOleDbCommand.Parameters.AddWithValue("?", If(Strpcname, ""))
            myOleDbCommand.Parameters.AddWithValue("?", If(Strpos, ""))
            myOleDbCommand.Parameters.AddWithValue("?", If(strIPAddress, ""))
            myOleDbCommand.Parameters.AddWithValue("?", If(strcmnd, ""))
            MyOleDbConnection1.Open()
            myOleDbCommand.Connection = MyOleDbConnection1
            myOleDbCommand.ExecuteNonQuery()
            myOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            myOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists all contracts ordered by username. The time balance Seconds + AddSeconds is split into
    ''' hh:mm:ss by the alias chain, so 5400 seconds gives 01:30:00.
    ''' </summary>
    Public Function getDSContractNames() As DataSet
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim StrSQLCommand As String
        Dim MsgBox1 As MsgBoxResult
        Try
            ' MBytesBalance shows 'unlimited' when Limitbandwidth is 0. Otherwise it shows bytes
            ' plus AddBytes in megabytes with one decimal, e.g. 2,345,678 + 1,000,000 bytes gives
            ' 3.3.
            StrSQLCommand = "Select Username as [User Name], firstname as [First Name], LastName as [Last Name], FurtherID as [Further ID],  Seconds+AddSeconds as newtime,Fix(newtime / 3600) as hhours, Fix((newtime - hhours * 3600) / 60) as mminutes, newtime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as [Minutes], AActive, ID, employee, ppassword,iif(Limitbandwidth=0,'unlimited',format((bytes + AddBytes)/1000000,'#0.0')) as MBytesBalance, Limitbandwidth,email,phoneno,address  from tblContractNames order by  username"

            MyOleDbConnection1.Open()
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(StrSQLCommand, MyOleDbConnection1)
            myds = New DataSet
            Dim status As Integer
            ' Rows land in table "XXX". If Open fails, myds is still Nothing, and that is what the
            ' catch returns.
            status = MyOleDbDataAdapter.Fill(myds, "XXX")

            MyOleDbConnection1.Close()
            Return myds

        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return myds
        End Try
    End Function

    ''' <summary>
    ''' Deletes a contract by username after recording an audit row that describes it. Both writes
    ''' share one transaction. The method returns True on commit, or False after a message for any
    ''' failure inside the Try.
    ''' </summary>
    Public Function DeleteContractNames(ByVal strUsername As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim MSgBox1 As MsgBoxResult
        ' Opening before the Try means an Open failure propagates to the caller rather than
        ' returning False.
        MyOleDbConnection1.Open()
        Dim myTrans As System.Data.OleDb.OleDbTransaction

        Try
            Dim strSELECTSQLCommand, strcombinedID, strINSERTSQLCommand, strDeleteSQLCommand As String
            ' This read runs before the transaction begins and gathers what the audit text needs.
            ' The balance comes back as seconds and the bytes come back already formatted, e.g.
            ' "3.3 MB".
            strSELECTSQLCommand = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,FirstName, LastName, FurtherID,email,phoneno,address from tblContractNames where username = ?"

            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSELECTSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strUsername, ""))
            myds = New DataSet
            Dim status As Integer
            status = MyOleDbDataAdapter.Fill(myds, "YYY")
            MyOleDbDataAdapter.Dispose()
            mydt = myds.Tables(0)
            Dim strDel_Date, strDel_Time, strtransaction As String
            Dim ClsGen As New ClsGeneral
            ' Rows(0) throws when no contract has this username, so an unknown username ends in
            ' the catch before any write and returns False. The staff member logged here is
            ' g_str_employee, not a parameter.
            strcombinedID = "Username: " & strUsername & "; First name: " & mydt.Rows(0).Item(2) & "; Last name: " & mydt.Rows(0).Item(3) & "; FurtherID: " & mydt.Rows(0).Item(4) & "; Time left: " & ClsGen.hhmmssConverter(CInt(mydt.Rows(0).Item(0))) & "; Bandwidth left: " & mydt.Rows(0).Item(1) & "; Staff member: " & g_str_employee & "; Email: " & mydt.Rows(0).Item(5) & "; Phone no: " & mydt.Rows(0).Item(6) & "; Address: " & mydt.Rows(0).Item(7)
            ' The shift ID is appended as a literal after the quoted action name and one
            ' placeholder, e.g. 'Contract Deleted',?,7.
            strtransaction = "'Contract Deleted',?," & int_ShiftID

            ' The transaction starts only after the read, so the audit insert and the delete
            ' commit or roll back together.
            myTrans = MyOleDbConnection1.BeginTransaction
            MyOleDbCommand.Transaction = myTrans

            strINSERTSQLCommand = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strtransaction & ")"
            MyOleDbCommand.CommandText = strINSERTSQLCommand
            MyOleDbCommand.Parameters.AddWithValue("?", strcombinedID)
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()

            strDeleteSQLCommand = "Delete from tblContractNames where username = ?"
            MyOleDbCommand.CommandText = strDeleteSQLCommand
            ' The command is reused, so it must be cleared. Otherwise the audit text would stay
            ' the first bound value and be matched against username.
            MyOleDbCommand.Parameters.Clear()
            ' Every row with this username is deleted, not just the one read above.
            MyOleDbCommand.Parameters.AddWithValue("?", If(strUsername, ""))
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            myTrans.Commit()

            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            ' The inner Try swallows any error from the message box, the rollback or the close, so
            ' the method always reaches Return False. myTrans?. skips the rollback when the
            ' failure came before the transaction began.
            Try
                MsgBox1 = MsgBox(ex.Message & " 200841", MsgBoxStyle.Critical)
                myTrans?.Rollback()
                MyOleDbConnection1.Close()
            Catch
            End Try
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Deletes one employee by ID. A non-numeric ID fails CInt inside the Try and returns False
    ''' after a message.
    ''' </summary>
    Public Function DeleteEmployees(ByVal str_ID As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand

        Try
            Dim StrSQLCommand As String = "Delete from tblEmployees where ID = ?"

            MyOleDbCommand.CommandText = StrSQLCommand
            MyOleDbCommand.Parameters.AddWithValue("?", CInt(str_ID))
            MyOleDbConnection1.Open()
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " DeleteEmployees", MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes every row from tblTempDebtors using Access's Delete * syntax, outside any
    ''' transaction. Failures return False without a message.
    ''' </summary>
    Public Function DeleteAllUnpaidAcctsDebtor() As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand

        Try
            Dim StrSQLCommand As String = "Delete * from tblTempDebtors"

            MyOleDbCommand.CommandText = StrSQLCommand
            MyOleDbConnection1.Open()
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Updates a contract by ID and writes a before-and-after audit row in one transaction. The old
    ''' values are read by strOldUsername, so that name and str_ID must refer to the same row.
    ''' </summary>
    Public Function EditContracts(ByVal strFirstname As String, ByVal strLastname As String, ByVal strNewUsername As String, ByVal strFurtherID As String, ByVal str_Active As String, ByVal str_ID As String, ByVal str_employee As String, ByVal str_PSWD As String, ByVal str_limitBNDWTH As String, ByVal strOldUsername As String, ByVal str_Email As String, ByVal str_PhoneNo As String, ByVal str_Address As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim myTrans As System.Data.OleDb.OleDbTransaction
        Dim MyOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myds As DataSet
        Dim mydt As New DataTable
        Dim status As Integer
        Dim oldactive As String
        Dim oldLimitbndwth As String
        Dim strnewactive As String
        Dim strnewLimitbndwth As String
        ' Open sits before the Try, so its failure propagates to the caller instead of returning
        ' False.
        MyOleDbConnection1.Open()
        Try
            Dim strSELECTSQLCommand = "Select FirstName,LastName,Username,FurtherID,AActive,employee,Limitbandwidth,email,phoneNo,Address from tblContractNames where Username = ?"
            MyOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSELECTSQLCommand, MyOleDbConnection1)
            MyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", If(strOldUsername, ""))
            myds = New DataSet
            status = MyOleDbDataAdapter.Fill(myds, "YYY")
            MyOleDbDataAdapter.Dispose()
            mydt = myds.Tables(0)
            status = mydt.Rows.Count
            ' An unknown old username returns False before any transaction or write.
            If status <= 0 Then
                MyOleDbConnection1.Close()
                Return False
            End If

            ' Stored flags are turned into Yes/No for the audit text. Values that match neither
            ' become the markers Error1 to Error4, which then appear verbatim in the audit record.
            If UCase(mydt.Rows(0).Item(4)) = UCase("True") Then
                oldactive = "Yes"
            Else
                If mydt.Rows(0).Item(4) = UCase("False") Then
                    oldactive = "No"
                Else
                    oldactive = "Error1"
                End If
            End If

            If UCase(mydt.Rows(0).Item(6)) = UCase("True") Then
                oldLimitbndwth = "Yes"
            Else
                If UCase(mydt.Rows(0).Item(6)) = UCase("False") Then
                    oldLimitbndwth = "No"
                Else
                    oldLimitbndwth = "Error2"
                End If
            End If

            ' The new flags are expected as "1" or "0", so str_Active "1" appears as "->Yes" in
            ' the Active entry.
            If str_Active = "1" Then
                strnewactive = "Yes"
            Else
                If str_Active = "0" Then
                    strnewactive = "No"
                Else
                    strnewactive = "Error3"
                End If
            End If

            If str_limitBNDWTH = "1" Then
                strnewLimitbndwth = "Yes"
            Else
                If str_limitBNDWTH = "0" Then
                    strnewLimitbndwth = "No"
                Else
                    strnewLimitbndwth = "Error4"
                End If
            End If

            myTrans = MyOleDbConnection1.BeginTransaction
            MyOleDbCommand.Transaction = myTrans

            ' Each field is logged as old->new, e.g. "Last name: old->new;", so one audit row
            ' records the whole edit.
            Dim strcombinedID As String = "First name: " & mydt.Rows(0).Item(0) & "->" & strFirstname & "; Last name: " & mydt.Rows(0).Item(1) & "->" & strLastname & "; Username: " & strOldUsername & "->" & strNewUsername & "; FurtherID: " & mydt.Rows(0).Item(3) & "->" & strFurtherID & "; Active: " & oldactive & "->" & strnewactive & "; Employee: " & mydt.Rows(0).Item(5) & "->" & str_employee & "; Limit bandwidth: " & oldLimitbndwth & "->" & strnewLimitbndwth & "; Email: " & mydt.Rows(0).Item(7) & "->" & str_Email & "; Phone no: " & mydt.Rows(0).Item(8) & "->" & str_PhoneNo & "; Address: " & mydt.Rows(0).Item(9) & "->" & str_Address & ";"
            Dim strtransaction As String = "'Contract Edit',?," & int_ShiftID
            Dim strINSERTSQLCommand = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) VALUES (" & strtransaction & ")"
            MyOleDbCommand.CommandText = strINSERTSQLCommand
            MyOleDbCommand.Parameters.AddWithValue("?", strcombinedID)
            MyOleDbCommand.Connection = MyOleDbConnection1
            ' The audit row is written first but inside the transaction. A failing update rolls it
            ' back, so no audit record remains for an edit that did not happen.
            MyOleDbCommand.ExecuteNonQuery()

            Dim StrSQLCommand As String = "Update tblContractNames set FirstName = ?, LastName = ?, Username = ?,employee = ?, FurtherID = ?, ppassword = ?, AActive = ?, Limitbandwidth = ?, email = ?, PhoneNo = ?, Address = ?  where ID = ?"

            MyOleDbCommand.CommandText = StrSQLCommand
            ' The command is reused, so it is cleared; the twelve update values must start at the
            ' first placeholder.
            MyOleDbCommand.Parameters.Clear()
            MyOleDbCommand.Parameters.AddWithValue("?", If(strFirstname, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strLastname, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strNewUsername, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(str_employee, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strFurtherID, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(str_PSWD, ""))
            ' The flags are converted with CInt here. A value that is not a number, such as "",
            ' raises an error that rolls back both writes and returns False.
            MyOleDbCommand.Parameters.AddWithValue("?", CInt(str_Active))
            MyOleDbCommand.Parameters.AddWithValue("?", CInt(str_limitBNDWTH))
            MyOleDbCommand.Parameters.AddWithValue("?", If(str_Email, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(str_PhoneNo, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(str_Address, ""))
            ' The row is located by ID, the last placeholder, because the username itself may be
            ' changing in this update.
            MyOleDbCommand.Parameters.AddWithValue("?", CInt(str_ID))
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            myTrans.Commit()
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            myTrans?.Rollback()
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " 7", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Updates one employee's username, password and full name by ID. The four values bind in SQL
    ''' order, and failures show a message and return False.
    ''' </summary>
    Public Function EditEmployees(ByVal str_ID As String, ByVal strUsername As String, ByVal strPPassword As String, ByVal strFullname As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand

        Try
            Dim StrSQLCommand As String = "Update tblEmployees set Username = ?, PPassword = ?, Fullname = ? where ID = ?"

            MyOleDbCommand.CommandText = StrSQLCommand
            MyOleDbCommand.Parameters.AddWithValue("?", If(strUsername, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strPPassword, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", If(strFullname, ""))
            MyOleDbCommand.Parameters.AddWithValue("?", CInt(str_ID))
            MyOleDbConnection1.Open()
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            MyOleDbCommand.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & "EditEmployees", MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

End Class
