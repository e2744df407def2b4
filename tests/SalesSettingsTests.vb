Imports System.Reflection

' Counter sales and the settings: products and prices, Sell other products with its payment and change
' windows, employees, company details, tax invoice settings, prepaid and contract time and cost, the server
' password, reset passwords and the Help windows (jobs 19, 29, 30, 42-48, 50, 51).
Public Class SalesSettingsTests
    ' Edit and delete act on the grid's current row, which is the first after each reload; the tests work on
    ' that row rather than set CurrentCell (under Mono that scrolls the grid and waits for an X event, which
    ' hangs while another thread pumps X messages).
    Private Function FirstRow(ByVal g As DataGrid) As String
        ' Edit and Delete act on row 0, so a failure here means the grid's current row moved. The
        ' result joins columns 0 and 1 of that row with a bar: the ID and name for products, and
        ' the name and time for time products.
        Assert.Equal(0, g.CurrentCell.RowNumber)
        Return CStr(g.Item(0, 0)) & "|" & CStr(g.Item(0, 1))
    End Function

    ''' <summary>
    ''' Turns each row that Rows returns into an array of strings through CStr, so a Double price of
    ''' 12.50 compares as "12.5". A DBNull cell would make CStr throw.
    ''' </summary>
    Private Function Values(ByVal sql As String) As String()()
        Return Rows(sql).Cast(Of DataRow)().Select(Function(r) r.ItemArray.Select(Function(v) CStr(v)).ToArray()).ToArray()
    End Function

    ' A key pressed in a control, as its KeyDown handler gets it.
    Private Sub Press(ByVal c As Control, ByVal k As Keys)
        ' OnKeyDown is protected on Control, so it is found with NonPublic and Instance and
        ' invoked directly. The control's KeyDown handlers then run without focus and without a
        ' message loop.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>
    ''' The grid reloads with the newest product first. After two adds, Chips (ID 2) is the current
    ''' row and Coke sits in row 1.
    ''' </summary>
    <Fact>
    Public Sub ProductIsAddedEditedAndDeleted()
        ' The test relies on IDs starting at 1 after this call, since it expects Chips to get ID
        ' 2.
        FreshDatabase()
        Dim f As New frmProductsandPrices
        f.Show()
        Dim a As New frmProductsandPricesAdd With {.mycaller = f}
        a.Show()
        a.txtProductName.Text = "Coke"
        a.txtCategory.Text = "Drinks"
        ' The non-numeric price is refused and the form stays open, so the same form is saved
        ' again after the price is corrected.
        a.txtPrice.Text = "abc"
        a.txtTax.Text = "15"
        Click(a, a.btnOK)
        Assert.Equal({"Price must be numeric!"}, Messages)
        a.txtPrice.Text = "12.50"
        Click(a, a.btnOK)
        ' The Add form is hidden only when the save succeeds.
        Assert.False(a.Visible)
        Dim b As New frmProductsandPricesAdd With {.mycaller = f}
        b.Show()
        b.txtProductName.Text = "Chips"
        b.txtCategory.Text = "Snacks"
        b.txtPrice.Text = "8"
        b.txtTax.Text = "0"
        Click(b, b.btnOK)
        ' Column 0 is the ID and column 1 the name. Row 0 holds the last product added.
        Assert.Equal("2|Chips", FirstRow(f.DataGrid1))
        Assert.Equal("Coke", CStr(f.DataGrid1.Item(1, 1)))

        ' Edit fills its boxes from the current row and saves under that row's ID.
        Dim e As New frmProductsandPricesEdit With {.mycaller = f}
        e.Show()
        ' The price typed as "8" comes back as "8", not "8.00".
        Assert.Equal({"Chips", "Snacks", "8", "0"}, {e.txtProductName.Text, e.txtCategory.Text, e.txtPrice.Text, e.txtTax.Text})
        e.txtPrice.Text = "9.50"
        e.txtTax.Text = "15"
        Click(e, e.btnOK)
        Assert.False(e.Visible)
        ' Prices are stored as numbers, so "12.50" reads back as 12.5 and "9.50" as 9.5.
        Assert.Equal(New String()() {New String() {"Coke", "Drinks", "12.5", "15"}, New String() {"Chips", "Snacks", "9.5", "15"}},
                     Values("Select ProductName, Category, Price, TaxPcnt from tblProductsforSale order by ID"))
        ' Row 0, column 3 is the price after the grid reloads, which shows the edit reached the
        ' grid and not only the table.
        Assert.Equal(9.5, CDbl(f.DataGrid1.Item(0, 3)))

        ' The current row is checked again so that Delete removes Chips and leaves Coke.
        Assert.Equal("2|Chips", FirstRow(f.DataGrid1))
        Click(f, f.btndelete)
        Assert.Equal({"Coke"}, Values("Select ProductName from tblProductsforSale").Select(Function(r) r(0)))
        Assert.Equal(1, CType(f.DataGrid1.DataSource, DataTable).Rows.Count)
        f.Close()
    End Sub

    ' A bill with two products, a discount, a voided line, the payment and the change: one tblSales row
    ' per grid line under the invoice ID with a minus, and the slip text.
    <Fact>
    Public Sub SaleWithADiscountAndAVoidIsPaidAndRecorded()
        FreshDatabase()
        ' Every tblSales row is recorded under this shift and employee, as the "1" and "Admin"
        ' columns below show.
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Coke", "Drinks", "12.50", "15"))
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Chips", "Snacks", "9.50", "15"))
        ' A printer that is not installed: the slip is built but nothing reaches a queue.
        Assert.True(New clsMDBConn().SaveTaxInvoiceSettings("Test Cafe", "Tax Invoice", "Thank you", "Come again", 15, "NoSuchPrinter"))
        Dim f As New FrmOtherProducts
        Try
            f.Show()
            ' The first Save has a discount of 1 but no comment, so it is refused with "Reason for
            ' discount required!", the first message checked below. The second Save carries the
            ' comment and is stored.
            f.CombProductName.SelectedItem = "Coke"
            f.txtQty.Text = "2"
            f.txtDisc.Text = "1"
            Click(f, f.btnSave)
            f.txtCommentOther.Text = "regular customer"
            Click(f, f.btnSave)
            ' Each Chips line is recorded with quantity 1 and discount 0, so the form clears those
            ' boxes after a save. Total: Coke 2 x 12.50 - 1 = 24, plus 9.50 + 9.50 = 43.00.
            For i = 1 To 2
                f.CombProductName.SelectedItem = "Chips"
                Click(f, f.btnSave)
            Next
            Assert.Equal("43.00", f.lbltotalAmntOwed.Text)

            ' Delete on the grid voids the current line (the first: the newest Chips) with a reversing line.
            Assert.Equal(0, f.DataGrid1.CurrentCell.RowNumber)
            ' The grid must hold focus for its Delete handling to act, and DoEvents lets the focus
            ' change take effect before the check.
            f.DataGrid1.Focus()
            Application.DoEvents()
            Assert.True(f.DataGrid1.ContainsFocus)
            ' &H100 is the Win32 WM_KEYDOWN message. PreProcessMessage runs the grid's key
            ' preprocessing on it without a message loop.
            Dim del = Message.Create(f.DataGrid1.Handle, &H100, New IntPtr(CInt(Keys.Delete)), IntPtr.Zero)
            f.DataGrid1.PreProcessMessage(del)
            ' The void adds a fourth line instead of removing one.
            Assert.Equal(4, CType(f.DataGrid1.DataSource, DataTable).Rows.Count)
            ' 43.00 - 9.50 = 33.50.
            Assert.Equal("33.50", f.lbltotalAmntOwed.Text)
            ' 15% of 33.50 is 5.025, shown as 5.03, so the tax is worked on top of the total.
            Assert.Equal("5.03", f.txtTaxAmount.Text)

            ' The handlers are registered before btnPayment because both dialogs open during that
            ' click.
            Dim slip As String = Nothing, change As String = Nothing
            WhenShown(Of frmChange)(Sub(d) change = d.txtChange.Text)
            WhenShown(Of frmAmountOwing2)(Sub(d)
                                              ' 20 is below 33.50 and is refused with "Amount
                                              ' tendered is not enough!". The print box is ticked
                                              ' before 50 is paid, so the slip text is built.
                                              d.txtAmountTendered.Text = "20"
                                              d.btnPaid.PerformClick()
                                              d.chkPrintinvoice.Checked = True
                                              d.txtAmountTendered.Text = "50"
                                              d.btnPaid.PerformClick()
                                              slip = d.TextToBePrinted
                                          End Sub)
            Click(f, f.btnPayment)
            Checked()
            ' The messages come in order: the refused first save, then the refused payment.
            Assert.Equal({"Reason for discount required!", "Amount tendered is not enough!"}, Messages)
            ' 50 - 33.50 = 16.50.
            Assert.Equal("16.50", change)
            Assert.Contains("Test Cafe", slip)
            ' The slip pads labels and amounts to fixed columns, so the spacing is part of the
            ' expected text.
            Assert.Contains("Total due         33.50", slip)
            Assert.Contains("15.00        33.50       5.03", slip)
            ' The sales form hides once payment is complete.
            Assert.False(f.Visible)
        Finally
            ' The form may already be disposed after payment. Its connection is closed in any
            ' case, also when an assertion above fails.
            If Not f.IsDisposed Then f.Close()
            f.MyOleDbConnection1.Close()
        End Try
        ' Ordered by Amount: Coke 24 (2 x 12.50 - 1, discount 1), two Chips at 9.5, and the
        ' reversing line at -1 x -9.5. The names carry trailing spaces exactly as stored, and the
        ' reversing line has two.
        Assert.Equal(New String()() {
                         New String() {"1", "Coke ", "Drinks", "2", "24", "-1", "Admin", "1"},
                         New String() {"1", "Chips ", "Snacks", "1", "9.5", "-1", "Admin", "0"},
                         New String() {"1", "Chips ", "Snacks", "1", "9.5", "-1", "Admin", "0"},
                         New String() {"1", "Chips  ", "Snacks", "-1", "-9.5", "-1", "Admin", "0"}},
                     Values("Select shiftID, ProductName, ProductCatGry, qnty, Amount, InvoiceID, employee, Discount from tblSales order by Amount desc"))
        ' The temporary lines of the bill are gone once the bill is paid.
        Assert.Equal(0, Rows("Select * from tblTempSalesImmidiate").Count)
        ' Ticking the print box is remembered, so getPrintSlip reads 1 afterwards.
        Assert.Equal(1, New clsMDBConn().getPrintSlip())
    End Sub

    ' The slip lists every line of the bill, also the lines scrolled out of the grid's sight.
    <Fact>
    Public Sub SlipListsEveryLineOfALongBill()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Chips", "Snacks", "9.50", "0"))
        Assert.True(New clsMDBConn().SaveTaxInvoiceSettings("Test Cafe", "Tax Invoice", "Thank you", "Come again", 0, "NoSuchPrinter"))
        ' Printing is switched on beforehand, because this payment handler never ticks the print
        ' box.
        Assert.True(New clsMDBConn().setPrintSlip(1))
        Dim f As New FrmOtherProducts
        Try
            f.Show()
            For i = 1 To 12
                f.CombProductName.SelectedItem = "Chips"
                ' Line i has quantity i and amount 9.5 x i. The sum is 9.5 x 78 = 741.
                f.txtQty.Text = CStr(i)
                Click(f, f.btnSave)
            Next
            ' At least one line is out of sight, so the slip must come from the data and not from
            ' the visible rows.
            Assert.True(f.DataGrid1.VisibleRowCount < 12)
            Dim slip As String = Nothing, change As String = Nothing
            WhenShown(Of frmChange)(Sub(d) change = d.txtChange.Text)
            WhenShown(Of frmAmountOwing2)(Sub(d)
                                              d.txtAmountTendered.Text = "800"
                                              d.btnPaid.PerformClick()
                                              slip = d.TextToBePrinted
                                          End Sub)
            Click(f, f.btnPayment)
            Checked()
            ' 800 - 741 = 59.00.
            Assert.Equal("59.00", change)
            ' Each line is the quantity left-aligned in 5, the name in 16, and the amount
            ' right-aligned in 8, newest first. For example, i = 12 gives "12   ", then "Chips"
            ' padded to 16, then "  114.00".
            Assert.Equal(Enumerable.Range(1, 12).Reverse().Select(Function(i) LSet(CStr(i), 5) & LSet("Chips", 16) & RSet(Format(9.5 * i, "#0.00"), 8)),
                         slip.Split(CChar(vbLf)).Where(Function(l) l.Contains("Chips")))
        Finally
            If Not f.IsDisposed Then f.Close()
            f.MyOleDbConnection1.Close()
        End Try
        ' One tblSales row per line, with no voids.
        Assert.Equal(12, Rows("Select * from tblSales").Count)
    End Sub

    ' A discount may not pass price x quantity and needs a reason, also when Enter in the quantity box saves the line.
    <Fact>
    Public Sub DiscountCannotBeAbovePriceTimesQuantity()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Chips", "Snacks", "9.50", "0"))
        Dim f As New FrmOtherProducts
        Try
            f.Show()
            f.CombProductName.SelectedItem = "Chips"
            f.txtQty.Text = "2"
            ' 9.50 x 2 = 19.00, so 19.01 is over the limit even with a reason given.
            f.txtDisc.Text = "19.01"
            f.txtCommentOther.Text = "broken"
            Click(f, f.btnSave)
            Assert.Equal({"Discount cannot be greater than cost price!"}, Messages)
            ' A refused line stores nothing.
            Assert.Equal(0, Rows("Select * from tblTempSalesImmidiate").Count)
            ' A discount equal to price x quantity is allowed.
            f.txtDisc.Text = "19"
            Click(f, f.btnSave)
            ' 19.00 - 19 = 0.00.
            Assert.Equal("0.00", f.lbltotalAmntOwed.Text)
            Assert.Equal(1, Rows("Select * from tblTempSalesImmidiate").Count)

            ' Enter in the quantity box saves the line as the Save button does, so a discount needs its reason.
            f.CombProductName.SelectedItem = "Chips"
            f.txtQty.Text = "2"
            f.txtDisc.Text = "1"
            f.txtCommentOther.Text = ""
            Press(f.txtQty, Keys.Enter)
            ' Last is used because the earlier refusal is still in the list.
            Assert.Equal("Reason for discount required!", Messages.Last())
            f.txtCommentOther.Text = "broken"
            Press(f.txtQty, Keys.Enter)
            ' Row 1 is the line saved by Enter, with discount 1 and its reason.
            Assert.Equal({"1", "broken"}, Values("Select Discount, Comment from tblTempSalesImmidiate order by ID")(1))
        Finally
            If Not f.IsDisposed Then f.Close()
            f.MyOleDbConnection1.Close()
        End Try
    End Sub

    ' The new employee is listed and can log in, and is not Admin: the Settings menu is hidden.
    <Fact>
    Public Sub EmployeeIsAddedListedAndLogsInWithoutSettings()
        FreshDatabase()
        Dim f As New frmEmployees
        f.Show()
        Dim a As New frmEmployeeAdd With {.myCaller = f}
        a.Show()
        a.txtUsername.Text = "mary"
        a.txtPaswd.Text = "mary1"
        ' A username and password alone are not enough.
        Click(a, a.btnOk)
        Assert.Equal({"Full name required!"}, Messages)
        a.txtFullname.Text = "Mary Moyo"
        Click(a, a.btnOk)
        Assert.False(a.Visible)
        ' Row 0 holds Admin. Mary, ID 2, is row 1, with the username in column 1 and the full name
        ' in column 3.
        Assert.Equal("mary", CStr(f.DataGrid1.Item(1, 1)))
        Assert.Equal("Mary Moyo", CStr(f.DataGrid1.Item(1, 3)))
        ' The password is stored as typed in PPassword.
        Assert.Equal({"mary", "mary1", "Mary Moyo"}, Values("Select Username, PPassword, Fullname from tblEmployees where ID = 2")(0))
        f.Close()

        Assert.True(New clsMDBConn().CheckifEmployeeUsernameexists("mary"))
        Assert.True(New clsMDBConn().CheckIFEmployeePswdCorrect("mary", "mary1"))
        ' A shift is started so the caption has a shift number to show.
        Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
        ' The global is restored in Finally so later tests still run as Admin.
        Dim keep = g_str_employee
        Dim m As New MDIForm
        Try
            g_str_employee = "mary"
            m.setFormCaption()
            Assert.False(m.MenuItem8.Visible)
            Assert.EndsWith(" - Shift no.1 - mary", m.Text)
        Finally
            g_str_employee = keep
            ' The form listens on the server port; closing it would end the process (MDIForm_close calls End).
            m.Timer1.Enabled = False
            ' Listener is a private field, reached by reflection and stopped so the port is
            ' released without closing the form.
            CType(GetType(MDIForm).GetField("Listener", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Net.Sockets.TcpListener).Stop()
        End Try
    End Sub

    ' Saved, shown again, and the name is what the reports take as their author.
    <Fact>
    Public Sub CompanyDetailsAreSavedAndShownAgain()
        FreshDatabase()
        g_str_employee = "Admin"
        Dim f As New frmCompanyDetails
        f.Show()
        ' The empty name is refused before any other box is filled.
        f.txtName.Text = ""
        Click(f, f.btnSave)
        Assert.Equal({"Company name required!"}, Messages)
        f.txtName.Text = "Moyo Net Cafe"
        f.txtRegNo.Text = "REG-123"
        f.txtTelNo.Text = "0771 234 567"
        f.txtEmail.Text = "info@moyo.test"
        f.txtVatRegNo.Text = "VAT-9"
        Click(f, f.btnSave)
        ' The form hides only after a successful save.
        Assert.False(f.Visible)

        Dim g As New frmCompanyDetails
        g.Show()
        Assert.Equal({"Moyo Net Cafe", "REG-123", "0771 234 567", "info@moyo.test", "VAT-9", "Admin"},
                     {g.txtName.Text, g.txtRegNo.Text, g.txtTelNo.Text, g.txtEmail.Text, g.txtVatRegNo.Text, g.txtLastUpdatedBy.Text})
        g.Close()
        ' Index 0 of getCompanyDetails is the name.
        Assert.Equal("Moyo Net Cafe", New clsMDBConn().getCompanyDetails(0))
    End Sub

    <Fact>
    Public Sub TaxInvoiceSettingsAreSavedAndShownAgain()
        FreshDatabase()
        Dim f As New TaxInvoiceSettings
        f.Show()
        f.txtFirstLine.Text = "Moyo Net Cafe"
        f.txtlastline.Text = "Come again"
        f.txtPrinterName.Text = "PDF2"
        ' 150 is over 100 and refused. Nothing is stored until 15 is saved.
        f.txtTax.Text = "150"
        Click(f, f.btnSave)
        Assert.Equal({"Tax cannot be greater than 100!"}, Messages)
        f.txtTax.Text = "15"
        Click(f, f.btnSave)
        f.Close()
        ' SecondLine and SecondLastLine were never typed here, so their values come from what the
        ' form or the fresh row already held.
        Assert.Equal({"Moyo Net Cafe", "Tax Invoice", "Thank you", "Come again", "PDF2", "15"},
                     Values("Select FirststLine, SecondLine, SecondLastLine, LastLine, PrinterName, PcntTax from tblTaxInvSettings")(0))
        Dim g As New TaxInvoiceSettings
        g.Show()
        Assert.Equal({"Moyo Net Cafe", "Come again", "PDF2", "15"}, {g.txtFirstLine.Text, g.txtlastline.Text, g.txtPrinterName.Text, g.txtTax.Text})
        g.Close()
    End Sub

    ' Only a number from 0 to 100 is saved; each refusal leaves the row as it was.
    <Fact>
    Public Sub TaxMustBeANumberFrom0To100()
        FreshDatabase()
        ' Each value gets a new form. "abc", "-1" and "100.5" are refused in that order, then "0"
        ' and "100" are both saved, so the last save wins.
        For Each tax In {"abc", "-1", "100.5", "0", "100"}
            Dim f As New TaxInvoiceSettings
            f.Show()
            f.txtTax.Text = tax
            Click(f, f.btnSave)
            f.Close()
        Next
        Assert.Equal({"Tax must be numeric!", "Tax cannot be negative!", "Tax cannot be greater than 100!"}, Messages)
        ' Both bounds are allowed, and the stored value is the last one saved.
        Assert.Equal(100.0, CDbl(Rows("Select PcntTax from tblTaxInvSettings")(0)(0)))
    End Sub

    ' Adding or editing a prepaid product sets the flag that makes Exit end the program for a restart.
    <Fact>
    Public Sub PrepaidProductIsAddedAndEditedAndAsksForARestart()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Dim f As New frmPrepaidTimeCostMain
        Try
            f.Show()
            ' The flag starts clear, so setting it below comes from the save.
            Assert.False(g_bl_shutdownJS)
            Dim a As New frmPrepaidTimeAndCost With {.myCaller = f}
            a.Show()
            ' The non-numeric minutes are refused before anything is stored.
            a.txtMinutes.Text = "abc"
            a.txtCost.Text = "10"
            a.txtProductName.Text = "1 hour"
            Click(a, a.btnOK)
            Assert.Equal({"Minutes must be numeric!"}, Messages)
            a.txtMinutes.Text = "60"
            Click(a, a.btnOK)
            Assert.False(a.Visible)
            Assert.True(g_bl_shutdownJS)
            Dim b As New frmPrepaidTimeAndCost With {.myCaller = f}
            b.Show()
            b.txtMinutes.Text = "30"
            b.txtCost.Text = "6"
            ' With the limit ticked, the MB box is stored. Without it, the product stores False
            ' and 0 bytes.
            b.chklimitMB.Checked = True
            b.txtMB.Text = "50"
            b.txtProductName.Text = "30 min 50MB"
            Click(b, b.btnOK)

            ' Sorted by time: the 30 minutes come first.
            Assert.Equal("30 min 50MB|00:30:00", FirstRow(f.DataGrid1))
            Dim e As New frmPrepaidContractTimeEdit With {.myCaller = f}
            e.Show()
            ' The stored bytes come back as megabytes: 50000000 is shown as "50.0".
            Assert.Equal({"30", "6", "30 min 50MB", "50.0"}, {e.txtMinutes.Text, e.txtCost.Text, e.txtProductName.Text, e.txtMB.Text})
            Assert.True(e.chklimitMB.Checked)
            e.txtCost.Text = "7"
            Click(e, e.btnOK)
            Assert.False(e.Visible)
            ' Minutes become seconds (60 becomes 3600, 30 becomes 1800) and MB becomes bytes at
            ' 1,000,000 each (50 becomes 50000000).
            Assert.Equal(New String()() {New String() {"1 hour", "3600", "10", "Prepaid", "False", "0"},
                                         New String() {"30 min 50MB", "1800", "7", "Prepaid", "True", "50000000"}},
                         Values("Select ProductName, ttime, Cost, Productcategory, limitPrepaidMB, BBytes from tblTimeandCost order by ID"))
            Assert.Equal(2, CType(f.DataGrid1.DataSource, DataTable).Rows.Count)
        Finally
            ' Exit with the flag set ends the process (End).
            g_bl_shutdownJS = False
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ContractProductIsAddedEditedAndDeleted()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Dim f As New frmContractTimeCostMain
        f.Show()
        Dim a As New frmContractTimeandCost With {.myCaller = f}
        a.Show()
        a.txtMinutes.Text = "600"
        ' A non-numeric MB is refused. Zero is accepted.
        a.txtMB.Text = "x"
        a.txtCost.Text = "50"
        a.txtProductName.Text = "Monthly 10h"
        Click(a, a.btnOK)
        Assert.Equal({"MB must be numeric!"}, Messages)
        a.txtMB.Text = "0"
        Click(a, a.btnOK)
        Assert.False(a.Visible)
        Dim b As New frmContractTimeandCost With {.myCaller = f}
        b.Show()
        b.txtMinutes.Text = "120"
        b.txtMB.Text = "100"
        b.txtCost.Text = "15"
        b.txtProductName.Text = "Weekly 2h"
        Click(b, b.btnOK)

        ' Sorted by time: the 2 hours come first.
        Assert.Equal("Weekly 2h|02:00:00", FirstRow(f.DataGrid1))
        Dim e As New frmEditContractTimeCost With {.myCaller = f}
        e.Show()
        ' 100000000 bytes are shown as "100.0" MB.
        Assert.Equal({"120", "100.0", "15"}, {e.txtMinutes.Text, e.txtMB.Text, e.txtCost.Text})
        e.txtCost.Text = "18"
        Click(e, e.btnOK)
        Assert.False(e.Visible)
        ' 600 minutes is 36000 seconds and 120 is 7200. 100 MB is 100000000 bytes and 0 stays 0.
        Assert.Equal(New String()() {New String() {"Monthly 10h", "36000", "50", "Contract", "0"},
                                     New String() {"Weekly 2h", "7200", "18", "Contract", "100000000"}},
                     Values("Select ProductName, ttime, Cost, Productcategory, BBytes from tblTimeandCost order by ID"))
        ' The current row is checked again so that Delete removes the 2-hour product.
        Assert.Equal("Weekly 2h|02:00:00", FirstRow(f.DataGrid1))
        Click(f, f.btndelete)
        Assert.Equal({"Monthly 10h"}, Values("Select ProductName from tblTimeandCost").Select(Function(r) r(0)))
        Assert.Equal(1, CType(f.DataGrid1.DataSource, DataTable).Rows.Count)
        f.Close()
    End Sub

    ' Minutes and MB are read in the locale that checks them numeric: 1,5 minutes and 2,5 MB in German.
    <Fact>
    Public Sub ContractProductTakesMinutesAndMBInTheLocale()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        ' The culture is saved so Finally can restore it for the other tests.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Dim f As New frmContractTimeCostMain
        Try
            ' The culture is set before Show so the forms parse with it.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            f.Show()
            Dim a As New frmContractTimeandCost With {.myCaller = f}
            a.Show()
            a.txtMinutes.Text = "1,5"
            a.txtMB.Text = "2,5"
            a.txtCost.Text = "5"
            a.txtProductName.Text = "Short"
            Click(a, a.btnOK)
            Assert.False(a.Visible)
            ' 1.5 minutes is 90 seconds, and 2.5 MB is 2500000 bytes.
            Assert.Equal(New String()() {New String() {"Short", "90", "2500000"}},
                         Values("Select ProductName, ttime, BBytes from tblTimeandCost"))
            ' The prepaid form needs a caller, and a main form that is never shown is enough.
            Dim p As New frmPrepaidTimeAndCost With {.myCaller = New frmPrepaidTimeCostMain}
            p.Show()
            p.txtMinutes.Text = "1,5"
            p.chklimitMB.Checked = True
            p.txtMB.Text = "2,5"
            p.txtCost.Text = "5"
            p.txtProductName.Text = "Short prepaid"
            Click(p, p.btnOK)
            Assert.Equal({"90", "2500000"}, Values("Select ttime, BBytes from tblTimeandCost where Productcategory = 'Prepaid'")(0))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            f.Close()
        End Try
    End Sub

    ' The old password is checked before the new one is saved, and login then takes only the new one.
    <Fact>
    Public Sub ServerPasswordChangeNeedsTheOldOneAndLoginTakesTheNew()
        FreshDatabase()
        g_str_employee = "Admin"
        Dim f As New FrmChangeServerPSWD
        f.Show()
        ' The username is filled from g_str_employee.
        Assert.Equal("Admin", f.txtUsername.Text)
        ' A wrong old password is refused with "Old password is incorrect!" and nothing is saved.
        f.txOldPassword.Text = "wrong"
        f.txtNewPswd.Text = "secret9"
        f.txtConfirmpswd.Text = "secret9"
        Click(f, f.btnSave)
        f.txOldPassword.Text = "admin"
        Click(f, f.btnSave)
        Assert.False(f.Visible)
        ' The new password is stored as typed.
        Assert.Equal("secret9", Rows("Select PPassword from tblEmployees where Username = 'Admin'")(0)(0))

        Dim l As New frmLogin
        l.txtUsername.Text = "Admin"
        l.txtPassword.Text = "admin"
        ' The old password is refused with "Incorrect password!".
        Click(l, l.btnOK)
        Assert.Equal({"Old password is incorrect!", "New password saved!", "Incorrect password!"}, Messages)
        l.Close()
        Assert.True(New clsMDBConn().CheckIFEmployeePswdCorrect("Admin", "secret9"))
    End Sub

    <Fact>
    Public Sub ResetPasswordsEmptiesTblTemp()
        FreshDatabase()
        int_ShiftID = "1"
        ' Two sessions are placed in tblTemp so the emptying has rows to remove.
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().CreateNewSession("PC12", 7, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().DeleteTblTemp())
        Assert.Equal(0, Rows("Select * from tblTemp").Count)
    End Sub

    <Fact>
    Public Sub NameOfThisComputerIsShown()
        Dim f As New frmNameofThisComputer
        f.Show()
        ' The box shows the name the system reports for this machine.
        Assert.Equal(SystemInformation.ComputerName, f.txtComputerName.Text)
        f.Close()
    End Sub

    ' About counts the prepaid products that start-up read (gg_mytbl).
    <Fact>
    Public Sub AboutCountsThePrepaidProducts()
        FreshDatabase()
        ' Two prepaid products are stored before the table is read.
        Assert.True(New clsMDBConn().AddnewPrepaidtimeandcost("1 hour", "3600", "1", "10", "Prepaid", "Admin", "1", "0", 0))
        Assert.True(New clsMDBConn().AddnewPrepaidtimeandcost("30 min", "1800", "1", "6", "Prepaid", "Admin", "1", "0", 0))
        ' gg_mytbl is global, so it is restored in Finally.
        Dim keep = gg_mytbl
        Try
            ' The table is loaded here as start-up would, and the About form counts its rows.
            gg_mytbl = New clsMDBConn().getTbltimeCost()
            Dim f As New frmAbout
            f.Show()
            Assert.Equal("Rowcount: 2", f.lblRowCount.Text)
            f.Close()
        Finally
            gg_mytbl = keep
        End Try
    End Sub
End Class
