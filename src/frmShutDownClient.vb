''' <summary>
''' Picks one PC from the table that getPCsForShuttingDown returns and hands its address to the
''' caller. Load clears g_bl_ShutDownPCs and fills the list with column 0. Choosing a name copies
''' column 1 of the same row into the address box. OK then stores that address in
''' g_strIpNumberTHREAD and sets the flag. SetGUI retitles the dialog and its OK button.
''' </summary>
Public Class frmShutDownClient
    Dim mytbl As New DataTable

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If CombPCName.Text = "" Then
            MsgBox("PC Name required!", MsgBoxStyle.Critical)
            CombPCName.Focus()
            Exit Sub
        End If
        ' The caller sets g_strparameterTHREAD (01, 02 or 03) and sends the command.
        g_strIpNumberTHREAD = Trim(txtIPAddress.Text)
        g_bl_ShutDownPCs = True
        Me.Close()

    End Sub
    Sub Fillform()
        Dim i As Integer
        Dim myclsMDBConn As New clsMDBConn

        mytbl = myclsMDBConn.getPCsForShuttingDown

        'Combo box PC name
        For i = 0 To mytbl.Rows.Count - 1
            CombPCName.Items.Add(mytbl.Rows(i).Item(0))
        Next

        ' With DropDownList, no text can be typed, so the name is always a table entry and its
        ' index matches a row.
        CombPCName.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub
    Private Sub frmShutDownClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_bl_ShutDownPCs = False
        Fillform()

    End Sub

    Private Sub CombPCName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombPCName.SelectedIndexChanged
        ' The combo index equals the row index because the items were added in row order, starting
        ' at row 0.
        txtIPAddress.Text = mytbl.Rows(CombPCName.SelectedIndex).Item(1)
    End Sub

    Sub SetGUI(ByVal strOkbtn As String, ByVal strCaption As String)
        Me.Text = strCaption
        btnOk.Text = strOkbtn
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
