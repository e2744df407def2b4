Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine

' Shifts (File menu) and the reports (Reports menu), with the Help and Operations dialogs that pick a name,
' a PC or a password.
Public Class ReportsTests

    ' Two shifts of sales in the range and one outside it: prepaid sessions, a counter sale and contract sales,
    ' each made the way its form makes it.
    Private Sub MakeSales()
        ' Amounts in range: shift 1 has prepaid sessions of 10 and 6, two Cokes at 1.50 (3) and a
        ' contract sale of 20; shift 2 has a prepaid 10 and a contract sale of 15; shift 3's
        ' prepaid 99 is outside the range.
        FreshDatabase()
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Coke", "Drinks", "1.50", "0"))
        int_ShiftID = "1"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 3, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 7, "30 min", "Prepaid", 1800, 6, "Admin", 0, 0))
        Dim counter As New FrmOtherProducts
        counter.Show()
        counter.CombProductName.SelectedIndex = 0
        counter.txtQty.Text = "2"
        ' SaveOperation adds the counter line that Savetransaction then records as a sale.
        counter.SaveOperation()
        Assert.True(counter.Savetransaction())
        ' The "0" before the empty fields marks John's bandwidth as unlimited, as ben's is in the
        ' Jet tests; Mary's "1" limits hers to the 500 sold below.
        Assert.True(New clsMDBConn().AddnewContract("John", "Doe", "jdoe", "", "1", "Admin", "jd", "0", "", "", ""))
        Assert.True(New clsMDBConn().SellContract(1, "10 hours", "Contract", 20, 36000, 36000, "Admin", "jdoe", 0, 0, False))
        int_ShiftID = "2"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 12, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().AddnewContract("Mary", "Moyo", "mmoyo", "", "1", "Admin", "mm", "1", "", "", ""))
        Assert.True(New clsMDBConn().SellContract(2, "5 hours", "Contract", 15, 18000, 18000, "Admin", "mmoyo", 500, 500, True))
        int_ShiftID = "3"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 15, "1 hour", "Prepaid", 3600, 99, "Admin", 0, 0))
    End Sub

    ' The report the viewer shows after OK.
    Private Function Report(ByVal viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer) As ReportDocument
        ' ReportSource stays Nothing until a report is generated, which is how a refused OK is
        ' detected.
        Return CType(viewer.ReportSource, ReportDocument)
    End Function

    <Fact>
    Public Sub FileMenuStartsAShiftAfterTheQuestion()
        FreshDatabase()
        g_str_employee = "Admin"
        Dim m As New MDIForm
        Try
            ' With No the new-shift question changes nothing, so no shift row exists yet.
            Answer = DialogResult.No
            m.MenuItem13.PerformClick()
            Assert.Contains("Are you sure you wan't to start a new shift?", Messages)
            Assert.Equal(0, Rows("Select ShiftNo from tblShifts").Count)

            Answer = DialogResult.Yes
            m.MenuItem13.PerformClick()
            Dim shift = Rows("Select ShiftNo, Shiftstartedby, ClosingDate from tblShifts")
            Assert.Equal(1, shift.Count)
            Assert.Equal("Admin", shift(0)(1))
            Assert.IsType(Of DBNull)(shift(0)(2))
            ' Starting the shift also sets int_ShiftID, the title, and the menus: end shift is
            ' shown and start shift is hidden.
            Assert.Equal("1", int_ShiftID)
            Assert.Equal("EvdaRex Prepaid 2020 - Shift no.1 - Admin", m.Text)
            Assert.True(m.MenuItem3.Visible)
            Assert.False(m.MenuItem13.Visible)
        Finally
            ' The form listens on the server port; closing it would end the process (MDIForm_close calls End).
            m.Timer1.Enabled = False
            ' Listener and frm1 are private, so reflection is used to stop the server socket and
            ' dispose the inner form without closing the main window; the timer is stopped first
            ' so it cannot tick after the test.
            CType(GetType(MDIForm).GetField("Listener", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Net.Sockets.TcpListener).Stop()
            CType(GetType(MDIForm).GetField("frm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Form).Dispose()
        End Try
    End Sub

    ' File > End current shift calls EndShiftB(getHighestShiftNo, Now, employee); FileMenuEndsTheShiftAndReturnsToTheLogin
    ' runs it through the menu.
    ' After the question the shift is ended, the main window is hidden and the login shows again; then the
    ' password reset is offered. The main window is not closed: closing it ends the process (MDIForm_close), so
    ' a close is refused here and counted.
    <Fact>
    Public Sub FileMenuEndsTheShiftAndReturnsToTheLogin()
        FreshDatabase()
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
        ' int_ShiftID has to name the open shift so the session below belongs to it.
        int_ShiftID = New clsMDBConn().getHighestShiftNo()
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Dim login As New frmLogin
        Dim m As New MDIForm
        ' mycaller is the login form that is shown again once the shift ends.
        m.mycaller = login
        Dim closes As Integer = 0
        AddHandler m.FormClosing, Sub(sender, e)
                                      closes += 1
                                      e.Cancel = True
                                  End Sub
        Try
            m.Show()
            m.MenuItem3.PerformClick()
            Assert.Equal(0, closes)
            ' Each question comes before its action: ending the shift, the offer to reset
            ' passwords, the warning that customers must be logged off, then the confirmation.
            Assert.Equal({"Are you sure you wan't to end the current shift?",
                          "It is far more convenient for your  customers if passwords are small. Would you like to reset passwords to start counting from a single digit number?",
                          "You are about to reset customer passwords. To prevent customer disruption please make sure no customer is currently logged on before perfoming this operation, proceed?",
                          "Passwords were successfully reset!"}, Messages)
            Assert.IsType(Of Date)(Rows("Select ClosingDate from tblShifts")(0)(0))
            ' Ending the shift empties tblTemp, as DeleteTblTemp does in the Jet tests.
            Assert.Equal(0, Rows("Select * from tblTemp").Count)
            Assert.False(m.Visible)
            Assert.True(login.Visible)
            Assert.True(m.MenuItem13.Visible)
            Assert.Equal("EvdaRex Prepaid 2020 - No current shift - Admin", m.Text)
        Finally
            m.Timer1.Enabled = False
            CType(GetType(MDIForm).GetField("Listener", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Net.Sockets.TcpListener).Stop()
            CType(GetType(MDIForm).GetField("frm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Form).Dispose()
            login.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EndingAShiftClosesItAndArchivesOnlyItsSessions()
        FreshDatabase()
        g_str_employee = "Admin"
        ' Each pass starts a shift, makes one session in it and ends it; if ending a shift
        ' archived every session, the second end would copy shift 1's session again and leave
        ' three rows, not two.
        For shift = 1 To 2
            Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
            int_ShiftID = New clsMDBConn().getHighestShiftNo()
            Assert.True(New clsMDBConn().CreateNewSession("PC11", shift, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
            Assert.True(New clsMDBConn().EndShiftB(New clsMDBConn().getHighestShiftNo, Now, g_str_employee))
        Next
        Dim shifts = Rows("Select ShiftNo, ShiftClosedby, ClosingDate from tblShifts order by ShiftNo")
        Assert.Equal(2, shifts.Count)
        Assert.All(shifts.Cast(Of DataRow), Sub(r) Assert.Equal("Admin", r(1)))
        Assert.All(shifts.Cast(Of DataRow), Sub(r) Assert.IsType(Of Date)(r(2)))
        Dim used = Rows("Select shiftID from tblPCUTilization order by shiftID")
        Assert.Equal(2, used.Count)
        Assert.Equal(1L, CLng(used(0)(0)))
        Assert.Equal(2L, CLng(used(1)(0)))
    End Sub

    <Fact>
    Public Sub ShiftHistoryShowsDurationsAndAnOpenShiftAsBusy()
        FreshDatabase()
        Assert.True(New clsMDBConn().StartNewShift(#1/5/2024 9:00:00 AM#, "Admin"))
        ' From 9:00:00 to 17:30:15 is 8 h 30 min 15 s, shown below as "08:30:15".
        Assert.True(New clsMDBConn().EndShiftB(1, #1/5/2024 5:30:15 PM#, "Admin"))
        Assert.True(New clsMDBConn().StartNewShift(#1/6/2024 9:00:00 AM#, "Admin"))

        Dim f As New frmShiftHistory
        f.Show()
        Dim t = CType(f.DataGrid1.DataSource, DataTable)
        Assert.Equal("XXX", t.TableName)
        ' Newest first; the open shift has no closing date or closer (shown as "busy"), and Jet's & makes its
        ' duration "::".
        Assert.Equal(2L, CLng(t.Rows(0)("ShiftNo")))
        Assert.IsType(Of DBNull)(t.Rows(0)("ClosingDate"))
        Assert.IsType(Of DBNull)(t.Rows(0)("ShiftClosedby"))
        Assert.Equal("::", t.Rows(0)("diff"))
        ' The grid shows the open shift's null ClosingDate as "busy" through the column style's
        ' NullText.
        Assert.Equal("busy", f.DataGrid1.TableStyles("XXX").GridColumnStyles("ClosingDate").NullText)
        Assert.Equal("08:30:15", t.Rows(1)("diff"))
        Assert.Equal("Admin", t.Rows(1)("ShiftClosedby"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SalesSummaryAddsEachCategoryOverTheShiftRange()
        MakeSales()
        Dim f As New frmSalesSummary
        f.Show()
        f.txtStartShiftNo.Text = "2"
        ' A start shift after the end shift is refused before any report is built.
        f.txtEndShiftno.Text = "1"
        Click(f, f.btnOK)
        Assert.Contains("End shift number cannot be less than start shift number!", Messages)
        Assert.Null(f.CrystalReportViewer1.ReportSource)

        f.txtStartShiftNo.Text = "1"
        f.txtEndShiftno.Text = "2"
        Click(f, f.btnOK)
        Dim rpt = Report(f.CrystalReportViewer1)
        Assert.IsType(Of SalesSumarry)(rpt)
        Assert.Equal("SALES SUMMARY FOR SHIFT 1 to 2", rpt.SummaryInfo.ReportTitle)
        Assert.Equal("EvdaRex Internet Cafe", rpt.SummaryInfo.ReportAuthor)
        Assert.Equal("($)", rpt.SummaryInfo.ReportComments)
        ' Largest amount first; shift 3's 99 is outside the range.
        Dim t = rpt.DataSource.Tables("tblSales")
        ' Per category over shifts 1 and 2: Contract 20 + 15 = 35, Prepaid 10 + 6 + 10 = 26,
        ' Drinks 2 × 1.50 = 3.
        Assert.Equal({"Contract", "Prepaid", "Drinks"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal({35D, 26D, 3D}, t.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("amount"))).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub DetailedSalesListsEverySaleLineOfTheRange()
        MakeSales()
        Dim f As New frmSalesDetailed2
        f.txtStartShiftNo.Text = "2"
        f.txtEndShiftno.Text = "2"
        Click(f, f.btnOK)
        Dim rpt = Report(f.CrystalReportViewer1)
        Assert.IsType(Of rptSalesDetailed)(rpt)
        Assert.Equal("DETAILED SALES REPORT FOR SHIFT 2 to 2", rpt.SummaryInfo.ReportTitle)
        Assert.Equal("EvdaRex Internet Cafe", rpt.SummaryInfo.ReportAuthor)
        Assert.Equal(CrystalDecisions.Shared.PaperOrientation.Landscape, rpt.PrintOptions.PaperOrientation)
        Dim t = rpt.DataSource.Tables("tblsalesdetailed2")
        ' Shift 2 holds the prepaid hour and Mary's contract sale, whose line joins the product
        ' name and the username.
        Assert.Equal({"1 hour", "5 hours-mmoyo"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("productName"))).ToArray())
        ' Megabytes are stored in bytes and shown in MB.
        Assert.Equal(500.0, CDbl(t.Rows(1)("mmegabytes")))
        Assert.Equal(15D, CDec(t.Rows(1)("totalcost")))
        f.Close()
    End Sub

    ' The invoice number is the one the counter sale's slip prints (the sale stores it negated).
    <Fact>
    Public Sub InvoiceListsTheLinesOfThatInvoiceOnly()
        MakeSales()
        ' The Drinks sale's invoice ID is stored negative, so negating it gives the number the
        ' slip prints.
        Dim n = -CInt(Rows("Select InvoiceID from tblSales where ProductCatGry = 'Drinks'")(0)(0))
        Assert.True(n > 0)
        Dim f As New frmInvoice
        f.Show()
        f.TextBox1.Text = CStr(n)
        f.generate()
        Dim rpt = Report(f.CrystalReportViewer1)
        Assert.IsType(Of rptSalesDetailed)(rpt)
        Assert.Equal("EvdaRex Internet Cafe", rpt.SummaryInfo.ReportAuthor)
        Dim t = rpt.DataSource.Tables("tblSales")
        ' Names are compared trimmed, and only the one Coke line of that invoice is listed.
        Assert.Equal({"Coke"}, t.Rows.Cast(Of DataRow).Select(Function(r) Trim(r("productName"))).ToArray())
        ' Two Cokes at 1.50 each give 3.
        Assert.Equal(3D, CDec(t.Rows(0)("totalcost")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ContractBalancesShowsEveryContractsTimeAndBandwidth()
        MakeSales()
        Dim f As New frmContractBalances
        Click(f, f.btnOK)
        Dim rpt = Report(f.CrystalReportViewer1)
        Assert.IsType(Of rptContractbalances2)(rpt)
        Assert.StartsWith("CONTRACT BALANCES AS AT ", rpt.SummaryInfo.ReportTitle)
        Assert.Equal("EvdaRex Internet Cafe", rpt.SummaryInfo.ReportAuthor)
        ' Username, balance as h:m:s, minutes, and MB or "unlimited" when the bandwidth is not limited.
        Dim rows = rpt.DataSource.Tables("tblContractNamess").Rows.Cast(Of DataRow).
            Select(Function(r) String.Join(" ", CStr(r("Username")), CStr(r("HHMMSS")), CStr(r("minutes")), CStr(r("MMbytesString")))).ToList()
        ' The test does not fix the report's row order, so the lines are sorted first.
        rows.Sort()
        ' jdoe bought 36000 s, which is 10:00:00 or 600 minutes, with unlimited bandwidth; mmoyo
        ' bought 18000 s, which is 05:00:00 or 300 minutes, limited to 500.
        Assert.Equal({"jdoe 10:00:00 600 unlimited", "mmoyo 05:00:00 300 500"}, rows)
        f.Close()
    End Sub

    <Fact>
    Public Sub FraudCheckListsTheContractChangesOfTheRange()
        MakeSales()
        Dim f As New frmFraudCheck
        f.txtStartShiftNo.Text = "2"
        f.txtEndShiftno.Text = "2"
        Click(f, f.btnOK)
        Dim rpt = Report(f.CrystalReportViewer1)
        Assert.IsType(Of rptFraudCheck)(rpt)
        Assert.Equal("FRAUD CHECK REPORT (RECORD OF MODIFICATIONS THAT WERE MADE TO CONTRACTS DATABASE) FOR SHIFT 2 to 2", rpt.SummaryInfo.ReportTitle)
        Assert.Equal("EvdaRex Internet Cafe", rpt.SummaryInfo.ReportAuthor)
        Dim t = rpt.DataSource.Tables("DataTableFraudCheck")
        ' Only Mary's contract was added and sold in shift 2; John's changes belong to shift 1 and
        ' are left out.
        Assert.Equal({"Contract Add New", "Contract Sell"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ActionName"))).ToArray())
        Assert.Contains("Username: mmoyo", CStr(t.Rows(1)("ActionRecord")))
        f.Close()
    End Sub

    <Fact>
    Public Sub NameOfThisComputerShowsTheMachineName()
        Dim f As New frmNameofThisComputer
        f.Show()
        Assert.Equal(SystemInformation.ComputerName, f.txtComputerName.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ShutDownClientHandsOnTheChosenPCsAddress()
        FreshDatabase()
        ' PC11 is recorded with its button and address, so it is the only name the dialog's list
        ' offers.
        Assert.True(New clsMDBConn().updatePCNameandPosition("PC11", "1", "btn11", "127.0.0.1"))
        Dim f As New frmShutDownClient
        f.SetGUI("Reboot", "Reboot a specific client PC")
        Click(f, f.btnOk)
        Assert.Contains("PC Name required!", Messages)
        ' Without a chosen PC the shutdown flag stays unset.
        Assert.False(g_bl_ShutDownPCs)

        f.CombPCName.SelectedIndex = 0
        Click(f, f.btnOk)
        ' Choosing PC11 hands its address over through the shared global and raises the flag; the
        ' flag is reset because globals outlast this test.
        Assert.Equal("127.0.0.1", g_strIpNumberTHREAD)
        Assert.True(g_bl_ShutDownPCs)
        g_bl_ShutDownPCs = False
    End Sub

    <Fact>
    Public Sub NewClientOverridePasswordIsTrimmedAndFlagged()
        FreshDatabase()
        Dim f As New frmNewClientOverridePSWD
        Click(f, f.btnOk)
        Assert.Contains("Password required!", Messages)
        ' An empty password is refused and the reset flag stays unset.
        Assert.False(g_bl_resetClientOverridePSWD)

        f.txtPswd.Text = " secret9 "
        Click(f, f.btnOk)
        ' The entered password is stored trimmed and the reset is flagged; the flag is cleared so
        ' it cannot carry into other tests.
        Assert.Equal("secret9", g_strClientOverridePSWD)
        Assert.True(g_bl_resetClientOverridePSWD)
        g_bl_resetClientOverridePSWD = False
    End Sub
End Class
