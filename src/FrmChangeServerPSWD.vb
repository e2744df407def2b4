''' <summary>
''' Lets the current employee change their server password. On load, the username box shows
''' g_str_employee. Save checks the three fields in order, compares the old password with the stored
''' one, saves the new password and then closes the form whether or not the save succeeded.
''' </summary>
Public Class FrmChangeServerPSWD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FrmChangeServerPSWD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myclsMDBConn As New clsMDBConn
        txtUsername.Text = g_str_employee
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myclsMDBConn As New clsMDBConn

        If txOldPassword.Text = "" Then
            MsgBox("Old password required!", MsgBoxStyle.Critical)
            txOldPassword.Focus()
            Exit Sub
        ElseIf txtNewPswd.Text = "" Then
            MsgBox("New password required!", MsgBoxStyle.Critical)
            txtNewPswd.Focus()
            Exit Sub
        ElseIf txtConfirmpswd.Text = "" Then

            MsgBox("Confirm password!", MsgBoxStyle.Critical)
            txtConfirmpswd.Focus()
            Exit Sub
        ElseIf UCase(txOldPassword.Text) <> UCase(myclsMDBConn.getPSWDserver(g_str_employee)) Then
            MsgBox("Old password is incorrect!", MsgBoxStyle.Critical)
            txOldPassword.Focus()
            Exit Sub
        ElseIf UCase(txtConfirmpswd.Text) <> UCase(txtNewPswd.Text) Then
            MsgBox("Confirmation of new password is incorrect!", MsgBoxStyle.Critical)
            txtConfirmpswd.Focus()
            Exit Sub
        End If

        Dim blvalue As Boolean

        blvalue = myclsMDBConn.savePSWDServer(txtNewPswd.Text, g_str_employee)


        ' The Boolean from savePSWDServer only chooses which message appears, since both branches
        ' close the form.
        If blvalue = True Then
            MsgBox("New password saved!", MsgBoxStyle.Exclamation)
            Me.Close()
        Else
            MsgBox("Action failed. New pasword not saved!", MsgBoxStyle.Critical)
            Me.Close()
        End If
    End Sub
End Class
