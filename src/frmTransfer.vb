Public Class frmTransfer
    ''' <summary>
    ''' Holds the value passed to setButtonNo. Fillcombo reads it during Load, so setButtonNo must
    ''' be called before the form is shown.
    ''' </summary>
    Dim g_StrMybutton As String
    Dim g_strLimitMB As String
    ''' <summary>
    ''' The MB figure from getMBfromTempB. save shows it as either "Left" or "Used", depending on
    ''' g_strLimitMB.
    ''' </summary>
    Dim g_dblMBLimit As Double
    Public myCaller As EvdaRex.MDIForm
    Dim mycls As New EvdaRex.clsMDBConn
    Dim myclsGen As New ClsGeneral
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        save()
    End Sub

    Private Sub frmTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fillcombo()
    End Sub

    Public Sub Fillcombo()
        Dim rsTemp As New DataTable
        Dim I As System.Int32
        Dim arrAddMB As System.Array

        lblfrom.Text = mycls.GetPCKnowingArrayPos(g_StrMybutton)

        ' Adds getAddtime and getDuration for the same g_strtempPaswd, then formats the sum with
        ' hhmmssConverter.
        lbltimeRemaining.Text = myclsGen.hhmmssConverter(mycls.getAddtime(g_strtempPaswd) + mycls.getDuration(g_strtempPaswd))

        arrAddMB = mycls.getMBfromTempB(g_strtempPaswd)

        ' Rounds to one decimal place, so 12.34 shows as "12.3".
        lblMBDownloaded.Text = Format(CDbl(arrAddMB(0)), "#0.0")

        setMBLimit(arrAddMB(0))

        ' The comparison ignores case, so "true" also matches. Any other value, including an empty
        ' one, takes the "Used" branch.
        If UCase(arrAddMB(1)) = UCase("TRUE") Then
            LabelMB.Text = "Remaining(MB):"
            setLimitMB("TRUE")
        Else
            LabelMB.Text = "Used(MB):"
            setLimitMB("FALSE")
        End If

        rsTemp = mycls.getPCs

        ' Adds only the first column of each row. If there are no rows, the list stays empty and
        ' save can only report a missing name.
        For I = 0 To rsTemp.Rows.Count - 1
            CombToPCName.Items.Add(rsTemp.Rows(I).Item(0))
        Next

        ' DropDownList stops typing, so Text is either a listed PC name or empty.
        CombToPCName.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub CombToPCName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombToPCName.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                ' Enter runs the same path as the OK button.
                Call save()
            Case Keys.Escape
                Call Me.Close()
        End Select
    End Sub

    Public Sub save()
        If Me.CombToPCName.Text <> "" Then
            ' If setPCNameinTemp returns False, save exits silently and the form stays open.
            If mycls.setPCNameinTemp(g_strtempPaswd, mycls.GetPCKnowingArrayPos(g_StrMybutton)) = True Then
                ''PCNAME,STATUS READY = 1
                If Not (mycls.MakePCBusy(CombToPCName.Text, 1) = True AndAlso _
                        mycls.TransferRecordToHighestID(g_strtempPaswd, CombToPCName.Text, g_strLimitMB = "TRUE") = True) Then
                    ' AndAlso means the transfer runs only after MakePCBusy succeeds. A failure in
                    ' either call leaves the form open.
                    MsgBox("Transfer failed!", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                Dim objGeneral As New ClsGeneral
                Dim arrAddMB As System.Array
                arrAddMB = mycls.getMBfromTemp(g_strtempPaswd)

                If UCase(g_strLimitMB) = "TRUE" Then
                    myCaller.Writeonbox3(Me.CombToPCName.Text, "Ready/" & objGeneral.hhmmssConverter(mycls.getAddtime(g_strtempPaswd)) & vbLf & _
                                         "Left: " & Format(g_dblMBLimit, "#0.0") & " MB", "PSWD:" & g_strtempPaswd, Color.MediumSeaGreen)
                Else
                    myCaller.Writeonbox3(Me.CombToPCName.Text, "Ready/" & objGeneral.hhmmssConverter(mycls.getAddtime(g_strtempPaswd)) & vbLf & _
                                         "Used: " & Format(g_dblMBLimit, "#0.0") & " MB", "PSWD:" & g_strtempPaswd, Color.MediumSeaGreen)
                End If

                ' Updates the source PC's box once the transfer has succeeded.
                myCaller.Writeonbox2(Me.lblfrom.Text, Color.DarkBlue)

                Me.Close()
            Else
                Exit Sub
            End If
        Else
            MsgBox("To PCName required!", MsgBoxStyle.Critical)

        End If
    End Sub

    Sub setButtonNo(ByVal str_mybutton As String)
        g_StrMybutton = str_mybutton
    End Sub

    Sub setLimitMB(ByVal strLimittMB As String)
        ' Stored uppercased so that the "TRUE" checks in save match whatever case the caller used.
        g_strLimitMB = UCase(strLimittMB)
    End Sub

    Sub setMBLimit(ByVal dblMBLimit As Double)
        g_dblMBLimit = dblMBLimit
    End Sub

End Class
