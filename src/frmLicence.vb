Public Class frmLicence
    Dim str_serial As String

    Private Sub frmLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsg As New ClsGeneral
        str_serial = clsg.getSerialNo()
        txtSerial.Text = str_serial
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim clsg As New ClsGeneral
        If Trim(txtPin.Text) = "" Then
            MsgBox("Pin required!", MsgBoxStyle.Critical)
            txtPin.Focus()
            Exit Sub
        ElseIf Trim(txtPin.Text) <> clsg.ConvertSerialtoPin(str_serial) Then
            MsgBox("Invalid pin!", MsgBoxStyle.Critical)
            txtPin.Focus()
            Exit Sub
        End If

        Dim cls As New clsMDBConn
        ' savepin shows its own message when it fails; the form then stays open.
        If cls.savepin(Trim(txtPin.Text)) = True Then
            bl_licenced = True
            MsgBox("Licence activated! Please start EvdaRex Prepaid again.", MsgBoxStyle.Exclamation)
            ' main ends the program when this form closes with bl_licenced set.
            Me.Close()
        End If
    End Sub

    Private Sub btnTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrial.Click
        ' With bl_licenced still False, main goes on to the login as a trial.
        Me.Close()
    End Sub
End Class
