''' <summary>
''' Edits the prepaid time-and-cost row currently selected in the caller's grid. On load it fills
''' the minutes, cost, product name and optional MB-limit boxes from that row and shows a hh:mm:ss
''' preview of the minutes. On OK it checks the boxes, saves through clsMDBConn and, if the save
''' succeeds, refreshes the caller's grid and closes. myCaller must be set before the form loads,
''' because Load, OK and the checkbox handler all read DataGrid1's current row through it.
''' </summary>
Public Class frmPrepaidContractTimeEdit

    Public myCaller As frmPrepaidTimeCostMain
    Private Sub frmEditContractTimeCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column 5 is divided by 60 for the minutes box, so 5400 shows as 90; the next conversion
        ' multiplies by 60 again.
        txtMinutes.Text = Val(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 5)) / 60
        Dim objGeneral As ClsGeneral = New ClsGeneral
        txthhmmss.Text = objGeneral.hhmmssConverter(CInt(Val(txtMinutes.Text) * 60))
        txtCost.Text = myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 2)
        txtProductName.Text = myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 0)

        ' A numeric column 4 means a limit exists; otherwise the MB box is zeroed and hidden.
        If IsNumeric(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 4)) Then
            txtMB.Text = myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 4)
            chklimitMB.Checked = True
            txtMB.Visible = True
            lbllimitMB.Visible = True
        Else
            txtMB.Text = 0
            txtMB.Visible = False
            lbllimitMB.Visible = False
            chklimitMB.Checked = False
        End If
    End Sub

    Private Sub txtMinutes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinutes.Leave
        If IsNumeric(txtMinutes.Text) = True Then
            Dim objGeneral As ClsGeneral = New ClsGeneral
            ' CInt rounds the product, so 1.5 minutes is passed as 90.
            txthhmmss.Text = objGeneral.hhmmssConverter(CInt(Val(txtMinutes.Text) * 60))
        Else
            txthhmmss.Text = ""
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim bln_Edit As Boolean

        Dim objMDBConn As clsMDBConn = New clsMDBConn
        If CheckIfboxesFilled() Then
            If chklimitMB.Checked Then
                ' The MB entry is scaled by 1,000,000, so 2.5 becomes "2500000". The last argument
                ' is 1 or 0 to match the checkbox, and the MB value is sent either way.
                bln_Edit = objMDBConn.EditPrepaidTimeandCost(txtMinutes.Text, txtCost.Text, txtProductName.Text, CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 3)), CStr(Val(txtMB.Text) * 1000000), 1)
            Else
                bln_Edit = objMDBConn.EditPrepaidTimeandCost(txtMinutes.Text, txtCost.Text, txtProductName.Text, CStr(myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 3)), CStr(Val(txtMB.Text) * 1000000), 0)
            End If
            ' If the save fails, the form stays open with its edits.
            If bln_Edit = True Then
                myCaller.populateGrid()
                g_bl_shutdownJS = True
                Me.Close()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Stops at the first empty box in the order minutes, cost, product name and focuses it; it
    ''' checks only emptiness, not numbers.
    ''' </summary>
    Public Function CheckIfboxesFilled() As Boolean
        If txtMinutes.Text = "" Then
            MsgBox("Minutes required!", MsgBoxStyle.Critical)
            txtMinutes.Focus()
            Return False
        ElseIf txtCost.Text = "" Then
            MsgBox("Cost required!", MsgBoxStyle.Critical)
            txtCost.Focus()
            Return False
        ElseIf txtProductName.Text = "" Then
            MsgBox("Username required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub chklimitMB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklimitMB.CheckedChanged
        If chklimitMB.Checked = True Then
            lbllimitMB.Visible = True
            txtMB.Visible = True
            ' Both branches reload column 4, so toggling the checkbox discards a typed MB value.
            txtMB.Text = myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 4)
        Else
            lbllimitMB.Visible = False
            txtMB.Visible = False
            txtMB.Text = myCaller.DataGrid1.Item(myCaller.DataGrid1.CurrentCell.RowNumber, 4)
        End If
    End Sub
End Class
