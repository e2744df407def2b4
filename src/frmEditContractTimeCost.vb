''' <summary>
''' Edits the minutes, cost, data volume and product name of the row selected in the caller's grid.
''' Load fills the boxes from that row, and OK validates them, saves through clsMDBConn, repopulates
''' the caller's grid and closes. myCaller must be assigned before loading, and the grid's current
''' row must not change before OK, because both handlers read it.
''' </summary>
Public Class frmEditContractTimeCost
    Public myCaller As frmContractTimeCostMain

    Private Sub frmEditContractTimeCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcost.Text = "Cost (" & g_str_currency & "):"
        ' Column 5 holds seconds, so 90 becomes "1.5" minutes; Val returns 0 for non-numeric cell
        ' text instead of throwing.
        txtMinutes.Text = CStr(Val(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 5)) / 60)
        Dim clocaldata As New ClsGeneral
        ' Minutes go back to whole seconds for display; CInt rounds, so 1.5 minutes gives 90.
        txthhmmss.Text = clocaldata.hhmmssConverter(CInt(Val(txtMinutes.Text) * 60))
        txtMB.Text = CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 4))
        txtCost.Text = CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 2))
        txtProductName.Text = CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 0))
    End Sub

    Private Sub txtMinutes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.Leave
        If IsNumeric(txtMinutes.Text) Then
            Dim clocaldata As New ClsGeneral
            ' Reached only for numeric text, so Val and CInt get usable input; anything else
            ' clears the display.
            txthhmmss.Text = clocaldata.hhmmssConverter(CInt(Val(txtMinutes.Text) * 60))
        Else
            txthhmmss.Text = ""
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim idbConn As clsMDBConn
        Dim bEdited As Boolean

        idbConn = New clsMDBConn

        If CheckIfboxesFilled() Then
            ' Minutes go through as typed, not as seconds. Column 3 of the selected row identifies
            ' the record, and MB is scaled by 1,000,000, so 2.5 becomes "2500000". On False the
            ' form stays open.
            bEdited = idbConn.EditContractTimeandCost(txtMinutes.Text, txtCost.Text, txtProductName.Text, CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 3)), CStr(Val(txtMB.Text) * 1000000))
            If bEdited = True Then
                myCaller.populateGrid()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks only for empty boxes, in order, and focuses the first empty one; it does not check
    ''' that values are numeric.
    ''' </summary>
    Public Function CheckIfboxesFilled() As Boolean
        If txtMinutes.Text = "" Then
            MsgBox("Minutes required!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Return False
        End If

        If txtCost.Text = "" Then
            MsgBox("Cost required!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Return False
        End If

        If txtProductName.Text = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Return False
        End If

        Return True
    End Function
End Class
