''' <summary>
''' Lists one PC's unpaid accounts in a grid and hands the selected row to frmSellDebtor for
''' payment. On load, populateGrid works out the PC name, fetches that PC's accounts and sets the
''' column order. The Enter-key and double-click handlers then read cells of the current row by
''' column position, so they rely on that order. Once the payment dialog closes, this form closes as
''' well.
''' </summary>
Public Class FrmUnpaidAcctsPC
    Dim int_DGrowcount As Integer
    Private Sub FrmUnpaidAcctsPC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateGrid()
    End Sub

    Public Sub populateGrid()
        Dim myClsMDBConn As New clsMDBConn
        Dim ds As DataSet

        Dim tbstyl As DataGridTableStyle
        Dim textcol1 As DataGridTextBoxColumn
        Dim textcol2 As DataGridTextBoxColumn
        Dim textcol3 As DataGridTextBoxColumn
        Dim textcol4 As DataGridTextBoxColumn
        Dim textcol5 As DataGridTextBoxColumn
        Dim textcol6 As DataGridTextBoxColumn
        Dim textcol7 As DataGridTextBoxColumn
        textcol1 = New DataGridTextBoxColumn
        textcol2 = New DataGridTextBoxColumn
        textcol4 = New DataGridTextBoxColumn
        textcol5 = New DataGridTextBoxColumn
        textcol6 = New DataGridTextBoxColumn
        textcol7 = New DataGridTextBoxColumn
        textcol3 = New DataGridTextBoxColumn
        tbstyl = New DataGridTableStyle()
        ' The style is used only when its MappingName matches the TableName of the bound table;
        ' otherwise the grid shows default columns and the positions the handlers read no longer
        ' hold.
        tbstyl.MappingName = "XXX"
        Dim str_pcname As String

        ' The first three characters of btn's Name are dropped, so a Name shorter than three
        ' characters makes Substring throw.
        str_pcname = btn.Name.Substring(3)
        str_pcname = myClsMDBConn.GetPCKnowingArrayPos(str_pcname)
        Me.Text = "Unpaid accounts (PCName:" & str_pcname & ")"
        ds = myClsMDBConn.getDSunpaidAcctsPCSpecific(str_pcname)
        With textcol1
            .MappingName = "PPassword"

            .HeaderText = "Password"
            .Width = 64
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textcol2
            .MappingName = "Timeused"

            .HeaderText = "Time used (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textcol4
            .MappingName = "AcctCreationTime"

            .HeaderText = "Account creation time"
            .Width = 130
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            ' hh is the 12-hour clock and no AM/PM part is shown, so 14:30 and 02:30 both display
            ' as 02:30.
            .Format = "ddd, dd-MMM-yy hh:mm"
        End With
        With textcol5
            .MappingName = "Customername"

            .HeaderText = "Customer name"
            .Width = 100
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With textcol6
            .MappingName = "Employee"

            .HeaderText = "Employee"
            .Width = 81
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With textcol7
            .MappingName = "ID"

            ' Width 0 hides the ID while keeping it at position 6, where the handlers read it.
            .Width = 0
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With textcol3
            .MappingName = "PCName"

            .HeaderText = "PC Name"
            .Width = 84
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With tbstyl.GridColumnStyles

            ' The add order, not the declaration order, sets the positions: 0 password, 1 PC name,
            ' 2 time used, 3 creation time, 4 customer, 5 employee, 6 ID.
            .Add(textcol1) 'password
            .Add(textcol3) 'PC name
            .Add(textcol2)
            .Add(textcol4)
            .Add(textcol5)
            .Add(textcol6)
            .Add(textcol7)
        End With
        ' Clearing first lets populateGrid run again on the same grid, because adding a second
        ' style with the same MappingName raises an exception.
        DataGrid1.TableStyles.Clear()

        DataGrid1.TableStyles.Add(tbstyl)

        int_DGrowcount = ds.Tables(0).Rows.Count
        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                ' Expand(-1) expands every row, and any exception it raises is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub

    'Loads frmselldebtor when pressed enter
    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        Dim form1 As frmSellDebtor
        Select Case e.KeyData
            Case Keys.Enter

                ' The row-count guard keeps CurrentCell from being read when nothing is listed.
                If int_DGrowcount > 0 Then
                    form1 = New frmSellDebtor
                    form1.myCaller = Me
                    form1.setMode("1pc")
                    ' Password from column 0, ID from column 6 and PC name from column 1 are all
                    ' set before ShowDialog.
                    form1.setPSWD(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) 'pswd textbox
                    form1.setTempDebtorsID(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6))
                    form1.Text = "Process payment (password-" & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & ";  PC Name-" & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1) & ")"
                    form1.setPCName(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1))
                    form1.ShowDialog()
                    ' ShowDialog blocks, so this form closes only after the payment dialog is
                    ' closed, whatever happened there.
                    Me.Close()
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Repeats the Enter-key steps, so a change to one handler needs the same change in the other.
    ''' </summary>
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        If int_DGrowcount > 0 Then
            Dim form1 As New frmSellDebtor
            form1.myCaller = Me
            form1.setMode("1pc")
            form1.setPSWD(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) 'pswd textbox
            form1.setTempDebtorsID(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6))
            form1.Text = "Process payment (password-" & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & ";  PC Name-" & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1) & ")"
            form1.setPCName(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1))
            form1.ShowDialog()
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate

    End Sub

End Class
