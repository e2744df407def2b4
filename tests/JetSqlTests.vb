' The Jet SQL rules the OleDb stand-in follows, each through the clsMDBConn method or form query that uses
' them, asserting what the program reads back.
Public Class JetSqlTests
    ' DateDiff('s') of an open shift is Null, so the aliases built on it stay Null and & (Null as "") gives
    ' "::"; dates written into the SQL as culture text (midnight has no time part) read back as Date;
    ' top 1 ... order by -ShiftNo finds the latest shift.
    <Fact>
    Public Sub ShiftHistoryTimesOnlyClosedShifts()
        FreshDatabase()
        Dim start As New Date(2020, 12, 1)
        Assert.True(New clsMDBConn().StartNewShift(start, "Admin"))
        Assert.True(New clsMDBConn().EndShiftB("1", start.AddSeconds(3725), "Admin"))
        Assert.True(New clsMDBConn().StartNewShift(start.AddDays(1), "Admin"))
        Assert.Equal(0, New clsMDBConn().CheckStatusofLatestShift())
        Assert.Equal(2, New clsMDBConn().getHighestShiftNo())

        Dim t = New clsMDBConn().getDSSHIFTS().Tables("XXX")
        Assert.Equal("newtime", t.Columns(5).ColumnName)
        Assert.Equal("diff", t.Columns(9).ColumnName)
        Dim open = t.Rows(0), closed = t.Rows(1)
        Assert.Equal(2, CInt(open(0)))
        Assert.True(IsDBNull(open(4)) AndAlso IsDBNull(open(5)))
        Assert.Equal("::", open(9))
        Assert.Equal(start, closed(1))
        Assert.Equal(start.AddSeconds(3725), closed(4))
        Assert.Equal(3725, CInt(closed(5)))
        Assert.Equal("01:02:05", closed(9))
    End Sub

    ' A contract product of 1.5 minutes and 2.25 MB, and contracts ann (limited, active), ben (unlimited,
    ' active) and cid (inactive), each sold the product as frmSellContractTime sells it.
    Private Sub ThreeContractsWithTime()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewContracttimeandcost("90 s", CStr(Val("1.5")) * 60, "1", "5", "Contract", "Admin", int_ShiftID, CStr(Val("2.25")) * (1000 * 1000)))
        Assert.True(New clsMDBConn().AddnewContract("Ann", "Lee", "ann", "0", "1", "Admin", "pw", "1", "a@x", "1", "A St"))
        Assert.True(New clsMDBConn().AddnewContract("Ben", "Ng", "ben", "0", "1", "Admin", "pw", "0", "b@x", "2", "B St"))
        Assert.True(New clsMDBConn().AddnewContract("Cid", "Oz", "cid", "0", "0", "Admin", "pw", "0", "c@x", "3", "C St"))
        Dim product = New clsMDBConn().getTbltimeCostContract().Rows(0)
        Dim mb As Double = CDbl(product(5))
        Assert.True(New clsMDBConn().SellContract(1, "90 s", "Contract", 5, 90, 90, "Admin", "ann", mb, mb, True))
        Assert.True(New clsMDBConn().SellContract(2, "90 s", "Contract", 5, 90, 90, "Admin", "ben", 0, 0, False))
        Assert.True(New clsMDBConn().SellContract(3, "90 s", "Contract", 5, 90, 90, "Admin", "cid", 0, 0, False))
    End Sub

    ' "/" divides as real numbers; Format '0.0' and '#0.0' round half away from zero; IIf on the Yes/No
    ' Limitbandwidth stored from "1"/"0"; later select items reuse earlier aliases and keep their places.
    <Fact>
    Public Sub ContractListFormatsBalancesByBandwidthLimit()
        FreshDatabase()
        ThreeContractsWithTime()
        Dim product = New clsMDBConn().getTbltimeCostContract().Rows(0)
        Assert.Equal(1.5, product(0))
        Assert.Equal("2.3", product(5))

        Dim t = New clsMDBConn().getDSContractNames().Tables(0)
        Assert.Equal("User Name", t.Columns(0).ColumnName)
        Dim ann = t.Rows(0), ben = t.Rows(1)
        Assert.Equal(90L, ann(4))
        Assert.Equal("00:01:30", ann(8))
        Assert.Equal(True, ann(9))
        Assert.Equal("2.3", ann(13))
        Assert.Equal(True, ann(14))
        Assert.Equal("unlimited", ben(13))
        Assert.Equal(False, ben(14))
    End Sub

    ' Contract log-on (TCP code 08): the unnamed IIf(Limitbandwidth=True,1,0) column reads "1"/"0", AActive = true
    ' keeps inactive contracts out, Seconds + '90' adds text as a number, table names match in any case, and the
    ' log-on time passed as culture text reads back as a Date.
    <Fact>
    Public Sub ContractLogonMovesCreditAndRecordsTheSession()
        FreshDatabase()
        ThreeContractsWithTime()
        Assert.Equal("Yes,90,2300000,1", New clsMDBConn().logonnContract("pw", "ann"))
        Assert.Equal("Yes,90,0,0", New clsMDBConn().logonnContract("pw", "ben"))
        Assert.Equal("WrongPSWD", New clsMDBConn().logonnContract("pw", "cid"))

        Assert.True(New clsMDBConn().TransferAddSecUpdatePCName("PC11", "ann"))
        Dim credit() As String = New clsMDBConn().CheckAddTimeContract("ann")
        Assert.Equal("0,0", credit(0) & "," & credit(1))
        Dim ids = New clsMDBConn().getDSSecContrID4romtblContractNames("ann").Rows(0)
        Assert.Equal(90, CInt(ids(0)))
        Assert.Equal(2300000.0, CDbl(ids(2)))
        Assert.True(New clsMDBConn().InsertinTblContractPCUse(ids(1), ids(0), int_ShiftID, "Admin", "PC11", "ann", ids(0), ids(2), ids(2)))
        Dim use = New clsMDBConn().getDSPCUseHistory("1").Tables(0).Rows(0)
        Assert.True(Math.Abs(DateDiff(DateInterval.Second, CDate(use(0)), Now)) < 60)
        Assert.Equal("00:00:00", use(5))
        Assert.Equal("0.0", use(6))
    End Sub

    ' Prepaid session: quoted numbers stored as numbers and '1' as Yes (reads "True"); AddMoreTime adds the
    ' text '1800' to the number, also negative, in a transaction that is rolled back when the sale insert
    ' fails; Yes/No Busy written as '-1'/'0' and LoggedOff as '1' compare with True and with 0.
    <Fact>
    Public Sub PrepaidTimeIsAddedAsNumbersAndRolledBackWithoutASale()
        FreshDatabase()
        int_ShiftID = "1"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10.5, "Admin", CStr(Val("2.5") * 1000000), 1))
        Dim recent() As String = New clsMDBConn().getPSWDTimeforMostRecentUser("PC11").Split(","c)
        Assert.Equal("5,3600,2.5,True", String.Join(",", recent(0), recent(1), recent(3), recent(4)))
        Assert.True(Math.Abs(DateDiff(DateInterval.Second, CDate(recent(2)), Now)) < 60)
        Assert.Equal("Yes,3600,0,0,0,0,True,0,0,2500000", New clsMDBConn().logonn("5", "PC11"))

        Assert.True(New clsMDBConn().AddMoreTime("5", 1800, "PC11", "30 min", "Prepaid", 5, "Admin", 1000000))
        Assert.Equal("5400,3500000", New clsMDBConn().CheckAddTime("5", "PC11"))
        Assert.True(New clsMDBConn().AddMoreTime("5", -1800, "PC11", "30 min", "Prepaid", -5, "Admin", -1000000))
        Assert.Equal("3600,2500000", New clsMDBConn().CheckAddTime("5", "PC11"))
        int_ShiftID = Nothing
        Assert.False(New clsMDBConn().AddMoreTime("5", 1800, "PC11", "30 min", "Prepaid", 5, "Admin", 1000000))
        Assert.Contains("Data type mismatch in criteria expression. 1", Messages)
        Assert.Equal("3600,2500000", New clsMDBConn().CheckAddTime("5", "PC11"))
        Assert.Equal(3, Rows("Select ID from tblSales").Count)

        Assert.True(New clsMDBConn().MakePCBusy("PC11", -1))
        Assert.Equal(1, New clsMDBConn().CheckIFPCISBusyinTblPCs("PC11"))
        Assert.True(New clsMDBConn().Loggoffindatabase("5", "PC11"))
        Assert.Equal(0, New clsMDBConn().CheckIFPCISBusyinTblPCs("PC11"))
        Assert.Equal(1, New clsMDBConn().CheckIFAcctISLoggedOff("5"))
        Assert.Equal("No,0", New clsMDBConn().logonn("5", "PC11"))
    End Sub

    ' INSERT ... SELECT with the shift number as a parameter inside the SELECT and IIf(LimitMB=True,1,0);
    ' Delete * from; Drop Table one table a statement, as Jet takes it.
    <Fact>
    Public Sub EndShiftArchivesOnlyThatShiftsSessions()
        FreshDatabase()
        Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
        int_ShiftID = "1"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 2500000, 1))
        Assert.True(New clsMDBConn().CreateNewSession("PC12", 6, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        int_ShiftID = "2"
        Assert.True(New clsMDBConn().CreateNewSession("PC13", 7, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().EndShiftB("1", Now, "Admin"))
        Dim used = Rows("Select PCName, LimitMB from tblPCUTilization order by PCName")
        Assert.Equal(2, used.Count)
        Assert.Equal("PC11 1 PC12 0", String.Join(" ", used(0)(0), used(0)(1), used(1)(0), used(1)(1)))

        Assert.True(New clsMDBConn().DeleteTblTemp())
        Assert.Equal(0, Rows("Select ID from tblTemp").Count)
        Assert.True(New clsMDBConn().DeleteTable())
        Assert.False(New clsMDBConn().DeleteTable())
    End Sub

    ' Round(price*Quantity-Discount,2) rounds half to even as Jet does (0.75 x 1.5 = 1.125 gives 1.12), and the
    ' sale records that amount before "Delete * from" empties the lines.
    <Fact>
    Public Sub CounterSaleAmountRoundsHalfToEven()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().AddnewProductsandPrices("Ribbon", "Stationery", "0.75", "0"))
        Dim f As New FrmOtherProducts
        f.Show()
        f.CombProductName.SelectedIndex = 0
        f.txtQty.Text = "1.5"
        Click(f, f.btnSave)
        Assert.Equal(1.12, f.DataGrid1.Item(0, 4))
        Assert.True(f.Savetransaction())
        Assert.Equal(1.12D, Rows("Select Amount from tblSales")(0)(0))
        Assert.Equal(0, Rows("Select ID from tblTempSalesImmidiate").Count)
    End Sub

    ' The data layer's error paths: a call that finds the shared connection open (so Open fails) returns its
    ' failure value and closes it; a call that succeeds leaves the object's connection usable; a failed delete
    ' that never began its transaction closes the connection too.
    <Fact>
    Public Sub FailedAndFinishedCallsLeaveTheConnectionUsable()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Dim db As New clsMDBConn
        db.MyOleDbConnection1.Open()
        Assert.Equal("No,0", db.logonn("5", "PC11"))
        db.MyOleDbConnection1.Open()
        Assert.Equal("-1,-1,-1,-1,-1", db.getPSWDTimeforMostRecentUser("PC11"))
        db.MyOleDbConnection1.Open()
        Assert.True(db.checkifPSWDandPCNameCoexistPrepaid("5", "PC12"))
        db.MyOleDbConnection1.Open()
        Assert.Equal(-1, db.getAddtime("5"))
        db.MyOleDbConnection1.Open()
        Assert.False(db.TransferRecordToHighestID("5", "PC12", 0))
        Assert.Equal(3600, db.getAddtime("5"))

        Assert.True(db.EditPrintControlSettings("PDF", "1.5", "PDF2", "2", "2", "1"))
        Assert.True(db.AddnewEmployee("mary", "mary1", "Mary Moyo"))
        Assert.Equal("True", db.savePSWDServer("mary2", "mary"))
        Assert.True(db.updatePCNameandPosition("Desk1", "11", "btn11", "127.0.0.1"))
        Assert.Equal("PDF", db.getPrintControlSettings()(0))
        Assert.Equal("mary2", db.getPSWDserver("mary"))

        Assert.False(db.DeleteContractNames("nobody"))
        Assert.Equal(ConnectionState.Closed, db.MyOleDbConnection1.State)
    End Sub

    ' Contract sales: the cost is written into the payment row with a decimal point whatever the culture, and
    ' the last recorded balance is the newest payment's.
    <Fact>
    Public Sub ContractPaymentsKeepTheirCostAndLatestBalance()
        FreshDatabase()
        ThreeContractsWithTime()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.True(New clsMDBConn().SellContract(1, "90 s", "Contract", 6.5, 90, 180, "Admin", "ann", 0, 0, True))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal(6.5D, Rows("Select Amount from tblContractPayments order by ID desc")(0)(0))
        Assert.Equal("3", CStr(New clsMDBConn().getContractPCuseBalance("1")))
    End Sub

    ' A new password is the latest one plus a random step that is not confined to a few units.
    <Fact>
    Public Sub NewPasswordsDoNotFollowTheLastByAFewUnits()
        FreshDatabase()
        int_ShiftID = "1"
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().CreateNewSessionDebtor("Ann", "PC12", 5, 1, 0, 1, "Admin"))
        int_LatestPasswd = 5
        Dim steps As New List(Of Integer)
        For i = 1 To 5
            Dim before = int_LatestPasswd
            steps.Add(New clsMDBConn().CreatePassword() - before)
            steps.Add(New clsMDBConn().CreatePasswordA() - 5)
            steps.Add(New clsMDBConn().CreatePasswordDebtor() - 5)
        Next
        Assert.True(steps.All(Function(s) s >= 1))
        Assert.True(steps.Where(Function(s, i) i Mod 3 = 0).Max() > 8)
        Assert.True(steps.Where(Function(s, i) i Mod 3 = 1).Max() > 1)
        Assert.True(steps.Where(Function(s, i) i Mod 3 = 2).Max() > 5)
    End Sub
End Class
