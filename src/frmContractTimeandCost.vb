' Dialog for adding a contract time-and-cost record. Leaving the minutes box shows the time as
' H:M:S, and OK checks the fields in order, stopping at the first failure. It then stores the
' minutes as seconds and the MB as bytes through clsMDBConn. On success it refreshes the grid
' through myCaller, which must be set before OK is clicked.
Imports System.Data.SqlClient
Imports System.Math

Public Class frmContractTimeandCost

    Public myCaller As frmContractTimeCostMain

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub txtMinutes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.Leave
        If IsNumeric(txtMinutes.Text) = True Then
            Dim o_ClsGeneral As New ClsGeneral
            ' Minutes are converted to seconds before formatting; for example, 1.5 becomes 90.
            txthhmmss.Text = o_ClsGeneral.hhmmssConverter(CDbl(txtMinutes.Text) * 60)
        Else
            txthhmmss.Text = ""
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Each click shows at most one message and focuses the first invalid box: minutes, then
        ' MB, cost and product name.
        If txtMinutes.Text = "" Then
            MsgBox("Minutes required!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Exit Sub
        End If
        If IsNumeric(txtMinutes.Text) = False Then
            MsgBox("Minutes must be numeric!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Exit Sub
        End If
        If txtMB.Text = "" Then
            MsgBox("MB required!", MsgBoxStyle.Critical)
            txtMB.Focus()
            Exit Sub
        End If
        If IsNumeric(txtMB.Text) = False Then
            MsgBox("MB must be numeric!", MsgBoxStyle.Critical)
            txtMB.Focus()
            Exit Sub
        End If
        If txtCost.Text = "" Then
            MsgBox("Cost required!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Exit Sub
        End If
        If IsNumeric(txtCost.Text) = False Then
            MsgBox("Cost must be numeric!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Exit Sub
        End If
        If txtProductName.Text = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Exit Sub
        End If

        Dim o_mdbconn As New clsMDBConn
        Dim bb As Boolean
        ' For example, 2.5 minutes becomes 150 seconds and 2 MB becomes 2 × 1000 × 1000 =
        ' 2,000,000 bytes, using decimal megabytes.
        bb = o_mdbconn.AddnewContracttimeandcost(txtProductName.Text, CDbl(txtMinutes.Text) * 60, "1", txtCost.Text, "Contract", g_str_employee, int_ShiftID, CDbl(txtMB.Text) * (1000 * _
        1000))

        ' If the add reports failure, the dialog stays open with its input.
        If bb = True Then
            myCaller.populateGrid()
            Me.Close()
        End If
    End Sub

    Private Sub frmContractTimeandCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The label shows the same global currency text as the grid's cost header.
        lblcost.Text = "Cost(" & g_str_currency & "):"
    End Sub
End Class
