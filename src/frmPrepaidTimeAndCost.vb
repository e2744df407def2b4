''' <summary>
''' Collects a prepaid product's minutes, cost, optional bandwidth limit and name, validates them,
''' and saves a new record through clsMDBConn. The bandwidth box and its label are visible only
''' while chklimitMB is checked; otherwise txtMB is held at 0 so the save still receives a number.
''' After a successful save, the caller's grid is refreshed, g_bl_shutdownJS is set and the dialog
''' closes, so myCaller must be assigned before OK is pressed.
''' </summary>
Public Class frmPrepaidTimeAndCost

    Public myCaller As frmPrepaidTimeCostMain

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtMinutes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.Leave
        If IsNumeric(txtMinutes.Text) Then
            Dim objGen As New ClsGeneral
            ' Minutes become whole seconds before formatting, e.g. "1.5" gives 90 seconds. A
            ' non-numeric entry clears the preview instead.
            txthhmmss.Text = objGen.hhmmssConverter(CInt(CDbl(txtMinutes.Text) * 60))
        Else
            txthhmmss.Text = ""
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If (txtMinutes.Text = "") Then
            MsgBox("Minutes required!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtMinutes.Text) Then
            MsgBox("Minutes must be numeric!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Exit Sub
        ElseIf (txtCost.Text = "") Then
            MsgBox("Cost required!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtCost.Text) Then
            MsgBox("Cost must be numeric!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Exit Sub
        ElseIf ((txtMB.Text = "") And txtMB.Visible = True) Then
            MsgBox("Bandwidth required!", MsgBoxStyle.Critical)
            txtMB.Focus()
            Exit Sub
        ElseIf (Not IsNumeric(txtMB.Text) And txtMB.Visible = True) Then
            MsgBox("Bandwidth must be numeric!", MsgBoxStyle.Critical)
            txtMB.Focus()
            Exit Sub
        ElseIf (txtProductName.Text = "") Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Exit Sub
        Else
            Dim objMDBConn As New clsMDBConn
            Dim blChek As Boolean
            ' Resetting hidden bandwidth to 0 keeps the CDbl conversion below from failing on
            ' leftover text.
            If txtMB.Visible = False Then
                txtMB.Text = 0
            End If
            ' Minutes are passed as seconds and megabytes as bytes: 2 minutes with a 5 MB limit
            ' become 120 and 5000000. The final argument is 1 when the limit applies and 0 when it
            ' does not.
            If chklimitMB.Checked Then
                blChek = objMDBConn.AddnewPrepaidtimeandcost(txtProductName.Text, CStr(CDbl(txtMinutes.Text)) * 60, "1", _
                                                             txtCost.Text, "Prepaid", g_str_employee, int_ShiftID, _
                                                             CStr(CDbl(txtMB.Text)) * 1000000, 1)
            Else
                blChek = objMDBConn.AddnewPrepaidtimeandcost(txtProductName.Text, CStr(CDbl(txtMinutes.Text)) * 60, "1", _
                                                             txtCost.Text, "Prepaid", g_str_employee, int_ShiftID, _
                                                             CStr(CDbl(txtMB.Text)) * 1000000, 0)
            End If

            ' If the save fails, the form stays open with the entries kept.
            If blChek = True Then
                myCaller.populateGrid()
                g_bl_shutdownJS = True
                Me.Close()
            End If


        End If
    End Sub


    Private Sub frmPrepaidTimeAndCost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This applies the checkbox's starting state, using the same visibility rule as
        ' chklimitMB_CheckedChanged.
        If chklimitMB.Checked = True Then
            txtMB.Visible = True
            lbllimitMB.Visible = True
        Else
            txtMB.Visible = False
            txtMB.Text = 0
            lbllimitMB.Visible = False
        End If
    End Sub

    Private Sub chklimitMB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklimitMB.CheckedChanged
        If chklimitMB.Checked = True Then
            txtMB.Visible = True
            lbllimitMB.Visible = True
            txtMB.Focus()
        Else
            txtMB.Visible = False
            txtMB.Text = 0
            lbllimitMB.Visible = False
            txtProductName.Focus()
        End If
    End Sub
End Class
