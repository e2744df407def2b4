' Maps a grid of buttons to client PCs by position code (11–19, 21–29, 31–32), labels each from
' the database on load, and turns a click into a session action for that PC. Each click handler
' stores its button in the shared btn, checks the licence flag, and calls PrepayPostPayRoutine.
' That routine either offers a contract logoff or hands off to Prepayment or Postpayment,
' depending on the payment-mode checkbox. Those two methods read which radio button is checked to
' choose an action: extend, new session, transfer, log off, setup or charge. They then call
' clsMDBConn directly or open the matching dialog for the position. Clicking the mode label flips
' the checkbox, whose handler recolours the form and shows or hides the postpay-only options.
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Public Class Form1
    Dim connection As Socket
    Dim readthread As Thread
    Private output As NetworkStream
    Private writer As BinaryWriter
    Private reader As BinaryReader
    Dim str_message As String
    Dim toolTip1 As New System.Windows.Forms.ToolTip()
    Dim int_DGrowcount As Integer

    ''' <summary>
    ''' Parent MDI form, assigned by whoever opens this form. It is used by the minimise button and
    ''' passed on to frmTransfer, so it must be set before either is used.
    ''' </summary>
    Public mycaller As MDIForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The button goes into the shared btn before the licence check so later code can relabel the
    ''' box that was clicked. An unlicensed copy rejects every box except btn11, whose handler has
    ''' no such check.
    ''' </summary>
    Private Sub btn13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn13.Click

        btn = btn13
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("13", btn)

    End Sub
    ''' <summary>
    ''' Runs the prepay action chosen by the radio buttons for one position code. The PC's latest
    ''' session is read first as a comma-separated record of five fields: password, seconds used, an
    ''' unused field, bandwidth, and a TRUE/FALSE flag. Most branches parse that record and confirm
    ''' with the operator before changing the database or opening a dialog.
    ''' </summary>
    Sub Prepayment(ByVal str_Mybutton As String)

        Dim int_answer As Integer
        Dim obj_db As New clsMDBConn
        Dim obj_Gen As New ClsGeneral
        Dim strMsgbox As String
        Dim strPCname As String = obj_db.GetPCKnowingArrayPos(str_Mybutton)
        Dim strCustomername As String
        Dim strMsgbox2 As String
        ' "-1,-1,-1,-1,-1" means the PC has no recorded session. Every field below is cut out of
        ' this one string by position.
        Dim strpswdtimeused As String = obj_db.getPSWDTimeforMostRecentUser(strPCname)
        Dim strpswdtimeused_rest As String = strpswdtimeused
        ' Field 0 is the password. The record must contain a comma, because IndexOf returns -1
        ' without one and Substring(0, -1) throws.
        Dim strPswdfromarr As String = strpswdtimeused.Substring(0, strpswdtimeused.IndexOf(","))
        ' Set before the branches so the confirmation texts below show this password whichever
        ' action is taken.
        g_strtempPaswd = strPswdfromarr 'the last password used for the pc and used during a loggin or logoff
        If RdoExtendtime.Checked = True Then
            'extend time prepayment
            Dim frm As New frmLoginLogoff

            ' Tells the dialog which position it acts on. This must happen before ShowDialog.
            frm.setButtonNo(str_Mybutton)
            ' Extending is only possible when the position maps to a PC ("-1" means none) and that
            ' PC has a recorded session.
            If strPCname <> "-1" AndAlso strpswdtimeused <> "-1,-1,-1,-1,-1" Then
                Dim intloggedoff As Integer = obj_db.CheckIFAcctISLoggedOff(strPswdfromarr)
                ' A result of 0 means the prepaid account is still active, so the extend dialog
                ' opens. Any other value is treated as logged off and leads to the relogin offer.
                If intloggedoff = 0 Then
                    frm.ShowDialog()
                    Exit Sub
                Else
                    strMsgbox = strPCname & " - Prepaid session is logged off, do you want to permit relogin?"
                    int_answer = MsgBox(strMsgbox, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If int_answer = MsgBoxResult.Yes Then
                        ' After relogin the box is relabelled from the same record, so no second
                        ' database read is needed.
                        obj_db.ReloginAcct(strPswdfromarr, strPCname)

                        ' Dropping up to the first comma and cutting at the next one yields field
                        ' 1. For "p,3725,x,12.34,TRUE" that is 3725 seconds.
                        strpswdtimeused = strpswdtimeused.Substring(strpswdtimeused.IndexOf(",") + 1)
                        strpswdtimeused = strpswdtimeused.Substring(0, strpswdtimeused.IndexOf(",")) 'time used in seconds
                        ' Three strips of the untouched copy leave "12.34,TRUE" for the example
                        ' record. The cut below then takes the bandwidth and the final strip
                        ' leaves only the flag.
                        strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                        strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                        strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                        Dim strBandwidth As String = strpswdtimeused_rest.Substring(0, strpswdtimeused_rest.IndexOf(",")) 'bandwidth used
                        ' Rounds to one decimal place, so "12.34" becomes "12.3 MB". A non-numeric
                        ' field makes CDbl throw.
                        strBandwidth = Format(CDbl(strBandwidth), "#0.0") & " MB"
                        strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)

                        Dim obj_gen2 As New ClsGeneral
                        Dim strhhmmss As String = obj_gen2.hhmmssConverter(CInt(strpswdtimeused))
                        ' Here only "FALSE" gives the "Used:" label; any other flag value shows
                        ' "Left:". The new-session and transfer branches test for "TRUE" instead,
                        ' so any other value there reads as used.
                        If UCase(strpswdtimeused_rest) = "FALSE" Then '5 elements in arr in lognapp table
                            ModuleConn.btn.Text = strPCname & vbLf & "Ready/" & strhhmmss & vbLf & "Used: " & strBandwidth & vbLf & "PSWD:" & strPswdfromarr
                        Else
                            ModuleConn.btn.Text = strPCname & vbLf & "Ready/" & strhhmmss & vbLf & "Left: " & strBandwidth & vbLf & "PSWD:" & strPswdfromarr
                        End If

                        ' Green marks the box as ready for the relogged account.
                        btn.BackColor = Color.MediumSeaGreen
                        Exit Sub
                    Else 'do nothing
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("Prepaid: Session is not available!", MsgBoxStyle.Critical)
            End If

        ElseIf RdoNewtime.Checked = True Then
            Dim frm As New frmNewSession

            frm.setButtonNo(str_Mybutton)
            'str_Mybutton Now has the right array position
            If strPCname = "" Then

                MsgBox("Prepaid: Computer name cannot be empty!", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf obj_db.checkiflastsessionisloggedoff(strPCname) <> 1 Then
                strpswdtimeused = strpswdtimeused.Substring(strpswdtimeused.IndexOf(",") + 1)
                strpswdtimeused = strpswdtimeused.Substring(0, strpswdtimeused.IndexOf(",")) 'time used in seconds
                Dim obj_gen2 As New ClsGeneral
                Dim strhhmmss As String = obj_gen2.hhmmssConverter(CInt(strpswdtimeused))
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                Dim strBandwidth As String = strpswdtimeused_rest.Substring(0, strpswdtimeused_rest.IndexOf(",")) 'bandwidth used
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                If UCase(strpswdtimeused_rest) = "TRUE" Then
                    strMsgbox = "Time left: " & strhhmmss & vbLf & "Bandwidth left: " & strBandwidth & " MB" & vbLf & "Password: " & g_strtempPaswd & vbLf & "Prepaid: " & strPCname & " will be logged off before starting a new session. Proceed?"
                Else
                    strMsgbox = "Time left: " & strhhmmss & vbLf & "Bandwidth used: " & strBandwidth & " MB" & vbLf & "Password: " & g_strtempPaswd & vbLf & "Prepaid: " & strPCname & " will be logged off before starting a new session. Proceed?"
                End If
                int_answer = MsgBox(strMsgbox, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If int_answer = MsgBoxResult.Yes Then
                    ' The password is fetched again for the most recent user rather than reusing
                    ' the one parsed above.
                    obj_db.Loggoffindatabase(obj_db.getPSWDforMostRecentUser(strPCname), strPCname)
                    ' The new password goes into the shared intPswd before the dialog opens. A
                    ' value of -1 means CreatePassword hit a duplicate, and the dialog is not
                    ' shown.
                    intPswd = obj_db.CreatePassword
                    If intPswd = -1 Then
                        MsgBox("Password duplication. Please try again!", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    frm.ShowDialog()
                Else 'do nothing
                    Exit Sub
                End If
            Else
                ' No open session, so the new password is created straight away under the same -1
                ' duplicate rule.
                intPswd = obj_db.CreatePassword
                If intPswd = -1 Then
                    MsgBox("Password duplication. Please try again!", MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    frm.ShowDialog()
                End If
            End If
        ElseIf RdoTransfer.Checked = True Then
            'check if pc is free

            Dim intloggedoff As Integer = obj_db.CheckIFAcctISLoggedOff(strPswdfromarr)
            Dim intPCbusy As Integer = obj_db.CheckIFPCISBusyinTblPCs(strPCname)
            ' Confirmation is skipped only when the account is logged off (1) and the PC is not
            ' busy (0). Any other combination shows the remaining time and asks before logging
            ' off.
            If intloggedoff = 1 And intPCbusy = 0 Then
                'no need to ask to log off because it is logged off
            Else
                ' Same field-1 and field-3 extraction as in the new-session branch.
                strpswdtimeused = strpswdtimeused.Substring(strpswdtimeused.IndexOf(",") + 1)
                strpswdtimeused = strpswdtimeused.Substring(0, strpswdtimeused.IndexOf(",")) 'time used in seconds
                Dim obj_gen2 As New ClsGeneral
                Dim strhhmmss As String = obj_gen2.hhmmssConverter(CInt(strpswdtimeused))
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                Dim strBandwidth As String = strpswdtimeused_rest.Substring(0, strpswdtimeused_rest.IndexOf(",")) 'bandwidth used
                strpswdtimeused_rest = strpswdtimeused_rest.Substring(strpswdtimeused_rest.IndexOf(",") + 1)
                If UCase(strpswdtimeused_rest) = "TRUE" Then
                    strMsgbox2 = "Time left: " & strhhmmss & vbLf & "Bandwidth left: " & strBandwidth & " MB" & vbLf & "Password: " & g_strtempPaswd & vbLf & "Prepaid: " & strPCname & " will be logged off before transfer. Proceed?"

                Else
                    strMsgbox2 = "Time left: " & strhhmmss & vbLf & "Bandwidth used: " & strBandwidth & " MB" & vbLf & "Password: " & g_strtempPaswd & vbLf & "Prepaid: " & strPCname & " will be logged off before transfer. Proceed?"

                End If

                int_answer = MsgBox(strMsgbox2, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If int_answer = MsgBoxResult.Yes Then
                    Dim intResult As Integer = CInt(obj_db.Loggoffindatabase(strPswdfromarr, strPCname))
                ElseIf int_answer = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            ' Reached both when no logoff was needed and after a confirmed logoff. The dialog gets
            ' the position and the MDI parent.
            Dim frm As New frmTransfer
            frm.setButtonNo(str_Mybutton)
            frm.myCaller = mycaller
            frm.ShowDialog()

        ElseIf RdoLogOff.Checked = True Then
            ' Logs off the password parsed from the latest record. Answering No leaves the
            ' database unchanged.
            strMsgbox2 = "Prepaid: Are you sure you wan't to log off " & strPCname & "?"
            int_answer = MsgBox(strMsgbox2, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If int_answer = MsgBoxResult.Yes Then
                obj_db.Loggoffindatabase(strPswdfromarr, strPCname)

            End If
        ElseIf RdoSetup.Checked = True Then

            ' The setup dialog gets this form as its caller, which the postpay setup path does not
            ' set.
            Dim frm As New FrmSetup
            frm.mycaller = Me
            frm.setButtonNo(str_Mybutton)
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btnContracts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContracts.Click
        Dim frm As New frmContractsNew
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Boxes are labelled before the help text is decided, so the names show whether or not help is
    ''' on. With help off, the PC-name link label is emptied and the hint hidden.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        POPULATEBOXES()
        If bl_Showhelp Then

            lblPCName.Text = "This computer is called:  " & System.Windows.Forms.SystemInformation.ComputerName & "    All EvlaTra Client Prepaid installations must be manually configured to point to this computer name. Click here for help."
            lblhint.Visible = True
            Dim f As New frmGettingStartedHints
            f.Show()
        Else
            lblhint.Visible = False
            lblPCName.Text = ""
        End If
    End Sub

    Private Sub btnSellOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSellother.Click
        Dim frm As New FrmOtherProducts
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checked means postpay: the form turns black. Unchecked means prepay: the form turns green,
    ''' and the mode label is then set red, overriding the colour changeBackColor just gave it.
    ''' </summary>
    Private Sub CHKPaymenttype_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHKPaymenttype.CheckedChanged
        If CHKPaymenttype.Checked = True Then
            lblMode.Text = "Postpay mode"
            changeBackColor(Color.Black)

        Else
            lblMode.Text = "Prepay mode"
            changeBackColor(Color.MediumSeaGreen)
            lblMode.BackColor = Color.Red
        End If
        ' Shows the postpay-only Charge option and manages groupbox1. In postpay the group is
        ' hidden only if Charge is already checked, and this branch never shows it again.
        If CHKPaymenttype.Checked = True Then
            RdoCharge.Visible = True
            RdoExtendtime.Text = "Extend session"
            RdoLogOff.Visible = True

            If RdoCharge.Checked = True Then
                groupbox1.Visible = False
            End If

        Else
            RdoExtendtime.Text = "Extend Session"
            RdoCharge.Visible = False
            RdoLogOff.Visible = True
            groupbox1.Visible = True
            If RdoCharge.Checked = False Then
                groupbox1.Visible = True
            End If

        End If


    End Sub
    ''' <summary>
    ''' Postpay counterpart of Prepayment, also chosen by the radio buttons. The postpay dialogs
    ''' receive the PC name, while setup receives the position code. There is no Extend branch, so
    ''' with RdoExtendtime checked a click does nothing.
    ''' </summary>
    Sub Postpayment(ByVal str_Mybutton As String)
        Dim obj_db As New clsMDBConn
        Dim strPCname As String = obj_db.GetPCKnowingArrayPos(str_Mybutton)
        ' This lookup runs for every action, but only the logoff branch reads it. Element 3 equal
        ' to "-1" means there is no record for the PC.
        Dim strarrInfo = obj_db.getlatestDebtorNameID(strPCname) 'the latest record

        If RdoNewtime.Checked = True Then
            Dim frm As New frmNewSessionPost
            frm.setPCName(strPCname)
            frm.ShowDialog()

        ElseIf RdoLogOff.Checked = True Then
            If strarrInfo(3) = "-1" Then
                MsgBox("No record available to extend/logoff!", MsgBoxStyle.Critical)
                Exit Sub
            Else
                Dim frm As New frmExtendTimePost
                frm.setPCName(strPCname)
                frm.ShowDialog()
            End If

        ElseIf RdoSetup.Checked = True Then
            Dim frm As New FrmSetup
            frm.setButtonNo(str_Mybutton)
            frm.ShowDialog()
        ElseIf RdoTransfer.Checked = True Then
            Dim frm As New frmtransferPost
            frm.setPCName(strPCname)
            frm.ShowDialog()
        ElseIf RdoCharge.Checked = True Then
            ' Charge opens the paid/unpaid list without passing any PC.
            Dim frm As New FrmUnpaidAcctsPC  'The paid and unpaid form
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btn14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn14.Click
        btn = btn14
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("14", btn)
    End Sub

    ''' <summary>
    ''' The SteelBlue back colour is what marks a box as a contract session here. With
    ''' RDOlogoffContract also checked, the click only offers the contract logoff and never reaches
    ''' Prepayment or Postpayment, whatever the answer.
    ''' </summary>
    Sub PrepayPostPayRoutine(ByVal PCposition As String, ByVal btnName As Button)
        Dim answer As Integer
        Dim db As New clsMDBConn
        ' The message is built before the contract test, so this lookup runs on every click.
        Dim strMsgbox As String = "Contract: " & db.GetPCKnowingArrayPos(PCposition) & " will be logged off. Proceed?"
        Dim bl_result As Boolean

        If btnName.BackColor.GetHashCode = Color.SteelBlue.GetHashCode And RDOlogoffContract.Checked = True Then
            'contract logoff
            answer = MsgBox(strMsgbox, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If answer = MsgBoxResult.Yes Then
                bl_result = db.LoggoffindatabaseContractB(db.GetPCKnowingArrayPos(PCposition))
                Return
            End If
            Return
        End If
        ' CHKPaymenttype starts unchecked and hidden, so by default every non-contract click goes to
        ' Prepayment. While checked (postpay mode), a non-contract click goes to Postpayment.
        If CHKPaymenttype.Checked = True Then
            Postpayment(PCposition)
        Else
            Prepayment(PCposition)
        End If
    End Sub


    ''' <summary>
    ''' Flipping the checkbox raises its CheckedChanged handler, which carries out the actual mode
    ''' switch.
    ''' </summary>
    Private Sub lblMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMode.Click
        If CHKPaymenttype.Checked = False Then
            CHKPaymenttype.Checked = True
        Else
            CHKPaymenttype.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Paints every radio button, the mode label, the form and groupbox1 one colour. The prepay
    ''' path then re-colours the label straight after this call.
    ''' </summary>
    Sub changeBackColor(ByVal newColor As Color)
        RadioButton1.BackColor = newColor
        RadioButton2.BackColor = newColor
        RadioButton3.BackColor = newColor
        RdoCharge.BackColor = newColor
        RdoExtendtime.BackColor = newColor
        RdoLogOff.BackColor = newColor
        RdoNewtime.BackColor = newColor
        RdoSetup.BackColor = newColor
        RdoTransfer.BackColor = newColor
        Me.lblMode.BackColor = newColor

        Me.BackColor = newColor
        groupbox1.BackColor = newColor
    End Sub

    ''' <summary>
    ''' Each position code has a fixed button: codes run 11–19, 21–29 and 31–32, with no code ending
    ''' in 0. Setting every box to black resets any status colour, such as the green ready colour or
    ''' the SteelBlue contract colour, on each load.
    ''' </summary>
    Sub POPULATEBOXES()

        Dim obj_db As New clsMDBConn
        Dim pcName As String
        pcName = obj_db.GetPCKnowingArrayPos("11")
        Me.btn11.Text = pcName
        btn11.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("12")
        Me.btn12.Text = pcName
        btn12.BackColor = Color.Black

        pcName = obj_db.GetPCKnowingArrayPos("13")
        Me.btn13.Text = pcName
        btn13.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("14")
        Me.btn14.Text = pcName
        btn14.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("15")
        Me.btn15.Text = pcName
        btn15.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("16")
        Me.btn16.Text = pcName
        btn16.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("17")
        Me.btn17.Text = pcName
        btn17.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("18")
        Me.btn18.Text = pcName
        btn18.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("19")
        Me.btn19.Text = pcName
        btn19.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("21")
        Me.btn21.Text = pcName
        btn21.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("22")
        Me.btn22.Text = pcName
        btn22.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("23")
        Me.btn23.Text = pcName
        btn23.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("24")
        Me.btn24.Text = pcName
        btn24.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("25")
        Me.btn25.Text = pcName
        btn25.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("26")
        Me.btn26.Text = pcName
        btn26.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("27")
        Me.btn27.Text = pcName
        btn27.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("28")
        Me.btn28.Text = pcName
        btn28.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("29")
        Me.btn29.Text = pcName
        btn29.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("31")
        Me.btn31.Text = pcName
        btn31.BackColor = Color.Black
        pcName = obj_db.GetPCKnowingArrayPos("32")
        Me.btn32.Text = pcName
        btn32.BackColor = Color.Black

    End Sub
    ''' <summary>
    ''' Writes to the shared btn rather than to a button looked up from the code. The caller must
    ''' set btn to the matching box first.
    ''' </summary>
    Sub populatebox(ByVal strButtonNo As String)
        Dim obj_db As New clsMDBConn
        'feed in the button number... assumed to be already sorted by the indexing :-)
        Dim pcName As String = obj_db.GetPCKnowingArrayPos(strButtonNo)
        btn.Text = pcName

    End Sub

    ''' <summary>
    ''' The only box without a licence check, so it works in the trial version.
    ''' </summary>
    Private Sub btn11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn11.Click
        btn = btn11
        PrepayPostPayRoutine("11", btn)

    End Sub

    Private Sub btn12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn12.Click

        btn = btn12
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("12", btn)

    End Sub

    Private Sub btn15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn15.Click

        btn = btn15
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("15", btn)

    End Sub

    Private Sub btn21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn21.Click

        btn = btn21
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("21", btn)

    End Sub

    Private Sub btn22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn22.Click

        btn = btn22
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("22", btn)

    End Sub

    Private Sub btn23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn23.Click

        btn = btn23
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("23", btn)

    End Sub

    Private Sub btn24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn24.Click

        btn = btn24
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("24", btn)

    End Sub

    Private Sub btn25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn25.Click

        btn = btn25
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("25", btn)

    End Sub

    Private Sub btn31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn31.Click

        btn = btn31
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("31", btn)

    End Sub

    Private Sub btn32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn32.Click

        btn = btn32
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("32", btn)

    End Sub

    Private Sub btnminimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnminimize.Click

        ' Throws if mycaller was never assigned.
        mycaller.minimizeMDI()
    End Sub

    ''' <summary>
    ''' Any failure to start the help page is swallowed by the empty Catch, so the click never
    ''' raises.
    ''' </summary>
    Private Sub lblPCName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblPCName.LinkClicked
        Try
            System.Diagnostics.Process.Start("www.vendorhelp.example/help/prepaid/client/connectclienttoserverprepaid.html")
        Catch
        End Try
    End Sub

    Private Sub groupbox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles groupbox1.Paint

    End Sub

    Private Sub lblhint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblhint.Click

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btn19 and passes position "19".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn19.Click

        btn = btn19
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("19", btn)


    End Sub

    Private Sub btn18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18.Click

        btn = btn18
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("18", btn)

    End Sub

    Private Sub btn16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn16.Click
        btn = btn16
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("16", btn)

    End Sub

    Private Sub btn17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn17.Click
        btn = btn17
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("17", btn)

    End Sub

    Private Sub btn26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn26.Click

        btn = btn26
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("26", btn)

    End Sub

    Private Sub btn27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn27.Click
        btn = btn27
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("27", btn)

    End Sub

    Private Sub btn28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn28.Click
        btn = btn28
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("28", btn)

    End Sub

    Private Sub btn29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn29.Click
        btn = btn29
        If bl_licenced = False Then
            MsgBox("This is a trial version and restricts you to the use of one client pc represented by the first box!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        PrepayPostPayRoutine("29", btn)

    End Sub

    ''' <summary>
    ''' The licence check comes first. After it, the shared bl_printcontrolvisible flag decides
    ''' whether a new print-control window may open, and a window is created even when the flag
    ''' refuses it.
    ''' </summary>
    Private Sub btnPrintControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintControl.Click
        If bl_licenced = False Then
            MsgBox("Can not control printing using trial version!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim frm As New FrmPrintControl
        If bl_printcontrolvisible = False Then
            frm.Show()
        Else
            MsgBox("Print control window is already open!", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub RdoExtendtime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoExtendtime.CheckedChanged

    End Sub
End Class
