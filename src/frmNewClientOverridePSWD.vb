''' <summary>
''' Dialog that takes a new client override password: Load clears g_bl_resetClientOverridePSWD, and
''' only OK with non-blank text stores the trimmed password in g_strClientOverridePSWD and sets the
''' flag, so Cancel or closing leaves it False.
''' </summary>
Public Class frmNewClientOverridePSWD

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If Trim(txtPswd.Text) = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical)
            txtPswd.Focus()
            Exit Sub
        End If
        ' The caller sends the password to every PC once this flag is True.
        g_strClientOverridePSWD = Trim(txtPswd.Text)
        g_bl_resetClientOverridePSWD = True
        Me.Close()

    End Sub

    Private Sub frmNewClientOverridePSWD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared on every load so that a True left over from an earlier OK cannot make the caller
        ' send again after this dialog is cancelled.
        g_bl_resetClientOverridePSWD = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
