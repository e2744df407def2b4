' Reads and writes single-row settings tables, records printed pages as sales rows and lists
' networked PCs, all through the one OLE DB connection MyOleDbConnection1. Every method opens that
' connection, runs one query or command and closes it again, so the connection must be closed when
' a method is entered, or Open throws and the method takes its failure path. The settings methods
' only touch the row with ID = 1. The PC lists and MakePCBusyB share the tblPCs table: whatever IP
' address MakePCBusyB writes decides whether a PC shows up in the two list queries.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Management
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class clsMDBConn

#Region "Tax Invoicing"

    ''' <summary>
    ''' Overwrites the row with ID = 1 in tblTaxInvSettings and returns True when the command runs.
    ''' If no such row exists, the update affects zero rows and still returns True. On an exception
    ''' it shows the message and returns False.
    ''' </summary>
    Function SaveTaxInvoiceSettings(ByVal str_1stLine As String, ByVal str_2ndline As String, ByVal str_2ndLastLine As String, ByVal str_LastLine As String, ByVal dbl_TaxPCNT As Double, ByVal str_Printername As String) As Boolean
        Dim bln_ToReturn As Boolean

        Dim MyOleDbCommand1 As New OleDbCommand()
        Try
            Dim str_sql As String

            str_sql = "Update tblTaxInvSettings set FirststLine = ?, SecondLine = ?, SecondLastLine = ?, LastLine = ?, PrinterName = ?, PcntTax = ? where ID = 1"
            MyOleDbCommand1.CommandText = str_sql
            ' OLE DB parameters are positional, so the "?" names mean nothing. The order of these
            ' calls must match the placeholders in the SQL, PrinterName before PcntTax. A Nothing
            ' string is stored as an empty string.
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_1stLine, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_2ndline, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_2ndLastLine, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_LastLine, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_Printername, ""))
            ' The percentage is sent as text made by CStr, which uses the current culture: 15.5
            ' becomes "15.5" or "15,5" depending on the machine's settings.
            MyOleDbCommand1.Parameters.AddWithValue("?", CStr(dbl_TaxPCNT))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            bln_ToReturn = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Close on a connection that never opened does not throw, so this is harmless when
            ' Open itself failed.
            MyOleDbConnection1.Close()
            bln_ToReturn = False
        End Try

        Return bln_ToReturn

    End Function

#End Region

#Region "Printing Settings"

    ''' <summary>
    ''' Returns a DataSet whose single table is named "ZZZ" and holds row ID = 1. If the failure
    ''' happens before the DataSet is created, such as in Open, it returns Nothing, so callers must
    ''' check for that.
    ''' </summary>
    Function getDSPrintControlSettings() As DataSet
        Dim MyOleDbCommand1 As New OleDbCommand()
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDataSet1 As DataSet = Nothing
        Dim MyData1 As New DataTable
        Try
            Dim str_sql As String
            str_sql = "Select PrinterName1, P1costPerPage,PrinterName2, P2costPerPage, NoOfPrinters from tblPrintControlSettings where ID  = 1"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter1 = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            MyDataSet1 = New DataSet
            Dim iReturnCount As Integer
            ' Callers have to look the table up by the name "ZZZ" or by index 0.
            iReturnCount = MyOleDbDataAdapter1.Fill(MyDataSet1, "ZZZ")
            MyOleDbConnection1.Close()
            Return MyDataSet1
        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return MyDataSet1
        End Try
    End Function
    'PrinterName1, costPerPage 1  PrinterName2,costPerPage2 NoOfPrinters 
    Function getPrintControlSettings() As Array
        Dim objclsMDBConn As New clsMDBConn

        ' The array has seven slots, 0 to 6. Only 0 to 4 are filled, in SELECT order:
        ' PrinterName1, P1costPerPage, PrinterName2, P2costPerPage, NoOfPrinters. Slots 5 and 6
        ' stay Nothing.
        Dim arr_toReturn(6) As String
        Try
            Dim MyOleDbCommand1 As New OleDbCommand()

            Dim MyOleDbDataAdapter1 As OleDbDataAdapter
            Dim MyDataSet1 As DataSet

            Dim iReturnCount As Integer
            Dim MyData1 As New DataTable
            Dim str_sql As String
            str_sql = "Select PrinterName1, P1costPerPage,PrinterName2, P2costPerPage, NoOfPrinters from tblPrintControlSettings where ID  = 1"
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter1 = New OleDbDataAdapter(str_sql, MyOleDbConnection1)
            MyDataSet1 = New DataSet
            iReturnCount = MyOleDbDataAdapter1.Fill(MyDataSet1)
            MyData1 = MyDataSet1.Tables(0)
            ' Fill returns the number of rows added, so a value of zero means there is no row with
            ' ID = 1.
            If iReturnCount > 0 Then
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                ' CStr on a DBNull column throws InvalidCastException. That lands in the Catch,
                ' which shows the message and returns the "-1" array even though the row exists.
                arr_toReturn(0) = CStr(MyData1.Rows(0).Item(0))
                arr_toReturn(1) = CStr(MyData1.Rows(0).Item(1))
                arr_toReturn(2) = CStr(MyData1.Rows(0).Item(2))
                arr_toReturn(3) = CStr(MyData1.Rows(0).Item(3))
                arr_toReturn(4) = CStr(MyData1.Rows(0).Item(4))
                Return arr_toReturn
            Else
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                ' Every slot holding "-1" is the signal for a missing row or a failure. Callers
                ' cannot tell the two apart from the return value.
                arr_toReturn(0) = "-1"
                arr_toReturn(1) = "-1"
                arr_toReturn(2) = "-1"
                arr_toReturn(3) = "-1"
                arr_toReturn(4) = "-1"
                Return arr_toReturn
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            MyOleDbConnection1.Close()
            arr_toReturn(0) = "-1"
            arr_toReturn(1) = "-1"
            arr_toReturn(2) = "-1"
            arr_toReturn(3) = "-1"
            arr_toReturn(4) = "-1"
            Return arr_toReturn
        End Try
    End Function
    ''' <summary>
    ''' Writes all six values to row ID = 1 as strings and leaves the conversion to the column types
    ''' to the database. ShowPopUp is written here, but neither getter above reads it back.
    ''' </summary>
    Function EditPrintControlSettings(ByVal strPrinterName1 As String, ByVal strP1costPerPage As String, ByVal strPrinterName2 As String, ByVal strP2costPerPage As String, ByVal strNoOfPrinters As String, ByVal strShowPopup As String) As Boolean
        Dim bln_toreturn As Boolean
        Dim MyOleDbCommand1 As New OleDbCommand()
        Try
            Dim str_sql As String
            str_sql = "Update tblPrintControlSettings set PrinterName1 = ?" & _
                ", P1costPerPage = ?, PrinterName2 = ?" & _
                ", P2costPerPage = ?, NoOfPrinters = ?" & _
                ", ShowPopUp = ? where ID = 1"
            MyOleDbCommand1.CommandText = str_sql
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strPrinterName1, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strP1costPerPage, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strPrinterName2, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strP2costPerPage, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strNoOfPrinters, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strShowPopup, ""))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbCommand1.Dispose()
            MyOleDbConnection1.Close()
            bln_toreturn = True
        Catch ex As Exception
            bln_toreturn = False
            MyOleDbConnection1.Close()
            ' The method name is appended straight after the message, with no separator.
            MsgBox(ex.Message & "EditPrintControlSettings", MsgBoxStyle.Critical)
        End Try

        Return bln_toreturn
    End Function

    ''' <summary>
    ''' Inserts one tblSales row for printed pages, with InvoiceID and Discount fixed to '0' in the
    ''' SQL itself. Returns False and shows a critical message box on failure.
    ''' </summary>
    Function SaveprintedPages(ByVal strproductname As String, ByVal strAmount As String, _
 ByVal strQTY As String, ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, ByVal str_employee As String, ByVal strCategory As String, ByVal str_TaxPCNT As String) As Boolean
        Dim bln_toreturn As Boolean
        Dim MyOleDbCommand1 As New OleDbCommand()
        Try
            Dim str_sql, str_values As String
            ' There are six placeholders and two literals, so the AddWithValue calls below must
            ' follow the column order shiftID, ProductName, ProductCatGry, qnty, Amount, employee.
            str_values = "?,?,?,?,?,'0',?,'0'"
            str_sql = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,InvoiceID,employee,Discount) VALUES (" & str_values & ")"
            MyOleDbCommand1.CommandText = str_sql
            ' Concatenation adds a trailing space and turns Nothing into " ". For example, shift
            ' "12" is stored as "12 ", and any exact-match query on shiftID or ProductName has to
            ' allow for that.
            MyOleDbCommand1.Parameters.AddWithValue("?", str_ShiftID & " ")
            MyOleDbCommand1.Parameters.AddWithValue("?", strproductname & " ")
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strCategory, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strQTY, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strAmount, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_employee, ""))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbCommand1.Dispose()
            MyOleDbConnection1.Close()
            bln_toreturn = True
        Catch ex As Exception
            bln_toreturn = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " SaveprintedPages", MsgBoxStyle.Critical)
        End Try

        Return bln_toreturn
    End Function

