''' <summary>
''' Collects a new customer's details, checks that every required box is filled, and saves them
''' through clsMDBConn.AddnewContract. The caller must set myCaller to the opening frmContractsNew
''' before OK is pressed, because a successful save uses it to record the trimmed username,
''' repopulate its grid and select a row. The check boxes only decide the fifth (chkActive) and
''' eighth (chkControlBandwidth) arguments, each "1" or "0", while the fourth is always "0". The
''' form stays open when validation fails or the save returns False.
''' </summary>
Public Class frmAddNewContract

    'This  form is used to add new account to the database
    Public myCaller As frmContractsNew

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Dim myconn As New clsMDBConn()
        Dim successful As Boolean

        ' Nothing is saved unless validation passes; the box that fails has already shown a
        ' message and taken focus.
        If CheckIfboxesFilled() Then

            'Code to add new account  in the database
            If chkActive.Checked = True Then
                ' Example: Active checked and bandwidth unchecked sends "1" as the fifth argument
                ' and "0" as the eighth. Only the username is trimmed; the other fields go as
                ' typed.
                If chkControlBandwidth.Checked = True Then
                    successful = myconn.AddnewContract(Me.txtFirstName.Text, Me.txtLastName.Text, Trim(Me.txtUsername.Text), "0", "1", g_str_employee, Me.txtPswd.Text, "1", Me.txtemail.Text, Me.txtphoneno.Text, Me.txtaddress.Text)
                Else
                    successful = myconn.AddnewContract(Me.txtFirstName.Text, Me.txtLastName.Text, Trim(Me.txtUsername.Text), "0", "1", g_str_employee, Me.txtPswd.Text, "0", Me.txtemail.Text, Me.txtphoneno.Text, Me.txtaddress.Text)
                End If
            Else
                If chkControlBandwidth.Checked = True Then
                    successful = myconn.AddnewContract(Me.txtFirstName.Text, Me.txtLastName.Text, Trim(Me.txtUsername.Text), "0", "0", g_str_employee, Me.txtPswd.Text, "1", Me.txtemail.Text, Me.txtphoneno.Text, Me.txtaddress.Text)
                Else
                    successful = myconn.AddnewContract(Me.txtFirstName.Text, Me.txtLastName.Text, Trim(Me.txtUsername.Text), "0", "0", g_str_employee, Me.txtPswd.Text, "0", Me.txtemail.Text, Me.txtphoneno.Text, Me.txtaddress.Text)
                End If
            End If

            'To update the DataGrid
            If successful = True Then
                ' setStudentNumber runs before the grid refresh and row selection that follow; a
                ' failed save skips all three and the message.
                myCaller.setStudentNumber(Trim(Me.txtUsername.Text))
                myCaller.PopulateGridView()
                myCaller.SelectRowBasedOnStudentNo()
                MsgBox("Customer details were successfully captured!" & vbLf & " You can now proceed to sell time to the customer before he/she can log onto any of your client PC's.", MsgBoxStyle.Exclamation)
                Me.Close()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks the boxes in a fixed order and stops at the first one that is empty or whitespace
    ''' only. The password is checked trimmed but saved untrimmed.
    ''' </summary>
    Public Function CheckIfboxesFilled() As Boolean
        If Trim(Me.txtFirstName.Text) = "" Then
            MsgBox("First name required!", MsgBoxStyle.Critical)
            Me.txtFirstName.Focus()
            Return False
        ElseIf Trim(Me.txtLastName.Text) = "" Then
            MsgBox("Last name required!", MsgBoxStyle.Critical)
            Me.txtLastName.Focus()
            Return False
        ElseIf Trim(Me.txtUsername.Text) = "" Then
            MsgBox("Username required!", MsgBoxStyle.Critical)
            Me.txtUsername.Focus()
            Return False
        ElseIf Trim(Me.txtPswd.Text) = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical)
            Me.txtPswd.Focus()
            Return False
        ElseIf Trim(Me.txtemail.Text) = "" Then
            MsgBox("Email required!", MsgBoxStyle.Critical)
            Me.txtemail.Focus()
            Return False
        ElseIf Trim(Me.txtphoneno.Text) = "" Then
            MsgBox("Phone number required!", MsgBoxStyle.Critical)
            Me.txtphoneno.Focus()
            Return False
        ElseIf Trim(Me.txtaddress.Text) = "" Then
            MsgBox("Address required!", MsgBoxStyle.Critical)
            Me.txtaddress.Focus()
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub frmAddNewContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
