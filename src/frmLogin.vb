Public Class frmLogin
    ' The one main window. Its constructor binds TCP port 27923 and closing it ends the program,
    ' so it is created only once.
    Dim myMDIForm As MDIForm

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' This is the Application.Run form, so closing it ends the program.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtUsername.Text = "" Then
            MsgBox("Username required!", MsgBoxStyle.Critical)
            txtUsername.Focus()
            Exit Sub
        ElseIf txtPassword.Text = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical)
            txtPassword.Focus()
            Exit Sub
        End If

        Dim clsUser As New clsMDBConn
        If clsUser.CheckifEmployeeUsernameexists(txtUsername.Text) = False Then
            MsgBox("Incorrect username!", MsgBoxStyle.Critical)
            txtUsername.Focus()
            Exit Sub
        End If
        ' The password comparison ignores case.
        Dim clsPswd As New clsMDBConn
        If clsPswd.CheckIFEmployeePswdCorrect(txtUsername.Text, txtPassword.Text) = False Then
            MsgBox("Incorrect password!", MsgBoxStyle.Critical)
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        g_str_employee = txtUsername.Text
        ' As in MDIForm_Load: a latest shift without a closing date (status 0) is the open shift.
        Dim clsStatus As New clsMDBConn
        If clsStatus.CheckStatusofLatestShift() = 0 Then
            Dim clsShift As New clsMDBConn
            int_ShiftID = clsShift.getHighestShiftNo()
        Else
            int_ShiftID = Nothing
        End If
        ' New prepaid passwords continue from the latest one handed out.
        Dim clsPaswd As New clsMDBConn
        int_LatestPasswd = clsPaswd.getLatestPrepaidPSWD()

        If myMDIForm Is Nothing Then
            Try
                myMDIForm = New MDIForm
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
            myMDIForm.mycaller = Me
        End If
        myMDIForm.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Shows the login again with the password cleared.
    ''' </summary>
    Public Sub setVisible()
        txtPassword.Text = ""
        Me.Show()
        txtPassword.Focus()
    End Sub
End Class
