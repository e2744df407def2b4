''' <summary>
''' About dialog that shows the row count of the shared gg_mytbl table and closes from its button.
''' </summary>
Public Class frmAbout

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblRowCount.Text = "Rowcount: " & gg_mytbl.Rows.Count
    End Sub
End Class
