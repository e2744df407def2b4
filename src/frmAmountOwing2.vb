Imports System.Drawing.Printing
Public Class frmAmountOwing2
    Private dbl_amountowing As Double   'this is the amount of money due.
    Friend TextToBePrinted As String    'contains the text to be printed
    Public printername As String
    Private strMultilinestringtoPrint As String 'this contains the complete string to be printed.
    Private strFirstLine As String 'line to be printed on first line of text area
    Private strSecondline As String     'line to be printed on second line of text area
    Private str2ndLastline As String    'line to be printed on second last line of text area
    Private strlastline As String       'line to be printed on last line of text area
    Private dblTax As Double            'this is the %tax value to be price.
    Public myCaller As FrmOtherProducts
    Public strPcusetime As String   'indicates wether a computer was used
    Public strtemp As String
    Public int_count As Integer
    Public str_PSWD As String   'holds the invoice password for amount payable.

    Private Sub btnPaid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaid.Click
        'indicate that a transaction has been completed
        Dim myConnection As New clsMDBConn
        If txtAmountTendered.Text = "" Then
            MsgBox("Amount tendered required!", MsgBoxStyle.Critical)
            txtAmountTendered.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtAmountTendered.Text) Then
            MsgBox("Amount tendered must be numeric!", MsgBoxStyle.Critical)
            txtAmountTendered.Focus()
            Exit Sub
        End If
        ' CDbl reads the text as IsNumeric does, separators included. An equal amount passes and
        ' gives zero change.
        If CDbl(myCaller.lbltotalAmntOwed.Text) > CDbl(txtAmountTendered.Text) Then
            MsgBox("Amount tendered is not enough!", MsgBoxStyle.Critical)
            txtAmountTendered.Focus()
            Exit Sub
        End If
        ' This is set before the print branch; the early exit below sets it back, as it leaves
        ' this form open.
        g_blCompleteTransaction = True
        If chkPrintinvoice.Checked Then
            '1) Print sales here.
            '2) Print company details.
            '3) Print drinks and smokes.
            '4) print slip with date and user.
            If strPcusetime <> "" Then
                'user logged on to  a computer.
                If myCaller.DataGrid1.VisibleRowCount = 0 Then
                    ' Returns without printing, without saving the print setting and without
                    ' closing the form, so the transaction is not complete.
                    g_blCompleteTransaction = False
                    Exit Sub
                End If
            End If
            'start printing
            'first center name of restaurant
            TabTextToPrint((29 - Len(strFirstLine)) / 2)        'calculate the centre of the header and center it on the receipt.
            SetTexttoprintSameLine(strFirstLine) 'set rest of texts to print...

            ' The blank entry ends the header line, so the next text starts on a fresh line.
            SetTexttoprint("")
            ' The slip is 29 characters wide. The Double is rounded to even when passed, so length
            ' 10 gives 9.5 and 10 spaces, and length 12 gives 8.5 and 8 spaces.
            TabTextToPrint((29 - Len(strSecondline)) / 2)
            SetTexttoprintSameLine(strSecondline)


            'setting words will call a function that will add whatever text is sent by the calling subroutine to the global string that will be printed.
            'after this print.
            SetTexttoprint("")
            SetTexttoprint("Date: " & Format(Now, "ddd dd MMM yy hh:mm ss"))
            SetTexttoprint("Invoice ID: " & int_ShiftID & "/" & str_PSWD)
            SetTexttoprint("Sold by: " & g_str_employee)
            SetTexttoprint("")
            Dim str As String
            str = "QTY  Description      Amnt(" & g_str_currency & ")"
            SetTexttoprint(str)
            SetTexttoprint("-----------------------------")
            If strPcusetime <> "" Then
                'user logged on to  a computer.
            End If
            If CType(myCaller.DataGrid1.DataSource, DataTable).Rows.Count > 0 Then
                ' Grid columns: 2 is quantity, 0 is description, 4 is amount. The widths 5 + 16 +
                ' 8 fill the 29 columns, and LSet cuts longer text to fit. Every row of the bill is
                ' printed, also those scrolled out of sight.
                For int_count = 0 To CType(myCaller.DataGrid1.DataSource, DataTable).Rows.Count - 1
                    strtemp = myCaller.DataGrid1.Item(int_count, 4)
                    'print description... use LSet to align text to left and RSet for amounts and digits to align to the right.

                    SetTexttoprint(LSet(myCaller.DataGrid1.Item(int_count, 2), 5) & LSet(myCaller.DataGrid1.Item(int_count, 0), 16) & RSet(Format(Val(strtemp), "#0.00"), 8))
                Next
            End If
            'print total amount
            SetTexttoprint(RSet("----------", 29))
            ' 18 + 11 = 29. The total is printed as the label shows it, without reformatting.
            SetTexttoprint(RSet("Total due   ", 18) & RSet(myCaller.lbltotalAmntOwed.Text, 11))
            SetTexttoprint(RSet("----------", 29))
            SetTexttoprint(RSet("Amount tendered   ", 18) & RSet(Format(CDbl(txtAmountTendered.Text), "#0.00"), 11))
            SetTexttoprint(RSet("----------", 29))
            Dim dblChange As Double
            ' For example, 50 - 37.5 gives 12.50. The check above keeps this from going negative.
            dblChange = CDbl(txtAmountTendered.Text) - CDbl(myCaller.lbltotalAmntOwed.Text)
            SetTexttoprint(RSet("Change   ", 18) & RSet(Format(dblChange, "#0.00"), 11))
            SetTexttoprint(RSet("----------", 29))
            SetTexttoprint("-----------------------------")
            SetTexttoprint("Tax% Taxable-Value  Tax-Value")
            'print tax
            SetTexttoprint(LSet(Format(dblTax, "#0.00"), 8) & RSet(myCaller.lbltotalAmntOwed.Text, 10) & RSet(myCaller.txtTaxAmount.Text, 11))
            SetTexttoprint("-----------------------------")
            SetTexttoprint("")
            'print last messages
            TabTextToPrint((29 - Len(str2ndLastline)) / 2)
            SetTexttoprintSameLine(str2ndLastline)
            SetTexttoprint("")
            TabTextToPrint((29 - Len(strlastline)) / 2)
            SetTexttoprintSameLine(strlastline)
            SetTexttoprint("")
            SetTexttoprint("")
            SetTexttoprint("")
            'start to print.
            printmultilinestring()
            ' Saves the checkbox state, which the Load handler reads back next time.
            myConnection.setPrintSlip(1)
        Else
            myConnection.setPrintSlip(0)
        End If
        Me.Close()
        'open change form and display amount in txtchange
        Dim frmChangeDialog As New frmChange
        ' The change is worked out again here because dblChange exists only when a slip is
        ' printed.
        frmChangeDialog.displayChange(CStr(CDbl(txtAmountTendered.Text) - CDbl(myCaller.lbltotalAmntOwed.Text)))
        Me.Visible = False
        frmChangeDialog.ShowDialog()
    End Sub
    Public Sub setAmountowing(ByVal dblAmnt As Double)
        dbl_amountowing = dblAmnt

    End Sub
    Sub printmultilinestring()
        'prints the text collected so far.

        'enclose subroutine with try to avoid errors caused by lack of printer.
        Try
            TextToBePrinted = strMultilinestringtoPrint 'contains text to be printed.
            ' The buffer is cleared before printing, so a failed print still leaves it empty.
            strMultilinestringtoPrint = "" 'clear variables fro next printing.

            ' Any print error, such as a missing printer, is swallowed, and the slip setting is
            ' still saved as 1.
            Dim pd As New PrintDocument
            pd.PrinterSettings.PrinterName = printername
            ' send all output to the appropriate printer
            ' handle paging events
            AddHandler pd.PrintPage, AddressOf PrintPageHandler
            ' print your stuff
            pd.Print()
            ' remove the event handler when you are done to prevent memory leaks
            ' (otherwise the event handler holds a reference to the document)
            RemoveHandler pd.PrintPage, AddressOf PrintPageHandler
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' HasMorePages stays False, so everything goes on one page. A monospaced font keeps the padded
    ''' columns lined up.
    ''' </summary>
    Private Sub PrintPageHandler(ByVal sender As Object, ByVal args As Printing.PrintPageEventArgs)
        Try
            Dim MyFont As New System.Drawing.Font("Courier New", 8)

            args.Graphics.DrawString(TextToBePrinted, New Font(MyFont, FontStyle.Regular), Brushes.Black, 50, 50)
        Catch
        End Try
    End Sub
    Sub SetTexttoprint(ByVal strNewtext As String)
        'this sub adds an next line textToPrint before passing on the text that is sent by the calling subroutine.
        If strNewtext = "" Then
            ' Every call begins with a line feed, so text sits on a new line after whatever came
            ' before.
            strMultilinestringtoPrint += vbLf
        Else
            strMultilinestringtoPrint += vbLf & strNewtext
        End If
    End Sub
    Sub SetTexttoprintSameLine(ByVal strNewtext As String)
        'sets text to print without new line.
        '##########################################################
        'this sub adds an next line textToPrint but do not add new line to the string.
        If strNewtext = "" Then
            strMultilinestringtoPrint += ""
        Else
            strMultilinestringtoPrint += strNewtext
        End If
    End Sub
    Public Sub TabTextToPrint(ByVal intTab As Integer)
        Dim tabcounter As Integer
        ' A zero or negative count adds no spaces.
        For tabcounter = 1 To intTab
            strMultilinestringtoPrint += " "
        Next
    End Sub
    ''' <summary>
    ''' Array order: 0 first line, 1 second line, 2 second last line, 3 last line, 4 printer name, 5
    ''' tax %.
    ''' </summary>
    Sub setTaxInvoiceHeaderVariables()
        Dim myConnection As New clsMDBConn
        Dim myarray As Array
        myarray = myConnection.getTaxInvoiceSettings
        strFirstLine = myarray(0)
        strSecondline = myarray(1)
        str2ndLastline = myarray(2)
        strlastline = myarray(3)
        dblTax = myarray(5)
        printername = myarray(4)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmAmountOwing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox1.Text = "tendered" & " (" & g_str_currency & ")"
        ' The header and footer strings must be loaded before btnPaid_Click builds the slip.
        setTaxInvoiceHeaderVariables()
        ' myCaller must be set before the form is shown.
        lblamountowing.Text = "Amount owing = " & g_str_currency & " " & Format(Val(myCaller.lbltotalAmntOwed.Text), "#0.00")
        Dim myConnection As New clsMDBConn
        If myConnection.getPrintSlip = 1 Then
            chkPrintinvoice.Checked = True
        Else
            chkPrintinvoice.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Trim makes a blank time count as no PC use in the "" checks.
    ''' </summary>
    Sub setPCUseTimeandPSWD(ByVal strTime As String, ByVal strPSWD As String)
        'sets time used on pc. used to charge bought items.
        strPcusetime = Trim(strTime)
        str_PSWD = strPSWD
    End Sub

    Private Sub txtAmountTendered_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountTendered.TextChanged

    End Sub
End Class
