Imports System.Printing

' Start-up, licence, login and shifts (ModuleConn.main, frmLogin, MDIForm's File menu).
Public Class StartTests
    <Fact>
    Public Sub StartPathIsATrialThatReleasesThePrinters()
        FreshDatabase()
        Dim cls As New clsMDBConn, clsg As New ClsGeneral
        ' A freshly created database has no rows in the time-cost table, which is the state a
        ' first start-up meets.
        Assert.Equal(0, cls.getTbltimeCost().Rows.Count)
        Dim serial As String = clsg.getSerialNo()
        Assert.NotEqual("SIMBA", serial)
        ' The stored licence pin does not match the pin derived from the serial, so the program
        ' counts as unlicensed here.
        Assert.NotEqual(New clsMDBConn().getLicencepinFromdatabase, clsg.ConvertSerialtoPin(serial))

        ' Trial: both shop printers are released.
        Dim q1 = Spool.OpenQueue("PDF"), q2 = Spool.OpenQueue("PDF2")
        ' Both queues are paused first, so the checks below show that startPrinters itself
        ' released them in trial mode.
        Spool.SetQueuePaused(q1, True)
        Spool.SetQueuePaused(q2, True)
        bl_licenced = False
        startPrinters()
        Assert.Equal("PDF", g_strPrinter1)
        Assert.Equal(2, g_intNoOfPrinters)
        Assert.False(Spool.IsQueuePaused(q1))
        Assert.False(Spool.IsQueuePaused(q2))

        ' Licensed with two printers: both are held.
        bl_licenced = True
        ' The Finally puts the shared bl_licenced flag back to False even if startPrinters throws,
        ' so later tests still start unlicensed.
        Try
            startPrinters()
        Finally
            bl_licenced = False
        End Try
        Assert.True(Spool.IsQueuePaused(q1))
        Assert.True(Spool.IsQueuePaused(q2))
        ' The queues are released again so that no test leaves the shop printers held.
        Spool.SetQueuePaused(q1, False)
        Spool.SetQueuePaused(q2, False)
    End Sub

    <Fact>
    Public Sub LicenceRefusesAWrongPinAndTrialGoesOnUnlicensed()
        FreshDatabase()
        Dim f As New frmLicence
        ' With the pin box empty, Activate only reports that a pin is required.
        Click(f, f.btnActivate)
        Assert.Contains("Pin required!", Messages)
        f.txtPin.Text = "1234-5678"
        Click(f, f.btnActivate)
        Assert.Contains("Invalid pin!", Messages)
        Assert.False(bl_licenced)
        ' A refused pin leaves the database's licence pin empty.
        Assert.Equal("", New clsMDBConn().getLicencepinFromdatabase())
        Click(f, f.btnTrial)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndLetsAdminIn()
        FreshDatabase()
        Dim f As New frmLogin
        f.txtUsername.Text = "Admin"
        f.txtPassword.Text = "wrong"
        Click(f, f.btnOK)
        Assert.Contains("Incorrect password!", Messages)
        ' After a wrong password the login form stays open and clears the password box for another
        ' try.
        Assert.True(f.Visible)
        Assert.Equal("", f.txtPassword.Text)

        ' The password comparison ignores case.
        Assert.True(New clsMDBConn().CheckIFEmployeePswdCorrect("Admin", "ADMIN"))
        Assert.False(New clsMDBConn().CheckifEmployeeUsernameexists("Nobody"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ShiftStartsAndEndsCopyingItsSessions()
        FreshDatabase()
        Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
        ' The latest shift's status reads 0 while it is open and 1 once EndShiftB has closed it.
        Assert.Equal(0, New clsMDBConn().CheckStatusofLatestShift())
        int_ShiftID = New clsMDBConn().getHighestShiftNo()
        Assert.Equal("1", int_ShiftID)
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))

        Assert.True(New clsMDBConn().EndShiftB(int_ShiftID, Now, "Admin"))
        Assert.Equal(1, New clsMDBConn().CheckStatusofLatestShift())
        Dim shift = Rows("Select ShiftClosedby, ClosingDate from tblShifts")(0)
        Assert.Equal("Admin", shift(0))
        Assert.IsType(Of Date)(shift(1))
        ' Ending the shift leaves exactly one row in tblPCUTilization, the PC11 session created
        ' during it.
        Dim used = Rows("Select PCName, shiftID, Employee from tblPCUTilization")
        Assert.Equal(1, used.Count)
        Assert.Equal("PC11", used(0)(0))
    End Sub
End Class
