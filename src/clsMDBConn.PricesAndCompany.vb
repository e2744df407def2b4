' Reads and writes prepaid time products, the product price list, the single company details row,
' sales dates, temporary usage rows and contract balances, all through the class's
' MyOleDbConnection1 connection. Each method builds an Access-style SQL statement with positional
' "?" parameters, opens the connection, runs one query or command, and closes it again, so the
' connection must be closed when any method starts. Readers return DataSets, string arrays or
' strings, and writers return Boolean. Writers mostly show a message box and return False on
' error, while readers catch errors and return fallback values such as "", "0" or "false".
' resetAllContractbalancesOLD is the one method that groups several statements in a transaction,
' logging each contract's remaining time into tblSales before clearing the balances.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class clsMDBConn


#Region "CORE BASIC: ADD DELETE EDIT"
    '----------------------------------------EDIT CORE SHEETFORMAT
    Public Function getDSPrepaidTimeandCost() As DataSet

        Dim int_reccount As Integer
        Dim int_counter As Integer
        Dim strReturn As String

        Dim MyOleDbCommand1 As New OleDbCommand

        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try

            ' Access lets later columns reuse the aliases hhours and mminutes, so ttime 3725 gives
            ' hhours 1, mminutes 2, sseconds 5 and diff "01:02:05". bbbytes shows bytes in
            ' millions with one decimal, so 2500000 becomes "2.5". bbbbytes shows that figure only
            ' when limitprepaidMB is true and 'unlimited' otherwise. Only Prepaid rows are read,
            ' shortest time first.
            strReturn = "Select ID, ttime,Fix(ttime / 3600) as hhours, Fix((ttime - hhours * 3600) / 60) as mminutes, ttime - hhours * 3600 - mminutes * 60 as sseconds, format(hhours,'00') & ':' & format(mminutes,'00') & ':' & format(sseconds,'00') as diff,Cost , Productname, ProductCategory,AAACtive,Employee,ShiftID,format(bbytes/1000000,'0.0')  as bbbytes, IIF(limitprepaidMB=True,bbbytes,'unlimited') as bbbbytes from tblTimeandCost where Productcategory = 'Prepaid' order by  ttime"

            ' OleDbConnection.Open throws on a connection that is already open, so no method here
            ' may be called while another still holds MyOleDbConnection1 open.
            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyDSet = New DataSet()
            ' Rows go into a table named "XXX" inside a new DataSet, and callers read them from
            ' there; the returned row count is not used.
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet, "XXX")

            '~~> Close and Clean up
            MyOleDbConnection1.Close()

            getDSPrepaidTimeandCost = MyDSet
        Catch
            MyOleDbConnection1.Close()
            ' On failure the caller gets whatever MyDSet held: Nothing if the error came before
            ' the DataSet was created, otherwise the DataSet as far as Fill got.
            getDSPrepaidTimeandCost = MyDSet
        End Try
    End Function
    Public Function DeleteContractTimeCost(ByVal str_ID As String) As Boolean
        Dim strDelete As String
        '~~> Setup the commands to be used.
        Dim MyOleDbCommand1 As New OleDbCommand
        Try


            strDelete = "Delete from tblTimeandCost where ID = ?"


            MyOleDbCommand1.CommandText = strDelete
            ' CLng turns the text ID into the Long key, and non-numeric text throws here before
            ' the connection opens. Closing an already closed OleDbConnection does nothing, so the
            ' catch can call Close on any path.
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(str_ID))

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()
            MyOleDbConnection1.Close()

            DeleteContractTimeCost = True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            DeleteContractTimeCost = False
            MsgBox(ex.Message & " DeleteEmployees", MsgBoxStyle.Critical)
        End Try
    End Function
    Public Function EditContractTimeandCost(ByVal strMinutes As String, ByVal strCost As String, ByVal strProductName As String, ByVal strID As String, ByVal str_bytes As String) As Boolean
        Dim StrInsert As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try

            ' The caller passes minutes, and ttime holds seconds. Val reads leading numeric text,
            ' so "90" becomes 5400 and "abc" becomes 0. Under Option Strict Off the product is
            ' stored back into the String parameter as text.
            strMinutes = Val(strMinutes) * 60
            StrInsert = "Update tblTimeandCost set ttime = ?, Cost = ?, ProductName = ?, bbytes = ? where ID = ?"


            MyOleDbCommand1.CommandText = StrInsert
            ' OleDb ignores the "?" names and binds by position, so the AddWithValue order must
            ' match the placeholders: ttime, Cost, ProductName, bbytes, then ID. Appending ""
            ' turns Nothing into an empty string, so every parameter has a value.
            MyOleDbCommand1.Parameters.AddWithValue("?", strMinutes & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strCost & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strProductName & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", str_bytes & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(strID))

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()


            MyOleDbConnection1.Close()

            Return True
        Catch ex As Exception
            EditContractTimeandCost = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " EditContractTimeandCost", MsgBoxStyle.Critical)
        End Try

    End Function
    Public Function EditPrepaidTimeandCost(ByVal strMinutes As String, ByVal strCost As String, ByVal strProductName As String, ByVal strID As String, ByVal str_bytes As String, ByVal int_limitMB As Integer) As Boolean
        Dim StrInsert As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try

            strMinutes = Val(strMinutes) * 60
            StrInsert = "Update tblTimeandCost set ttime = ?, Cost = ?, ProductName = ?, bbytes = ?, limitprepaidMB = ? where ID = ?"


            MyOleDbCommand1.CommandText = StrInsert
            MyOleDbCommand1.Parameters.AddWithValue("?", strMinutes & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strCost & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strProductName & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", str_bytes & "")
            ' int_limitMB is written to limitprepaidMB, the flag getDSPrepaidTimeandCost tests to
            ' choose between the megabyte figure and 'unlimited'.
            MyOleDbCommand1.Parameters.AddWithValue("?", int_limitMB)
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(strID))

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()


            MyOleDbConnection1.Close()

            Return True
        Catch ex As Exception
            EditPrepaidTimeandCost = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " EditPrepaidTimeandCost", MsgBoxStyle.Critical)
        End Try

    End Function
    '----------------------------------------PRODUCTSandPRICES CORE SHEETFORMAT
    Public Function getDSProductsandPrices() As DataSet

        Dim int_reccount As Integer
        Dim int_counter As Integer
        Dim strReturn As String

        Dim MyOleDbCommand1 As New OleDbCommand

        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try

            ' Reads every product with its category, price and tax percentage, sorted by name,
            ' into table "XXX".
            strReturn = "Select ID, ProductName, Category, Price,TaxPcnt   from tblProductsforSale order by  productname"

            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet, "XXX")

            '~~> Close and Clean up
            MyOleDbConnection1.Close()

            getDSProductsandPrices = MyDSet
        Catch
            MyOleDbConnection1.Close()
            getDSProductsandPrices = MyDSet
        End Try
    End Function
    Public Function DeleteProductsandPrices(ByVal str_ID As String) As Boolean
        Dim strDelete As String
        '~~> Setup the commands to be used.
        Dim MyOleDbCommand1 As New OleDbCommand
        Try


            strDelete = "Delete from tblProductsforSale where ID = ?"


            MyOleDbCommand1.CommandText = strDelete
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(str_ID))

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()
            MyOleDbConnection1.Close()

            DeleteProductsandPrices = True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            DeleteProductsandPrices = False
            MsgBox(ex.Message & " DeleteProductsandPrices", MsgBoxStyle.Critical)
        End Try
    End Function
    Public Function AddnewProductsandPrices(ByVal strProductName As String, ByVal strCategory As String, ByVal strPrice As String, ByVal strTax As String) As Boolean
        Dim StrInsert As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Dim strBig1 As String
        Try

            strBig1 = "?,?,?,?"
            ' strBig1 supplies one placeholder for each of the four listed columns. ID is not set
            ' by this insert.
            StrInsert = "Insert into tblProductsforSale (ProductName,Category,Price,TaxPcnt) VALUES (" & strBig1 & ")"


            MyOleDbCommand1.CommandText = StrInsert
            MyOleDbCommand1.Parameters.AddWithValue("?", strProductName & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strCategory & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strPrice & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strTax & "")

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()


            MyOleDbConnection1.Close()

            Return True
        Catch ex As Exception
            AddnewProductsandPrices = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " AddnewProductsandPrices", MsgBoxStyle.Critical)
        End Try

    End Function
    Public Function EditProductsandPrices(ByVal strProductName As String, ByVal strCategory As String, ByVal strPrice As String, ByVal strID As String, ByVal strTaxPcnt As String) As Boolean
        Dim StrInsert As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try


            ' The five parameters below bind in this order, with the ID last for the WHERE clause.
            StrInsert = "Update tblProductsforSale set ProductName = ?, Category = ?, Price = ?, TaxPcnt = ? where ID = ?"


            MyOleDbCommand1.CommandText = StrInsert
            MyOleDbCommand1.Parameters.AddWithValue("?", strProductName & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strCategory & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strPrice & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strTaxPcnt & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(strID))

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()


            MyOleDbConnection1.Close()

            Return True
        Catch ex As Exception
            EditProductsandPrices = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " EditProductsandPrices", MsgBoxStyle.Critical)
        End Try

    End Function
    '----------------------------------------COMPANY SPECIFIC FUNCTIONS CORE SHEETFORMAT
    Public Function EditCompanyDetails(ByVal strCompanyName As String, ByVal strRegNo As String, ByVal strTelNo As String, ByVal strFax As String, _
                                   ByVal strEmail As String, ByVal strWebsite As String, ByVal strPostAddress As String, ByVal strPhysAddress As String, ByVal strVatRegNo As String, ByVal strLastUpdatedby As String) As Boolean

        Dim StrInsert2 As String
        '~~> Setup the commands to be used.
        Dim MyOleDbCommand1 As New OleDbCommand

        Try
            ' tblCompanyDetails is treated as a single row: both this update and getCompanyDetails
            ' address only ID 1. If that row is missing, nothing changes and the method still
            ' returns True, because ExecuteNonQuery does not fail when zero rows are affected.
            StrInsert2 = "Update tblCompanyDetails set Name = ?, RegNo = ?, TelNo = ?, Fax = ?, email = ?, Website = ?, PostalAddress = ?, PhysicalAddress = ?, VatRegNo = ?, LastUpdatedBy = ? where ID = 1"

            MyOleDbCommand1.CommandText = StrInsert2
            MyOleDbCommand1.Parameters.AddWithValue("?", strCompanyName & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strRegNo & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strTelNo & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strFax & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strEmail & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strWebsite & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strPostAddress & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strPhysAddress & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strVatRegNo & "")
            MyOleDbCommand1.Parameters.AddWithValue("?", strLastUpdatedby & "")

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()

            MyOleDbCommand1.Dispose()


            MyOleDbConnection1.Close()

            EditCompanyDetails = True
        Catch ex As Exception
            EditCompanyDetails = False
            MyOleDbConnection1.Close()
            MsgBox(ex.Message & " EditCompanyDetails", MsgBoxStyle.Critical)
        End Try
    End Function
    Public Function getCompanyDetails() As Array

        Dim int_reccount As Integer
        Dim strReturn As String
        ' MyArray(9) has ten slots, indexes 0 to 9, one for each selected column in query order.
        Dim MyArray(9) As String
        Dim MyOleDbCommand2 As New OleDbCommand
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try

            strReturn = "Select Name, RegNo,TelNo,Fax, Email, Website, PostalAddress, PhysicalAddress, VatRegNo, LastUpdatedby from  tblCompanyDetails where ID = 1"

            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet)
            MyOleDbDataTable1 = MyDSet.Tables(0)

            ' When no row has ID 1, every slot stays Nothing and the array is still returned.
            If int_reccount > 0 Then
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                MyArray(0) = MyOleDbDataTable1.Rows(0).Item(0)
                MyArray(1) = MyOleDbDataTable1.Rows(0).Item(1)
                MyArray(2) = MyOleDbDataTable1.Rows(0).Item(2)
                MyArray(3) = MyOleDbDataTable1.Rows(0).Item(3)
                MyArray(4) = MyOleDbDataTable1.Rows(0).Item(4)
                MyArray(5) = MyOleDbDataTable1.Rows(0).Item(5)
                MyArray(6) = MyOleDbDataTable1.Rows(0).Item(6)
                MyArray(7) = MyOleDbDataTable1.Rows(0).Item(7)
                MyArray(8) = MyOleDbDataTable1.Rows(0).Item(8)
                MyArray(9) = MyOleDbDataTable1.Rows(0).Item(9)
            End If
            ' After the success branch these run a second time; disposing the adapter again and
            ' closing an already closed connection have no effect.
            MyOleDbDataAdapter1.Dispose()
            MyOleDbConnection1.Close()
            getCompanyDetails = MyArray
        Catch

            MyOleDbConnection1.Close()

            ' On error every slot becomes the text "false", so callers test for that string rather
            ' than for Nothing.
            MyArray(0) = "false"
            MyArray(1) = "false"
            MyArray(2) = "false"
            MyArray(3) = "false"
            MyArray(4) = "false"
            MyArray(5) = "false"
            MyArray(6) = "false"
            MyArray(7) = "false"
            MyArray(8) = "false"
            MyArray(9) = "false"
            getCompanyDetails = MyArray
        End Try
    End Function
    '----------------------------------------Specific to a database '
    Public Function DeleteTable() As Boolean

        Dim StrInsert As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try

            ' Drops the two tables one statement each (Jet drops one table a statement) and shows a
            ' message box either way.
            StrInsert = "Drop Table tblDeleteme1"


            MyOleDbCommand1.CommandText = StrInsert

            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            ' The same command and the still-open connection run the second drop. If the first
            ' drop fails, the second never runs, and the catch shows the error and returns False.
            MyOleDbCommand1.CommandText = "Drop Table tblDeleteme2"
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            DeleteTable = True
            MsgBox("Hurray")

        Catch ex As Exception
            MsgBox(ex.Message)
            MyOleDbConnection1.Close()
            DeleteTable = False
        End Try

    End Function

    Public Function getDsSales()

        Dim blnexists As Boolean = False
        Dim int_reccount As Integer
        Dim int_counter As Integer
        Dim strReturn As String

        Dim MyOleDbCommand1 As New OleDbCommand

        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try

            ' The function has no declared type, so it returns an Object that holds the DataSet,
            ' with the table "XXX" holding all sales sorted by amount.
            strReturn = "Select ProductCatgry,Discount, Amount from tblSales order by Amount"


            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet, "XXX")




            '~~> Close and Clean up
            MyOleDbConnection1.Close()

            getDsSales = MyDSet
        Catch

            MyOleDbConnection1.Close()
            getDsSales = MyDSet
        End Try
    End Function
    Public Function getBottomDatefromtblSales(ByVal str_ID As String) As String
        Dim int_reccount As Integer

        Dim strReturn As String


        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try
            ' The lowest ID in the shift is taken as its first sale. Its PaymentTime is formatted
            ' as abbreviated weekday, day, abbreviated month and two-digit year, then hours and
            ' minutes with a colon and seconds after a space.
            strReturn = "Select top 1 PaymentTime,ID from tblSales where ShiftID = ? order by ID"


            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyOleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("?", CLng(str_ID))
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet)
            MyOleDbDataTable1 = MyDSet.Tables(0)

            If int_reccount > 0 Then

                ' CDate throws if PaymentTime is null, and the catch turns that into "".
                getBottomDatefromtblSales = CDate(MyOleDbDataTable1.Rows(0).Item(0)).ToString("ddd dd MMM yy HH:mm ss")

                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()


            Else
                MyOleDbConnection1.Close()
                ' A shift with no sales and any error both give "", so callers cannot tell them
                ' apart.
                getBottomDatefromtblSales = ""
            End If
        Catch
            MyOleDbConnection1.Close()
            getBottomDatefromtblSales = ""
        End Try

    End Function
    Public Function getTopDatefromtblSales(ByVal str_ID As String) As String
        Dim int_reccount As Integer

        Dim strReturn As String


        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try
            ' Ordering by the negated ID puts the highest ID first, so this returns the shift's
            ' latest sale time, while getBottomDatefromtblSales returns the earliest.
            strReturn = "Select top 1 PaymentTime,ID from tblSales where ShiftID = ? order by -ID"


            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyOleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("?", CLng(str_ID))
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet)
            MyOleDbDataTable1 = MyDSet.Tables(0)

            If int_reccount > 0 Then

                getTopDatefromtblSales = CDate(MyOleDbDataTable1.Rows(0).Item(0)).ToString("ddd dd MMM yy HH:mm ss")

                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()


            Else
                MyOleDbConnection1.Close()
                getTopDatefromtblSales = ""
            End If
        Catch
            MyOleDbConnection1.Close()
            getTopDatefromtblSales = ""
        End Try

    End Function

