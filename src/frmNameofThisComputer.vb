Public Class frmNameofThisComputer

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmNameofThisComputer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' str_ComputerName holds this machine's name; the client PCs reach the server by it.
        txtComputerName.Text = str_ComputerName
    End Sub
End Class
