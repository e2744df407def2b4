Imports System.IO
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports System.Threading

Public Class MDIForm
    Private WithEvents btnSelectReport As Button
    Private WithEvents crystalReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    ''' <summary>
    ''' Shared formatter for box text. Every Writeonbox and WriteonboxOLD layout passes the
    ''' used-time value through its hhmmssConverter before placing it on the second line of a PC
    ''' box.
    ''' </summary>
    Dim myclsgeneral As New ClsGeneral
    ''' <summary>
    ''' The child form that holds the PC boxes btn11 to btn19, btn21 to btn29, btn31 and btn32. It
    ''' is created with this form and reused for the whole run. MDIForm_Load and MenuItem13 attach
    ''' it as an MDI child, and MenuItem3 hides it. The box writers and CheckboxColor read or change
    ''' its buttons, marshalling to its thread when a ProcessRequest worker calls them.
    ''' </summary>
    Dim frm1 As New Form1
    ''' <summary>
    ''' Accepts client connections on int_portno - 1. The constructor starts it and Timer1_Tick
    ''' polls Pending on the UI thread. Each ProcessRequest worker takes one socket from it with
    ''' AcceptSocket, and MDIForm_close stops it.
    ''' </summary>
    Dim Listener As TcpListener
    ''' <summary>
    ''' Checked by the inner loop of ProcessRequest before a packet is read. While it is False a
    ''' worker reads one packet per connection, because every path through that loop ends in Exit
    ''' While.
    ''' </summary>
    Dim StopListener As Boolean
    ''' <summary>
    ''' Count of ProcessRequest workers, changed under SyncLock on this form. Timer1_Tick adds one
    ''' after starting a thread. A worker subtracts one after handling a connection without an
    ''' exception.
    ''' </summary>
    Dim ActiveThreads As Integer
    Dim ThreadIndex As Integer
    ''' <summary>
    ''' The login form that opened this window. MenuItem3 calls its setVisible after ending a shift,
    ''' so the operator returns to it while this window is hidden.
    ''' </summary>
    Public mycaller As frmLogin
    ''' <summary>
    ''' The thread most recently started by ShutdownclientCaller or ChangeClientOverridePSWDCaller.
    ''' Each call replaces the reference, and earlier threads carry on as background threads until
    ''' their send finishes.
    ''' </summary>
    Dim trd As Thread

    ''' <summary>
    ''' Sets up the form, then the network side in a fixed order. getPortNo must run before the
    ''' listener is created, because it supplies int_portno. The listener must be started before
    ''' Timer1 is enabled, because Timer1_Tick calls Listener.Pending, which throws on a listener
    ''' that has not been started.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        getPortNo()
        'Active listen starten
        Listener = New TcpListener(int_portno - 1)
        Listener.Start()
        Timer1.Enabled = True
        ' Stores the executable path as a value under the machine-wide Run key, so Windows starts
        ' the program at logon. WriteToRegistry returns False instead of throwing if the write
        ' fails, for instance when the process may not write to HKEY_LOCAL_MACHINE, and the result
        ' is not acted on.
        Dim bool As Boolean = WriteToRegistry(RegistryHive.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Run", "EvdaRex Prepaid", Application.ExecutablePath)
    End Sub

    ''' <summary>
    ''' A shift status of 0 means the latest shift is still open; setFormCaption shows its number in
    ''' that case. When it is open, MenuItem13 (which starts a shift) is hidden and MenuItem3 (which
    ''' ends one) is shown; otherwise the reverse. The same status decides whether the PC boxes form
    ''' is shown.
    ''' </summary>
    Private Sub MDIForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim c As New clsMDBConn
        ' intShiftStatus is kept outside this form, so other code sees the status read at load.
        intShiftStatus = c.CheckStatusofLatestShift()
        If intShiftStatus = 0 Then
            MenuItem13.Visible = False
            MenuItem3.Visible = True
        Else
            MenuItem13.Visible = True
            MenuItem3.Visible = False
        End If
        ' setFormCaption queries the shift status again itself and hides MenuItem18 and MenuItem8
        ' where its rules call for it.
        setFormCaption()
        MenuItem6.Visible = False
        ' Gives the boxes form a reference back to this window before it is shown.
        frm1.mycaller = Me
        ' Form1 joins the window only while a shift is open: Mono keeps the menu bar of a maximized
        ' MDI child as it was when the child joined, so the menus must be set first.
        If intShiftStatus = 0 Then
            frm1.MdiParent = Me
            frm1.Show()
            frm1.Visible = True
            ' The employee name is compared case-insensitively, so "admin" and "ADMIN" also get
            ' the RdoSetup control on the boxes form.
            If UCase(g_str_employee) = UCase("Admin") Then
                frm1.RdoSetup.Visible = True
            Else
                frm1.RdoSetup.Visible = False
            End If
        Else
            ' Without an open shift the boxes form stays hidden and unattached until MenuItem13
            ' starts a shift.
            frm1.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Builds the title bar from g_strProductname, the latest shift number and g_str_employee. It
    ''' hides MenuItem18 and MenuItem8 when no shift is open, and hides MenuItem8 for anyone whose
    ''' name is not Admin in some letter case. Exceptions from the menu changes are swallowed.
    ''' </summary>
    Sub setFormCaption()
        Dim lclclsMDBConn As New clsMDBConn
        If lclclsMDBConn.CheckStatusofLatestShift() = 0 Then
            ' With product "Cafe", highest shift 12 and employee "Admin" the title reads "Cafe -
            ' Shift no.12 - Admin". There is no space between "no." and the number.
            Me.Text = g_strProductname & " - Shift no." & lclclsMDBConn.getHighestShiftNo() & " - " & g_str_employee
        Else
            Me.Text = g_strProductname & " - No current shift - " & g_str_employee
            Try
                MenuItem18.Visible = False
                MenuItem8.Visible = False
            Catch
            End Try
        End If
        ' This check runs whether or not a shift is open, so a non-admin loses MenuItem8 again
        ' even right after MenuItem13 made it visible.
        If UCase(g_str_employee) <> UCase("Admin") Then
            Try
                MenuItem8.Visible = False
            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Worker body started on its own thread by Timer1_Tick. It takes one connection with
    ''' AcceptSocket and reads one length-prefixed string. It checks and strips the four-character
    ''' end marker "dzin", reads the last two characters as a request code and treats the rest as a
    ''' comma-separated body. It then updates the database and the PC boxes, writes a reply where
    ''' the code calls for one, and closes the connection. For example, "abc,PC03" &amp; "01" &amp;
    ''' "dzin" arrives as "abc,PC0301dzin" and becomes code 1 with body "abc,PC03".
    ''' </summary>
    Protected Sub ProcessRequest()
        ' Stays False unless request 1, 3 or 8 sets it, and requests 1 and 8 choose their reply
        ' from it. Because a worker handles one packet per connection, the initial False is what
        ' those replies see on their failure paths.
        Dim blnAddedTime As Boolean = False
        Dim clsConn As New clsMDBConn
        Dim socket As Socket
        Dim thisThread As Thread
        Dim str_results As String
        Dim i_requestcode As Integer
        Dim intUsedTime As Integer
        Dim strPCName As String
        Dim intBtnCode As Integer
        Dim int_minutes As Integer
        Dim dbl_ZeroBytes As Double
        Dim rcvdPacket As String
        Dim int_charindex As Integer
        Dim str_endmarker As String
        Dim bln_tcppackage As Boolean = False
        Dim dbl_Bytes As Double
        Dim reader As BinaryReader
        Dim stream As NetworkStream
        Dim writer As BinaryWriter
        Dim strPSWD2 As String
        Dim strPricePerMinute As String
        Dim strPricePerMB As String
        Dim strAllowDownload As String
        Dim BytesSold As String
        ' Five slots, 0 to 4. Request 8 fills slots 1, 2 and 3 from the contract logon result.
        Dim strAdd(5 - 1) As String
        Dim strTimeInSeconds As String
        Dim StartingBandwidth As String
        Dim strUsedBandwidth As String
        Dim strOldpswd_MB As String
        Dim strLogonRest As String
        Dim strLogonReply As String
        Dim strNewPswd As String
        Dim bln_PswdChangedCorrectly As Boolean
        Dim strIsUnlimitedMB As String
        Dim strCost As String


        Dim boxColor As System.Drawing.Color
        Dim strOldPSWD As String
        ' The loop repeats only through Continue Do in the Catch block. After an exception the
        ' worker returns to AcceptSocket and serves another connection. The normal path reaches
        ' Exit Do and the thread ends.
        Do
            Try
                thisThread = Thread.CurrentThread
                ' Timer1_Tick starts a worker only when Listener.Pending is True, so normally a
                ' connection is already waiting. A worker started by a later tick that saw the
                ' same pending connection waits here for the next client.
                socket = Listener.AcceptSocket() 'Blocking - waiting to receive package here
                ' The reader and writer share this one stream, so replies go back on the socket
                ' the request came in on. Both wrappers are closed before the stream and the
                ' socket.
                stream = New NetworkStream(socket)
                reader = New BinaryReader(stream)
                writer = New BinaryWriter(stream)
                ' Every path inside ends with Exit While, including the unconditional one at the
                ' bottom, so this body runs at most once per connection.
                While Not StopListener
                    ' Reads one string in BinaryWriter.Write(String) framing: a 7-bit encoded byte
                    ' length followed by UTF-8 text. Client programs must write their packets with
                    ' the same framing.
                    rcvdPacket = reader.ReadString()
                    ' An empty packet closes the connection with no reply.
                    If rcvdPacket = "" Then
                        Exit While
                    End If
                    int_charindex = rcvdPacket.Length
                    ' Takes the last four characters. A packet shorter than four characters makes
                    ' Substring throw, which lands in the Catch block and closes the connection.
                    str_endmarker = rcvdPacket.Substring(int_charindex - 4)
                    ' The flag set here gates all request handling below; only packets ending in
                    ' "dzin" are acted on.
                    If str_endmarker = "dzin" Then
                        bln_tcppackage = True
                    Else
                        bln_tcppackage = False
                    End If
                    ' The last four characters are removed whether or not they matched. Unmarked
                    ' packets fall through to the final Exit While and get no reply.
                    rcvdPacket = rcvdPacket.Remove(int_charindex - 4, 4)
                    int_charindex = rcvdPacket.Length
                    If bln_tcppackage = True Then
                        SyncLock (thisThread)
                            ' The two characters before the marker convert implicitly to an
                            ' Integer, so "01" gives 1 and "12" gives 12. Non-digits throw and end
                            ' in the Catch block.
                            i_requestcode = rcvdPacket.Substring(int_charindex - 2)
                            ' What remains is the body; its field layout depends on the request
                            ' code.
                            rcvdPacket = rcvdPacket.Remove(int_charindex - 2, 2)
                            ' Request 1, prepaid logon. The body is "password,PC name", split at
                            ' the first comma, so the PC name keeps any later commas. A PC not in
                            ' the PC table gets "NoPC,0". Otherwise the client gets the full logon
                            ' reply when AddTime succeeds, or "No,0". An unknown PC therefore gets
                            ' "NoPC,0" followed by "No,0", since blnAddedTime is still False.
                            If i_requestcode = 1 Then

                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                strPCName = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)

                                ' logonn runs before the PC check. On success its reply begins
                                ' with "YES" in any case and one separator character, followed by
                                ' nine comma-separated fields parsed below. This same string is
                                ' what the client receives.
                                strLogonReply = clsConn.logonn(strPSWD2, strPCName)
                                If clsConn.checkifPCExistsInTblPCS(strPCName) = False Then
                                    writer.Write("NoPC,0")
                                ElseIf UCase(strLogonReply.Substring(0, 3)) = "YES" Then
                                    ' AddTime with zero amounts decides the reply; a True result
                                    ' sends the full logon reply.
                                    blnAddedTime = clsConn.AddTime(strPSWD2, 0, strPCName, 0.0)
                                    ' Marks the PC busy with -1 and records the client address.
                                    ' The address is the part of the remote endpoint text before
                                    ' the first colon, so "host:port" becomes "host".
                                    clsConn.MakePCBusyB(strPCName, -1, socket.RemoteEndPoint.ToString.Substring(0, socket.RemoteEndPoint.ToString.IndexOf(":")))
                                    ' Field order after the four-character prefix: used time,
                                    ' price per minute, price per MB, download allowed, used
                                    ' bandwidth, unlimited-MB flag, starting bandwidth, cost,
                                    ' bytes sold. Each step cuts at the next comma. A reply with
                                    ' fewer fields makes Substring throw and ends in the Catch
                                    ' block.
                                    strLogonRest = strLogonReply.Substring(4)
                                    intUsedTime = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strPricePerMinute = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strPricePerMB = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strAllowDownload = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strUsedBandwidth = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strIsUnlimitedMB = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    StartingBandwidth = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    strCost = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    strLogonRest = strLogonRest.Substring(strLogonRest.IndexOf(",") + 1)
                                    ' The last field takes the whole remainder, so it needs no
                                    ' trailing comma.
                                    BytesSold = strLogonRest
                                    strLogonRest = strLogonReply.Substring(4)
                                    strTimeInSeconds = strLogonRest.Substring(0, strLogonRest.IndexOf(","))
                                    ' Copies the session into the temp table. In the ninth
                                    ' argument this request passes BytesSold, where requests 2 and
                                    ' 4 pass StartingBandwidth.
                                    clsConn.UploadtimeInTemp(strPSWD2, intUsedTime, strPCName, strPricePerMinute, strPricePerMB, strAllowDownload, strUsedBandwidth, strIsUnlimitedMB, BytesSold, strCost)
                                    ' When the unlimited flag is "true" in any case, the box shows
                                    ' remaining megabytes as (StartingBandwidth + BytesSold) /
                                    ' 1,000,000 with one decimal; -2,000,000 and 5,000,000 give
                                    ' "Left:3.0 MB". Otherwise it shows used bandwidth, so
                                    ' 12,345,678 gives "Used:12.3 MB". The box is painted
                                    ' SteelBlue either way.
                                    If UCase(strIsUnlimitedMB) = "TRUE" Then
                                        WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.SteelBlue, "Left:" & Format((CDbl(StartingBandwidth) + CDbl(BytesSold)) / 1000000, "#0.0") & " MB")
                                    Else
                                        WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.SteelBlue, "Used:" & Format((CDbl(strUsedBandwidth) / 1000000), "#0.0") & " MB")
                                    End If
                                End If
                                ' A failed logon, whose reply does not start with "YES", also
                                ' leaves blnAddedTime False and gets "No,0".
                                If blnAddedTime = True Then
                                    writer.Write(strLogonReply)
                                Else
                                    writer.Write("No,0")
                                End If
                                Exit While
                            End If
                            ' Request 2, prepaid progress report. The body has ten fields in this
                            ' order: password, PC name, used time, download allowed, used
                            ' bandwidth, price per minute, price per MB, unlimited flag, starting
                            ' bandwidth, cost. The last field takes the remainder. This order
                            ' differs from the logon reply parsed in request 1.
                            If i_requestcode = 2 Then
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                intUsedTime = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strAllowDownload = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strUsedBandwidth = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPricePerMinute = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPricePerMB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strIsUnlimitedMB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                StartingBandwidth = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strCost = rcvdPacket
                                clsConn.UploadtimeInTemp(strPSWD2, intUsedTime, strPCName, strPricePerMinute, strPricePerMB, strAllowDownload, strUsedBandwidth, strIsUnlimitedMB, StartingBandwidth, strCost)
                                ' The box is repainted only when its current colour is neither
                                ' MediumSeaGreen nor DarkBlue, so boxes in those colours keep what
                                ' they show. The colours are compared through GetHashCode.
                                boxColor = CheckboxColor(strPCName)
                                If boxColor.GetHashCode <> Color.MediumSeaGreen.GetHashCode Then
                                    boxColor = CheckboxColor(strPCName)
                                    If boxColor.GetHashCode <> Color.DarkBlue.GetHashCode Then
                                        If UCase(strIsUnlimitedMB) = "TRUE" Then
                                            ' BytesSold is not assigned in this request, so CDbl
                                            ' turns it into 0 and the figure is StartingBandwidth
                                            ' alone; 4,500,000 shows "Left:4.5 MB".
                                            WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.SteelBlue, "Left:" & Format((CDbl(StartingBandwidth) + CDbl(BytesSold)) / 1000000, "#0.0") & " MB")
                                        Else
                                            WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.SteelBlue, "Used:" & Format((CDbl(strUsedBandwidth) / 1000000), "#0.0") & " MB")
                                        End If

                                    End If
                                End If
                                ' CheckAddTime returns two values joined by a comma, and Val turns
                                ' each part into a number, with empty or non-numeric text giving
                                ' 0. When both are 0, no extra time is pending. The reply is then
                                ' "LLogoff,LLogoff" if the account is logged off or the password
                                ' and PC no longer belong together. Otherwise it is
                                ' "DontAddtime,XX", with the PC marked busy as -1.
                                str_results = clsConn.CheckAddTime(strPSWD2, strPCName)
                                If Val(str_results.Substring(0, str_results.IndexOf(","))) = 0 And Val(str_results.Substring(str_results.IndexOf(",") + 1)) = 0 Then
                                    If clsConn.CheckIFAcctISLoggedOff(strPSWD2) = 1 Then
                                        writer.Write("LLogoff,LLogoff")
                                        Exit While
                                    End If
                                    If clsConn.checkifPSWDandPCNameCoexistPrepaid(strPSWD2, strPCName) = False Then
                                        writer.Write("LLogoff,LLogoff")
                                        Exit While
                                    End If
                                    writer.Write("DontAddtime,XX")
                                    clsConn.MakePCBusy(strPCName, -1)
                                    Exit While
                                End If
                                ' With pending time the reply is "Addtime," followed by a fresh
                                ' CheckAddTime result, for example "Addtime,600,0".
                                str_results = "Addtime," & clsConn.CheckAddTime(strPSWD2, strPCName)
                                writer.Write(str_results)
                                Exit While
                            End If


                            ' Request 3, with body "PC name,password,…". The password is cut at a
                            ' comma, so the body needs at least one comma after it or Substring
                            ' throws. It calls AddTime with zero amounts and sends no reply.
                            If i_requestcode = 3 Then
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))

                                ' The result is kept in blnAddedTime, but this request writes
                                ' nothing back to the client.
                                blnAddedTime = clsConn.AddTime(strPSWD2, 0, strPCName, 0.0)
                                Exit While
                            End If


                            ' Request 4, prepaid logoff. The body has the same ten fields in the
                            ' same order as request 2. The session is stored, the PC is marked
                            ' free with 0 and logged off in the database, and the box turns red
                            ' unless it is MediumSeaGreen or DarkBlue. No reply is written.
                            If i_requestcode = 4 Then
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                intUsedTime = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strAllowDownload = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strUsedBandwidth = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPricePerMinute = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPricePerMB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strIsUnlimitedMB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                StartingBandwidth = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strCost = rcvdPacket
                                clsConn.UploadtimeInTemp(strPSWD2, intUsedTime, strPCName, strPricePerMinute, strPricePerMB, strAllowDownload, strUsedBandwidth, strIsUnlimitedMB, StartingBandwidth, strCost)
                                ' The final figures are stored before the PC is freed and the
                                ' session logged off, and the box is repainted last.
                                clsConn.MakePCBusy(strPCName, 0)
                                clsConn.Loggoffindatabase(strPSWD2, strPCName)
                                boxColor = CheckboxColor(strPCName)

                                ' A MediumSeaGreen box ends the request here, before the DarkBlue
                                ' check.
                                If boxColor.GetHashCode = Color.MediumSeaGreen.GetHashCode Then
                                    Exit While
                                End If
                                boxColor = CheckboxColor(strPCName)
                                If boxColor.GetHashCode <> Color.DarkBlue.GetHashCode Then
                                    If UCase(strIsUnlimitedMB) = "TRUE" Then
                                        ' Same figures as request 1. BytesSold is unset in this
                                        ' request and counts as 0.
                                        WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.Red, "Left:" & Format((CDbl(StartingBandwidth) + CDbl(BytesSold)) / 1000000, "#0.0") & " MB")
                                    Else
                                        WriteonboxOLD(strPCName, intUsedTime, "PSWD:" & strPSWD2, Color.Red, "Used:" & Format((CDbl(strUsedBandwidth) / 1000000), "#0.0") & " MB")
                                    End If
                                End If
                                Exit While
                            End If
                            ' Requests 5 and 18 both get "Ver,No" and nothing else happens.
                            If i_requestcode = 5 Then
                                writer.Write("Ver,No")
                                Exit While
                            End If
                            If i_requestcode = 18 Then
                                writer.Write("Ver,No")
                                Exit While
                            End If
                            ' Request 8, contract logon. The first body field goes into strPSWD2,
                            ' the second into strOldPSWD and the rest into the PC name.
                            ' logonnContract receives them as (second field, first field). An
                            ' unknown PC gets "NoPC,0". On success the client gets the logon
                            ' result plus ",0,0,0,0". Otherwise it gets "Exp,No" when the result
                            ' begins with "Exp", else "Wrg,No".
                            If i_requestcode = 8 Then
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                strOldPSWD = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                strPCName = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                str_results = clsConn.logonnContract(strOldPSWD, strPSWD2)
                                ' An unknown PC also leaves blnAddedTime False, so after "NoPC,0"
                                ' the client also receives "Exp,No" or "Wrg,No" from the branch
                                ' below.
                                If clsConn.checkifPCExistsInTblPCS(strPCName) = False Then
                                    writer.Write("NoPC,0")
                                ElseIf UCase(str_results.Substring(0, 3)) = "YES" Then
                                    ' TransferAddSecUpdatePCName's result decides whether the
                                    ' success reply below is sent.
                                    blnAddedTime = clsConn.TransferAddSecUpdatePCName(strPCName, strPSWD2)
                                    ' Same busy marking and client address as request 1.
                                    clsConn.MakePCBusyB(strPCName, -1, socket.RemoteEndPoint.ToString.Substring(0, socket.RemoteEndPoint.ToString.IndexOf(":")))
                                End If
                                If blnAddedTime = True Then
                                    ' Each getDSSecContrID4romtblContractNames call is a separate
                                    ' lookup for the same name, and the first row must exist. Its
                                    ' columns 0, 1 and 2 feed the new usage row together with
                                    ' int_ShiftID, g_str_employee, the PC and the name.
                                    clsConn.InsertinTblContractPCUse(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1), clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(0), int_ShiftID, g_str_employee, strPCName, strPSWD2, clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(0), clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(2), clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(2))
                                    ' The result is sent with four zero fields appended:
                                    ' "YES,3600,250000000,1" goes out as
                                    ' "YES,3600,250000000,1,0,0,0,0".
                                    writer.Write(str_results & ",0,0,0,0")
                                    ' The first field is skipped. The second goes to strAdd(3),
                                    ' the third to strAdd(1) and the remainder to strAdd(2). For
                                    ' "YES,3600,250000000,1": strAdd(3) = "3600", strAdd(1) =
                                    ' "250000000", strAdd(2) = "1".
                                    str_results = str_results.Substring(str_results.IndexOf(",") + 1)
                                    strAdd(3) = str_results.Substring(0, str_results.IndexOf(","))
                                    str_results = str_results.Substring(str_results.IndexOf(",") + 1)
                                    strAdd(1) = str_results.Substring(0, str_results.IndexOf(","))
                                    strAdd(2) = str_results.Substring(str_results.IndexOf(",") + 1)
                                    ' strAdd(2) "0" shows the box in the Used layout with 0 bytes.
                                    ' "1" shows the Left layout with strAdd(1) bytes, so 250000000
                                    ' appears as "Left: 250.0 MB". Any other value leaves the box
                                    ' as it is. strAdd(3) converts implicitly to the used-time
                                    ' Integer.
                                    If strAdd(2) = "0" Then
                                        Writeonbox(strPCName, strAdd(3), 0, "Con:" & strPSWD2, Color.SteelBlue, 3, strPSWD2, 0, 0)
                                    ElseIf strAdd(2) = "1" Then
                                        Writeonbox(strPCName, strAdd(3), strAdd(1), "Con:" & strPSWD2, Color.SteelBlue, 2, strPSWD2, 0, 0)
                                    End If

                                Else
                                    If UCase(str_results.Substring(0, 3)) = UCase("Exp") Then
                                        writer.Write("Exp,No")
                                        Exit While
                                    End If
                                    ' A result shorter than nine characters makes this Substring
                                    ' throw, which ends in the Catch block without a reply.
                                    ' Otherwise both this test and the fallback send "Wrg,No".
                                    If UCase(str_results.Substring(0, 9)) = UCase("WrongPSWD") Then
                                        writer.Write("Wrg,No")
                                        Exit While
                                    End If
                                    writer.Write("Wrg,No")
                                    Exit While
                                End If
                                Exit While
                            End If

                            ' Request 9, contract progress report, with seven fields: password, PC
                            ' name, used time, bytes, button code, minutes, and a flag taking the
                            ' remainder. Flag "1" uses the byte-counting upload and update calls
                            ' and the Left layout. Flag "0" uses the UnlimitedMB calls and the
                            ' Used layout. Any other flag skips both but still reaches the
                            ' add-time check.
                            If i_requestcode = 9 Then
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                intUsedTime = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                dbl_Bytes = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                intBtnCode = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                int_minutes = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strIsUnlimitedMB = rcvdPacket
                                ' When the name and PC still belong together, the request is
                                ' recorded. When they do not, the client gets "LLogoff,LLogoff"
                                ' and the box turns black with "Con-off:" and 0 bytes. The ElseIf
                                ' runs the same check a second time.
                                If clsConn.checkifUsernameandPCNameCoexistContract(strPSWD2, strPCName) = True Then
                                    If strIsUnlimitedMB = "1" Then
                                        clsConn.UploadtimeInContract(strPSWD2, intUsedTime, dbl_Bytes, strPCName)
                                        ' The usage row updated is the one
                                        ' getTopIDforGivenContractID returns for column 1 of the
                                        ' contract's first row.
                                        clsConn.UpdateinTblContractPCUse(clsConn.getTopIDforGivenContractID(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1)), intUsedTime, dbl_Bytes, int_minutes, intBtnCode)

                                    ElseIf strIsUnlimitedMB = "0" Then
                                        clsConn.UploadtimeInContractUnlimitedMB(strPSWD2, intUsedTime, strPCName)
                                        clsConn.UpdateinTblContractPCUseUnlimitedMB(clsConn.getTopIDforGivenContractID(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1)), intUsedTime, dbl_Bytes, int_minutes, intBtnCode)
                                    End If
                                    If strIsUnlimitedMB = "0" Then
                                        Writeonbox(strPCName, intUsedTime, dbl_Bytes, "Con:" & strPSWD2, Color.SteelBlue, 3, strPSWD2, 0, 0)
                                    ElseIf strIsUnlimitedMB = "1" Then
                                        Writeonbox(strPCName, intUsedTime, dbl_Bytes, "Con:" & strPSWD2, Color.SteelBlue, 2, strPSWD2, 0, 0)
                                    End If

                                    ' CheckAddTimeContract returns an array read at indexes 0 and
                                    ' 1. When Val of the two sums to anything but 0, the reply is
                                    ' "Addtime,a,b" (for example "Addtime,600,0") and the same two
                                    ' values go into the usage row. A sum of 0, including 600 with
                                    ' -600, counts as nothing pending. The reply is then
                                    ' "LLogoff,LLogoff" for a logged-off account, otherwise
                                    ' "DontAddtime,XX", with the PC marked busy as -1.
                                    Dim t1 As String() = clsConn.CheckAddTimeContract(strPSWD2)
                                    If Val(t1(0)) + Val(t1(1)) <> 0 Then
                                        str_results = "Addtime," & t1(0) & "," & t1(1)
                                        clsConn.UpdateAddtimeinTblContractPCUse(clsConn.getTopIDforGivenContractID(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1)), t1(0), t1(1))
                                        writer.Write(str_results)
                                    Else
                                        If clsConn.CheckIFAcctISLoggedOffContract(strPSWD2) = 1 Then
                                            writer.Write("LLogoff,LLogoff")
                                            Exit While
                                        End If
                                        writer.Write("DontAddtime,XX")
                                        clsConn.MakePCBusy(strPCName, -1)
                                    End If

                                    Exit While
                                ElseIf clsConn.checkifUsernameandPCNameCoexistContract(strPSWD2, strPCName) = False Then
                                    writer.Write("LLogoff,LLogoff")
                                    Writeonbox(strPCName, intUsedTime, dbl_ZeroBytes, "Con-off:" & strPSWD2, Color.Black, 2, strPSWD2, 0, 0)
                                End If
                                Exit While
                            End If
                            ' Request 10, with body "PC name,password,flag,…". The flag is cut at
                            ' a comma, so a trailing comma is required. Flag "1" calls
                            ' AddTimeContract and "0" calls AddTimeContractUnlimitedMB, both with
                            ' zero amounts. No reply is written.
                            If i_requestcode = 10 Then
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                strIsUnlimitedMB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))

                                If strIsUnlimitedMB = "1" Then
                                    blnAddedTime = clsConn.AddTimeContract(strPSWD2, 0, 0)
                                ElseIf strIsUnlimitedMB = "0" Then
                                    blnAddedTime = clsConn.AddTimeContractUnlimitedMB(strPSWD2, 0)
                                End If
                                Exit While
                            End If
                            ' Request 11, contract logoff. It has seven fields as in request 9,
                            ' but with the PC name first and the password second. For a matching
                            ' name and PC, the session is stored, the PC is marked free with 0,
                            ' the contract is logged off and the usage row updated. The box then
                            ' turns black with "Con-off:". No reply is written either way.
                            If i_requestcode = 11 Then
                                strPCName = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                intUsedTime = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)

                                dbl_Bytes = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                intBtnCode = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                int_minutes = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)
                                strIsUnlimitedMB = rcvdPacket
                                If clsConn.checkifUsernameandPCNameCoexistContract(strPSWD2, strPCName) = True Then
                                    If strIsUnlimitedMB = "1" Then
                                        clsConn.UploadtimeInContract(strPSWD2, intUsedTime, dbl_Bytes, strPCName)
                                        ' In both flag branches the PC is freed and the contract
                                        ' logged off before the usage row is updated.
                                        clsConn.MakePCBusy(strPCName, 0)
                                        clsConn.LoggoffindatabaseContract(strPSWD2, strPCName)
                                        clsConn.UpdateinTblContractPCUse(clsConn.getTopIDforGivenContractID(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1)), intUsedTime, dbl_Bytes, int_minutes, intBtnCode)
                                    ElseIf strIsUnlimitedMB = "0" Then
                                        clsConn.UploadtimeInContractUnlimitedMB(strPSWD2, intUsedTime, strPCName)
                                        clsConn.MakePCBusy(strPCName, 0)
                                        clsConn.LoggoffindatabaseContract(strPSWD2, strPCName)
                                        clsConn.UpdateinTblContractPCUseUnlimitedMB(clsConn.getTopIDforGivenContractID(clsConn.getDSSecContrID4romtblContractNames(strPSWD2).Rows(0).Item(1)), intUsedTime, dbl_Bytes, int_minutes, intBtnCode)
                                    End If

                                    If strIsUnlimitedMB = "0" Then
                                        Writeonbox(strPCName, intUsedTime, dbl_Bytes, "Con-off:" & strPSWD2, Color.Black, 3, strPSWD2, 0, 0)
                                    ElseIf strIsUnlimitedMB = "1" Then
                                        Writeonbox(strPCName, intUsedTime, dbl_Bytes, "Con-off:" & strPSWD2, Color.Black, 2, strPSWD2, 0, 0)
                                    End If
                                End If

                                Exit While
                            End If
                            ' Request 12, password change. The body is name, old password, and new
                            ' password taking the remainder. The checks run in order and stop at
                            ' the first failure. Replies, each followed by a comma: "2" for an
                            ' unknown name, "3" for a wrong old password, "1" when ChangePswd
                            ' succeeds and "4" when it fails.
                            If i_requestcode = 12 Then
                                strPSWD2 = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                rcvdPacket = rcvdPacket.Remove(0, rcvdPacket.IndexOf(",") + 1)

                                strOldpswd_MB = rcvdPacket.Substring(0, rcvdPacket.IndexOf(","))
                                strNewPswd = rcvdPacket.Substring(rcvdPacket.IndexOf(",") + 1)
                                ' The same Boolean holds each check's result in turn.
                                bln_PswdChangedCorrectly = clsConn.CheckifUsernameexists(strPSWD2)
                                If bln_PswdChangedCorrectly = False Then
                                    writer.Write("2" & ",")
                                    Exit While
                                End If
                                bln_PswdChangedCorrectly = clsConn.CheckIFOldPswdisCorrect(strPSWD2, strOldpswd_MB)
                                If bln_PswdChangedCorrectly = False Then
                                    writer.Write("3" & ",")
                                    Exit While
                                End If
                                bln_PswdChangedCorrectly = clsConn.ChangePswd(strPSWD2, strNewPswd)
                                If bln_PswdChangedCorrectly = True Then
                                    writer.Write("1" & ",")
                                    Exit While
                                Else
                                    writer.Write("4" & ",")
                                    Exit While
                                End If
                            End If
                        End SyncLock
                    End If
                    Exit While
                End While

                ' Same lock object as Timer1_Tick uses, so the increment and decrement do not
                ' interleave.
                SyncLock (Me)
                    ActiveThreads -= 1
                End SyncLock
                ' The writer and reader are closed before the stream and socket. This path is
                ' reached only after a packet was read and handled without an exception.
                writer.Close()
                reader.Close()
                stream.Close()
                socket.Close()
            Catch ex As Exception
                Try
                    writer.Close()
                    reader.Close()
                    stream.Close()
                    socket.Close()
                Catch
                End Try
                Continue Do
            End Try
            ' Reached only after a connection was handled without an exception; the thread ends
            ' here.
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. When a connection is waiting, it starts one ProcessRequest thread and
    ''' counts it. A tick starts at most one worker however many connections wait, and later ticks
    ''' pick up the rest.
    ''' </summary>
    Protected Sub Timer1_Tick(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles Timer1.Tick
        'Als er een connectievraag wacht -> connectie aangaan
        If Listener.Pending() Then
            Timer1.Enabled = False
            Dim newThread As Thread
            Dim ts As New ThreadStart(AddressOf ProcessRequest)
            newThread = New Thread(ts)
            ' The new thread is not marked as background. The process ends through End in
            ' MDIForm_close or itmClose_Click.
            newThread.Start()
            SyncLock (Me)
                ActiveThreads += 1
            End SyncLock
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole process at once without raising Closed, so the listener is not stopped
    ''' through MDIForm_close on this path.
    ''' </summary>
    Private Sub itmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itmClose.Click
        End
    End Sub
    ''' <summary>
    ''' Runs after the window has closed, for example through MenuItem9 or MenuItem21. Stopping the
    ''' listener makes any worker blocked in AcceptSocket throw. End then ends the process, so the
    ''' statement after it does not run.
    ''' </summary>
    Private Sub MDIForm_close(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            Listener.Stop()
            End
            Me.Dispose()
        Catch
            End
        End Try
    End Sub

    ''' <summary>
    ''' Maps the hive enumeration onto the matching Registry root key, opens the subkey for writing
    ''' or creates it, and stores the value. Success gives True. Any exception gives False,
    ''' including a hive value with no case, which leaves ParentKey as Nothing.
    ''' </summary>
    Public Function WriteToRegistry(ByVal ParentKeyHive As RegistryHive, ByVal SubKeyName As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
        Try
            Dim ParentKey As RegistryKey = Nothing

            Select Case ParentKeyHive
                Case RegistryHive.ClassesRoot
                    ParentKey = Registry.ClassesRoot
                Case RegistryHive.CurrentConfig
                    ParentKey = Registry.CurrentConfig
                Case RegistryHive.CurrentUser
                    ParentKey = Registry.CurrentUser
                Case RegistryHive.DynData
                    ParentKey = Registry.DynData
                Case RegistryHive.LocalMachine
                    ParentKey = Registry.LocalMachine
                Case RegistryHive.PerformanceData
                    ParentKey = Registry.PerformanceData
                Case RegistryHive.Users
                    ParentKey = Registry.Users
            End Select

            ' The True argument opens the key writable. A missing key gives Nothing and is created
            ' on the next line.
            Dim SubKey As RegistryKey = ParentKey.OpenSubKey(SubKeyName, True)
            If SubKey Is Nothing Then SubKey = ParentKey.CreateSubKey(SubKeyName)
            ' SetValue with an Object picks the registry type from the value's .NET type, so a
            ' String path is stored as a string value.
            SubKey.SetValue(ValueName, Value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends a single log-off command to one client PC as one BinaryWriter string. The string is a
    ''' command word, the two-digit parameter "01" and the marker "noah", the same layout
    ''' ShutDownClient uses with "Shutdown". A failed Connect is swallowed; GetStream on an
    ''' unconnected client then throws and the client is simply closed. portNo converts implicitly
    ''' from String.
    ''' </summary>
    Public Sub LogOffClient(ByVal str_ipno As String, ByVal portNo As String) 'Logs of a specific pc
        Dim client As New TcpClient
        Try
            client.Connect(str_ipno, portNo)
        Catch
        End Try
        Try
            ' Get the client stream
            Dim stream As NetworkStream
            Dim writer As BinaryWriter
            stream = client.GetStream()
            writer = New BinaryWriter(stream)
            Dim s As String

            s = "LogOff01noah"

            writer.Write(s)
            writer.Close()

            ' Close everything.
            stream.Close()
            client.Close()
        Catch
            client.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes one PC box on the boxes form. getCmndBox maps the PC name to a button name, and
    ''' intSource picks the layout. Layout 1 shows time with its cost, megabytes with their cost and
    ''' a total, or just time and megabytes when str_Pricestructuretype is "1". Layout 2 shows
    ''' megabytes left and layout 3 megabytes used. Lines are joined with Chr(10). A name with no
    ''' matching case or an intSource outside 1 to 3 leaves every box unchanged, and exceptions are
    ''' swallowed.
    ''' </summary>
    Sub Writeonbox(ByVal strPCName As String, ByVal intusedTime As Integer, ByVal dblBytes As Double, ByVal strType As String, ByVal strColour As Color, ByVal intSource As Integer, ByVal strPSWDD As String, ByVal dbl_Cost As Double, ByVal dbl_MBCost As Double) 'Writes time left on mdiform 
        ' Called from ProcessRequest workers. Invoke runs the same call on the boxes form's thread
        ' and blocks the worker until it finishes, after which this call returns at once.
        If frm1.InvokeRequired Then frm1.Invoke(Sub() Writeonbox(strPCName, intusedTime, dblBytes, strType, strColour, intSource, strPSWDD, dbl_Cost, dbl_MBCost)) : Exit Sub
        Try
            Dim lclclsconn As New clsMDBConn
            ' The button is chosen by the name getCmndBox returns, one of twenty: btn11 to btn19,
            ' btn21 to btn29, btn31 and btn32.
            Dim strBtn As String = lclclsconn.getCmndBox(strPCName)
            Select Case strBtn
                Case "btn11"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            ' Take 1,500,000 bytes, a time cost of 2.5 and a megabyte cost of
                            ' 0.75. The lines are the PC name, the converted time followed by "/R
                            ' 2.50", "1.5 MB/R 0.75", "Total: R 3.25", and strType.
                            frm1.btn11.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            ' Price structure "1" drops all cost figures and keeps four lines.
                            frm1.btn11.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn11.BackColor = strColour
                    ElseIf intSource = 2 Then
                        ' In the Left layout, 2,000,000 bytes show as "Left: 2.0 MB".
                        frm1.btn11.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn11.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn11.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn11.BackColor = strColour
                    End If

                ' This case and every later one repeat btn11's three layouts for their own button.
                ' A change to the box text has to be made in each of the twenty cases.
                Case "btn12"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn12.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn12.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn12.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn12.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn12.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn12.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn12.BackColor = strColour
                    End If
                Case "btn13"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn13.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn13.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn13.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn13.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn13.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn13.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn13.BackColor = strColour
                    End If
                Case "btn14"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn14.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn14.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn14.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn14.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn14.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn14.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn14.BackColor = strColour
                    End If
                Case "btn15"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn15.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn15.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn15.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn15.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn15.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn15.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn15.BackColor = strColour
                    End If
                Case "btn16"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn16.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn16.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn16.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn16.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn16.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn16.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn16.BackColor = strColour
                    End If
                Case "btn17"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn17.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn17.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn17.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn17.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn17.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn17.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn17.BackColor = strColour
                    End If
                Case "btn18"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn18.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn18.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn18.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn18.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn18.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn18.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn18.BackColor = strColour
                    End If
                Case "btn19"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn19.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn19.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn19.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn19.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn19.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn19.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn19.BackColor = strColour
                    End If
                ' Numbering jumps from btn19 to btn21 here and from btn29 to btn31 further down;
                ' no btn20 or btn30 case exists.
                Case "btn21"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn21.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn21.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn21.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn21.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn21.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn21.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn21.BackColor = strColour
                    End If
                Case "btn22"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn22.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn22.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn22.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn22.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn22.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn22.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn22.BackColor = strColour
                    End If
                Case "btn23"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn23.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn23.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn23.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn23.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn23.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn23.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn23.BackColor = strColour
                    End If
                Case "btn24"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn24.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn24.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn24.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn24.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn24.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn24.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn24.BackColor = strColour
                    End If
                Case "btn25"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn25.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn25.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn25.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn25.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn25.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn25.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn25.BackColor = strColour
                    End If

                Case "btn26"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn26.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn26.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn26.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn26.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn26.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn26.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn26.BackColor = strColour
                    End If
                Case "btn27"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn27.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn27.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn27.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn27.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn27.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn27.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn27.BackColor = strColour
                    End If
                Case "btn28"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn28.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn28.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn28.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn28.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn28.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn28.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn28.BackColor = strColour
                    End If
                Case "btn29"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn29.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn29.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn29.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn29.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn29.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn29.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn29.BackColor = strColour
                    End If
                ' The last group holds only btn31 and btn32.
                Case "btn31"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn31.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn31.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn31.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn31.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn31.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn31.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn31.BackColor = strColour
                    End If
                Case "btn32"
                    If intSource = 1 Then
                        If str_Pricestructuretype <> "1" Then
                            frm1.btn32.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & "/R " & Format(dbl_Cost, "#0.00") & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & "/R " & Format(dbl_MBCost, "#0.00") & Chr(10) & "Total: R " & Format(dbl_Cost + dbl_MBCost, "#0.00") & Chr(10) & strType
                        Else
                            frm1.btn32.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        End If
                        frm1.btn32.BackColor = strColour
                    ElseIf intSource = 2 Then
                        frm1.btn32.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Left: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn32.BackColor = strColour
                    ElseIf intSource = 3 Then
                        frm1.btn32.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & "Used: " & Format((dblBytes / 1000000), "#0.0") & " MB" & Chr(10) & strType
                        frm1.btn32.BackColor = strColour
                    End If
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Writes a three-line box with the given colour: PC name, the caller's own middle text, and
    ''' strType. Unlike Writeonbox it has no InvokeRequired check, so it has to be called on the
    ''' boxes form's thread.
    ''' </summary>
    Sub Writeonbox3(ByVal strPCName As String, ByVal strMiddle As String, ByVal strType As String, ByVal strColour As Color) 'Writes time left on mdiform
        Try
            Dim lclclsconn As New clsMDBConn
            Dim strBtn As String = lclclsconn.getCmndBox(strPCName)
            Select Case strBtn
                Case "btn11"
                    frm1.btn11.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn11.BackColor = strColour
                Case "btn12"
                    frm1.btn12.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn12.BackColor = strColour
                Case "btn13"
                    frm1.btn13.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn13.BackColor = strColour
                Case "btn14"
                    frm1.btn14.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn14.BackColor = strColour
                Case "btn15"
                    frm1.btn15.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn15.BackColor = strColour
                Case "btn16"
                    frm1.btn16.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn16.BackColor = strColour
                Case "btn17"
                    frm1.btn17.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn17.BackColor = strColour
                Case "btn18"
                    frm1.btn18.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn18.BackColor = strColour
                Case "btn19"
                    frm1.btn19.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn19.BackColor = strColour
                Case "btn21"
                    frm1.btn21.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn21.BackColor = strColour
                Case "btn22"
                    frm1.btn22.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn22.BackColor = strColour
                Case "btn23"
                    frm1.btn23.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn23.BackColor = strColour
                Case "btn24"
                    frm1.btn24.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn24.BackColor = strColour
                Case "btn25"
                    frm1.btn25.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn25.BackColor = strColour
                Case "btn26"
                    frm1.btn26.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn26.BackColor = strColour
                Case "btn27"
                    frm1.btn27.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn27.BackColor = strColour
                Case "btn28"
                    frm1.btn28.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn28.BackColor = strColour
                Case "btn29"
                    frm1.btn29.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn29.BackColor = strColour
                Case "btn31"
                    frm1.btn31.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn31.BackColor = strColour
                Case "btn32"
                    frm1.btn32.Text = strPCName & Chr(10) & strMiddle & Chr(10) & strType
                    frm1.btn32.BackColor = strColour
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Resets a box to just the PC name and a colour. Like Writeonbox3 it has to be called on the
    ''' boxes form's thread.
    ''' </summary>
    Sub Writeonbox2(ByVal strPCName As String, ByVal strColour As Color) 'Writes time left on mdiform
        Try
            Dim lclclsconn As New clsMDBConn
            Dim strBtn As String = lclclsconn.getCmndBox(strPCName)
            Select Case strBtn
                Case "btn11"
                    frm1.btn11.Text = strPCName
                    frm1.btn11.BackColor = strColour
                Case "btn12"
                    frm1.btn12.Text = strPCName
                    frm1.btn12.BackColor = strColour
                Case "btn13"
                    frm1.btn13.Text = strPCName
                    frm1.btn13.BackColor = strColour
                Case "btn14"
                    frm1.btn14.Text = strPCName
                    frm1.btn14.BackColor = strColour
                Case "btn15"
                    frm1.btn15.Text = strPCName
                    frm1.btn15.BackColor = strColour
                Case "btn16"
                    frm1.btn16.Text = strPCName
                    frm1.btn16.BackColor = strColour
                Case "btn17"
                    frm1.btn17.Text = strPCName
                    frm1.btn17.BackColor = strColour
                Case "btn18"
                    frm1.btn18.Text = strPCName
                    frm1.btn18.BackColor = strColour
                Case "btn19"
                    frm1.btn19.Text = strPCName
                    frm1.btn19.BackColor = strColour
                Case "btn21"
                    frm1.btn21.Text = strPCName
                    frm1.btn21.BackColor = strColour
                Case "btn22"
                    frm1.btn22.Text = strPCName
                    frm1.btn22.BackColor = strColour
                Case "btn23"
                    frm1.btn23.Text = strPCName
                    frm1.btn23.BackColor = strColour
                Case "btn24"
                    frm1.btn24.Text = strPCName
                    frm1.btn24.BackColor = strColour
                Case "btn25"
                    frm1.btn25.Text = strPCName
                    frm1.btn25.BackColor = strColour
                Case "btn26"
                    frm1.btn26.Text = strPCName
                    frm1.btn26.BackColor = strColour
                Case "btn27"
                    frm1.btn27.Text = strPCName
                    frm1.btn27.BackColor = strColour
                Case "btn28"
                    frm1.btn28.Text = strPCName
                    frm1.btn28.BackColor = strColour
                Case "btn29"
                    frm1.btn29.Text = strPCName
                    frm1.btn29.BackColor = strColour
                Case "btn31"
                    frm1.btn31.Text = strPCName
                    frm1.btn31.BackColor = strColour
                Case "btn32"
                    frm1.btn32.Text = strPCName
                    frm1.btn32.BackColor = strColour
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Writes the four-line box used by prepaid requests 1, 2 and 4 in ProcessRequest. The lines
    ''' are PC name, converted time, megabyte text already formatted by the caller (such as
    ''' "Used:12.3 MB"), and strType. It marshals to the boxes form's thread like Writeonbox.
    ''' </summary>
    Sub WriteonboxOLD(ByVal strPCName As String, ByVal intusedTime As Integer, ByVal strType As String, ByVal strColour As Color, ByVal strMBDownload As String) 'Writes time that has already been used on mdiform
        If frm1.InvokeRequired Then frm1.Invoke(Sub() WriteonboxOLD(strPCName, intusedTime, strType, strColour, strMBDownload)) : Exit Sub
        Try
            Dim lclclsconn As New clsMDBConn
            Dim strBtn As String = lclclsconn.getCmndBox(strPCName)
            Select Case strBtn
                Case "btn11"
                    frm1.btn11.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn11.BackColor = strColour
                Case "btn12"
                    frm1.btn12.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn12.BackColor = strColour
                Case "btn13"
                    frm1.btn13.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn13.BackColor = strColour
                Case "btn14"
                    frm1.btn14.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn14.BackColor = strColour
                Case "btn15"
                    frm1.btn15.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn15.BackColor = strColour
                Case "btn16"
                    frm1.btn16.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn16.BackColor = strColour
                Case "btn17"
                    frm1.btn17.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn17.BackColor = strColour
                Case "btn18"
                    frm1.btn18.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn18.BackColor = strColour
                Case "btn19"
                    frm1.btn19.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn19.BackColor = strColour
                Case "btn21"
                    frm1.btn21.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn21.BackColor = strColour
                Case "btn22"
                    frm1.btn22.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn22.BackColor = strColour
                Case "btn23"
                    frm1.btn23.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn23.BackColor = strColour
                Case "btn24"
                    frm1.btn24.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn24.BackColor = strColour
                Case "btn25"
                    frm1.btn25.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn25.BackColor = strColour
                Case "btn26"
                    frm1.btn26.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn26.BackColor = strColour
                Case "btn27"
                    frm1.btn27.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn27.BackColor = strColour
                Case "btn28"
                    frm1.btn28.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn28.BackColor = strColour
                Case "btn29"
                    frm1.btn29.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn29.BackColor = strColour
                Case "btn31"
                    frm1.btn31.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn31.BackColor = strColour
                Case "btn32"
                    frm1.btn32.Text = strPCName & Chr(10) & myclsgeneral.hhmmssConverter(intusedTime) & Chr(10) & strMBDownload & Chr(10) & strType
                    frm1.btn32.BackColor = strColour
            End Select
        Catch
        End Try
    End Sub

    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

    End Sub

    ''' <summary>
    ''' Starts a shift after confirmation. StartNewShift records the current time and employee. On
    ''' success the start entry is hidden and the end, MenuItem18 and MenuItem8 entries are shown.
    ''' int_ShiftID is set to the new highest shift number and the boxes form is attached, shown and
    ''' maximized. setFormCaption runs last and hides MenuItem8 again for non-admins. On failure the
    ''' menus stay in the no-shift state.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Dim lclmsgBox As Integer
        Dim lclclsMDBConn As New clsMDBConn
        Dim myStr As String
        myStr = "Are you sure you wan't to start a new shift?"
        lclmsgBox = MsgBox(myStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox = MsgBoxResult.Yes Then
            If lclclsMDBConn.StartNewShift(Now, g_str_employee) = True Then
                MenuItem13.Visible = False
                MenuItem3.Visible = True
                MenuItem18.Visible = True
                MenuItem8.Visible = True
                ' Request 8 in ProcessRequest writes int_ShiftID into contract usage rows.
                int_ShiftID = lclclsMDBConn.getHighestShiftNo()
                frm1.MdiParent = Me
                frm1.Show()
                frm1.WindowState = FormWindowState.Maximized
                setFormCaption()
            Else
                MenuItem13.Visible = True
                MenuItem3.Visible = False
                setFormCaption()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ends the current shift after confirmation, passing the highest shift number as the one to
    ''' close. On success the menus return to the no-shift state, the boxes form and this window are
    ''' hidden, and the login form is shown again. The operator may then clear the temp table
    ''' through DeleteTblTemp after a second confirmation. On failure the shift-open menus are kept.
    ''' setFormCaption runs in both cases.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim lclmsgBox As Integer
        Dim lclclsMDBConn As New clsMDBConn
        Dim myStr As String
        myStr = "Are you sure you wan't to end the current shift?"
        lclmsgBox = MsgBox(myStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox = MsgBoxResult.Yes Then
            If lclclsMDBConn.EndShiftB(lclclsMDBConn.getHighestShiftNo, Now, g_str_employee) = True Then
                MenuItem13.Visible = True
                MenuItem3.Visible = False
                MenuItem18.Visible = False
                MenuItem8.Visible = False
                ' Mono shows the menu bar of a maximized child as it was when it was first maximized, so the
                ' hidden boxes window is restored first and this window shows its own menu again.
                frm1.WindowState = FormWindowState.Normal
                frm1.Visible = False
                Me.Hide()
                mycaller.setVisible()
                myStr = "It is far more convenient for your  customers if passwords are small. Would you like to reset passwords to start counting from a single digit number?"
                lclmsgBox = MsgBox(myStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                If lclmsgBox = MsgBoxResult.Yes Then
                    myStr = "You are about to reset customer passwords. To prevent customer disruption please make sure no customer is currently logged on before perfoming this operation, proceed?"

                    lclmsgBox = MsgBox(myStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If lclmsgBox = MsgBoxResult.Yes Then
                        ' DeleteTblTemp clears the temp table that UploadtimeInTemp fills for
                        ' prepaid sessions. MenuItem21 makes the same call.
                        If lclclsMDBConn.DeleteTblTemp() = True Then
                            MsgBox("Passwords were successfully reset!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                            Me.Hide()
                        Else
                            MsgBox("Action failed", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                        End If

                    End If
                End If
            Else
                MenuItem13.Visible = False
                MenuItem3.Visible = True

            End If
            setFormCaption()
        End If
    End Sub
    ''' <summary>
    ''' Closing raises Closed, which stops the listener and ends the process in MDIForm_close.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Like the other menu handlers below that open a form, this shows it with ShowDialog. The
    ''' modal loop keeps pumping messages, so Timer1 keeps starting workers and their Invoke calls
    ''' still reach the boxes form while the dialog is open.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim frm As New frmShiftHistory()
        frm.ShowDialog()
    End Sub


    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim frm As New FrmChangeServerPSWD()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim frm As New frmEmployees()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim frm As New frmContractTimeCostMain()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Dim frm As New frmProductsandPrices()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim frm As New frmCompanyDetails()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim frm As New frmSalesSummary()
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Changes the password of a DAO database file. It opens the file exclusively and writable with
    ''' a ";pwd=" connect string holding the old password, then calls NewPassword. The result is
    ''' True or False from Err.Number after NewPassword, or Nothing when Err.Number is already
    ''' nonzero after the open. An exception from OpenDatabase reaches the caller.
    ''' </summary>
    Public Function ChangePassword _
       (ByVal Database As String, _
        ByVal NewPassword As String, _
        ByVal OldPassword As String) As Object

        Dim objEngine As New DAO.DBEngineClass
        Dim objDB As DAO.Database = _
            objEngine.OpenDatabase(Database, _
                True, False, (";pwd=" & OldPassword))
        If Err.Number = 0 Then
            objDB.NewPassword(OldPassword, NewPassword)
            ChangePassword = (Err.Number = 0)
            objDB.Close()
        End If
    End Function
    Private Sub MenuItem4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim frm As New frmSalesDetailed2()
        frm.ShowDialog()
    End Sub


    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim frm As New frmInvoice()
        frm.ShowDialog()
    End Sub


    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Dim frm As New frmAbout()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns the back colour of the box that getCmndBox names for the PC, running on the boxes
    ''' form's thread through Invoke. The Object that Invoke returns converts back to Color. A name
    ''' with no matching case, or any exception, gives the default Color value, Color.Empty. It
    ''' covers the same twenty buttons as Writeonbox in a different order.
    ''' </summary>
    Function CheckboxColor(ByVal strPCName As String) As System.Drawing.Color
        If frm1.InvokeRequired Then Return frm1.Invoke(Function() CheckboxColor(strPCName))
        Dim c As System.Drawing.Color
        Try

            Dim lclclsconn As New clsMDBConn
            Dim strBtn As String = lclclsconn.getCmndBox(strPCName)
            Select Case strBtn
                Case "btn11"
                    Return frm1.btn11.BackColor
                Case "btn12"
                    Return frm1.btn12.BackColor
                Case "btn13"
                    Return frm1.btn13.BackColor
                Case "btn14"
                    Return frm1.btn14.BackColor
                Case "btn15"
                    Return frm1.btn15.BackColor
                Case "btn21"
                    Return frm1.btn21.BackColor
                Case "btn22"
                    Return frm1.btn22.BackColor
                Case "btn23"
                    Return frm1.btn23.BackColor
                Case "btn24"
                    Return frm1.btn24.BackColor
                Case "btn25"
                    Return frm1.btn25.BackColor
                Case "btn31"
                    Return frm1.btn31.BackColor
                Case "btn32"
                    Return frm1.btn32.BackColor
                Case "btn16"
                    Return frm1.btn16.BackColor
                Case "btn17"
                    Return frm1.btn17.BackColor
                Case "btn18"
                    Return frm1.btn18.BackColor
                Case "btn19"
                    Return frm1.btn19.BackColor
                Case "btn26"
                    Return frm1.btn26.BackColor
                Case "btn27"
                    Return frm1.btn27.BackColor
                Case "btn28"
                    Return frm1.btn28.BackColor
                Case "btn29"
                    Return frm1.btn29.BackColor
            End Select

        Catch
        End Try
        ' c is never assigned, so this returns Color.Empty, which ProcessRequest then compares
        ' with MediumSeaGreen and DarkBlue.
        Return c
    End Function

    ''' <summary>
    ''' Clears the temp table after confirmation. On success it closes this window, which through
    ''' MDIForm_close ends the whole program.
    ''' </summary>
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        Dim myStr As String
        myStr = "Reset customer passwords: To prevent customer disruption please make sure no customer is currently logged on before perfoming this operation, proceed?"

        Dim lclmsgBox As Integer = MsgBox(myStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox = MsgBoxResult.Yes Then
            Dim bln_passwordedReset As Boolean
            Dim lclclsconn As New clsMDBConn
            bln_passwordedReset = lclclsconn.DeleteTblTemp()
            If bln_passwordedReset = True Then
                MsgBox("Passwords were successfully reset!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Me.Close()
            Else
                MsgBox("Action failed", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If


        End If
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Dim frm As New frmPrepaidTimeCostMain()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Minimizes this window. It changes a form property, so it has to be called on the UI thread.
    ''' </summary>
    Sub minimizeMDI()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Dim frm As New frmNameofThisComputer()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        Dim frm As New frmContractBalances()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        Dim frm As New frmCurrencysymbol()
        frm.ShowDialog()
    End Sub
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim frm As New TaxInvoiceSettings()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Dim frm As New frmFraudCheck()
        frm.ShowDialog()
    End Sub

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Dim frm As New frmPrintMonitorSettings()
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Shuts down one client chosen in the dialog. g_bl_ShutDownPCs is cleared first and read again
    ''' after the dialog closes; only True sends the command to g_strIpNumberTHREAD.
    ''' g_strparameterTHREAD must be set before ShutdownclientCaller, because the sending thread
    ''' reads it when it builds the command.
    ''' </summary>
    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        g_bl_ShutDownPCs = False
        Dim frm As New frmShutDownClient()
        frm.SetGUI("Shut down", "Shut down a specific client PC")
        frm.ShowDialog()
        ' The parameter selects the action, as the menu handlers use it: "01" log off, "02" shut
        ' down, "03" reboot, "04" override password change.
        g_strparameterTHREAD = "02"
        If g_bl_ShutDownPCs = True Then
            ShutdownclientCaller(g_strIpNumberTHREAD)
        End If
    End Sub
    ''' <summary>
    ''' Sends on a background thread so a slow or failing Connect does not freeze the window, and as
    ''' a background thread it does not hold the process open. Thread.Start passes the address as an
    ''' Object, and the String parameter receives it through a relaxed delegate.
    ''' </summary>
    Sub ShutdownclientCaller(ByVal strIPAddress As String)
        trd = New Thread(AddressOf ShutDownClient)
        trd.IsBackground = True
        trd.Start(strIPAddress)
    End Sub
    ''' <summary>
    ''' Same pattern as ShutdownclientCaller, for the override password command.
    ''' </summary>
    Sub ChangeClientOverridePSWDCaller(ByVal strIPAddress As String)
        trd = New Thread(AddressOf ChangeClientOverridePSWD)
        trd.IsBackground = True
        trd.Start(strIPAddress)
    End Sub
    ''' <summary>
    ''' Connects to the client on int_portno, one above the server's listening port. It writes a
    ''' single BinaryWriter string: "Shutdown", the current g_strparameterTHREAD and the marker
    ''' "noah", so a reboot sends "Shutdown03noah". A failed Connect is swallowed; the GetStream
    ''' call then throws, so the client is just closed.
    ''' </summary>
    Sub ShutDownClient(ByVal strIPAddress As String)
        Dim client As New TcpClient
        Try
            client.Connect(strIPAddress, int_portno)
        Catch
        End Try
        Try
            ' Get the client stream
            Dim stream As NetworkStream
            Dim writer As BinaryWriter
            stream = client.GetStream()
            writer = New BinaryWriter(stream)
            Dim s As String
            ' g_strparameterTHREAD is read here, when the thread runs, not when it was started.
            ' The loops over all PCs set the same value before each thread, so every thread in one
            ' loop sends the same action.
            s = "Shutdown" & g_strparameterTHREAD & "noah"
            writer.Write(s)
            writer.Close()
            stream.Close()
            client.Close()
        Catch ex As Exception
            client.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sends g_strClientOverridePSWD followed by g_strparameterTHREAD and "noah" as one string to
    ''' the client on int_portno. Connection handling is the same as in ShutDownClient.
    ''' </summary>
    Sub ChangeClientOverridePSWD(ByVal strIPAddress As String)
        Dim client As New TcpClient
        Try
            client.Connect(strIPAddress, int_portno)
        Catch
        End Try
        Try
            ' Get the client stream
            Dim stream As NetworkStream
            Dim writer As BinaryWriter
            stream = client.GetStream()
            writer = New BinaryWriter(stream)
            Dim s As String
            s = g_strClientOverridePSWD & g_strparameterTHREAD & "noah"
            writer.Write(s)
            writer.Close()
            stream.Close()
            client.Close()
        Catch ex As Exception
            client.Close()
        End Try
    End Sub
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click

    End Sub

    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click

    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click

    End Sub

    ''' <summary>
    ''' Shuts down every PC returned by getPCsForShuttingDown after confirmation. Column 1 of each
    ''' row is used as the address, and one sending thread is started per row.
    ''' </summary>
    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        Dim tbl As New DataTable
        Dim lclclsconn As New clsMDBConn
        Dim strMsg As String
        strMsg = "All PC's will be shut down, proceed?"
        Dim lclmsgBox As Integer = MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        tbl = lclclsconn.getPCsForShuttingDown()
        For intFor As Integer = 0 To tbl.Rows.Count - 1
            g_strparameterTHREAD = "02"
            ShutdownclientCaller(tbl.Rows(intFor).Item(1))
        Next
    End Sub

    ''' <summary>
    ''' Reboots one client, with the same flow as MenuItem33 and parameter "03".
    ''' </summary>
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        g_bl_ShutDownPCs = False
        Dim frm As New frmShutDownClient()
        frm.SetGUI("Reboot", "Reboot a specific client PC")
        frm.ShowDialog()
        g_strparameterTHREAD = "03"
        If g_bl_ShutDownPCs = True Then
            ShutdownclientCaller(g_strIpNumberTHREAD)
        End If

    End Sub


    ''' <summary>
    ''' Logs off Windows on one client, with the same flow as MenuItem33 and parameter "01".
    ''' </summary>
    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        g_bl_ShutDownPCs = False
        Dim frm As New frmShutDownClient()
        frm.SetGUI("Log Off", "Log Off Windows for a specific client PC")
        frm.ShowDialog()
        g_strparameterTHREAD = "01"
        If g_bl_ShutDownPCs = True Then
            ShutdownclientCaller(g_strIpNumberTHREAD)
        End If

    End Sub

    ''' <summary>
    ''' Reboots every PC from getPCsForShuttingDown after confirmation, one thread per row, each
    ''' sending "03".
    ''' </summary>
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        Dim tbl As New DataTable
        Dim lclclsconn As New clsMDBConn
        Dim strMsg As String
        strMsg = "All PC's will be rebooted, proceed?"
        Dim lclmsgBox As Integer = MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        tbl = lclclsconn.getPCsForShuttingDown()
        For intFor As Integer = 0 To tbl.Rows.Count - 1
            g_strparameterTHREAD = "03"
            ShutdownclientCaller(tbl.Rows(intFor).Item(1))
        Next
    End Sub

    ''' <summary>
    ''' Logs off every PC from getPCsForShuttingDown after confirmation, one thread per row, each
    ''' sending "01".
    ''' </summary>
    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        Dim tbl As New DataTable
        Dim lclclsconn As New clsMDBConn
        Dim strMsg As String
        strMsg = "All PC's will be logged off, proceed?"
        Dim lclmsgBox As Integer = MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If lclmsgBox <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        tbl = lclclsconn.getPCsForShuttingDown()
        For intFor As Integer = 0 To tbl.Rows.Count - 1
            g_strparameterTHREAD = "01"
            ShutdownclientCaller(tbl.Rows(intFor).Item(1))
        Next
    End Sub

    ''' <summary>
    ''' Changes the override password on one client. The command goes to g_strIpNumberTHREAD with
    ''' parameter "04", and only when g_bl_resetClientOverridePSWD is True as it stands after the
    ''' dialog closes.
    ''' </summary>
    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        g_bl_ShutDownPCs = False
        Dim frm As New frmChangeClientPSWD()
        frm.SetGUI("Change password", "Change client override password for a specific client PC")
        frm.ShowDialog()
        g_strparameterTHREAD = "04"
        If g_bl_resetClientOverridePSWD = True Then
            ChangeClientOverridePSWDCaller(g_strIpNumberTHREAD)
        End If
    End Sub

    ''' <summary>
    ''' Sends a new override password to every PC from getPCsForShuttingDown. The flag is cleared
    ''' first and the dialog decides it. One thread with parameter "04" starts per row, and only if
    ''' the flag is True.
    ''' </summary>
    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        Dim tbl As New DataTable
        Dim lclclsconn As New clsMDBConn
        g_bl_resetClientOverridePSWD = False
        Dim frm As New frmNewClientOverridePSWD()
        frm.ShowDialog()
        If g_bl_resetClientOverridePSWD = True Then
            tbl = lclclsconn.getPCsForShuttingDown()
            For intFor As Integer = 0 To tbl.Rows.Count - 1
                g_strparameterTHREAD = "04"
                ChangeClientOverridePSWDCaller(tbl.Rows(intFor).Item(1))
            Next
        End If

    End Sub
End Class
