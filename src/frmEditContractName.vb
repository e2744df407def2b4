' Edits the record selected in the caller's grid. On load, Fillboxes copies that row's cells into
' the text boxes and the two check boxes. On OK, the boxes are validated and sent with two key
' cells of the same row to clsMDBConn.EditContracts; on success the caller repopulates and
' reselects its grid and the dialog closes. myCaller must be set before the form loads, because
' both the load and the save read its DataGridView1.CurrentRow.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class frmEditContractName
    ''' <summary>
    ''' Must be assigned before the form is shown, since Fillboxes dereferences it during Load.
    ''' </summary>
    Public myCaller As frmContractsNew

    Private Sub frmEditContractName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load values.
        Fillboxes()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click


        Dim iStudentConnObj As New clsMDBConn
        Dim bl_editedok As Boolean

        ' On a false result the validator has already shown a message and focused the blank box,
        ' so returning leaves the dialog open for correction.
        If CheckIfboxesFilled() = True Then

            ' The four calls differ only in two flag strings: the fifth argument is "1" when
            ' chkActive is checked and the ninth is "1" when chkControlBandwidth is checked, while
            ' the fourth is "0" in every branch. For example, active checked with bandwidth
            ' unchecked sends "0", "1" and then "0". Cells(6) and Cells(0) of the caller's current
            ' row are read at click time and passed through unchanged.
            If (chkActive.Checked = True) Then
                If chkControlBandwidth.Checked = True Then
                    bl_editedok = iStudentConnObj.EditContracts(Me.txtFirstName.Text, Me.txtLastName.Text, _
                                      Trim(txtUsername.Text), "0", "1", myCaller.DataGridView1.CurrentRow.Cells(6).Value, g_str_employee, Me.txtPswd.Text, "1", myCaller.DataGridView1.CurrentRow.Cells(0).Value, txtemail.Text, txtphoneno.Text, txtaddress.Text)
                Else
                    bl_editedok = iStudentConnObj.EditContracts(Me.txtFirstName.Text, Me.txtLastName.Text, _
                                      Trim(txtUsername.Text), "0", "1", myCaller.DataGridView1.CurrentRow.Cells(6).Value, g_str_employee, Me.txtPswd.Text, "0", myCaller.DataGridView1.CurrentRow.Cells(0).Value, txtemail.Text, txtphoneno.Text, txtaddress.Text)
                End If

            Else
                If chkControlBandwidth.Checked = True Then
                    bl_editedok = iStudentConnObj.EditContracts(Me.txtFirstName.Text, Me.txtLastName.Text, _
                                     Trim(txtUsername.Text), "0", "0", myCaller.DataGridView1.CurrentRow.Cells(6).Value, g_str_employee, Me.txtPswd.Text, "1", myCaller.DataGridView1.CurrentRow.Cells(0).Value, txtemail.Text, txtphoneno.Text, txtaddress.Text)
                Else
                    bl_editedok = iStudentConnObj.EditContracts(Me.txtFirstName.Text, Me.txtLastName.Text, _
                                      Trim(txtUsername.Text),
                                      "0", "0",
                                      myCaller.DataGridView1.CurrentRow.Cells(6).Value,
                                      g_str_employee, Me.txtPswd.Text, "0", myCaller.DataGridView1.CurrentRow.Cells(0).Value, txtemail.Text, txtphoneno.Text, txtaddress.Text)
                End If

            End If

            ' A failed edit gives no message here and keeps the dialog open; only success closes
            ' it.
            If bl_editedok = True Then

                ' The student number is set before the grid is repopulated so that
                ' SelectRowBasedOnStudentNo can find the edited row again. It receives the
                ' username box, which Fillboxes loaded from Cells(0).
                myCaller.setStudentNumber(Me.txtUsername.Text)
                myCaller.PopulateGridView()

                myCaller.SelectRowBasedOnStudentNo()
                Me.Close()
            End If

        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Column mapping: Cells 0, 1, 2, 8, 11, 12 and 13 fill username, first name, last name,
    ''' password, email, phone and address. Cells(5) and Cells(10) drive the check boxes. Each cell
    ''' used must hold a value convertible to text.
    ''' </summary>
    Sub Fillboxes()

        txtFirstName.Text = myCaller.DataGridView1.CurrentRow.Cells(1).Value
        txtLastName.Text = myCaller.DataGridView1.CurrentRow.Cells(2).Value
        txtUsername.Text = myCaller.DataGridView1.CurrentRow.Cells(0).Value
        txtemail.Text = myCaller.DataGridView1.CurrentRow.Cells(11).Value
        txtphoneno.Text = myCaller.DataGridView1.CurrentRow.Cells(12).Value
        txtaddress.Text = myCaller.DataGridView1.CurrentRow.Cells(13).Value

        ' Only the exact text "1" checks a box; any other value unchecks it. The bandwidth box is
        ' set from Cells(10) identically in both branches, so only chkActive depends on Cells(5).
        If (myCaller.DataGridView1.CurrentRow.Cells(5).Value = "1") Then
            chkActive.Checked = True
            If (myCaller.DataGridView1.CurrentRow.Cells(10).Value = "1") Then
                chkControlBandwidth.Checked = True
            Else
                chkControlBandwidth.Checked = False

            End If
        Else
            chkActive.Checked = False
            If (myCaller.DataGridView1.CurrentRow.Cells(10).Value = "1") Then
                chkControlBandwidth.Checked = True
            Else
                chkControlBandwidth.Checked = False

            End If

        End If
        txtPswd.Text = myCaller.DataGridView1.CurrentRow.Cells(8).Value

    End Sub

    Private Sub txtFirstName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged

    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged

    End Sub

    Private Sub chkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged

    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFurtherID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' Checks seven boxes in a fixed order and stops at the first blank one. Trimming means
    ''' whitespace-only text counts as blank. If email and phone are both blank, only the email
    ''' message appears and focus goes to txtemail. The password is checked trimmed but saved as
    ''' typed, whereas the username is saved trimmed.
    ''' </summary>
    Function CheckIfboxesFilled() As Boolean
        'check first name
        If Trim(txtFirstName.Text) = "" Then
            MsgBox("First name required!", MsgBoxStyle.Critical + vbOKOnly)
            txtFirstName.Focus()
            Return False
        End If

        'check last name
        If Trim(txtLastName.Text) = "" Then
            MsgBox("Last name required!", MsgBoxStyle.Critical + vbOKOnly)
            txtLastName.Focus()
            Return False
        End If

        'check username
        If Trim(txtUsername.Text) = "" Then
            MsgBox("Username required!", MsgBoxStyle.Critical + vbOKOnly)
            txtUsername.Focus()
            Return False
        End If

        'check pswd
        If Trim(txtPswd.Text) = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical + vbOKOnly)
            txtPswd.Focus()
            Return False
        End If

        'check email
        If Trim(txtemail.Text) = "" Then
            MsgBox("Email required!", MsgBoxStyle.Critical + vbOKOnly)
            txtemail.Focus()
            Return False
        End If
        'check phoneno
        If Trim(txtphoneno.Text) = "" Then
            MsgBox("Phone number required!", MsgBoxStyle.Critical + vbOKOnly)
            txtphoneno.Focus()
            Return False
        End If

        'check address
        If Trim(txtaddress.Text) = "" Then
            MsgBox("Address required!", MsgBoxStyle.Critical + vbOKOnly)
            txtaddress.Focus()
            Return False
        End If

        ' Reached only when all seven boxes contain non-whitespace text.
        Return True

    End Function
End Class
