' A setup dialog that edits the computer name, IP address and position stored for one numbered
' button. The caller passes the button number to setButtonNo before the form loads. Loading reads
' the stored values through clsMDBConn, and saving validates the fields and writes them back.
' After a successful write, the button caption is reread and the dialog closes.
Imports System.Data.OleDb
Public Class FrmSetup
    ''' <summary>
    ''' Button number; prefixed with "btn", it forms the record key for both the load and the save,
    ''' so it must be set before Load fires.
    ''' </summary>
    Dim g_StrMybutton As String
    Public mycaller As Form1
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        save()
    End Sub
    Private Sub txtPCName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPCName.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                save()
            Case Keys.Escape
                Me.Close()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order; the first failure shows a message, focuses its field and
    ''' returns without writing anything.
    ''' </summary>
    Sub save()
        If Trim(txtPCName.Text) = "" Then
            MsgBox("Computer name required!", MsgBoxStyle.Critical)
            txtPCName.Focus()
            Exit Sub
        End If
        If Trim(txtIPAddress.Text) = "" Then
            MsgBox("IP Address required!", MsgBoxStyle.Critical)
            txtIPAddress.Focus()
            Exit Sub
        End If


        ' Anything IsNumeric accepts passes here, so an empty position fails.
        If IsNumeric(txtPosition.Text) = False Then
            MsgBox("Position must be numeric", MsgBoxStyle.Critical)
            txtPosition.Focus()
            Exit Sub
        End If


        'check that there are no spaces
        If Trim(txtPCName.Text).Contains(" ") = True Then
            MsgBox("No spaces required!", MsgBoxStyle.Critical)
            txtPCName.Focus()
            Exit Sub
        End If

        Dim x As Boolean
        Dim objstatus As New clsMDBConn
        ' Name and IP are trimmed but position is passed as typed; a False result is reported to
        ' the user as a duplicate PC name.
        x = objstatus.updatePCNameandPosition(Trim(txtPCName.Text), txtPosition.Text, "btn" & g_StrMybutton, Trim(txtIPAddress.Text))
        If x = True Then
            Dim obj1 As New clsMDBConn
            ' The caption comes from what was stored, not from the textbox.
            btn.Text = obj1.GetPCKnowingArrayPos(g_StrMybutton)
            Me.Close()
        Else
            MsgBox("Saving failed because PC Name already exits!", MsgBoxStyle.Critical)
        End If
    End Sub
    Private Sub txtPosition_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                save()
            Case Keys.Escape
                Me.Close()
            Case Else
        End Select
    End Sub

    Private Sub FrmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loadfields()
    End Sub
    Sub Loadfields()
        Dim y As String()
        Dim objInfo As New clsMDBConn
        y = objInfo.getPCNameandPosition("btn" & g_StrMybutton)
        ' A first element of "false" means no stored record, and the fields keep their designer
        ' values; otherwise element 1 is position and element 2 is the IP.
        If y(0) <> "false" Then
            txtPCName.Text = y(0)
            txtIPAddress.Text = y(2)
            txtPosition.Text = y(1)
            ' An empty stored position is shown as 0, so an immediate save passes the numeric
            ' check.
            If txtPosition.Text = "" Then txtPosition.Text = "0"
        End If
    End Sub
    Public Sub setButtonNo(ByVal str_mybutton As String)
        g_StrMybutton = str_mybutton
    End Sub

End Class
