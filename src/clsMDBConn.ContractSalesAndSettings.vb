' Records contract sales, bandwidth removals and full balance resets against the contract, sales,
' payment and modification-log tables, and reads or writes single-row settings (currency symbol,
' tax invoice text, print-slip flag). Every method opens the shared MyOleDbConnection1 itself and
' closes it before returning, so calls must not overlap: Open on an already open connection
' throws. The three contract-changing methods run several statements inside one OleDbTransaction,
' so the balance update, sales row, payment row and log entry are all committed together or all
' rolled back. Settings methods work only on the row with ID 1, and failures come back as sentinel
' values ("-1", "false", 0, False) instead of exceptions.
Imports System.Data.OleDb

Partial Public Class clsMDBConn

    ''' <summary>
    ''' Bandwidth arrives as MB and is stored as bytes (1 MB = 1,000,000 bytes). dbl_MBBought is
    ''' expected negative for a removal: the log negates it, so -50 turns into "Bandwidth Removed:
    ''' 50 MB" and AddBytes drops by 50,000,000.
    ''' </summary>
    Public Function RemoveMB(ByVal int_ContractID As Integer, ByVal str_productCat As String, ByVal dbl_Cost As Double, ByVal int_SecondsBought As Integer, ByVal int_SecondsBalance As Integer, ByVal str_Employee As String, ByVal strUsername As String, ByVal dbl_MBBought As Double, ByVal dbl_MBBalance As Double) As Boolean
        ' One command object is reused for all four statements, so its parameter list is cleared
        ' before each statement that binds values.
        Dim cmd1 As New OleDbCommand
        Dim General As New ClsGeneral

        ' Opening and beginning the transaction sit outside the Try, so a failure here reaches the
        ' caller as an exception instead of a message box and False.
        MyOleDbConnection1.Open()

        ' OleDb rejects commands run on a connection with a pending local transaction unless the
        ' command is enlisted in it, so cmd1.Transaction must be set before any ExecuteNonQuery
        ' below.
        Dim Transaction1 As OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        cmd1.Transaction = Transaction1

        'Bandwidth was added so we multiply by 1milion
        dbl_MBBalance = dbl_MBBalance * 1000000
        ' Scaling happens before any SQL text is built, so the contract update, payment row and
        ' sales row all receive bytes; only the log text divides back to MB.
        dbl_MBBought = dbl_MBBought * 1000000

        Try
            'update the datases
            Dim strSQL1 As String = "Update tblContractNames set " & _
                                    "AddSeconds = AddSeconds + " & int_SecondsBought & ", " & _
                                    "AddBytes = AddBytes + " & dbl_MBBought & _
                                    " where ID = " & int_ContractID

            ' OleDb binds "?" markers by position, not by name, so the AddWithValue calls for this
            ' statement must follow the column order exactly.
            Dim strSQL2 As String = "Insert into tblSales " & _
                                      "(shiftID,ProductName,ProductCatGry,qnty,Amount,employee,MMegabytes) " & _
                                      "VALUES (?,?,?,?,?,?,?)"
            ' Only the employee is bound as a parameter; every other value is written into the
            ' text. MBbought and MBbalance are stored in bytes, so a removal records a negative
            ' MBbought.
            Dim strSQL3 As String = "Insert into tblContractPayments " & _
                                                    "(ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) " & _
                                                    "VALUES (" & int_ContractID & "," & int_SecondsBought & "," & int_SecondsBalance & "," & Str(dbl_Cost) & "," & int_ShiftID & ",?," & dbl_MBBought & "," & dbl_MBBalance & "" & ")"

            ' Example: a balance argument of 120 became 120,000,000 above, and dividing by
            ' 1,000,000 gives "120" in the log.
            Dim str_contractModificationsAction As String = "Username: " & strUsername & "; Bandwidth Removed: " & CType(-dbl_MBBought / 1000000, String) & " MB; Bandwidth Balance after removal: " & CType(dbl_MBBalance / 1000000, String) & " MB; Employee: " & str_Employee
            Dim strSQL4 As String = "Insert into tblContractsModifications " & _
                                     "(ActionName,ActionRecord,ShiftID) " & _
                                     "VALUES (" & "'Bandwidth Removal',?," & int_ShiftID & _
                                     ")"

            ' The statements run in order: contract balance, sales row, payment row, log entry.
            ' Any exception rolls back whichever of them already ran.
            cmd1.CommandText = strSQL1
            cmd1.Connection = MyOleDbConnection1
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL2
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", If(int_ShiftID, ""))
            cmd1.Parameters.AddWithValue("?", If(strUsername, ""))
            cmd1.Parameters.AddWithValue("?", If(str_productCat, ""))
            ' The qnty column receives the seconds bought as hh:mm:ss text from hhmmssConverter,
            ' not a numeric count.
            cmd1.Parameters.AddWithValue("?", General.hhmmssConverter(int_SecondsBought))
            cmd1.Parameters.AddWithValue("?", CStr(dbl_Cost))
            cmd1.Parameters.AddWithValue("?", If(str_Employee, ""))
            ' MMegabytes receives the byte value as a string, so -50 MB is stored as "-50000000".
            cmd1.Parameters.AddWithValue("?", CStr(dbl_MBBought))
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL3
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", If(str_Employee, ""))
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL4
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", str_contractModificationsAction)
            cmd1.ExecuteNonQuery()

            ' Commit is the only point where the changes become permanent; the connection is
            ' closed only after it.
            Transaction1.Commit()
            cmd1.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            'roll back all commands in SQL
            Transaction1.Rollback()
            cmd1.Dispose()
            MyOleDbConnection1.Close()

            MsgBox(ex.Message & " 9", MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a two-slot string array with only index 0 used. It holds the currency symbol from
    ''' row ID 1, stays Nothing when that row is missing, and is "false" after any error.
    ''' </summary>
    Public Function getCurrencysymbol() As Array
        Dim strSQL1 As String
        Dim cmd2 As New OleDbCommand
        Dim adap2 As OleDbDataAdapter
        Dim Ds As DataSet
        Dim Ok2 As Integer
        Dim dt As New DataTable
        Dim arr1(1) As String

        Try
            strSQL1 = "Select ccurrency from  tblCurrencysymbol where ID = 1"

            MyOleDbConnection1.Open()

            adap2 = New OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            Ds = New DataSet
            Ok2 = adap2.Fill(Ds)

            dt = Ds.Tables(0)
            If Ok2 > 0 Then
                adap2.Dispose()
                MyOleDbConnection1.Close()
                ' The field is converted to String on assignment. A database null throws here and
                ' ends in the Catch, which returns "false".
                arr1(0) = dt.Rows(0).Item(0)
            End If


            adap2.Dispose()
            MyOleDbConnection1.Close()

            Return arr1

        Catch
            MyOleDbConnection1.Close()
            arr1(0) = "false"
            Return arr1
        End Try
    End Function

    ''' <summary>
    ''' Sets the currency symbol in row ID 1, replacing Nothing with an empty string. The affected
    ''' row count is ignored, so the method still returns True when no row with ID 1 exists.
    ''' </summary>
    Public Function EditCurrencySymbol(ByVal strCurrencySymbol As String) As Boolean
        Dim cmd2 As New OleDbCommand
        Dim strSQL1 As String

        Try
            strSQL1 = "Update  tblCurrencysymbol set " & _
                   " ccurrency = ? where ID = 1"
            cmd2.CommandText = strSQL1
            cmd2.Parameters.AddWithValue("?", If(strCurrencySymbol, ""))
            MyOleDbConnection1.Open()
            cmd2.Connection = MyOleDbConnection1

            cmd2.ExecuteNonQuery()

            cmd2.Dispose()
            MyOleDbConnection1.Close()

            Return True

        Catch ex As Exception
            MyOleDbConnection1.Close()
            ' On failure the connection is closed and a message box shows the error before False
            ' is returned.
            MsgBox(ex.Message & " EditCurrencySymbol", MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets every contract's time and bandwidth to zero. For each contract it writes a log entry
    ''' and a payment row with negative amounts that cancel the old balance. It returns False when
    ''' the table has no contracts or when any step fails.
    ''' </summary>
    Public Function resetAllContractbalancesB() As Boolean
        Dim cmd1 As New OleDbCommand
        Dim Ok3 As Integer
        Dim adap3 As OleDbDataAdapter
        Dim Ds3 As DataSet
        Dim dt3 As New DataTable
        Dim reader As OleDbDataReader = Nothing
        Dim Transaction1 As OleDbTransaction = Nothing
        Dim strSQL1, strsql2, strsql3, strsql4, strsql5 As String
        Dim strBalanceChange As String
        Dim ii As Integer

        MyOleDbConnection1.Open()

        Try

            '1 - Select all the contracst from the database tblContractNames
            strsql4 = "Select Seconds + AddSeconds as ttime, format((Bytes + AddBytes)/1000000,'#0.0 MB') as Mbytes,Username, firstname, LastName, FurtherID,ID,Bytes + AddBytes as bbytes,Limitbandwidth from tblContractNames"
            adap3 = New OleDbDataAdapter(strsql4, MyOleDbConnection1)


            Ds3 = New DataSet
            Ok3 = adap3.Fill(Ds3, "YYY")
            adap3.Dispose()
            dt3 = Ds3.Tables(0)
            ' Ok3 is reassigned to the row count of the filled table, and that count drives the
            ' loop below.
            Ok3 = dt3.Rows.Count

            If Ok3 > 0 Then
                'creating a Transaction
                Transaction1 = MyOleDbConnection1.BeginTransaction
                cmd1.Transaction = Transaction1

                'Reset all contracts balances
                For ii = 0 To Ok3 - 1

                    Dim objGeneral As New ClsGeneral
                    Dim strBandwidthLimit As String
                    ' Limitbandwidth is compared as text, case-insensitively, against "TRUE". It
                    ' only chooses the wording of the log entry and changes no data.
                    If UCase(dt3.Rows(ii).Item(8)) = UCase("True") Then 'limit bandiwth check
                        strBandwidthLimit = "Bandwidth remained limited"
                    Else
                        strBandwidthLimit = "Bandwidth remained unlimited"
                    End If

                    ' Builds the before-and-after part of the log text. Example: a contract with
                    ' "2.5 MB" contributes "; <time>->00:00:00; 2.5 MB->0.0 MB ; Bandwidth
                    ' remained limited" when its limit flag is true.
                    strBalanceChange = "; " & objGeneral.hhmmssConverter(CType(dt3.Rows(ii).Item(0), Integer)) & "->00:00:00" & "; " & dt3.Rows(ii).Item(1) & "->0.0 MB " & "; " & strBandwidthLimit

                    strsql3 = "Username: " & dt3.Rows(ii).Item(2) & strBalanceChange & "; First name: " & dt3.Rows(ii).Item(3) & "; Last name: " & dt3.Rows(ii).Item(4) & "; FurtherID: " & dt3.Rows(ii).Item(5) & "; Staff member: " & g_str_employee

                    ' The log row is written before the balances are zeroed, and the log text is
                    ' built from values read before the loop started.
                    Dim p_strContractModificationsaction As String = "'Contract reset - All customers for (time/MB)',?," & int_ShiftID
                    strSQL1 = "Insert into tblContractsModifications (ActionName,ActionRecord,ShiftID) " & _
                              "VALUES (" & p_strContractModificationsaction & ")"
                    cmd1.CommandText = strSQL1
                    cmd1.Connection = MyOleDbConnection1
                    cmd1.Parameters.Clear()
                    cmd1.Parameters.AddWithValue("?", strsql3)
                    cmd1.ExecuteNonQuery()

                    ' The reset matches on Username rather than ID, so every contract row sharing
                    ' that username is zeroed.
                    strsql2 = "Update tblContractNames set Seconds = 0, AddSeconds = 0, Bytes = 0, AddBytes = 0  where Username = ?"
                    cmd1.CommandText = strsql2
                    cmd1.Connection = MyOleDbConnection1
                    cmd1.Parameters.Clear()
                    cmd1.Parameters.AddWithValue("?", dt3.Rows(ii).Item(2).ToString())
                    cmd1.ExecuteNonQuery()

                    ' The payment row cancels the old balance. Example: 3,600 seconds and
                    ' 2,500,000 bytes give SecondsBought -3600, MBbought -2500000, and zero for
                    ' both balances and the amount.
                    strsql5 = "Insert into tblContractPayments " & _
                                         "(ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) " & _
                                         "VALUES (" & CType(dt3.Rows(ii).Item(6), Integer) & "," & CType(-CType(dt3.Rows(ii).Item(0), Double), String) & "," & CType(0, String) & "," & CType(0, String) & "," & int_ShiftID & ",?," & CType(-CType(dt3.Rows(ii).Item(7), Double), String) & "," & CType(0, String) & "" & ")"

                    cmd1.CommandText = strsql5
                    cmd1.Connection = MyOleDbConnection1
                    cmd1.Parameters.Clear()
                    cmd1.Parameters.AddWithValue("?", If(g_str_employee, ""))
                    cmd1.ExecuteNonQuery()

                Next
                ' The commit happens once, after every contract has been processed, so an error on
                ' any contract rolls back the whole reset.
                Transaction1.Commit()

                MyOleDbConnection1.Close()

                Return True
            Else
                MyOleDbConnection1.Close()
                Return False
            End If

        Catch ex As Exception
            'roll back all commands in SQL
            Transaction1?.Rollback()
            MyOleDbConnection1.Close()

            ' Any failure, from the select or from a row, shows a message box and returns False
            ' after rolling back whatever was started.
            MsgBox(ex.Message & " 200811B-All", MsgBoxStyle.Critical)

            MyOleDbConnection1.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the contract's combined Bytes + AddBytes in bytes, not MB. Example: 1,000,000 +
    ''' 500,000 gives 1,500,000. A missing contract returns 0, and so does an error, after a message
    ''' box.
    ''' </summary>
    Public Function getMBBalanceContract(ByVal int_ID As Integer) As Double
        Dim adap1 As OleDbDataAdapter
        Dim Ds1 As DataSet
        Dim strSQL1 As String
        Dim Ok1 As Integer
        Dim i1 As Integer
        Dim dt1 As New DataTable
        Dim rand As New Random()

        Try
            strSQL1 = "Select Bytes + AddBytes from tblContractNames where ID = " & int_ID

            MyOleDbConnection1.Open()
            adap1 = New OleDbDataAdapter(strSQL1, MyOleDbConnection1)

            Ds1 = New DataSet
            Ds1.Dispose()
            Ok1 = adap1.Fill(Ds1)
            adap1.Dispose()

            dt1 = Ds1.Tables(0)
            If Ok1 > 0 Then
                ' The Object field is converted to Double here. A null sum, which the select
                ' yields when either column is null, throws and ends in the Catch, which returns
                ' 0.
                Dim a As Double = dt1.Rows(0).Item(0)
                adap1.Dispose()
                MyOleDbConnection1.Close()
                Return a
            Else
                Dim a As Double = 0
                adap1.Dispose()
                MyOleDbConnection1.Close()
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " 10", MsgBoxStyle.OkOnly)
            MyOleDbConnection1.Close()
            adap1?.Dispose()
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Looks up a contract's Username by ID with a bound parameter. It returns "-1" when no row
    ''' matches or when anything fails, and shows no message.
    ''' </summary>
    Public Function getContractUsernameknowingID(ByVal str_ID As String) As String
        Dim adap1 As OleDbDataAdapter
        Dim Ds1 As DataSet
        Dim strSQL1 As String
        Dim Ok1 As Integer
        Dim dt1 As New DataTable
        Dim cmd1 As New OleDbCommand

        Try
            strSQL1 = "Select Username from tblContractNames where ID = ?"

            MyOleDbConnection1.Open()

            adap1 = New OleDbDataAdapter(strSQL1, MyOleDbConnection1)
            adap1.SelectCommand.Parameters.AddWithValue("?", If(str_ID, ""))

            Ds1 = New DataSet
            Ok1 = adap1.Fill(Ds1, "ZZZ")

            dt1 = Ds1.Tables(0)

            If Ok1 > 0 Then
                adap1.Dispose()
                MyOleDbConnection1.Close()
                ' The Object field is converted implicitly to the String return type, so a null
                ' username throws and reaches the Catch, which returns "-1".
                Return dt1.Rows(0).Item(0)
            Else
                MyOleDbConnection1.Close()
                Return "-1"
            End If
        Catch
            MyOleDbConnection1.Close()
            Return "-1"
        End Try
    End Function

    ''' <summary>
    ''' Sells time and bandwidth to a contract. The arguments are handled like RemoveMB, but
    ''' bandwidth is positive, the log entry is written first, and the log text also carries the
    ''' product, the time balance and the limit setting. All four inserts and updates share one
    ''' transaction.
    ''' </summary>
    Public Function SellContract(ByVal int_ContractID As Integer, ByVal str_Productname As String, ByVal str_productCat As String, ByVal dbl_Cost As Double, ByVal int_SecondsBought As Integer, ByVal int_SecondsBalance As Integer, ByVal str_Employee As String, ByVal strUsername As String, ByVal dbl_MBBought As Double, ByVal dbl_MBBalance As Double, ByVal bl_limitbandwidth As Boolean) As Boolean
        Dim cmd1 As New OleDbCommand
        Dim General As New ClsGeneral

        MyOleDbConnection1.Open()

        Dim Transaction1 As OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        cmd1.Transaction = Transaction1

        'Bandwidth was added so we multiply by 1milion
        dbl_MBBalance = dbl_MBBalance * 1000000
        ' MB become bytes here. Example: 1.5 MB gives 1,500,000, and the log formats it back with
        ' "#0.0" as "1.5 MB".
        dbl_MBBought = dbl_MBBought * 1000000

        Try
            'update the datases
            Dim strSQL1 As String = "Update tblContractNames set " & _
                                    "AddSeconds = AddSeconds + " & int_SecondsBought & ", " & _
                                    "AddBytes = AddBytes + " & dbl_MBBought & _
                                    " where ID = " & int_ContractID

            Dim strSQL2 As String = "Insert into tblSales " & _
                                      "(shiftID,ProductName,ProductCatGry,qnty,Amount,employee,MMegabytes) " & _
                                      "VALUES (?,?,?,?,?,?,?)"
            Dim strSQL3 As String = "Insert into tblContractPayments " & _
                                                    "(ContractID,SecondsBought,SecondsBalance,Amount,ShiftID,employee,MBbought,MBbalance) " & _
                                                    "VALUES (" & int_ContractID & "," & int_SecondsBought & "," & int_SecondsBalance & "," & Str(dbl_Cost) & "," & int_ShiftID & ",?," & dbl_MBBought & "," & dbl_MBBalance & "" & ")"


            Dim objgeneral As New ClsGeneral

            Dim strTimeSold As String = objgeneral.hhmmssConverter(int_SecondsBought)
            Dim strTimeBalance As String = objgeneral.hhmmssConverter(int_SecondsBalance)
            Dim str_contractModificationsAction As String
            ' The two log texts differ only in their last clause about limited or unlimited
            ' bandwidth. Amount is formatted with "#0.00" after the currency symbol, so 5 becomes
            ' "5.00". The log uses g_str_employee, while the sales and payment rows use the
            ' str_Employee argument.
            If bl_limitbandwidth = True Then
                str_contractModificationsAction = "Username: " & strUsername & "; Product name: " & str_Productname & "; Time sold: " & strTimeSold & "; New time balance after selling: " & strTimeBalance & "; Bandwidth Sold: " & Format((dbl_MBBought / 1000000), "#0.0") & " MB; New bandwidth balance after selling: " & Format((dbl_MBBalance / 1000000), "#0.0") & " MB; Amount: " & g_str_currency & Format(dbl_Cost, "#0.00") & "; Employee: " & g_str_employee & "; Bandwidth was set as limited at time of contract sell"
            Else
                str_contractModificationsAction = "Username: " & strUsername & "; Product name: " & str_Productname & "; Time sold: " & strTimeSold & "; New time balance after selling: " & strTimeBalance & "; Bandwidth Sold: " & Format((dbl_MBBought / 1000000), "#0.0") & " MB; New bandwidth balance after selling: " & Format((dbl_MBBalance / 1000000), "#0.0") & " MB; Amount: " & g_str_currency & Format(dbl_Cost, "#0.00") & "; Employee: " & g_str_employee & "; Bandwidth was set as unlimited at time of contract sell"
            End If

            Dim strSQL4 As String = "Insert into tblContractsModifications " & _
                                     "(ActionName,ActionRecord,ShiftID) " & _
                                     "VALUES (" & "'Contract Sell',?," & int_ShiftID & _
                                     ")"

            ' Writing the log first does not change the final outcome, because all four statements
            ' share the transaction. It only decides which statement fails first.
            cmd1.CommandText = strSQL4
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", str_contractModificationsAction)
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL1
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL2
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("?", If(int_ShiftID, ""))
            ' ProductName joins the product name and the username with a hyphen, for example
            ' "Basic-user1".
            cmd1.Parameters.AddWithValue("?", str_Productname & "-" & strUsername)
            cmd1.Parameters.AddWithValue("?", If(str_productCat, ""))
            cmd1.Parameters.AddWithValue("?", General.hhmmssConverter(int_SecondsBought))
            cmd1.Parameters.AddWithValue("?", CStr(dbl_Cost))
            cmd1.Parameters.AddWithValue("?", If(str_Employee, ""))
            cmd1.Parameters.AddWithValue("?", CStr(dbl_MBBought))
            cmd1.ExecuteNonQuery()

            cmd1.CommandText = strSQL3
            cmd1.Connection = MyOleDbConnection1
            cmd1.Parameters.Clear()
            ' The single "?" in strSQL3 is the employee column. Every other payment value was
            ' already written into the SQL text.
            cmd1.Parameters.AddWithValue("?", If(str_Employee, ""))
            cmd1.ExecuteNonQuery()


            Transaction1.Commit()
            cmd1.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            'roll back all commands in SQL
            Transaction1.Rollback()
            cmd1.Dispose()
            MyOleDbConnection1.Close()

            MsgBox(ex.Message & " 9", MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the integer, quoted as text, into PrintSlip for row ID 1. Any failure returns False
    ''' with no message. getPrintSlip reads this value back.
    ''' </summary>
    Public Function setPrintSlip(ByVal int_Value As Integer) As Boolean
        Dim cmd As New OleDbCommand
        Dim strSQL As String

        Try
            strSQL = "Update tblPrintSlip set " & _
                      "PrintSlip = '" & int_Value & "' where ID = 1"
            cmd.CommandText = strSQL
            MyOleDbConnection1.Open()
            cmd.Connection = MyOleDbConnection1
            cmd.ExecuteNonQuery()

            cmd.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch
            cmd.Dispose()
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a seven-slot string array. Indices 0 to 5 hold the first line, second line,
    ''' second-last line, last line, printer name and tax percentage from row ID 1, and index 6
    ''' stays Nothing.
    ''' </summary>
    Public Function getTaxInvoiceSettings() As Array
        Dim cmd As New OleDbCommand
        Dim adap As OleDbDataAdapter
        Dim Ds As DataSet
        Dim strSQL As String
        Dim Ok As Integer
        Dim i As Integer
        Dim dt As New DataTable
        Dim arr(6) As String
        Dim ObjConn As New clsMDBConn


        Try
            strSQL = "Select FirststLine, SecondLine, SecondLastLine, LastLine, PrinterName, PcntTax from  tblTaxInvSettings where ID = 1"
            MyOleDbConnection1.Open()
            adap = New OleDbDataAdapter(strSQL, MyOleDbConnection1)

            Ds = New DataSet
            Ok = adap.Fill(Ds)
            dt = Ds.Tables(0)

            If Ok > 0 Then
                adap.Dispose()
                MyOleDbConnection1.Close()
                ' Each field is converted to String on assignment, so a null column throws and the
                ' Catch returns all "-1".
                arr(0) = dt.Rows(0).Item(0)
                arr(1) = dt.Rows(0).Item(1)
                arr(2) = dt.Rows(0).Item(2)
                arr(3) = dt.Rows(0).Item(3)
                arr(4) = dt.Rows(0).Item(4)
                arr(5) = dt.Rows(0).Item(5)

                Return arr
            Else
                adap.Dispose()
                MyOleDbConnection1.Close()
                ' When row ID 1 is missing, every used slot is set to "-1", which is the same
                ' result the Catch produces after an error.
                arr(0) = "-1"
                arr(1) = "-1"
                arr(2) = "-1"
                arr(3) = "-1"
                arr(4) = "-1"
                arr(5) = "-1"
                Return arr
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            MyOleDbConnection1.Close()
            arr(0) = "-1"
            arr(1) = "-1"
            arr(2) = "-1"
            arr(3) = "-1"
            arr(4) = "-1"
            arr(5) = "-1"
            Return arr
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 only when PrintSlip in row ID 1 reads as "true" in any letter case. A missing row,
    ''' any other value or any error returns 0, with no message.
    ''' </summary>
    Public Function getPrintSlip() As Integer
        Dim cmd As New OleDbCommand
        Dim adap As OleDbDataAdapter
        Dim Ds As DataSet
        Dim strSQL As String
        Dim Ok As Integer
        Dim i As Integer
        Dim dt As New DataTable


        Try
            strSQL = "Select PrintSlip from  tblPrintSlip where ID = 1"
            MyOleDbConnection1.Open()
            adap = New OleDbDataAdapter(strSQL, MyOleDbConnection1)

            Ds = New DataSet
            Ok = adap.Fill(Ds)
            dt = Ds.Tables(0)

            If Ok > 0 Then
                adap.Dispose()
                MyOleDbConnection1.Close()
                If UCase(dt.Rows(0).Item(0)) = "TRUE" Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                adap.Dispose()
                MyOleDbConnection1.Close()
                Return 0
            End If
        Catch
            adap?.Dispose()
            MyOleDbConnection1.Close()
            Return 0
        End Try
    End Function
End Class
