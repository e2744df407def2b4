''' <summary>
''' Posts a postpay session for one PC. setPCName supplies the name, Load shows it with a debtor
''' password that is not yet in use, and Add, or Enter in the customer box, saves the session
''' through clsMDBConn and relabels btn. A missing PC name or customer name keeps the form open.
''' Otherwise it closes after the save attempt, whether or not the save succeeded.
''' </summary>
Public Class frmNewSessionPost
    Dim strPCName As String

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        save()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmNewSessionPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fillform()
    End Sub

    Sub Fillform()
        Dim MyConn As New clsMDBConn
        Dim intPswdDebtor As Integer

        lblPCName.Text = strPCName

        ' The next password is the last one plus 1 to 5; step past any that is still in use.
        intPswdDebtor = MyConn.CreatePasswordDebtor
        Do
            Dim CheckConn As New clsMDBConn
            If CheckConn.CheckifDebtorAcctExists(CStr(intPswdDebtor)) = False Then
                Exit Do
            End If
            ' This is a linear probe. For example, if CreatePasswordDebtor gives 1234 and 1234 and
            ' 1235 are both taken, 1236 is shown. The loop ends only when a free number is found.
            intPswdDebtor += 1
        Loop
        lblpassword.Text = CStr(intPswdDebtor)
    End Sub

    Private Sub txtCustName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustName.KeyDown
        With e
            Select Case .KeyData
                Case Keys.Enter
                    ' Enter saves straight from the name box, with the same checks as the Add
                    ' button.
                    save()
                Case Keys.Escape
                    Me.Close()
            End Select
        End With

    End Sub

    Sub save()
        Dim ok As Boolean
        Dim MyConn As New clsMDBConn

        If lblPCName.Text = "" Then
            MsgBox("PC Name required!", vbCritical)
            Exit Sub
        End If
        If Trim(txtCustName.Text) = "" Then
            MsgBox("Customer name required!", vbCritical)
            txtCustName.Focus()
            Exit Sub
        End If

        ' Logged on (0) and busy (1); the session is charged later through frmSellDebtor.
        ok = MyConn.CreateNewSessionDebtor(Trim(txtCustName.Text), lblPCName.Text, CInt(lblpassword.Text), int_ShiftID, 0, 1, g_str_employee)

        If ok = True Then
            ' The text becomes three lines, for example "PC1", "Ready", "Postpay:1236"; the colour
            ' change happens only when CreateNewSessionDebtor reports success.
            btn.Text = lblPCName.Text & vbLf & "Ready" & vbLf & "Postpay:" & lblpassword.Text
            btn.BackColor = Color.MediumSeaGreen
        End If

        ' The form closes even when the save fails, so a failed session has to be posted again
        ' from a freshly opened form.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Must run before the form is shown, because Load reads this value.
    ''' </summary>
    Sub setPCName(ByVal str_PCName As String)
        strPCName = str_PCName

    End Sub
End Class
