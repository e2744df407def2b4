''' <summary>
''' Removes bandwidth from the contract selected in the calling contracts grid. The text is checked
''' for empty and numeric input, a new balance is computed from the stored contract balance, and
''' RemoveMB records the change with the current employee and the entered user name. On success the
''' caller's grid is reloaded and its selection restored before this form closes.
''' </summary>
Public Class frmRemoveMB
    Public myCaller As frmContractsNew
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'check if there is letters written in the bandwidth textbox
        If Me.txtBtoremove.Text = "" Then
            MsgBox("Bandwidth to remove cannot  be empty!", MsgBoxStyle.Critical)
            Me.txtBtoremove.Focus()
        ElseIf Not IsNumeric(Me.txtBtoremove.Text) Then
            MsgBox("Bandwidth to remove must be numeric!", MsgBoxStyle.Critical)
            Me.txtBtoremove.Focus()
        Else
            Dim myMDBConn As New clsMDBConn
            Dim mybalanceb As Double
            Dim mycontractsbandwidth As Double
            Dim myflag As Boolean, mysecondsbalance As Integer
            Dim myid As String

            ' The amount is negated so RemoveMB receives the change as a reduction.
            mycontractsbandwidth = -CDbl(Me.txtBtoremove.Text)
            ' The seventh cell of the caller's current row holds the contract ID.
            myid = myCaller.DataGridView1.CurrentRow.Cells(6).Value

            mysecondsbalance = myMDBConn.getSecondsBalanceContract(CInt(myid))
            ' The stored balance is divided by 1,000,000 before the negative amount is added:
            ' removing 200 from a stored 1,500,000,000 gives -200 + 1500 = 1300.
            mybalanceb = (mycontractsbandwidth + (myMDBConn.getMBBalanceContract(CInt(myid)) / (1000 * 1000)))
            myflag = myMDBConn.RemoveMB(CInt(myid), "Adjusting bandwidth", 0, 0, mysecondsbalance, g_str_employee, Me.txtusername.Text, mycontractsbandwidth, mybalanceb)

            If myflag = True Then
                myCaller.PopulateGridView()
                myCaller.Selectrow()
                Me.Close()
            Else
                MsgBox("Action failed!", MsgBoxStyle.Critical)
            End If

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub txtBtoremove_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBtoremove.TextChanged
        If IsNumeric(Me.txtBtoremove.Text) Then
            ' Live preview of the remaining balance: current 500 minus 120 shows 380; non-numeric
            ' input leaves the preview unchanged.
            Me.txtBBalance.Text = CStr(Val(Me.txtcurrentB.Text) - Val(Me.txtBtoremove.Text))
        End If
    End Sub
End Class
