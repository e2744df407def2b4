''' <summary>
''' Shows the change due in txtChange and makes it blink: the load handler sets dbl_BlinkState to
''' 0.5 and starts Timer1, and each tick swaps the box's colours. Callers set the amount with
''' displayChange before ShowDialog.
''' </summary>
Public Class frmChange
    Public dbl_BlinkState As Double
    Private Sub frmChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Change (" & g_str_currency & ")"
        'makes label blink
        dbl_BlinkState = 0.5
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The state alternates between 0.5 and 1, flipping the colours on each tick; any other
        ' value matches neither branch and stops the blinking.
        If dbl_BlinkState = 0.5 Then
            txtChange.ForeColor = Color.DarkBlue
            txtChange.BackColor = Color.White
            dbl_BlinkState += 0.5
            Timer1.Enabled = True
        Else
            If dbl_BlinkState = 1 Then
                txtChange.ForeColor = Color.White
                txtChange.BackColor = Color.DarkBlue
                dbl_BlinkState -= 0.5
                Timer1.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Formats to two decimals, so "2.5" shows "2.50".
    ''' </summary>
    Public Sub displayChange(ByVal strAmount As String)
        'displays change in text box with a label blink effect.
        txtChange.Text = Format((CDbl(strAmount)), "#0.00")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
