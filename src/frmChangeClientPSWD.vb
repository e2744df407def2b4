Imports EvdaRex.ClsGeneral
Imports EvdaRex.clsMDBConn
Public Class frmChangeClientPSWD 
    ''' <summary>
    ''' Holds the rows from getPCsForShuttingDown. Column 0 fills the combo and column 1 gives the
    ''' IP, and combo indexes match row indexes because items are added in row order.
    ''' </summary>
    Dim mytbl As New DataTable
    ''' <summary>
    ''' Progress value shown on each timer tick. It starts at 0 and rises by 25 per tick.
    ''' </summary>
    Private intBar As Integer

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If CombPCName.Text = "" Then
            MsgBox("PC Name required!", MsgBoxStyle.Critical)
            CombPCName.Focus()
            Exit Sub
        ElseIf Trim(txtPswd.Text) = "" Then
            MsgBox("Password required!", MsgBoxStyle.Critical)
            txtPswd.Focus()
            Exit Sub
        Else
            ' Nothing is sent here. The handler only starts Timer1 and fills the shared globals:
            ' the flag, IP, password and parameter "04".
            Timer1.Enabled = True
            ProgressBar1.Value = 10
            ProgressBar1.Visible = True
            g_bl_resetClientOverridePSWD = True
            g_strIpNumberTHREAD = Trim(txtIPAddress.Text)
            g_strClientOverridePSWD = Trim(txtPswd.Text)
            g_strparameterTHREAD = "04"
        End If


    End Sub
    Sub Fillform()
        Dim i As Integer
        Dim myclsMDBConn As New clsMDBConn
        Dim myClsGeneral As New ClsGeneral

        mytbl = myclsMDBConn.getPCsForShuttingDown

        'Combo box PC name
        For i = 0 To mytbl.Rows.Count - 1
            CombPCName.Items.Add(mytbl.Rows(i).Item(0))
        Next

        ' DropDownList blocks free typing, so the chosen text must come from a listed PC tied to a
        ' row of mytbl.
        CombPCName.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub
    Private Sub frmChangeClientPSWD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared on each load. Only btnOk sets it back to True.
        g_bl_resetClientOverridePSWD = False
        Fillform()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The ticks show 0, 25, 50, 75 and then 100. On that fifth tick the timer stops and the
        ' form closes, so the step to 125 is never displayed.
        ProgressBar1.Value = intBar
        If intBar = 100 Then
            Timer1.Enabled = False
            Me.Close()
        End If
        intBar += 25

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombPCName.SelectedIndexChanged
        ' Copies column 1 of the matching mytbl row into the IP box that btnOk later reads.
        txtIPAddress.Text = mytbl.Rows(CombPCName.SelectedIndex).Item(1)
    End Sub

    Sub SetGUI(ByVal strOkbtn As String, ByVal strCaption As String)
        ' Lets a caller reuse the form by changing its caption and OK-button text.
        Me.Text = strCaption
        btnOk.Text = strOkbtn
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub
End Class
