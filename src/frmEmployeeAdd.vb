''' <summary>
''' Collects a username, full name and password for a new employee and saves them through clsMDBConn
''' only when none of the boxes is empty. A successful add refreshes the caller's grid and closes
''' the form; a failed one leaves the entries in place. myCaller must be set before OK is pressed.
''' </summary>
Public Class frmEmployeeAdd
    Public myCaller As frmEmployees

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim idbconn As clsMDBConn
        Dim badd As Boolean

        idbconn = New clsMDBConn
        If CheckIfboxesFilled() Then
            ' Arguments go in username, password, full name order, which differs from the order
            ' they are validated in.
            badd = idbconn.AddnewEmployee(txtUsername.Text, txtPaswd.Text, txtFullname.Text)
            If badd = True Then
                myCaller.populateGrid()
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fields are checked as username, full name, password; the first empty one gets a message and
    ''' focus, so only one error shows per attempt.
    ''' </summary>
    Public Function CheckIfboxesFilled() As Boolean
        If txtUsername.Text = "" Then
            MsgBox("Username required!", MsgBoxStyle.Critical)
            txtUsername.Focus()
            Return False
        End If

        If txtFullname.Text = "" Then
            MsgBox("Full name required!", MsgBoxStyle.Critical)
            txtFullname.Focus()
            Return False
        End If

        If txtPaswd.Text = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical)
            txtPaswd.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub frmAddNewContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
