' Contracts (Form1 > Contracts: frmContractsNew) and the dialogs its buttons open: frmAddNewContract,
' frmEditContractName, frmSellContractTime, frmRemoveMB, frmHistory, plus Delete and the eight resets.
Public Class ContractsTests
    Implements IDisposable

    ''' <summary>
    ''' F holds the contracts screen that Contracts opens. Dispose closes it, so each test that
    ''' calls Contracts gets its own form and leaves none open behind it.
    ''' </summary>
    Private F As frmContractsNew
    ''' <summary>
    ''' The shift and employee globals are read when the test object is built, before Contracts
    ''' overwrites them, so Dispose can put back the values other tests had.
    ''' </summary>
    Private ReadOnly SavedShift As String = int_ShiftID
    Private ReadOnly SavedEmployee As String = g_str_employee

    ' A fresh database with the two products Settings > Contracts would save and two contracts, mokoena
    ' (bandwidth limited, ID 1) and dlamini (unlimited, ID 2); the grid lists them by username, so
    ' dlamini is row 0 and mokoena row 1.
    Private Sub Contracts()
        FreshDatabase()
        ' These globals are set before any insert because later assertions expect ShiftID 1 and
        ' employee Admin in the rows the form writes.
        int_ShiftID = "1"
        g_str_employee = "Admin"
        ' The seconds and byte counts here become the grid's figures: 3600 s shows as 01:00:00 and
        ' 100000000 bytes as 100.0 MB. The price 10 shows as "10.00" in the sell dialog.
        Assert.True(New clsMDBConn().AddnewContracttimeandcost("1 hour 100MB", "3600", "1", "10", "Contract", "Admin", "1", "100000000"))
        Assert.True(New clsMDBConn().AddnewContracttimeandcost("30 min 50MB", "1800", "1", "6.5", "Contract", "Admin", "1", "50000000"))
        ' The "1" before the email is the bandwidth-limit flag; dlamini passes "0" and is shown as
        ' "unlimited". Inserting mokoena first gives it ID 1 while the username sort still puts it
        ' in row 1.
        Assert.True(New clsMDBConn().AddnewContract("Thandi", "Mokoena", "mokoena", "0", "1", "Admin", "pass1", "1", "t@example.com", "0821234567", "12 Main Rd"))
        Assert.True(New clsMDBConn().AddnewContract("Sipho", "Dlamini", "dlamini", "0", "1", "Admin", "pass2", "0", "s@example.com", "0839876543", "4 Hill St"))
        ' Show raises the form's Load event, and the tests count on the grid already being filled
        ' when they read it.
        F = New frmContractsNew
        F.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' F is Nothing if the test never reached Contracts, hence the check; the globals are
        ' restored either way.
        If F IsNot Nothing Then F.Close()
        int_ShiftID = SavedShift
        g_str_employee = SavedEmployee
    End Sub

    ' Clicks a button of the contracts screen whose handler opens a dialog of type T with ShowDialog,
    ' runs act on the dialog, closes it if still open, and fails unless the dialog was shown as
    ' expected (shown False: a dialog that opens anyway is closed and fails the test).
    Private Sub ClickWithDialog(Of T As Form)(ByVal b As Button, ByVal act As Action(Of T), Optional ByVal shown As Boolean = True)
        ' The lambda captures seen and sets it only when the dialog actually appears, so the final
        ' assertion can tell "not shown" apart from "shown but act did nothing".
        Dim seen As Boolean = False
        ' The callback is registered before the click because the handler opens the dialog with
        ' ShowDialog, so Click does not return until the dialog closes; act has to run while the
        ' dialog is open.
        WhenShown(Of T)(Sub(d)
                            seen = True
                            If act IsNot Nothing Then act(d)
                        End Sub)
        Click(F, b)
        Checked()
        ' The failure message names the dialog type and which way the expectation was missed.
        Assert.True(seen = shown, GetType(T).Name & If(shown, " was not shown", " was shown"))
    End Sub

    Private Sub SelectRow(ByVal r As Integer)
        ' Setting CurrentCell moves CurrentRow, and that is how the edit, sell, remove, delete and
        ' reset buttons pick the contract; cell 0 is the username column.
        F.DataGridView1.CurrentCell = F.DataGridView1.Rows(r).Cells(0)
    End Sub

    ' Sells (or voids) product p to the contract in grid row r through the Sell button.
    Private Sub Sell(ByVal r As Integer, ByVal p As Integer, Optional ByVal void As Boolean = False)
        SelectRow(r)
        ClickWithDialog(Of frmSellContractTime)(F.btnSell, Sub(d)
                                                               ' With the products from Contracts, index 0 is "1
                                                               ' hour 100MB" and index 1 is "30 min 50MB", as the
                                                               ' 1800 s and 50 MB added by Sell(1, 1) show.
                                                               d.CombProductName.SelectedIndex = p
                                                               ' With ChkReverse ticked the sale becomes a void:
                                                               ' its payment row carries negative seconds, amount
                                                               ' and bytes.
                                                               d.ChkReverse.Checked = void
                                                               d.btnOK.PerformClick()
                                                           End Sub)
    End Sub

    ' Balance H:M:S and Balance (MB) as the grid shows them for row r.
    Private Function Balance(ByVal r As Integer) As String
        ' Cells 0, 4 and 9 are username, time balance and MB balance. Joining them gives strings
        ' such as "mokoena 01:00:00 100.0".
        Return F.DataGridView1.Rows(r).Cells(0).Value & " " & F.DataGridView1.Rows(r).Cells(4).Value & " " & F.DataGridView1.Rows(r).Cells(9).Value
    End Function

    Private Function Listed() As Integer
        ' Skipping IsNewRow ignores the blank entry row a DataGridView adds when new rows are
        ' allowed, so the count matches the contracts listed.
        Return F.DataGridView1.Rows.Cast(Of DataGridViewRow)().Count(Function(x) Not x.IsNewRow)
    End Function

    <Fact>
    Public Sub BrowseListsTheContractsAndSearchNeedsAUsername()
        Contracts()
        Assert.Equal("2 Customers", F.lblCustomerCount.Text)
        Assert.Equal("dlamini 00:00:00 unlimited", Balance(0))
        Assert.Equal("mokoena 00:00:00 0.0", Balance(1))
        ' Cell 10 is the bandwidth-limit flag, True for mokoena, which was added with "1".
        Assert.Equal(True, F.DataGridView1.Rows(1).Cells(10).Value)

        ' The username box is still empty here, so the search fails before looking anything up.
        F.SearchforUsername()
        Assert.Contains("Search failed. Username required!", Messages)
        ' The leading space and capitals show that the search trims and ignores case before it
        ' finds mokoena in row 1.
        F.txtUserName.Text = " MOKOENA"
        F.SearchforUsername()
        Assert.Equal(1, F.DataGridView1.CurrentRow.Index)
        F.txtUserName.Text = "nobody"
        F.SearchforUsername()
        Assert.Contains("Username not found!", Messages)
        ' A failed search moves the selection back to row 0 rather than leaving it on the last
        ' match.
        Assert.Equal(0, F.DataGridView1.CurrentRow.Index)
    End Sub

    <Fact>
    Public Sub AddNeedsAFirstNameAndWritesItsAuditRow()
        Contracts()
        ClickWithDialog(Of frmAddNewContract)(F.btnAddnew, Sub(d)
                                                               ' OK is clicked once before any field is filled,
                                                               ' which gives Messages(0) and keeps the dialog open
                                                               ' for the second attempt.
                                                               d.btnOk.PerformClick()
                                                               d.txtFirstName.Text = "Lindiwe"
                                                               d.txtLastName.Text = "Zulu"
                                                               ' The trailing space is dropped before saving: the
                                                               ' row is found under 'zulu' and the audit text reads
                                                               ' "Username: zulu;".
                                                               d.txtUsername.Text = "zulu "
                                                               d.txtPswd.Text = "pass3"
                                                               d.txtemail.Text = "l@example.com"
                                                               d.txtphoneno.Text = "0711111111"
                                                               d.txtaddress.Text = "7 Low Rd"
                                                               d.chkControlBandwidth.Checked = True
                                                               d.btnOk.PerformClick()
                                                           End Sub)
        Assert.Equal("First name required!", Messages(0))
        Assert.StartsWith("Customer details were successfully captured!", Messages(1))
        Dim row = Rows("Select FirstName, PPassword, AActive, Limitbandwidth, employee from tblContractNames where Username = 'zulu'")(0)
        ' AActive comes back True although the test never set it, and employee comes from
        ' g_str_employee.
        Assert.Equal(New Object() {"Lindiwe", "pass3", True, True, "Admin"}, row.ItemArray)
        Dim audit = Rows("Select ActionRecord, ShiftID from tblContractsModifications where ActionName = 'Contract Add New' order by ID")
        ' There are three rows, not one, because the two AddnewContract calls in Contracts also
        ' write 'Contract Add New' rows; the form's row is therefore the third by ID.
        Assert.Equal(3, audit.Count)
        Assert.StartsWith("First name: Lindiwe; Last name: Zulu; Username: zulu;", CStr(audit(2)(0)))
        Assert.Equal(1L, audit(2)(1))
        Assert.Equal("3 Customers", F.lblCustomerCount.Text)
        ' After saving, the grid selects the new contract.
        Assert.Equal("zulu", F.DataGridView1.CurrentRow.Cells(0).Value)
    End Sub

    <Fact>
    Public Sub EditChangesTheRowAndWritesItsAuditRow()
        Contracts()
        ' Row 1 is mokoena, contract ID 1, which the database check below relies on.
        SelectRow(1)
        ClickWithDialog(Of frmEditContractName)(F.BtnEdit, Sub(d)
                                                               Assert.Equal("Thandi", d.txtFirstName.Text)
                                                               Assert.Equal("pass1", d.txtPswd.Text)
                                                               Assert.True(d.chkActive.Checked)
                                                               Assert.True(d.chkControlBandwidth.Checked)
                                                               d.txtFirstName.Text = "Thandiwe"
                                                               d.btnOk.PerformClick()
                                                           End Sub)
        ' Cell 1 is the first name column.
        Assert.Equal("Thandiwe", F.DataGridView1.CurrentRow.Cells(1).Value)
        Assert.Equal("Thandiwe", Rows("Select FirstName from tblContractNames where ID = 1")(0)(0))
        Dim audit = Rows("Select ActionRecord from tblContractsModifications where ActionName = 'Contract Edit'")
        ' The audit pairs old->new for every field, even unchanged ones such as Mokoena->Mokoena.
        Assert.StartsWith("First name: Thandi->Thandiwe; Last name: Mokoena->Mokoena; Username: mokoena->mokoena;", CStr(audit(0)(0)))
    End Sub

    <Fact>
    Public Sub DeleteAsksFirstAndWritesItsAuditRow()
        Contracts()
        SelectRow(0)
        ' With No as the answer the confirmation is declined, so both records must still be there
        ' afterwards.
        Answer = DialogResult.No
        Click(F, F.btnDelete)
        Assert.Equal("Are you sure you want to completely delete the selected contract record?", Messages(0))
        Assert.Equal(2, Rows("Select ID from tblContractNames").Count)

        Answer = DialogResult.Yes
        Click(F, F.btnDelete)
        ' Row 0 was dlamini, so only mokoena remains in the table and in the grid.
        Assert.Equal("mokoena", Rows("Select Username from tblContractNames")(0)(0))
        Assert.Equal(1, Listed())
        Assert.StartsWith("Username: dlamini; First name: Sipho;", CStr(Rows("Select ActionRecord from tblContractsModifications where ActionName = 'Contract Deleted'")(0)(0)))
    End Sub

    ' The grid balance follows each sale and a void takes the sale back out; the payments record
    ' each step with the new balance.
    <Fact>
    Public Sub SellAndVoidMoveTheBalances()
        Contracts()
        SelectRow(1)
        ClickWithDialog(Of frmSellContractTime)(F.btnSell, Sub(d)
                                                               ' The MB label stays blank until a product is
                                                               ' chosen.
                                                               Assert.Equal("", d.lblMB.Text)
                                                               ' OK with no product shows the message and leaves
                                                               ' the dialog visible.
                                                               d.btnOK.PerformClick()
                                                               Assert.True(d.Visible)
                                                               d.CombProductName.SelectedIndex = 0
                                                               ' Choosing product 0 fills in its price with two
                                                               ' decimals.
                                                               Assert.Equal("10.00", d.lblCost.Text)
                                                               d.btnOK.PerformClick()
                                                           End Sub)
        Assert.Equal("Product name required!", Messages(0))
        Assert.StartsWith("Sold!", Messages(1))
        Assert.Equal("mokoena 01:00:00 100.0", Balance(1))
        Sell(1, 1)
        ' 3600 + 1800 = 5400 s shows as 01:30:00, and 100 + 50 MB = 150.0.
        Assert.Equal("mokoena 01:30:00 150.0", Balance(1))
        Sell(1, 1, True)
        Assert.Equal("mokoena 01:00:00 100.0", Balance(1))
        Dim pays = Rows("Select SecondsBought, SecondsBalance, Amount, MBbought, MBbalance from tblContractPayments where ContractID = 1 order by ID")
        ' Each payment stores what was bought and the running balance after it, in seconds, rands
        ' and bytes.
        Assert.Equal(New Object() {3600L, 3600L, 10D, 100000000.0, 100000000.0}, pays(0).ItemArray)
        Assert.Equal(New Object() {1800L, 5400L, 6.5D, 50000000.0, 150000000.0}, pays(1).ItemArray)
        ' The void mirrors the second sale with negative amounts, and its balances fall back to
        ' 5400 - 1800 = 3600 s and 100 MB.
        Assert.Equal(New Object() {-1800L, 3600L, -6.5D, -50000000.0, 100000000.0}, pays(2).ItemArray)

        ' An unlimited contract gets the time only.
        Sell(0, 0)
        Assert.Equal("dlamini 01:00:00 unlimited", Balance(0))
        ' The hour lands in AddSeconds, while AddBytes stays 0.0 although the product carries 100
        ' MB.
        Assert.Equal(New Object() {3600L, 0.0}, Rows("Select AddSeconds, AddBytes from tblContractNames where ID = 2")(0).ItemArray)
        ' Four rows: three on mokoena, the void included, plus one on dlamini, so a void is also
        ' recorded as 'Contract Sell'.
        Assert.Equal(4, Rows("Select ID from tblContractsModifications where ActionName = 'Contract Sell'").Count)
        ' The sales line names the product followed by "-" and the username.
        Assert.Equal("1 hour 100MB-mokoena", Rows("Select ProductName from tblSales order by ID")(0)(0))
    End Sub

    ' Enter in the product box sells as the Sell button does, so with no product chosen it asks for one.
    <Fact>
    Public Sub EnterInTheProductBoxNeedsAProduct()
        Contracts()
        SelectRow(1)
        ClickWithDialog(Of frmSellContractTime)(F.btnSell, Sub(d)
                                                               ' OnKeyDown is protected, so reflection on Control
                                                               ' raises an Enter key press on the combo directly,
                                                               ' without focus or a message loop.
                                                               GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                                   Invoke(d.CombProductName, New Object() {New KeyEventArgs(Keys.Enter)})
                                                               Assert.True(d.Visible)
                                                           End Sub)
        ' The only message is the request for a product; no "Sold!" follows.
        Assert.Equal({"Product name required!"}, Messages)
        ' The refused sale writes no payment row.
        Assert.Equal(0, Rows("Select ID from tblContractPayments").Count)
    End Sub

    <Fact>
    Public Sub RemoveMBTakesFromALimitedContractAndRefusesAnUnlimitedOne()
        Contracts()
        Sell(1, 0)
        Sell(0, 0)
        SelectRow(0)
        ' With shown False, the handler must refuse an unlimited contract without opening
        ' frmRemoveMB; if the dialog opens, the test fails.
        ClickWithDialog(Of frmRemoveMB)(F.btnRemoveMB, Nothing, False)
        Assert.Equal("Bandwidth for selected contract is unlimited so you cannot adjust it! ", Messages.Last())

        SelectRow(1)
        ClickWithDialog(Of frmRemoveMB)(F.btnRemoveMB, Sub(d)
                                                           Assert.Equal("mokoena", d.txtusername.Text)
                                                           ' The current balance is shown in MB: 100 from the
                                                           ' 100000000-byte sale.
                                                           Assert.Equal("100", d.txtcurrentB.Text)
                                                           ' A non-numeric amount gives the message and keeps
                                                           ' the dialog open.
                                                           d.txtBtoremove.Text = "abc"
                                                           d.btnRemove.PerformClick()
                                                           d.txtBtoremove.Text = "30"
                                                           ' The balance preview updates as the text changes,
                                                           ' 100 - 30 = 70, before Remove is clicked.
                                                           Assert.Equal("70", d.txtBBalance.Text)
                                                           d.btnRemove.PerformClick()
                                                       End Sub)
        Assert.Contains("Bandwidth to remove must be numeric!", Messages)
        Assert.Equal("mokoena 01:00:00 70.0", Balance(1))
        ' Descending order picks the newest payment: no time or money, -30000000 bytes bought and
        ' 70000000 left.
        Assert.Equal(New Object() {0L, 3600L, 0D, -30000000.0, 70000000.0}, Rows("Select SecondsBought, SecondsBalance, Amount, MBbought, MBbalance from tblContractPayments where ContractID = 1 order by ID desc")(0).ItemArray)
        Assert.Equal("Username: mokoena; Bandwidth Removed: 30 MB; Bandwidth Balance after removal: 70 MB; Employee: Admin", Rows("Select ActionRecord from tblContractsModifications where ActionName = 'Bandwidth Removal'")(0)(0))
    End Sub

    <Fact>
    Public Sub HistoriesListPurchasesAndPCUse()
        Contracts()
        Sell(1, 0)
        ' A log-on from PC11 as the code-08 request records it, then 10 minutes and 10 MB used.
        Assert.True(New clsMDBConn().InsertinTblContractPCUse("1", "3000", "1", "Admin", "PC11", "mokoena", "3600", "60000000", "70000000"))
        SelectRow(1)
        ClickWithDialog(Of frmHistory)(F.btnPurchHstry, Sub(d)
                                                            Assert.Equal("Purchase history of mokoena", d.Text)
                                                            ' The history grid is bound to a DataTable, and its
                                                            ' column names are read as they stand.
                                                            Dim t = CType(d.DataGrid1.DataSource, DataTable)
                                                            ' Bought seconds are shown as H:M:S, the cost as a
                                                            ' decimal and the bytes as MB.
                                                            Assert.Equal(New Object() {"01:00:00", 10D, 100.0}, New Object() {t.Rows(0)("Minutes bought"), t.Rows(0)("Cost(Rands)"), t.Rows(0)("Mbbytes")})
                                                        End Sub)
        ClickWithDialog(Of frmHistory)(F.BtnPCUseHist, Sub(d)
                                                           Assert.Equal("PC use history of mokoena", d.Text)
                                                           Dim t = CType(d.DataGrid1.DataSource, DataTable)
                                                           Assert.Equal(New Object() {"00:10:00", "10.0", "PC11"}, New Object() {t.Rows(0)("balanceMin"), t.Rows(0)("MMMegabytes"), t.Rows(0)("PCName")})
                                                       End Sub)
    End Sub

    ' Each reset asks first, zeroes the chosen balances of the selected contract (or of all) and
    ' writes a payment that offsets what it took away, plus an audit row.
    <Fact>
    Public Sub ResetsAskFirstAndWriteTheOffsettingPayment()
        Contracts()
        F.CheckBox1.Checked = True
        ' button, all customers, time, MB, password, message
        Dim resets = {
            Tuple.Create(F.btnResetOneD, False, False, True, False, "Bandwidth balance has been reset!"),
            Tuple.Create(F.btnResetOneC, False, True, False, False, "Time balance has been reset!"),
            Tuple.Create(F.btnResetOneB, False, True, True, False, "Time balance and bandwidth balance have been reset!"),
            Tuple.Create(F.btnResetOne, False, True, True, True, "Time balance, bandwidth balance and password have been reset!"),
            Tuple.Create(F.btnResetAllD, True, False, True, False, "All Bandwidth balances have been reset!"),
            Tuple.Create(F.btnResetAllC, True, True, False, False, "All time balances have been reset!"),
            Tuple.Create(F.btnResetAllB, True, True, True, False, "All time balances and bandwidth balances have been reset!"),
            Tuple.Create(F.btnResetAll, True, True, True, True, "All time balances, bandwidth balances and passwords have been reset!")}

        Sell(1, 0)
        Answer = DialogResult.No
        SelectRow(1)
        ' Declining the confirmation must leave everything untouched: no negative SecondsBought
        ' payment and an unchanged grid balance.
        Click(F, F.btnResetOne)
        ' Yes stays the answer for every reset in the loop.
        Answer = DialogResult.Yes
        Assert.Equal(0, Rows("Select ID from tblContractPayments where SecondsBought < 0").Count)
        Assert.Equal("mokoena 01:00:00 100.0", Balance(1))

        For Each r In resets
            ' Each round first sells an hour to both contracts, so every reset has a non-zero
            ' balance to take away; dlamini's sale adds time only.
            Sell(0, 0)
            Sell(1, 0)
            SelectRow(1)
            ' The snapshot per contract holds ID, total seconds and bytes (base plus added),
            ' password and username, and the expected values are built from it.
            Dim before = Rows("Select ID, Seconds + AddSeconds, Bytes + AddBytes, PPassword, Username from tblContractNames order by ID")
            ' Only payments with an ID above this one come from the reset being tested.
            Dim lastPayment = CLng(Rows("Select max(ID) from tblContractPayments")(0)(0))
            Click(F, r.Item1)
            Assert.Equal(r.Item6, Messages.Last())
            Dim after = Rows("Select Seconds + AddSeconds, Bytes + AddBytes, PPassword from tblContractNames order by ID")
            For i = 0 To 1
                Dim b = before(i)
                Dim pays = Rows("Select SecondsBought, SecondsBalance, MBbought, MBbalance from tblContractPayments where ContractID = " & b(0) & " and ID > " & lastPayment)
                ' Row 0 by ID is mokoena, the selected contract. Contract 2 is touched only by the
                ' "all" buttons.
                If i = 0 Or r.Item2 Then
                    ' A time reset zeroes the seconds and a bandwidth reset zeroes the bytes. A
                    ' password reset makes the password equal to the username, b(4).
                    Assert.Equal(New Object() {If(r.Item3, 0L, b(1)), If(r.Item4, 0.0, b(2)), If(r.Item5, b(4), b(3))}, after(i).ItemArray)
                    ' The offsetting payment takes away each reset total and keeps the rest. For
                    ' example, 3600 s under a time reset gives SecondsBought -3600 and
                    ' SecondsBalance 0, while an untouched part gives 0 bought and the old total
                    ' as balance.
                    Assert.Equal(New Object() {If(r.Item3, -b(1), 0L), If(r.Item3, 0L, b(1)), If(r.Item4, -b(2), 0.0), If(r.Item4, 0.0, b(2))}, pays(0).ItemArray)
                Else
                    Assert.Equal(New Object() {b(1), b(2), b(3)}, after(i).ItemArray)
                    ' A single reset writes no payment for the unselected contract.
                    Assert.Equal(0, pays.Count)
                End If
            Next
        Next
        ' Twelve matches four single resets plus four all-resets that each write a row for both
        ' contracts.
        Assert.Equal(12, Rows("Select ID from tblContractsModifications where ActionName like 'Contract reset%'").Count)
    End Sub

    <Fact>
    Public Sub TrialListsAtMost20Customers()
        Contracts()
        ' The "00" format keeps cust01 to cust19 in username order, all before dlamini. The 21
        ' contracts then sort with dlamini 20th and mokoena 21st.
        For i = 1 To 19
            Assert.True(New clsMDBConn().AddnewContract("First" & i, "Last" & i, "cust" & Format(i, "00"), "0", "1", "Admin", "p", "0", "e", "p", "a"))
        Next
        ' The grid is reloaded because the form loaded with only two contracts.
        F.PopulateGridView()
        Assert.Equal(20, Listed())
        Assert.Equal("20 Customers", F.lblCustomerCount.Text)
        ' Unlicensed, the list stops at 20 in username order, so dlamini is the last row and
        ' mokoena is left out.
        Assert.Equal("dlamini", F.DataGridView1.Rows(19).Cells(0).Value)

        ' bl_licenced lifts the limit, and Finally clears it again so a failed assertion cannot
        ' leave later tests licensed.
        bl_licenced = True
        Try
            F.PopulateGridView()
        Finally
            bl_licenced = False
        End Try
        Assert.Equal(21, Listed())
        Assert.Equal("21 Customers", F.lblCustomerCount.Text)
    End Sub
End Class
