Imports System.Reflection

' The client-PC boxes of Form1: a click on box 11 with an action radio checked (Form1.Prepayment) and
' the dialogs it opens (FrmSetup, frmNewSession, frmLoginLogoff, frmTransfer).
Public Class BoxesTests

    ' A fresh database with the two prepaid products the settings form would save, an open shift and
    ' Form1 shown with the action radio checked.
    Private Function Boxes(ByVal action As Func(Of Form1, RadioButton)) As Form1
        Return Boxes(New Form1, action)
    End Function

    Private Function Boxes(ByVal f As Form1, ByVal action As Func(Of Form1, RadioButton)) As Form1
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        ' The products are added in this order because the tests pick them by index: 0 is "1 hour"
        ' (3600 s, price 10, no byte allowance) and 1 is "30 min 250MB" (1800 s, price 6,
        ' 250,000,000 bytes).
        Assert.True(New clsMDBConn().AddnewPrepaidtimeandcost("1 hour", "3600", "1", "10", "Prepaid", "Admin", "1", "0", 0))
        Assert.True(New clsMDBConn().AddnewPrepaidtimeandcost("30 min 250MB", "1800", "1", "6", "Prepaid", "Admin", "1", "250000000", 1))
        ' This is read back only after both inserts, so gg_mytbl holds the two new products.
        gg_mytbl = New clsMDBConn().getTbltimeCost()
        f.Show()
        ' The radio is checked after Show; which one is checked decides what a later click on a
        ' box does.
        action(f).Checked = True
        Return f
    End Function

    ' Clicks the box; a dialog it opens is acted on by WhenShown, and what that threw is thrown here.
    Private Sub Clicked(ByVal f As Form1, ByVal box As Button)
        Click(f, box)
        Checked()
    End Sub

    ''' <summary>
    ''' Indexing row 0 throws when no tblTemp row has this password, so a missing session fails the
    ''' test here; the column order matters to the ItemArray comparisons.
    ''' </summary>
    Private Function Session(ByVal pswd As Integer) As DataRow
        Return Rows("Select PCName, Addtime, AddMB, LimitMB, LoggedOff, duration from tblTemp where ppassword = '" & pswd & "'")(0)
    End Function

    <Fact>
    Public Sub ComputerNamingNamesTheBoxAndNeedsAName()
        Dim f = Boxes(Function(x) x.RdoSetup)
        ' The handler is registered before the click because the dialog is modal. The first save
        ' is blank and gives "Computer name required!", "PC12" is refused as a duplicate name, and
        ' "Desk1" with an address saves and gives no message.
        WhenShown(Of FrmSetup)(Sub(d)
                                   d.txtPCName.Text = ""
                                   d.cmdSave.PerformClick()
                                   d.txtPCName.Text = "PC12"
                                   d.cmdSave.PerformClick()
                                   d.txtPCName.Text = "Desk1"
                                   d.txtIPAddress.Text = "127.0.0.1"
                                   d.cmdSave.PerformClick()
                               End Sub)
        Clicked(f, f.btn11)
        Assert.Equal({"Computer name required!", "Saving failed because PC Name already exits!"}, Messages)
        Dim pc = Rows("Select PCName, IPAddress, arraypos from tblPCs where CmndBox = 'btn11'")(0)
        ' arraypos 11 is expected because the row was saved from btn11.
        Assert.Equal({"Desk1", "127.0.0.1", "11"}, pc.ItemArray.Select(Function(v) CStr(v)))
        Assert.Equal("Desk1", f.btn11.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSessionSellsAProductAndShowsItsPassword()
        Dim f = Boxes(Function(x) x.RdoNewtime)
        ' The first Add without a product gives "Product name required!"; the second sells product
        ' 1, "30 min 250MB".
        WhenShown(Of frmNewSession)(Sub(d)
                                        d.cmdAdd.PerformClick()
                                        d.CombProductName.SelectedIndex = 1
                                        d.cmdAdd.PerformClick()
                                    End Sub)
        Clicked(f, f.btn11)
        Assert.Equal({"Product name required!"}, Messages)
        ' The password is generated when the session is sold, so it is read back rather than
        ' fixed.
        Dim pswd = CInt(Rows("Select ppassword from tblTemp")(0)(0))
        ' Addtime 1800 and AddMB 250000000 are the sold product's values, and LimitMB is True for
        ' this byte-limited product.
        Assert.Equal({"PC11", "1800", "250000000", "True", "False", "0"}, Session(pswd).ItemArray.Select(Function(v) CStr(v)))
        Dim sale = Rows("Select ProductName, ProductCatGry, qnty, Amount, employee, shiftID from tblSales")(0)
        Assert.Equal({"30 min 250MB", "Prepaid", "1", "6", "Admin", "1"}, sale.ItemArray.Select(Function(v) CStr(v)))
        ' 250,000,000 bytes shows as "250.0 MB" with one decimal, and 1800 s shows as "00:30:00".
        Assert.Equal("PC11" & vbLf & "Ready / 00:30:00" & vbLf & "Left: 250.0 MB" & vbLf & "PSWD:" & pswd, f.btn11.Text)
        Assert.Equal(Color.MediumSeaGreen, f.btn11.BackColor)
        f.Close()
    End Sub

    <Fact>
    Public Sub NewSessionLogsOffTheLiveSessionFirst()
        Dim f = Boxes(Function(x) x.RdoNewtime)
        ' A live session with password 3 on PC11 must be logged off before the new sale;
        ' int_LatestPasswd is set to the same 3.
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 3, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        int_LatestPasswd = 3
        WhenShown(Of frmNewSession)(Sub(d)
                                        d.CombProductName.SelectedIndex = 0
                                        d.cmdAdd.PerformClick()
                                    End Sub)
        Clicked(f, f.btn11)
        ' The single message is the confirmation, which carries the live session's time, bytes and
        ' password; because the sale goes on, the old row ends up logged off.
        Assert.Equal("Time left: 01:00:00" & vbLf & "Bandwidth used: 0.0 MB" & vbLf & "Password: 3" & vbLf & _
                     "Prepaid: PC11 will be logged off before starting a new session. Proceed?", Messages.Single())
        Assert.Equal(True, Session(3)("LoggedOff"))
        Dim temp = Rows("Select ppassword, LoggedOff from tblTemp order by ID")
        Assert.Equal(2, temp.Count)
        Assert.Equal(False, temp(1)(1))
        ' The new session's password is expected to fall between 4 and 102.
        Assert.InRange(CInt(temp(1)(0)), 4, 102)
        f.Close()
    End Sub

    <Fact>
    Public Sub ExtendSessionAddsTimeAndASale()
        Dim f = Boxes(Function(x) x.RdoExtendtime)
        ' The session starts with Addtime 1800 and 250,000,000 bytes; extending it with the same
        ' product gives 1800 + 1800 = 3600 and 250,000,000 + 250,000,000 = 500,000,000.
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "30 min 250MB", "Prepaid", 1800, 6, "Admin", 250000000, 1))
        WhenShown(Of frmLoginLogoff)(Sub(d)
                                         d.cmdAdd.PerformClick()
                                         d.CombProductName.SelectedIndex = 1
                                         d.cmdAdd.PerformClick()
                                     End Sub)
        Clicked(f, f.btn11)
        Assert.Equal({"Product name required!"}, Messages)
        Assert.Equal({"3600", "500000000"}, {CStr(Session(5)("Addtime")), CStr(Session(5)("AddMB"))})
        Dim sales = Rows("Select ProductName, Amount from tblSales order by ID")
        ' There are two sales, one from CreateNewSession and one from the extension.
        Assert.Equal(2, sales.Count)
        Assert.Equal({"30 min 250MB", "6"}, sales(1).ItemArray.Select(Function(v) CStr(v)))
        f.Close()
    End Sub

    <Fact>
    Public Sub ReverseExtensionSubtractsTimeAndTheSale()
        Dim f = Boxes(Function(x) x.RdoExtendtime)
        ' Addtime goes 3600 from the sale, then 7200 after AddMoreTime; the reversal of product 0
        ' takes off 3600, leaving 3600.
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 5, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().AddMoreTime("5", 3600, "PC11", "1 hour", "Prepaid", 10, "Admin", 0))
        WhenShown(Of frmLoginLogoff)(Sub(d)
                                         d.CombProductName.SelectedIndex = 0
                                         d.chkReverse.Checked = True
                                         d.cmdAdd.PerformClick()
                                     End Sub)
        Clicked(f, f.btn11)
        Assert.Equal({"Reverse successful!"}, Messages)
        Assert.Equal("3600", CStr(Session(5)("Addtime")))
        ' The reversal is recorded as a third sale with a negative amount, after the two sales of
        ' 10.
        Assert.Equal({10D, 10D, -10D}, Rows("Select Amount from tblSales order by ID").Cast(Of DataRow).Select(Function(r) CDec(r(0))))
        f.Close()
    End Sub

    <Fact>
    Public Sub ReloginReopensALoggedOffSessionOnlyWhereThereIsOne()
        Dim f = Boxes(Function(x) x.RdoExtendtime)
        ' With no session on PC11, the click only gives the "not available" message.
        Clicked(f, f.btn11)
        Assert.Equal({"Prepaid: Session is not available!"}, Messages)

        Assert.True(New clsMDBConn().CreateNewSession("PC11", 7, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        Assert.True(New clsMDBConn().Loggoffindatabase("7", "PC11"))
        ' Messages keeps every message shown so far, so it is cleared before the second click is
        ' checked.
        Messages.Clear()
        Clicked(f, f.btn11)
        Assert.Equal({"PC11 - Prepaid session is logged off, do you want to permit relogin?"}, Messages)
        Assert.Equal(False, Session(7)("LoggedOff"))
        ' After a relogin, for this session sold with 0 bytes, the box reads "Ready/" with no
        ' spaces and "Used:" rather than "Left:".
        Assert.Equal("PC11" & vbLf & "Ready/01:00:00" & vbLf & "Used: 0.0 MB" & vbLf & "PSWD:7", f.btn11.Text)
        Assert.Equal(Color.MediumSeaGreen, f.btn11.BackColor)
        f.Close()
    End Sub

    <Fact>
    Public Sub TransferMovesTheRowToTheChosenPC()
        ' Form1 is MDIForm's child: frmTransfer paints the boxes through Form1.mycaller.
        Dim m As New MDIForm
        ' MDIForm's private frm1 is read by reflection, so the Form1 under test is the one owned
        ' by m.
        Dim f = CType(GetType(MDIForm).GetField("frm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Form1)
        f.mycaller = m
        Try
            ' The two-argument overload is used so Boxes sets up and shows this Form1 rather than
            ' making a new one.
            Boxes(f, Function(x) x.RdoTransfer)
            Assert.True(New clsMDBConn().CreateNewSession("PC11", 9, "30 min 250MB", "Prepaid", 1800, 6, "Admin", 250000000, 1))
            WhenShown(Of frmTransfer)(Sub(d)
                                          d.cmdOK.PerformClick()
                                          ' The first OK has no target PC and gives "To PCName
                                          ' required!"; the second moves the session to PC12.
                                          d.CombToPCName.SelectedItem = "PC12"
                                          d.cmdOK.PerformClick()
                                      End Sub)
            Clicked(f, f.btn11)
            Assert.Equal(2, Messages.Count)
            ' EndsWith is used because the prompt opens with the session's details.
            Assert.EndsWith("Prepaid: PC11 will be logged off before transfer. Proceed?", Messages(0))
            Assert.Equal("To PCName required!", Messages(1))
            Dim temp = Rows("Select ID, PCName, Addtime, AddMB, LimitMB, LoggedOff from tblTemp")
            Assert.Equal(1, temp.Count)
            ' The single remaining row has ID 2, so the transfer replaced the PC11 row with a new
            ' one for PC12 that keeps the sold time and bytes.
            Assert.Equal({"2", "PC12", "1800", "250000000", "True", "False"}, temp(0).ItemArray.Select(Function(v) CStr(v)))
            Assert.Equal(True, Rows("Select Busy from tblPCs where PCName = 'PC12'")(0)(0))
            Assert.Equal("PC12" & vbLf & "Ready/00:30:00" & vbLf & "Left: 250.0 MB" & vbLf & "PSWD:9", f.btn12.Text)
            Assert.Equal(Color.MediumSeaGreen, f.btn12.BackColor)
            Assert.Equal(Color.DarkBlue, f.btn11.BackColor)
        Finally
            ' The form listens on the server port; closing it would end the process (MDIForm_close calls End).
            m.Timer1.Enabled = False
            ' The listener is a private field, so it is reached by reflection and stopped to free
            ' the port.
            CType(GetType(MDIForm).GetField("Listener", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Net.Sockets.TcpListener).Stop()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LogoffPrepaidAsksThenMarksTheSessionLoggedOff()
        Dim f = Boxes(Function(x) x.RdoLogOff)
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 4, "1 hour", "Prepaid", 3600, 10, "Admin", 0, 0))
        ' PC11 is made busy first, so the log-off can be seen to clear Busy.
        Assert.True(New clsMDBConn().MakePCBusy("PC11", 1))
        ' The first click is answered No, so the session stays live; the second is answered Yes.
        Answer = DialogResult.No
        Clicked(f, f.btn11)
        Assert.Equal({"Prepaid: Are you sure you wan't to log off PC11?"}, Messages)
        Assert.Equal(False, Session(4)("LoggedOff"))
        Answer = DialogResult.Yes
        Clicked(f, f.btn11)
        Assert.Equal(True, Session(4)("LoggedOff"))
        Assert.Equal(False, Rows("Select Busy from tblPCs where PCName = 'PC11'")(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub LogoffContractWorksOnASteelBlueBox()
        Dim f = Boxes(Function(x) x.RDOlogoffContract)
        Assert.True(New clsMDBConn().AddnewContract("Ann", "Lee", "ann", "", "1", "Admin", "pw1", "0", "", "", ""))
        ' As the contract log-on (code 08) binds the account to the PC and paints its box.
        Assert.True(New clsMDBConn().TransferAddSecUpdatePCName("PC11", "ann"))
        ' The box is painted SteelBlue by hand, the colour a logged-on box shows in ClientTests.
        f.btn11.BackColor = Color.SteelBlue
        Clicked(f, f.btn11)
        Assert.Equal({"Contract: PC11 will be logged off. Proceed?"}, Messages)
        Assert.Equal(True, Rows("Select LoggedOff from tblContractNames where Username = 'ann'")(0)(0))
        f.Close()
    End Sub

    ' The hidden mode box: unchecked (prepay, the start) a box click goes to Prepayment, checked (postpay) to
    ' Postpayment; New session opens frmNewSession or frmNewSessionPost.
    <Fact>
    Public Sub PayModeSendsTheBoxClickToPrepayOrPostpay()
        Dim f = Boxes(Function(x) x.RdoNewtime)
        Dim shown As New List(Of String)
        ' A WinForms timer fires inside the modal dialog's message loop, so it can close each
        ' dialog as it shows, letting each Click return; it also records which dialog type
        ' appeared.
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso (TypeOf x Is frmNewSession OrElse TypeOf x Is frmNewSessionPost)).ToList()
                                    shown.Add(d.GetType().Name)
                                    d.Close()
                                Next
                            End Sub
        tm.Start()
        Try
            Assert.False(f.CHKPaymenttype.Checked)
            Click(f, f.btn11)
            f.CHKPaymenttype.Checked = True
            Click(f, f.btn11)
            f.CHKPaymenttype.Checked = False
            Click(f, f.btn11)
        Finally
            ' The timer is stopped in Finally, so a failed assertion does not leave it closing
            ' dialogs in later tests.
            tm.Stop()
        End Try
        Assert.Equal({"frmNewSession", "frmNewSessionPost", "frmNewSession"}, shown)
        f.Close()
    End Sub

    <Fact>
    Public Sub TrialAllowsOnlyTheFirstBox()
        Dim f = Boxes(Function(x) x.RdoLogOff)
        ' Without a licence only btn11 is usable, so the btn12 click gives the trial message; the
        ' btn11 click asks to log off and is answered No.
        Answer = DialogResult.No
        Clicked(f, f.btn12)
        Clicked(f, f.btn11)
        Assert.Equal({"This is a trial version and restricts you to the use of one client pc represented by the first box!", _
                      "Prepaid: Are you sure you wan't to log off PC11?"}, Messages)
        ' bl_licenced is shared state, so it is put back in Finally and later tests still run
        ' unlicensed.
        bl_licenced = True
        Try
            Messages.Clear()
            Clicked(f, f.btn12)
            Assert.Equal({"Prepaid: Are you sure you wan't to log off PC12?"}, Messages)
        Finally
            bl_licenced = False
        End Try
        f.Close()
    End Sub
End Class
