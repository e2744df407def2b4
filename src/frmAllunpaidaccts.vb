''' <summary>
''' Lists unpaid accounts in a grid and opens a payment dialog for the selected row when the user
''' presses Enter or double-clicks. populateGrid loads the data set, sets the column layout and
''' stores the row count, which both dialog handlers check before reading any cell. The handlers
''' read cells by column position, so they depend on the order in which populateGrid adds the column
''' styles. Admin users also see a button that deletes every unpaid account after confirmation and
''' then reloads the grid.
''' </summary>
Public Class frmAllunpaidaccts
    ''' <summary>
    ''' Row count from the last load; it stays zero until populateGrid runs, and it stops the dialog
    ''' from opening on an empty grid.
    ''' </summary>
    Dim int_DGrowcount As Integer
    Private Sub frmAllunpaidaccts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call populateGrid()
        ' UCase makes the check ignore case, so "admin" or "Admin" also shows the delete button.
        If UCase(g_str_employee) = "ADMIN" Then
            btnDelete.Visible = True
        Else
            btnDelete.Visible = False
        End If

    End Sub

    Public Sub populateGrid()

        Dim MDBConn As New clsMDBConn
        Dim ds As DataSet
        ' Create the column styles you will use to populate the DataGrid.
        Dim Col1 As New DataGridTextBoxColumn
        Dim Col2 As New DataGridTextBoxColumn
        Dim Col3 As New DataGridTextBoxColumn
        Dim Col4 As New DataGridTextBoxColumn
        Dim Col5 As New DataGridTextBoxColumn
        Dim Col6 As New DataGridTextBoxColumn
        Dim Col7 As New DataGridTextBoxColumn
        ' Create the DataGridTableStyle.
        Dim DGt As New DataGridTableStyle
        ' Code: specify the table to which to bind the DataGrid.
        DGt.MappingName = "XXX"


        ds = MDBConn.getDSunpaidAccts
        With Col1
            .MappingName = "PPassword"
            .HeaderText = "Password"
            .Width = 64
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With Col2
            .MappingName = "Timeused"
            .HeaderText = "Time used (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With Col3
            .MappingName = "AcctCreationTime"
            .HeaderText = "Account creation time"
            .Width = 130
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "ddd, dd-MMM-yy hh:mm"
        End With

        With Col4
            .MappingName = "Customername"
            .HeaderText = "Customer name"
            .Width = 100
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With

        With Col5
            .MappingName = "Employee"
            .HeaderText = "Employee"
            .Width = 81
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With

        With Col6
            .MappingName = "ID"
            ' A width of zero hides the ID from view but keeps it in the grid, so the handlers can
            ' still read it as column 6.
            .Width = 0
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With

        With Col7
            .MappingName = "PCName"
            .HeaderText = "PC Name"
            .Width = 84
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        ' Add order sets the column positions: 0 password, 1 PC name, 2 time used, 3 creation
        ' time, 4 customer, 5 employee, 6 ID. The handlers read cells 0, 1 and 6 by these
        ' positions, so reordering here changes what they pass on.
        With DGt.GridColumnStyles
            .Add(Col1)
            .Add(Col7)
            .Add(Col2)
            .Add(Col3)
            .Add(Col4)
            .Add(Col5)
            .Add(Col6)
        End With

        ' Clearing first stops a second style from being added when populateGrid runs again after
        ' a delete.
        Me.DataGrid1.TableStyles.Clear()
        Me.DataGrid1.TableStyles.Add(DGt)


        int_DGrowcount = ds.Tables(0).Rows.Count
        ' A row count is never negative, so the table is bound even when it has zero rows; this
        ' clears old rows from the grid after a delete.
        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                ' Expand(-1) expands every row, and any error it raises is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        Dim F As frmSellDebtor
        Select Case e.KeyData
            Case Keys.Enter
                ' Pressing Enter on an empty grid does nothing.
                If int_DGrowcount > 0 Then
                    F = New frmSellDebtor
                    F.mycaller2 = Me
                    F.setMode("AllPcs")

                    ' The dialog gets the password from column 0, the ID from column 6 and the PC
                    ' name from column 1; the title uses the same password and PC name cells.
                    F.setPSWD(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0))
                    F.setTempDebtorsID(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 6))

                    F.Text = "Process payment (password-" & Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0) & ";  PC Name-" & Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1) & ")"
                    F.setPCName(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1))
                    ' ShowDialog blocks until the payment form closes. mycaller2 gives that form a
                    ' reference back to this one.
                    F.ShowDialog()


                End If
        End Select

    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick

        Dim F As frmSellDebtor
        ' Same steps as the Enter key path, so a change to one path should also be made in the
        ' other.
        If int_DGrowcount > 0 Then
            F = New frmSellDebtor
            F.mycaller2 = Me
            F.setMode("AllPcs")
            F.setPSWD(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0))
            F.setTempDebtorsID(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 6))
            F.Text = "Process payment (password-" & Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0) & ";  PC Name-" & Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1) & ")"
            F.setPCName(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1))
            F.ShowDialog()
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim m_intSELECTION As MsgBoxResult
        m_intSELECTION = MsgBox("All unpaid accounts will be completely deleted and all postpay customers will be disruptively logged off, proceed?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical)

        ' Only Yes goes ahead; No leaves the data and the grid as they are.
        If m_intSELECTION = MsgBoxResult.Yes Then
            Dim MDBConn As New clsMDBConn
            MDBConn.DeleteAllUnpaidAcctsDebtor()
            ' Reloading refreshes both the grid and int_DGrowcount, so the handlers see the
            ' emptied table.
            Call populateGrid()
        End If

    End Sub

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
