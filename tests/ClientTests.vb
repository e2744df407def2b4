Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

' The main window with its listener on TCP 27923, created once, on the tests' own thread, which pumps its
' messages while a client waits (Mono's X11 back end must not be pumped from two threads). It is never shown
' and never closed: closing MDIForm ends the process. Afterwards its timer and listener are stopped to free
' the port.
Public Class ClientServer
    Implements IDisposable
    Private made As MDIForm

    ' Made on first use, so that its Timer1 (which accepts the connections) belongs to the tests' thread.
    Public ReadOnly Property Server As MDIForm
        Get
            ' Later reads return the same window, so every test of the class talks to one server
            ' on 27923.
            If made Is Nothing Then made = New MDIForm
            Return made
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' When no test ever read Server, there is no timer or listener to stop.
        If made Is Nothing Then Return
        made.Timer1.Enabled = False
        ' Stopping the private listener frees 27923, so another MDIForm, such as the one the
        ' transfer test in BoxesTests makes, can listen there.
        CType(GetType(MDIForm).GetField("Listener", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(made), TcpListener).Stop()
    End Sub
End Class

' Client PCs (MDIForm.ProcessRequest and the Operations menu): a TcpClient here plays the client PC,
' a TcpListener on 27924 plays it for the commands the server sends.
Public Class ClientTests
    Implements IClassFixture(Of ClientServer)

    ''' <summary>
    ''' As an xUnit class fixture, one ClientServer is made for all tests of this class and handed
    ''' to each instance's constructor.
    ''' </summary>
    Private ReadOnly srv As MDIForm

    Public Sub New(ByVal fixture As ClientServer)
        srv = fixture.Server
    End Sub

    ' Sends the request from another thread while this one pumps the messages of the main window.
    Private Function Ask(ByVal body As String, ByVal code As String) As List(Of String)
        ' The request runs on a pool thread while this thread keeps calling DoEvents, so Timer1,
        ' which belongs to this thread, can accept and answer; without the pumping the server
        ' never replies and the client read times out after 10 seconds.
        Dim talk = Tasks.Task.Run(Function() Exchange(body, code))
        While Not talk.IsCompleted
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        ' If Exchange threw, for example on the receive timeout, Result rethrows it wrapped in an
        ' AggregateException.
        Return talk.Result
    End Function

    ' Sends "<body><code>dzin" as the client program does and returns every reply until the server closes.
    Private Function Exchange(ByVal body As String, ByVal code As String) As List(Of String)
        Dim replies As New List(Of String)
        Using client As New TcpClient()
            client.Connect("127.0.0.1", 27923)
            ' A server that stays silent makes ReadString throw IOException after 10 seconds; only
            ' EndOfStreamException is caught, so that failure reaches the test.
            client.ReceiveTimeout = 10000
            Dim stream = client.GetStream()
            Dim writer As New BinaryWriter(stream)
            ' BinaryWriter writes the string length-prefixed; for body "7,PC11" and code "01" it
            ' sends "7,PC1101dzin".
            writer.Write(body & code & "dzin")
            writer.Flush()
            Dim reader As New BinaryReader(stream)
            Try
                Do
                    ' Replies are read until the server closes the connection, so a request can
                    ' yield none ("03", "04") or several ("NoPC,0" then "No,0").
                    replies.Add(reader.ReadString())
                Loop
            Catch ex As EndOfStreamException
            End Try
        End Using
        Return replies
    End Function

    ' Box 11 of the main screen (Form1 is a private field of MDIForm).
    Private Function Box() As Button
        Dim frm1 = CType(GetType(MDIForm).GetField("frm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(srv), Form1)
        Return frm1.btn11
    End Function

    Private Shared Function Lines(ParamArray parts As String()) As String
        ' The lines are joined with Chr(10) alone, as the box texts are built.
        Return String.Join(Chr(10), parts)
    End Function

    Private Sub OpenShift()
        FreshDatabase()
        Assert.True(New clsMDBConn().StartNewShift(Now, "Admin"))
        ' The new shift's number is read back into int_ShiftID, which the sales then record.
        int_ShiftID = New clsMDBConn().getHighestShiftNo()
    End Sub

    ' A prepaid session of 1 hour and 250 MB sold on the PC (frmNewSession), then the client logs on with it.
    Private Sub PrepaidLoggedOn(ByVal pc As String, ByVal pswd As Integer)
        Assert.True(New clsMDBConn().CreateNewSession(pc, pswd, "1 hour", "Prepaid", 3600, 10, "Admin", 250000000, 1))
        ' The logon reply carries the sold 3600 seconds and 250,000,000 bytes.
        Assert.Equal("Yes,3600,0,0,0,0,True,0,0,250000000", Ask(pswd & "," & pc, "01").Single())
    End Sub

    ' The contract alice (password secret, bandwidth limited) with 2 hours and 500 MB sold (frmSellContractTime).
    Private Sub ContractSold()
        Assert.True(New clsMDBConn().AddnewContract("Alice", "Smith", "alice", "0", "1", "Admin", "secret", "1", "a@b.c", "555", "1 Road"))
        Sell()
    End Sub

    Private Sub Sell()
        ' A sale of 7200 seconds and 500 comes back at logon as 500,000,000 bytes; calling Sell
        ' again while logged on makes that time pending, and it is offered as
        ' "Addtime,7200,500000000".
        Assert.True(New clsMDBConn().SellContract(1, "2 hours", "Contract", 20, 7200, 7200, "Admin", "alice", 500, 500, True))
    End Sub

    ' Runs a menu item's handler, as a click on the menu does.
    Private Sub Menu(ByVal item As MenuItem)
        item.PerformClick()
    End Sub

    ' Does what the user does in dialog T once it shows (it is modal).
    Private Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        ' Menu blocks while the modal dialog is open, so the action has to be queued before the
        ' click. A thread-pool timer polls every 50 ms; the done flag, set with
        ' Interlocked.Exchange, makes act run only once even when ticks overlap.
        Dim done As Integer = 0
        Dim watch As Threading.Timer = Nothing
        watch = New Threading.Timer(
            Sub(state)
                Try
                    For Each f In Application.OpenForms.OfType(Of T)().ToList()
                        If f.Visible AndAlso Interlocked.Exchange(done, 1) = 0 Then
                            watch.Dispose()
                            ' The timer runs off the UI thread, so act is marshalled to the
                            ' dialog's own thread.
                            f.BeginInvoke(New MethodInvoker(Sub() act(f)))
                        End If
                    Next
                Catch ex As InvalidOperationException
                End Try
            End Sub, Nothing, 50, 50)
    End Sub

    ' The strings received on port 27924, one a connection, until count have come (or the seconds are up).
    Private Function Received(ByVal listener As TcpListener, ByVal count As Integer, Optional ByVal seconds As Integer = 10) As List(Of String)
        Dim got As New List(Of String)
        Dim deadline = Now.AddSeconds(seconds)
        While got.Count < count AndAlso Now < deadline
            ' Pending is checked so AcceptTcpClient never blocks past the deadline; on timeout
            ' fewer strings come back, and the assertion shows what did arrive.
            If listener.Pending() Then
                Using c = listener.AcceptTcpClient()
                    c.ReceiveTimeout = 5000
                    got.Add(New BinaryReader(c.GetStream()).ReadString())
                End Using
            Else
                Thread.Sleep(20)
            End If
        End While
        Return got
    End Function

    <Fact>
    Public Sub PrepaidLogonNeedsThePasswordSoldForThatPC()
        OpenShift()
        Assert.True(New clsMDBConn().CreateNewSession("PC11", 7, "1 hour", "Prepaid", 3600, 10, "Admin", 250000000, 1))
        ' A wrong password gives "No,0"; an unknown PC gives "NoPC,0" and then "No,0".
        Assert.Equal({"No,0"}, Ask("8,PC11", "01"))
        Assert.Equal({"NoPC,0", "No,0"}, Ask("7,PC99", "01"))
        ' No PC received an address from the failed logons.
        Assert.Equal(0, Rows("Select * from tblPCs where IPAddress <> '0'").Count)

        Assert.Equal({"Yes,3600,0,0,0,0,True,0,0,250000000"}, Ask("7,PC11", "01"))
        Dim pc = Rows("Select IPAddress, Busy from tblPCs where PCName = 'PC11'")(0)
        Assert.Equal("127.0.0.1", pc(0))
        Assert.Equal(True, pc(1))
        Dim session = Rows("Select Addtime, AddMB, duration, MBLimit from tblTemp")(0)
        ' After logon Addtime and AddMB are 0, because the sold 3600 s and 250,000,000 bytes have
        ' moved to duration and MBLimit.
        Assert.Equal(New Object() {0L, 0.0, 3600L, 250000000.0}, session.ItemArray)
        Assert.Equal(Color.SteelBlue, Box().BackColor)
        Assert.Equal(Lines("PC11", "01:00:00", "Left:250.0 MB", "PSWD:7"), Box().Text)
        ' The credit has been handed on: the same password does not log on twice.
        Assert.Equal({"No,0"}, Ask("7,PC11", "01"))
    End Sub

    ' Once Form1 has its window, the box is painted on the window's own thread, as the cross-thread checks require.
    <Fact>
    Public Sub LogonPaintsTheShownBoxOnItsOwnThread()
        OpenShift()
        Dim frm1 = CType(GetType(MDIForm).GetField("frm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(srv), Form1)
        ' Form1 is shown so it has a window handle; with CheckForIllegalCrossThreadCalls on,
        ' touching the box from another thread throws, and the preset Black colour shows that the
        ' logon repainted it.
        frm1.Show()
        Box().Text = "PC11"
        Box().BackColor = Color.Black
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            PrepaidLoggedOn("PC11", 7)
            Assert.Equal(Color.SteelBlue, Box().BackColor)
            Assert.Equal(Lines("PC11", "01:00:00", "Left:250.0 MB", "PSWD:7"), Box().Text)
        Finally
            ' The flag is shared, so it is reset in Finally; the form is hidden rather than
            ' closed.
            Control.CheckForIllegalCrossThreadCalls = False
            frm1.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub PrepaidHeartbeatHandsOnSoldTimeUntilAcknowledged()
        OpenShift()
        PrepaidLoggedOn("PC11", 7)
        ' The heartbeat's stored values are 3540 s, 1000, 5,000,000, 245,000,000 bytes and 60; the
        ' box shows 3540 s as 00:59:00 and 245,000,000 bytes as "245.0 MB".
        Assert.Equal({"DontAddtime,XX"}, Ask("7,PC11,3540,1000,5000000,0,0,True,245000000,60", "02"))
        Assert.Equal(Lines("PC11", "00:59:00", "Left:245.0 MB", "PSWD:7"), Box().Text)
        Assert.Equal(Color.SteelBlue, Box().BackColor)
        Dim session = Rows("Select duration, MBuploads, MBDownloads, MBLimit, timeused from tblTemp")(0)
        Assert.Equal(New Object() {3540L, 1000.0, 5000000.0, 245000000.0, 60.0}, session.ItemArray)

        ' Staff extend the session: the time is offered on every heartbeat until the client acknowledges (03).
        Assert.True(New clsMDBConn().AddMoreTime("7", 1800, "PC11", "30 minutes", "Prepaid", 5, "Admin", 100000000))
        Assert.Equal({"Addtime,1800,100000000"}, Ask("7,PC11,3530,1000,5000000,0,0,True,244000000,70", "02"))
        Assert.Equal({"Addtime,1800,100000000"}, Ask("7,PC11,5320,1000,5000000,0,0,True,344000000,80", "02"))
        ' The acknowledgement body is PC name first, then password, and it gets no reply.
        Assert.Empty(Ask("PC11,7,", "03"))
        ' Once acknowledged, the pending 1800 s and 100,000,000 bytes are cleared, so the next
        ' heartbeat gets "DontAddtime" again.
        Assert.Equal(New Object() {0L, 0.0}, Rows("Select Addtime, AddMB from tblTemp")(0).ItemArray)
        Assert.Equal({"DontAddtime,XX"}, Ask("7,PC11,5310,1000,5000000,0,0,True,344000000,90", "02"))

        ' Staff log the session off: the client is told to log off.
        Call New clsMDBConn().Loggoffindatabase("7", "PC11")
        Assert.Equal({"LLogoff,LLogoff"}, Ask("7,PC11,5300,1000,5000000,0,0,True,344000000,100", "02"))
    End Sub

    <Fact>
    Public Sub PrepaidLogoffStoresTheUseAndTurnsTheBoxRed()
        OpenShift()
        PrepaidLoggedOn("PC11", 7)
        ' Code 04 gets no reply; the stored values 3400, 1, 248,000,000 and 200 come from this
        ' request, and 3400 s shows on the box as 00:56:40.
        Assert.Empty(Ask("7,PC11,3400,3000,2000000,1,0,True,248000000,200", "04"))
        Dim session = Rows("Select LoggedOff, duration, blackprint, MBLimit, timeused from tblTemp")(0)
        Assert.Equal(New Object() {True, 3400L, 1L, 248000000.0, 200.0}, session.ItemArray)
        Assert.Equal(False, Rows("Select Busy from tblPCs where PCName = 'PC11'")(0)(0))
        Assert.Equal(Color.Red, Box().BackColor)
        Assert.Equal(Lines("PC11", "00:56:40", "Left:248.0 MB", "PSWD:7"), Box().Text)
    End Sub

    <Fact>
    Public Sub VersionCheckSaysNoUpdate()
        ' Codes 05 and 18 both answer "Ver,No", whatever the body.
        Assert.Equal({"Ver,No"}, Ask("x", "05"))
        Assert.Equal({"Ver,No"}, Ask("x", "18"))
    End Sub

    <Fact>
    Public Sub ContractLogonChecksPasswordTimeAndPC()
        OpenShift()
        ContractSold()
        Assert.True(New clsMDBConn().AddnewContract("Bob", "Jones", "bob", "0", "1", "Admin", "pw", "0", "b@b.c", "556", "2 Road"))
        ' A wrong password gives "Wrg"; bob has had no time sold and gets "Exp"; an unknown PC
        ' gives "NoPC,0" followed by "Wrg,No".
        Assert.Equal({"Wrg,No"}, Ask("alice,wrong,PC11", "08"))
        Assert.Equal({"Exp,No"}, Ask("bob,pw,PC11", "08"))
        Assert.Equal({"NoPC,0", "Wrg,No"}, Ask("alice,secret,PC99", "08"))

        Assert.Equal({"Yes,7200,500000000,1,0,0,0,0"}, Ask("alice,secret,PC11", "08"))
        Dim contract = Rows("Select Seconds, AddSeconds, Bytes, AddBytes, PCName from tblContractNames where Username = 'alice'")(0)
        ' At logon the pending AddSeconds and AddBytes are zero and the contract is bound to PC11.
        Assert.Equal(New Object() {7200L, 0L, 500000000.0, 0.0, "PC11"}, contract.ItemArray)
        Dim use = Rows("Select ContractID, balanceSecAtLogon, balanceMBAtLogon, PCName, Username from tblContractPCUse")
        ' One use row records the balance at logon, 7200 s and 500,000,000 bytes.
        Assert.Equal(New Object() {1L, 7200L, 500000000.0, "PC11", "alice"}, use.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal("127.0.0.1", Rows("Select IPAddress from tblPCs where PCName = 'PC11'")(0)(0))
        Assert.Equal(Color.SteelBlue, Box().BackColor)
        ' Contract boxes read "Left: " with a space and "Con:" with the user, where prepaid boxes
        ' read "Left:" and "PSWD:".
        Assert.Equal(Lines("PC11", "02:00:00", "Left: 500.0 MB", "Con:alice"), Box().Text)
    End Sub

    <Fact>
    Public Sub ContractHeartbeatHandsOnSoldTimeUntilAcknowledged()
        OpenShift()
        ContractSold()
        Ask("alice,secret,PC11", "08")
        ' Seconds 7100 and Bytes 499,000,000 are stored; the two page counts land in Colourpages 1
        ' and Blackwhitepges 2; 7100 s shows as 01:58:20.
        Assert.Equal({"DontAddtime,XX"}, Ask("alice,PC11,7100,499000000,2,1,1", "09"))
        Assert.Equal(Lines("PC11", "01:58:20", "Left: 499.0 MB", "Con:alice"), Box().Text)
        Assert.Equal(New Object() {7100L, 499000000.0}, Rows("Select Seconds, Bytes from tblContractNames")(0).ItemArray)
        Assert.Equal(New Object() {7100L, 499000000.0, 1L, 2L}, Rows("Select balanceSec, balanceMB, Colourpages, Blackwhitepges from tblContractPCUse")(0).ItemArray)

        Sell()
        Assert.Equal({"Addtime,7200,500000000"}, Ask("alice,PC11,7000,498000000,2,1,1", "09"))
        ' Code 10 acknowledges the added time: it clears AddSeconds and AddBytes and records the
        ' purchase in PurchasedSecDuringUse and PurchasedMBDuringUse.
        Assert.Empty(Ask("PC11,alice,1,", "10"))
        Assert.Equal(New Object() {0L, 0.0}, Rows("Select AddSeconds, AddBytes from tblContractNames")(0).ItemArray)
        Assert.Equal(New Object() {7200L, 500000000.0}, Rows("Select PurchasedSecDuringUse, PurchasedMBDuringUse from tblContractPCUse")(0).ItemArray)
        Assert.Equal({"DontAddtime,XX"}, Ask("alice,PC11,14100,998000000,2,1,1", "09"))

        ' Staff log the contract off its box.
        Assert.True(New clsMDBConn().LoggoffindatabaseContractB("PC11"))
        Assert.Equal({"LLogoff,LLogoff"}, Ask("alice,PC11,14000,997000000,2,1,1", "09"))
    End Sub

    <Fact>
    Public Sub ContractLogoffStoresTheBalanceAndTurnsTheBoxBlack()
        OpenShift()
        ContractSold()
        Ask("alice,secret,PC11", "08")
        ' Code 11 stores 6900 s, 480,000,000 bytes, 1 colour page and 3 black-and-white pages,
        ' frees the PC and shows 6900 s as 01:55:00 on a black box marked "Con-off:".
        Assert.Empty(Ask("PC11,alice,6900,480000000,3,1,1", "11"))
        Assert.Equal(New Object() {True, 6900L, 480000000.0}, Rows("Select LoggedOff, Seconds, Bytes from tblContractNames")(0).ItemArray)
        Assert.Equal(New Object() {6900L, 480000000.0, 1L, 3L}, Rows("Select balanceSec, balanceMB, Colourpages, Blackwhitepges from tblContractPCUse")(0).ItemArray)
        Assert.Equal(False, Rows("Select Busy from tblPCs where PCName = 'PC11'")(0)(0))
        Assert.Equal(Color.Black, Box().BackColor)
        Assert.Equal(Lines("PC11", "01:55:00", "Left: 480.0 MB", "Con-off:alice"), Box().Text)
    End Sub

    <Fact>
    Public Sub ContractPasswordChangeNeedsUserAndOldPassword()
        OpenShift()
        ContractSold()
        ' Code 12 answers "2," for an unknown user and "3," for a wrong old password.
        Assert.Equal({"2,"}, Ask("nobody,secret,new1", "12"))
        Assert.Equal({"3,"}, Ask("alice,wrong,new1", "12"))
        ' "SECRET" is accepted for "secret", so the old password is matched without regard to
        ' case.
        Assert.Equal({"1,"}, Ask("alice,SECRET,new1", "12"))
        Assert.Equal("new1", Rows("Select PPassword from tblContractNames")(0)(0))
        Assert.Equal({"Yes,7200,500000000,1,0,0,0,0"}, Ask("alice,new1,PC11", "08"))
    End Sub

    <Fact>
    Public Sub ShutdownRebootAndLogOffReachTheChosenPC()
        OpenShift()
        PrepaidLoggedOn("PC11", 7)
        ' The listener plays the client PC on 27924 and is started before any command is sent.
        Dim listener As New TcpListener(IPAddress.Loopback, 27924)
        listener.Start()
        Try
            ' Each menu item opens frmShutDownClient, so a new WhenShown is set before each Menu
            ' call, which blocks until the dialog closes.
            For Each item In {srv.MenuItem33, srv.MenuItem36, srv.MenuItem39}
                WhenShown(Of frmShutDownClient)(Sub(f)
                                                    f.CombPCName.SelectedIndex = 0
                                                    f.btnOk.PerformClick()
                                                End Sub)
                Menu(item)
            Next
            ' The target address used by the send threads is left in g_strIpNumberTHREAD.
            Assert.Equal("127.0.0.1", g_strIpNumberTHREAD)
            ' One command a menu item; the threads that send them may connect in any order.
            Assert.Equal({"Shutdown01noah", "Shutdown02noah", "Shutdown03noah"}, Received(listener, 3).OrderBy(Function(s) s))
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AllPCsCommandsReachEveryPCWithAnAddress()
        OpenShift()
        PrepaidLoggedOn("PC11", 7)
        PrepaidLoggedOn("PC12", 8)
        Dim listener As New TcpListener(IPAddress.Loopback, 27924)
        listener.Start()
        Try
            Menu(srv.MenuItem34)
            ' Both logged-on PCs have an address, so each all-PC item sends one string to each of
            ' them: item 34 sends "02", item 37 sends "03" and item 40 sends "01".
            Assert.Equal({"Shutdown02noah", "Shutdown02noah"}, Received(listener, 2))
            Menu(srv.MenuItem37)
            Assert.Equal({"Shutdown03noah", "Shutdown03noah"}, Received(listener, 2))
            Menu(srv.MenuItem40)
            Assert.Equal({"Shutdown01noah", "Shutdown01noah"}, Received(listener, 2))
            Assert.Contains("All PC's will be logged off, proceed?", Messages)

            ' Answered No, nothing is sent.
            Answer = DialogResult.No
            ' Answered No, the item sends nothing; Answer is set back to Yes, and Received waits
            ' just one second to show that nothing came.
            Menu(srv.MenuItem34)
            Answer = DialogResult.Yes
            Assert.Empty(Received(listener, 1, 1))
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub OverridePasswordReachesTheChosenPCOrEveryPC()
        OpenShift()
        PrepaidLoggedOn("PC11", 7)
        Dim listener As New TcpListener(IPAddress.Loopback, 27924)
        listener.Start()
        Try
            WhenShown(Of frmChangeClientPSWD)(Sub(f)
                                                  f.CombPCName.SelectedIndex = 0
                                                  f.txtPswd.Text = "over1"
                                                  f.btnOk.PerformClick()
                                              End Sub)
            Menu(srv.MenuItem42)
            ' The typed password is sent with "04noah" appended, only to the chosen PC.
            Assert.Equal({"over104noah"}, Received(listener, 1))

            ' A second PC logs on, so the all-PC override reaches two addresses.
            PrepaidLoggedOn("PC12", 8)

            WhenShown(Of frmNewClientOverridePSWD)(Sub(f)
                                                       f.txtPswd.Text = "allpw"
                                                       f.btnOk.PerformClick()
                                                   End Sub)
            Menu(srv.MenuItem43)
            Assert.Equal({"allpw04noah", "allpw04noah"}, Received(listener, 2))
        Finally
            listener.Stop()
        End Try
    End Sub
End Class
