' Shows contract records and lets an operator act on a selected one. Two grids are filled from
' clsMDBConn.getDSContractNames: PopulateGridView fills DataGridView1 cell by cell on load, and
' SearchforUsername searches that grid. populateGrid binds the DataGrid1 grid, and every action
' button reads the username (column 0) and other values from DataGrid1's current row. Edit, add,
' sell, history and bandwidth removal open modal forms. Delete and the eight reset buttons call
' clsMDBConn and rebind DataGrid1 through populateGrid only when the call reports success.
' CheckBox1 shows or hides the reset buttons and resizes the form.
Imports System.Data.OleDb

Public Class frmContracts
    Public int_mycurrentrow As Long = 1
    Public ccounter As Integer
    Public str_studentnumber As String

    ''' <summary>
    ''' The form always opens with the reset buttons hidden, which also sets its height to 420.
    ''' </summary>
    Private Sub frmContracts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateGridView()
        hideResetButtons()
    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView1 from scratch: it clears rows and columns first, so repeated calls
    ''' never stack duplicate columns. Cells are later written by position, so the order of the
    ''' Columns.Add calls below must match the cell indices used in the loop.
    ''' </summary>
    Public Sub PopulateGridView()
        Dim myContracts As New clsMDBConn
        Dim myDS As New DataSet
        Dim counter As Integer
        Dim myrows As Integer
        Dim myminutes, myhours, myseconds As Long

        Dim mybalanceseconds As Long
        ' The grid is display only. Edits happen through the other forms and clsMDBConn.
        DataGridView1.ReadOnly = True
        myDS = myContracts.getDSContractNames

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        DataGridView1.Columns.Add("username", "Username")
        DataGridView1.Columns("username").Width = 90
        DataGridView1.Columns.Add("firstname", "First Name")
        DataGridView1.Columns("firstname").Width = 90
        DataGridView1.Columns.Add("lastname", "Last Name")
        DataGridView1.Columns("lastname").Width = 90
        DataGridView1.Columns.Add("furtherid", "Further ID")
        DataGridView1.Columns("furtherid").Width = 80
        DataGridView1.Columns.Add("minutes", "Balance H:M:S")
        DataGridView1.Columns("minutes").Width = 110
        DataGridView1.Columns.Add("active", "Active")
        DataGridView1.Columns.Add("id", "ID")
        DataGridView1.Columns("id").Visible = False
        DataGridView1.Columns.Add("employee", "Employee")
        DataGridView1.Columns("employee").Width = 90
        ' The password value is loaded into a hidden column, so it stays in the row but is not
        ' displayed.
        DataGridView1.Columns.Add("ppassword", "xxx")
        DataGridView1.Columns("ppassword").Visible = False
        DataGridView1.Columns.Add("MBytesBalance", "Balance (MB)")
        DataGridView1.Columns("MBytesBalance").Width = 90

        ' The checkbox column is added last, so it becomes cell index 10 and receives data column
        ' 14 in the loop.
        Dim Limitbandwidth As New DataGridViewCheckBoxColumn()
        DataGridView1.Columns.Add(Limitbandwidth)
        Limitbandwidth.HeaderText = "Limit bandwidth"
        Limitbandwidth.Name = "Limitbandwidth"

        ' The count comes from the first table, while values are read from the table named "XXX".
        ' The dataset is expected to have "XXX" as its first table.
        myrows = myDS.Tables(0).Rows.Count

        ' When bl_licenced is False, the grid is capped at 20 rows. For example, 25 records show
        ' 20 rows and the label reads "20 Customers". Otherwise every record is shown.
        If bl_licenced = False And myrows > 20 Then
            myrows = 20
        Else
            myrows = myDS.Tables(0).Rows.Count
        End If

        lblCustomerCount.Text = myrows.ToString & " Customers"

        For counter = 0 To myrows - 1
            DataGridView1.Rows.Add()
            DataGridView1.Rows(counter).Cells(0).Value = myDS.Tables("XXX").Rows(counter)(0)
            DataGridView1.Rows(counter).Cells(1).Value = myDS.Tables("XXX").Rows(counter)(1)
            DataGridView1.Rows(counter).Cells(2).Value = myDS.Tables("XXX").Rows(counter)(2)
            DataGridView1.Rows(counter).Cells(3).Value = myDS.Tables("XXX").Rows(counter)(3)
            ' Data column 4 holds a balance in seconds, which is split into hours, minutes and
            ' seconds with Fix. For example, 3725 gives 1 hour, Fix(125/60)=2 minutes and 5
            ' seconds, shown as "01:02:05". Format "00" only pads to two digits, so 360000 seconds
            ' shows as "100:00:00".
            mybalanceseconds = myDS.Tables("XXX").Rows(counter)(4)
            myhours = Fix(mybalanceseconds / 3600)
            myminutes = Fix((mybalanceseconds - (myhours * 3600)) / 60)
            myseconds = (mybalanceseconds - (myhours * 3600) - (myminutes * 60))
            DataGridView1.Rows(counter).Cells(4).Value = Microsoft.VisualBasic.Format(myhours, "00") & ":" & Microsoft.VisualBasic.Format(myminutes, "00") & ":" & Microsoft.VisualBasic.Format(myseconds, "00")
            ' Grid cells 5 to 10 take data columns 9 to 14. Data columns 5 to 8 are not shown in
            ' this grid.
            DataGridView1.Rows(counter).Cells(5).Value = myDS.Tables("XXX").Rows(counter)(9)
            DataGridView1.Rows(counter).Cells(6).Value = myDS.Tables("XXX").Rows(counter)(10)
            DataGridView1.Rows(counter).Cells(7).Value = myDS.Tables("XXX").Rows(counter)(11)
            DataGridView1.Rows(counter).Cells(8).Value = myDS.Tables("XXX").Rows(counter)(12)
            DataGridView1.Rows(counter).Cells(9).Value = myDS.Tables("XXX").Rows(counter)(13)
            DataGridView1.Rows(counter).Cells(10).Value = myDS.Tables("XXX").Rows(counter)(14)
        Next

    End Sub
    ''' <summary>
    ''' Binds DataGrid1 directly to the first table of a fresh dataset and styles it with a
    ''' DataGridTableStyle. Each column style is matched to a data column by its MappingName. Every
    ''' reset and delete handler calls this method to show updated balances.
    ''' </summary>
    Public Sub populateGrid()
        Dim myContracts As New clsMDBConn
        Dim myDS As New DataSet
        Dim TextBoxUsername As New DataGridTextBoxColumn
        Dim TextBoxFName As New DataGridTextBoxColumn
        Dim TextBoxLName As New DataGridTextBoxColumn
        Dim TextBoxFID As New DataGridTextBoxColumn
        Dim TextBoxMinutes As New DataGridTextBoxColumn
        Dim TextBoxActive As New DataGridTextBoxColumn
        Dim TextBoxID As New DataGridTextBoxColumn
        Dim TextBoxEmployee As New DataGridTextBoxColumn
        Dim TextBoxPassword As New DataGridTextBoxColumn
        Dim TextBoxmbytesBalance As New DataGridTextBoxColumn

        Dim MyGridBoolColumn As New DataGridBoolColumn
        Dim ts1 As New DataGridTableStyle

        ' The style only takes effect when the bound table's TableName is "XXX". Any other name
        ' shows the grid with default columns.
        ts1.MappingName = "XXX"

        myDS = myContracts.getDSContractNames

        With TextBoxUsername
            .MappingName = "User Name"
            .HeaderText = "User Name"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With TextBoxFName
            .MappingName = "First Name"
            .HeaderText = "First Name"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With TextBoxLName
            .MappingName = "Last Name"
            .HeaderText = "Last Name"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
        End With
        With TextBoxFID
            .MappingName = "Further ID"
            .HeaderText = "Further ID"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
        End With

        With TextBoxMinutes
            .MappingName = "Minutes"
            .HeaderText = "Balance (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With TextBoxActive
            .MappingName = "AActive"
            .HeaderText = "Active"
        End With

        With TextBoxID
            .MappingName = "ID"
            .HeaderText = "ID"
            ' A width of 0 keeps the ID column bound but invisible. The same applies to PPassword
            ' below.
            .Width = 0
        End With

        With TextBoxEmployee
            .MappingName = "Employee"
            .HeaderText = "Employee"
            .Width = 90
        End With

        With TextBoxPassword
            .MappingName = "PPassword"
            .HeaderText = "XXX"
            .Width = 0
        End With

        With TextBoxmbytesBalance
            .MappingName = "MBytesBalance"
            .HeaderText = "Balance (MB)"
            .Width = 100
            ' Megabyte balances show one decimal place, so 12.345 displays as "12.3" and 0 as
            ' "0.0".
            .Format = "#0.0"
        End With

        ' BOOL

        With MyGridBoolColumn
            .MappingName = "Limitbandwidth"
            .HeaderText = "Limit bandwidth"
            .Width = 90
        End With

        ' Adding the styles in this order sets the display order, so Last Name and Further ID
        ' appear before First Name.
        With ts1.GridColumnStyles
            .Add(TextBoxUsername)
            .Add(TextBoxLName)
            .Add(TextBoxFID)
            .Add(TextBoxFName)
            .Add(TextBoxMinutes)
            .Add(TextBoxActive)
            .Add(TextBoxID)
            .Add(TextBoxEmployee)
            .Add(TextBoxPassword)
            .Add(TextBoxmbytesBalance)
            .Add(MyGridBoolColumn)
        End With

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ts1)
        If myDS.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = myDS.Tables(0)
                ' Expand(-1) expands every row's child relations. Any exception, such as when
                ' there are none, is swallowed.
                Try : .Expand(-1) : Catch : End Try
            End With
        Else
            With DataGrid1
                .DataSource = myDS.Tables(0)
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate

    End Sub

    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        ' Nothing is opened when the grid shows no rows. Any error from the edit dialog is
        ' silently ignored.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        Try

            Dim myfrmEditContractName As New frmEditContractName

            myfrmEditContractName.ShowDialog()
        Catch
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim message As String
        Dim result As Integer

        message = "Are you sure you want to completely delete the selected contract record?"
        ' MsgBox returns the clicked button, and only Yes continues. No changes the record.
        result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If result = vbYes Then
            Try
                Dim mycontracts As New clsMDBConn
                Dim bl_success As Boolean
                ' The record is identified by the trimmed username in column 0. The grid is
                ' rebound only on success, and an exception shows its message.
                bl_success = mycontracts.DeleteContractNames(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)))
                If bl_success = True Then
                    populateGrid()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click
        ' Each click creates a new modal add-contract form. The grids are not refreshed here when
        ' it closes.
        Dim myfrmAddNewContract = New frmAddNewContract
        myfrmAddNewContract.ShowDialog()
    End Sub

    Private Sub btnPurchHstry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchHstry.Click
        Try
            Dim myfrmHistory = New frmHistory()
            ' The history form is loaded with purchase data before it is shown modally. Errors
            ' from either step are silently ignored.
            myfrmHistory.purchasehistory()
            myfrmHistory.ShowDialog()

        Catch
        End Try
    End Sub

    Private Sub BtnPCUseHist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPCUseHist.Click
        Try
            Dim myfrmHistory = New frmHistory()
            ' The same history form is loaded with PC usage data instead of purchases before it is
            ' shown.
            myfrmHistory.PCUsetimeHistory()

            myfrmHistory.ShowDialog()

        Catch
        End Try
    End Sub

    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click

        Try
            Dim myfrmSellContractTime = New frmSellContractTime
            ' Cell 10 of the current row is compared with "True" ignoring case. Any other value,
            ' including an empty cell, passes False to the sell form.
            If UCase(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 10)) = UCase("True") Then
                myfrmSellContractTime.Limitbandwidth(True)
            Else
                myfrmSellContractTime.Limitbandwidth(False)
            End If
            ' The dialog title names the username from column 0. Any exception is swallowed, so
            ' the button may then do nothing visible.
            myfrmSellContractTime.Text = "Sell contract time to " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)
            myfrmSellContractTime.ShowDialog()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resets time, bandwidth and password for the current row's username. DataGrid1 is rebound
    ''' only when resetSingleContract returns True, and exceptions are shown with a fixed prefix
    ''' before their message.
    ''' </summary>
    Private Sub btnResetOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOne.Click
        Try
            Dim message As String
            Dim result As Integer
            message = "The time balance for username " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & " will be reset to 00:00:00, the bandwidth balance will be reset to 0 and the password will be reset to be equal to the username, proceed?"
            result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If result = vbYes Then
                Dim myclsMDBConn = New clsMDBConn
                If myclsMDBConn.resetSingleContract(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) = True Then
                    populateGrid()
                    MsgBox("Time balance, bandwidth balance and password have been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Resetting of time balance, bandwidth balance  and password failed!", MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            MsgBox("200812" & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    ''' <summary>
    ''' Resets every contract's balances and password. Unlike the single-row handlers, this has no
    ''' Try, so an exception from clsMDBConn is not caught here.
    ''' </summary>
    Private Sub btnResetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAll.Click
        Dim message As String
        Dim result As Integer
        message = "All time balances will be set to 00:00:00, each Bandwidth balance will be reset to 0 and each password will be reset to be equal to its corresponding  username, proceed?"
        result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If result = vbYes Then

            Dim myclsMDBConn = New clsMDBConn
            If myclsMDBConn.resetAllContract() = True Then
                populateGrid()
                MsgBox("All time balances, bandwidth balances and passwords have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances, bandwidth balances and passwords failed!", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as btnResetOne_Click, but resetSingleContractB clears both balances and leaves the
    ''' password unchanged.
    ''' </summary>
    Private Sub btnResetOneB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneB.Click
        Try

            Dim message As String
            Dim result As Integer
            message = "The time balance for username " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & " will be reset to 00:00:00 and the bandwidth balance will be reset to 0, proceed?"
            result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If result = vbYes Then
                Dim myclsMDBConn = New clsMDBConn
                If myclsMDBConn.resetSingleContractB(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) = True Then
                    populateGrid()
                    MsgBox("Time balance and bandwidth balance have been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Resetting of time balance and bandwidth balance failed!", MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            MsgBox("200816" & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Clears both balances for all contracts through resetAllContractbalancesB and rebinds only
    ''' when it returns True.
    ''' </summary>
    Private Sub btnResetAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllB.Click
        Dim message As String
        Dim result As Integer
        message = "All time balances will be set to 00:00:00 and each Bandwidth balance will be reset to 0, proceed?"
        result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If result = vbYes Then

            Dim myclsMDBConn = New clsMDBConn
            If myclsMDBConn.resetAllContractbalancesB() = True Then
                populateGrid()
                MsgBox("All time balances and bandwidth balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances and bandwidth balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the other single resets, but only the time balance is cleared, through
    ''' resetSingleContractC.
    ''' </summary>
    Private Sub btnResetOneC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneC.Click
        Try

            Dim message As String
            Dim result As Integer
            message = "The time balance for username " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & " will be reset to 00:00:00, proceed?"
            result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If result = vbYes Then
                Dim myclsMDBConn = New clsMDBConn
                If myclsMDBConn.resetSingleContractC(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) = True Then
                    populateGrid()
                    MsgBox("Time balance has been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Resetting of time balance!", MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            MsgBox("200817" & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub btnResetAllC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllC.Click
        Dim message As String
        Dim result As Integer
        message = "All time balances will be set to 00:00:00, proceed?"
        result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If result = vbYes Then

            Dim myclsMDBConn = New clsMDBConn
            ' Success here is decided by comparing the returned value with -1, not with True. Any
            ' other value reports failure.
            If myclsMDBConn.resetAllContractbalancesC() = -1 Then
                populateGrid()
                MsgBox("All time balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears only the bandwidth balance of the current row's username through
    ''' resetSingleContractD, then rebinds on True.
    ''' </summary>
    Private Sub btnResetOneD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneD.Click
        Try

            Dim message As String
            Dim result As Integer
            message = "The bandwidth balance for username " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & " will be reset to 0, proceed?"
            result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If result = vbYes Then
                Dim myclsMDBConn = New clsMDBConn
                If myclsMDBConn.resetSingleContractD(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)) = True Then
                    populateGrid()
                    MsgBox("Bandwidth balance has been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Bandwidth balance failed!", MsgBoxStyle.Exclamation)
                End If

            End If
        Catch ex As Exception
            MsgBox("200818" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnResetAllD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllD.Click
        Dim message As String
        Dim result As Integer
        message = "All Bandwidth balances will be reset to 0, proceed?"
        result = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If result = vbYes Then
            Dim myclsMDBConn = New clsMDBConn
            ' As with the C variant, only a return value of -1 counts as success and triggers the
            ' rebind.
            If myclsMDBConn.resetAllContractbalancesD() = -1 Then
                populateGrid()
                MsgBox("All Bandwidth balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of bandwidth balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows all eight reset buttons and enlarges the form to 600 so they fit. hideResetButtons
    ''' reverses both changes.
    ''' </summary>
    Public Sub showResetButtons()

        btnResetOne.Visible = True
        btnResetOneB.Visible = True
        btnResetOneC.Visible = True
        btnResetOneD.Visible = True
        btnResetAll.Visible = True
        btnResetAllB.Visible = True
        btnResetAllC.Visible = True
        btnResetAllD.Visible = True
        Me.Height = 600

    End Sub
    Public Sub hideResetButtons()

        btnResetOne.Visible = False
        btnResetOneB.Visible = False
        btnResetOneC.Visible = False
        btnResetOneD.Visible = False
        btnResetAll.Visible = False
        btnResetAllB.Visible = False
        btnResetAllC.Visible = False
        btnResetAllD.Visible = False
        Me.Height = 420
    End Sub

    ''' <summary>
    ''' CheckBox1 acts as the switch that exposes the reset buttons, and unchecking it hides them
    ''' again.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            showResetButtons()
        Else
            hideResetButtons()
        End If
    End Sub

    Private Sub btnRemoveMB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMB.Click
        Try

            Dim myfrmRemoveMBytes = New frmRemoveMB
            Dim myclsMDBConn = New clsMDBConn
            Dim mydt = New DataTable
            ' Only a cell 10 value of "FALSE" in any case blocks the action. Any other value goes
            ' on to open the removal form.
            If UCase(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 10)) = "FALSE" Then
                MsgBox("Bandwidth for selected contract is unlimited so you cannot adjust it! ", MsgBoxStyle.Critical)
                Exit Sub
            End If
            myfrmRemoveMBytes.Text = "Remove bandwidth from contract of " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)
            myfrmRemoveMBytes.txtusername.Text = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)
            ' Cell 6 of the current row is passed to fetch the megabyte balance, and the first
            ' cell of the first returned row fills txtcurrentB. An empty result throws and is
            ' swallowed by the bare Catch.
            mydt = myclsMDBConn.gettblContractmbbalance(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6))
            myfrmRemoveMBytes.txtcurrentB.Text = mydt.Rows(0).Item(0)
            myfrmRemoveMBytes.ShowDialog()

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Searches DataGridView1, not DataGrid1, for a username that matches the trimmed text while
    ''' ignoring case. It stops at the first match.
    ''' </summary>
    Public Sub SearchforUsername()
        Dim rowcount As Integer = 0
        Dim rowc As DataGridViewRow
        ' An empty box stops the search with a message and returns focus to the text box.
        If Len(txtUserName.Text) = 0 Then
            MsgBox("Search failed. Username required!", MsgBoxStyle.Exclamation)
            txtUserName.Focus()
            Exit Sub
        End If
        ' rowc is not used inside the loop. rowcount tracks the index in step with the For Each.
        For Each rowc In DataGridView1.Rows

            If UCase(DataGridView1.Rows(rowcount).Cells(0).Value) = UCase(Trim(txtUserName.Text)) Then
                DataGridView1.Rows(rowcount).Selected = False

                ' The current cell is moved to row 0 and then onto the match. Setting CurrentCell
                ' scrolls the grid so that row is in view.
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
                DataGridView1.Rows(rowcount).Selected = True
                DataGridView1.CurrentCell = DataGridView1.Rows(rowcount).Cells(0)
                Exit Sub
            End If
            rowcount = rowcount + 1
        Next
        ' When nothing matches, selection returns to the first row before the message is shown.
        DataGridView1.Rows(0).Selected = True
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
        MsgBox("Username not found!", MsgBoxStyle.Exclamation)

    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        ' KeyData includes modifier keys, so only plain Enter, Delete or Escape match. For
        ' example, Shift+Enter does nothing. Delete clears the whole box, not just one character.
        Select Case e.KeyData
            Case Keys.Enter
                SearchforUsername()
            Case Keys.Delete
                txtUserName.Text = ""
            Case Keys.Escape
                Me.Close()

        End Select

    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged

    End Sub
End Class