#End Region

    Public Function DeleteTblTemp() As Boolean
        Dim strDelete As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try
            ' The Access "Delete *" form with no WHERE clause removes every row of tblTemp.
            strDelete = "Delete * from tblTemp"
            MyOleDbCommand1.CommandText = strDelete
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbCommand1.Dispose()
            MyOleDbConnection1.Close()
            Return True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            DeleteTblTemp = False
            MsgBox(ex.Message & " DeleteTblTemp", MsgBoxStyle.Critical)
        End Try
    End Function
    Public Function TTest(ByVal strpassowrd As String, ByVal inttime As Integer, ByVal str_PCName As String, ByVal strPos As String) As Boolean

        Dim StrUpdate As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try
            ' A negative time is stored as 0.
            If inttime < 0 Then
                inttime = 0
            End If
            ' The four values are joined with commas into one text, so "x", 90, "PC1" and "3" give
            ' "x,90,PC1,3". Commas inside a value would blur the field boundaries for whoever
            ' splits the text.
            Dim strBig As String = strpassowrd & "," & CStr(inttime) & "," & str_PCName & "," & strPos
            StrUpdate = "Update tblDeleteme set deleteme = ? where ID = ?"
            MyOleDbCommand1.CommandText = StrUpdate
            MyOleDbCommand1.Parameters.AddWithValue("?", strBig)
            ' strPos serves twice, as the last field of the joined text and as the ID of the
            ' tblDeleteme row to update. Non-numeric strPos makes CLng throw, and the method
            ' returns False without a message. An ID with no row changes nothing and still returns
            ' True.
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(strPos))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            TTest = True
        Catch
            MyOleDbConnection1.Close()
            TTest = False

        End Try
    End Function
    Public Function getMBfromTemp(ByVal strPSWD As String) As Array

        Dim int_reccount As Integer

        Dim strReturn As String
        ' MyArray(2) has three slots, but only the first two are filled, so the third stays
        ' Nothing.
        Dim MyArray(2) As String
        Dim MyOleDbCommand2 As New OleDbCommand
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try
            ' The row is matched on PPassword. If several rows match, only the first returned row
            ' is used.
            strReturn = "Select MBDownloads, MBuploads from  tblTemp where PPassword = ?"


            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyOleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("?", strPSWD & "")
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet)
            MyOleDbDataTable1 = MyDSet.Tables(0)

            If int_reccount > 0 Then
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                ' Slot 0 gets MBDownloads and slot 1 gets MBuploads, in select order.
                MyArray(0) = MyOleDbDataTable1.Rows(0).Item(0)
                MyArray(1) = MyOleDbDataTable1.Rows(0).Item(1)
                getMBfromTemp = MyArray
            Else
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                ' "0","0" is returned both when no row matches and on any error.
                MyArray(0) = "0"
                MyArray(1) = "0"
                getMBfromTemp = MyArray
            End If
        Catch
            MyOleDbConnection1.Close()
            MyArray(0) = "0"
            MyArray(1) = "0"
            getMBfromTemp = MyArray
        End Try


    End Function
    Public Function getMBfromTempB(ByVal strPSWD As String) As Array

        Dim int_reccount As Integer

        Dim strReturn As String
        Dim MyArray(2) As String
        Dim MyOleDbCommand2 As New OleDbCommand
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable

        Try
            ' When LimitMB is false, bandwidth is the usage so far, so 1500000 uploaded plus
            ' 500000 downloaded gives "2.0". When LimitMB is true, it is the allowance MBLimit +
            ' AddMB, in the same millions-with-one-decimal form.
            strReturn = "Select iif(LimitMB=False,format((MBuploads+MBDownloads)/1000000,'#0.0'),format((MBLimit+AddMB)/1000000,'#0.0')) as bandwidth, LimitMB from  tblTemp where PPassword = ?"


            MyOleDbConnection1.Open()

            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyOleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("?", strPSWD & "")
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet)
            MyOleDbDataTable1 = MyDSet.Tables(0)

            If int_reccount > 0 Then
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                MyArray(0) = MyOleDbDataTable1.Rows(0).Item(0)
                ' Slot 1 holds the LimitMB flag converted to text.
                MyArray(1) = MyOleDbDataTable1.Rows(0).Item(1)
                getMBfromTempB = MyArray
            Else
                MyOleDbDataAdapter1.Dispose()
                MyOleDbConnection1.Close()
                MyArray(0) = "0"
                MyArray(1) = "0"
                getMBfromTempB = MyArray
            End If
        Catch
            MyOleDbConnection1.Close()
            MyArray(0) = "0"
            MyArray(1) = "0"
            getMBfromTempB = MyArray
        End Try


    End Function

    Public Function UpdateAddtimeinTblContractPCUse(ByVal str_ID As String, ByVal str_PurchasedSecDuringUse As String, ByVal str_PurchasedBytesDuringUse As String) As Boolean
        Dim strUdpate As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try

            ' The same seconds value is added to both PurchasedSecDuringUse and balanceSec, and
            ' the same bytes value to both MB columns, so the purchase totals and the balances
            ' grow together. Each pair therefore needs its own positional parameter below.
            strUdpate = "Update tblContractPCUse set PurchasedSecDuringUse = PurchasedSecDuringUse + ?, balanceSec = balanceSec + ?, PurchasedMBDuringUse = PurchasedMBDuringUse + ?, balanceMB = balanceMB + ? where ID = ?"

            MyOleDbCommand1.CommandText = strUdpate
            ' Val returns a Double and reads unparseable text as 0, so bad input adds nothing
            ' rather than failing. Errors return False with no message box.
            MyOleDbCommand1.Parameters.AddWithValue("?", Val(str_PurchasedSecDuringUse))
            MyOleDbCommand1.Parameters.AddWithValue("?", Val(str_PurchasedSecDuringUse))
            MyOleDbCommand1.Parameters.AddWithValue("?", Val(str_PurchasedBytesDuringUse))
            MyOleDbCommand1.Parameters.AddWithValue("?", Val(str_PurchasedBytesDuringUse))
            MyOleDbCommand1.Parameters.AddWithValue("?", CLng(str_ID))
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            UpdateAddtimeinTblContractPCUse = True
        Catch ex As Exception
            MyOleDbConnection1.Close()
            UpdateAddtimeinTblContractPCUse = False
        End Try
    End Function

    Public Function AddTimeContractUnlimitedMB(ByVal str_Username As String, ByVal inttime As Integer) As Boolean

        Dim strUpdate As String
        Dim MyOleDbCommand1 As New OleDbCommand
        Try

            ' AddSeconds is overwritten, not added to, on every row with the given username. The
            ' time is sent as text.
            strUpdate = "Update tblContractNames set AddSeconds = ? where username = ?"

            MyOleDbCommand1.CommandText = strUpdate
            MyOleDbCommand1.Parameters.AddWithValue("?", CStr(inttime))
            MyOleDbCommand1.Parameters.AddWithValue("?", str_Username & "")
            MyOleDbConnection1.Open()
            MyOleDbCommand1.Connection = MyOleDbConnection1
            MyOleDbCommand1.ExecuteNonQuery()
            MyOleDbConnection1.Close()
            AddTimeContractUnlimitedMB = True

        Catch
            MyOleDbConnection1.Close()
            AddTimeContractUnlimitedMB = False
        End Try
    End Function

    Function resetAllContractbalancesOLD() As Integer
        Dim strBig As String
        Dim int_reccount As Integer
        Dim int_rowcount As Integer
        Dim myGeneral As New ClsGeneral
        Dim MyOleDbCommand1 As New OleDbCommand
        Dim strReturn As String
        Dim MyOleDbDataAdapter1 As OleDbDataAdapter
        Dim MyDSet As DataSet
        Dim MyOleDbDataTable1 As New DataTable
        Dim strSubtract As String
        Dim strInsert As String
        Dim transaction As OleDbTransaction
        Try
            MyOleDbConnection1.Open()
            ' Each contract's total is Seconds + AddSeconds. In Access a null in either gives a
            ' null total, and CInt on it below throws, which rolls the whole reset back.
            strReturn = "Select username, Seconds + AddSeconds as ttime from tblContractNames"
            MyOleDbDataAdapter1 = New OleDbDataAdapter(strReturn, MyOleDbConnection1)
            MyDSet = New DataSet()
            int_reccount = MyOleDbDataAdapter1.Fill(MyDSet, "YYY")
            MyOleDbDataAdapter1.Dispose()
            MyOleDbDataTable1 = MyDSet.Tables(0)
            ' With no contracts, the method closes the connection and returns 0 without touching
            ' any table.
            If int_reccount = 0 Then
                MyOleDbConnection1.Close()
                resetAllContractbalancesOLD = 0
                Exit Function
            End If
            '-----------------------------------------------------
            If int_reccount > 0 Then
                Try
                    ' One transaction covers every tblSales insert and the final reset, so either
                    ' all of them take effect or none do.
                    transaction = MyOleDbConnection1.BeginTransaction()
                    MyOleDbCommand1.Transaction = transaction

                    For int_rowcount = 0 To int_reccount - 1
                        '---------------------insert into tblSales
                        strBig = ModuleConn.int_ShiftID & ",?,'Resetting of contract','" & myGeneral.hhmmssConverter(CInt(MyOleDbDataTable1.Rows(int_rowcount).Item(1))) & "',0,?"
                        ' Each contract gets one sales row: ProductName is the username,
                        ' ProductCatGry is 'Resetting of contract', qnty is the text
                        ' hhmmssConverter returns for the total seconds, and Amount is 0. The
                        ' shift ID and that time text are placed directly in the SQL, while the
                        ' username and employee go in as parameters.
                        strInsert = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,employee) VALUES (" & strBig & ")"
                        MyOleDbCommand1.CommandText = strInsert
                        ' The command is reused on every pass, so clearing the parameters keeps
                        ' the two positional values from piling up and shifting the binding.
                        MyOleDbCommand1.Parameters.Clear()
                        MyOleDbCommand1.Parameters.AddWithValue("?", MyOleDbDataTable1.Rows(int_rowcount).Item(0).ToString())
                        MyOleDbCommand1.Parameters.AddWithValue("?", ModuleConn.g_str_employee & "")
                        MyOleDbCommand1.Connection = MyOleDbConnection1
                        MyOleDbCommand1.ExecuteNonQuery()

                    Next int_rowcount
                    '-----------------------------------------------------
                    strSubtract = "Update tblContractNames set Seconds = 0, AddSeconds = 0, PPassword = Username"
                    ' The statement has no WHERE clause, so Seconds and AddSeconds are zeroed and
                    ' PPassword is set back to Username on every contract row.
                    MyOleDbCommand1.CommandText = strSubtract
                    MyOleDbCommand1.Parameters.Clear()
                    MyOleDbCommand1.Connection = MyOleDbConnection1
                    MyOleDbCommand1.ExecuteNonQuery()

                    transaction.Commit()
                    MyOleDbConnection1.Close()
                    resetAllContractbalancesOLD = 1

                Catch ex As Exception
                    ' The ?. operator skips Rollback when BeginTransaction itself failed and
                    ' transaction is still Nothing.
                    transaction?.Rollback()
                    MyOleDbConnection1.Close()
                    MsgBox(ex.Message & " 20083", MsgBoxStyle.Critical)
                    ' Return codes are 0 for no contracts, 1 for a committed reset and -1 for any
                    ' error. The message suffix 20083 marks a failure inside the transaction, and
                    ' 20084 marks one during the first read.
                    resetAllContractbalancesOLD = -1
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " 20084", MsgBoxStyle.Critical)
            MyOleDbConnection1.Close()
            resetAllContractbalancesOLD = -1
        End Try

    End Function

End Class