#End Region

#Region "Shutdown PCs"

    ''' <summary>
    ''' Returns PCName and IPAddress for every tblPCs row whose IPAddress is not '0'. When there are
    ''' no rows or an error occurs, the result is an empty DataTable rather than Nothing.
    ''' </summary>
    Function getPCsForShuttingDown() As DataTable
        Dim DTgetPCsForShuttingDown As New DataTable
        Try
            Dim str_SQL As String
            Dim blnRetvalue As Boolean
            blnRetvalue = False
            ' Writing "0" as the address through MakePCBusyB removes a PC from this list and from
            ' getTblIPvsPCName.
            str_SQL = "Select PCName, IPAddress from tblPCs where IPAddress <> '0'"
            MyOleDbConnection1.Open()
            Dim MyOleDbDataAdapter1 As OleDbDataAdapter
            Dim MyDataSet1 As DataSet
            MyOleDbDataAdapter1 = New OleDbDataAdapter(str_SQL, MyOleDbConnection1)
            MyDataSet1 = New DataSet
            Dim iReturnCount As Integer
            iReturnCount = MyOleDbDataAdapter1.Fill(MyDataSet1)
            DTgetPCsForShuttingDown = MyDataSet1.Tables(0)
            If iReturnCount > 0 Then
                ' Assigning to the function name sets the return value, since the function has no
                ' explicit Return. The two branches do the same thing, so the row count does not
                ' change the result.
                getPCsForShuttingDown = DTgetPCsForShuttingDown
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
            Else
                getPCsForShuttingDown = DTgetPCsForShuttingDown
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            getPCsForShuttingDown = DTgetPCsForShuttingDown
            MyOleDbConnection1.Close()
        End Try

    End Function

    ''' <summary>
    ''' Same rows as getPCsForShuttingDown with the columns reversed, ipaddress first, so callers
    ''' using column index 0 get the address. On error it returns the empty table silently, with no
    ''' message box.
    ''' </summary>
    Function getTblIPvsPCName() As DataTable
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter = Nothing
        Dim DTtblIPvsPCName As New DataTable
        Try
            Dim str_SQL As String
            Dim blnRetvalue As Boolean
            Dim MyDataSet1 As DataSet
            blnRetvalue = False
            str_SQL = "Select ipaddress, pcname from tblPCs where ipaddress <>'0' "
            MyOleDbConnection1.Open()
            MyOleDbDataAdapter1 = New OleDbDataAdapter(str_SQL, MyOleDbConnection1)
            MyDataSet1 = New DataSet
            Dim iReturnCount As Integer
            iReturnCount = MyOleDbDataAdapter1.Fill(MyDataSet1)
            DTtblIPvsPCName = MyDataSet1.Tables(0)
            If iReturnCount > 0 Then
                getTblIPvsPCName = DTtblIPvsPCName
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
            Else
                getTblIPvsPCName = DTtblIPvsPCName
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
            End If
        Catch ex As Exception
            getTblIPvsPCName = DTtblIPvsPCName
            ' The adapter is still Nothing if Open threw before it was created, hence the check
            ' before Dispose.
            If MyOleDbDataAdapter1 IsNot Nothing Then
                MyOleDbDataAdapter1?.Dispose()
            End If
            MyOleDbConnection1.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sets Busy and ipaddress on every tblPCs row whose PCName matches. Returns True even when no
    ''' row matches, and returns False silently on an exception.
    ''' </summary>
    Public Function MakePCBusyB(ByVal strPCName As String, ByVal int_TrueFalse As Integer, ByVal str_IPaddress As String) As Boolean
        Dim MyOleDbCommand1 As New OleDbCommand()
        Try
            Dim str_sql As String
            str_sql = "Update tblPCs set Busy = ?, ipaddress = ? where PCName = ?"
            MyOleDbCommand1.CommandText = str_sql
            ' The flag is sent as text: 1 becomes "1" and 0 becomes "0".
            MyOleDbCommand1.Parameters.AddWithValue("?", CStr(int_TrueFalse))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(str_IPaddress, ""))
            MyOleDbCommand1.Parameters.AddWithValue("?", If(strPCName, ""))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            Return False
        End Try
    End Function

#End Region

End Class
