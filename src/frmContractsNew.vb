''' <summary>
''' Lists contract accounts in a read-only grid and runs the per-account actions against the grid's
''' current row. PopulateGridView rebuilds all columns and rows from clsMDBConn.getDSContractNames,
''' and handlers that change data call it again on success, which discards the selection. The
''' single-account handlers therefore save the row index in int_mycurrentrow first and call
''' Selectrow afterwards. Handlers read an account by fixed cell positions: cell 0 is the username,
''' cell 6 the hidden id and cell 10 the bandwidth-limit checkbox. Dialogs are opened modally with
''' myCaller set to this form, and the reset buttons appear only while CheckBox1 is ticked.
''' </summary>
Public Class frmContractsNew

    ''' <summary>
    ''' Row index that Selectrow re-selects after a reload. The sell, bandwidth-removal and
    ''' single-reset actions set it from the current row; it starts at 1, so a Selectrow call before
    ''' any of those targets the second row.
    ''' </summary>
    Public int_mycurrentrow As Long = 1
    Public ccounter As Integer
    ''' <summary>
    ''' Username to locate, stored by setStudentNumber and read by SelectRowBasedOnStudentNo, so it
    ''' must be set before that call.
    ''' </summary>
    Public str_studentnumber As String


    ''' <summary>
    ''' Enter runs the username search, Delete clears the box and Escape closes the form. e.KeyData
    ''' includes modifier keys, so Shift+Enter, for example, matches none of the cases.
    ''' </summary>
    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                SearchforUsername()
            Case Keys.Delete
                txtUserName.Text = ""
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub


    ''' <summary>
    ''' The grid is built first; hiding the reset buttons then also sets the form to its compact
    ''' height of 550.
    ''' </summary>
    Private Sub frmContractsNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateGridView()
        hideResetButtons()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch on every call: rows and columns are cleared, fourteen columns
    ''' are re-added and rows are copied from the data set. Because of the full clear, callers lose
    ''' the current selection and must restore it themselves, as the single-reset handlers do with
    ''' Selectrow.
    ''' </summary>
    Sub PopulateGridView()

        Dim dsSearch As New DataSet
        Dim RowsCount As Integer
        Dim objMDBconn As New clsMDBConn
        Dim hours As Long
        Dim minutes As Long
        Dim Seconds As Long
        Dim leftseconds As Long

        ' Read-only means the checkbox and text cells only display data; changes go through the
        ' dialogs and clsMDBConn calls.
        DataGridView1.ReadOnly = True
        dsSearch = objMDBconn.getDSContractNames()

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

        ' The hidden id column sits at cell index 6 and is what btnRemoveMB passes to
        ' gettblContractmbbalance; a hidden column still holds its values and keeps its index.
        DataGridView1.Columns.Add("id", "ID")
        DataGridView1.Columns("id").Visible = False
        DataGridView1.Columns.Add("employee", "Employee")

        DataGridView1.Columns("employee").Width = 90
        ' Kept hidden at cell index 8, so its value is loaded into the row but not shown.
        DataGridView1.Columns.Add("ppassword", "xxx")

        DataGridView1.Columns("ppassword").Visible = False
        DataGridView1.Columns.Add("MBytesBalance", "Balance (MB)")
        DataGridView1.Columns("MBytesBalance").Width = 90

        ' Checkbox column at cell index 10; the sell and bandwidth-removal handlers compare its
        ' value as text against "True" or "FALSE".
        Dim myNewColumn As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        DataGridView1.Columns.Add(myNewColumn)
        myNewColumn.HeaderText = "Limit bandwidth"
        myNewColumn.Name = "Limitbandwidth"

        DataGridView1.Columns.Add("email", "Email")
        DataGridView1.Columns("email").Width = 90
        DataGridView1.Columns.Add("phoneno", "Phone no.")
        DataGridView1.Columns("phoneno").Width = 90
        DataGridView1.Columns.Add("address", "Address")
        DataGridView1.Columns("address").Width = 90
        ' The row count comes from the first table in the set, while the loop below reads the
        ' table named XXX, so both must refer to the same rows.
        RowsCount = dsSearch.Tables(0).Rows.Count
        ' When bl_licenced is False, at most 20 rows are shown; for example, 35 rows load as 20
        ' and the label reads "20 Customers". Otherwise all rows are shown.
        If Not (bl_licenced) And RowsCount > 20 Then
            RowsCount = 20
        Else
            RowsCount = dsSearch.Tables(0).Rows.Count
        End If
        lblCustomerCount.Text = RowsCount.ToString + " Customers"

        ' Rows.Add appends one empty row per pass, so grid row i always matches source row i.
        For i As Integer = 0 To RowsCount - 1

            Dim longInSeconds As Long

            DataGridView1.Rows.Add()
            ' Source columns 0 to 3 map straight onto grid cells 0 to 3.
            DataGridView1.Rows(i).Cells(0).Value = dsSearch.Tables("XXX").Rows(i)(0)
            DataGridView1.Rows(i).Cells(1).Value = dsSearch.Tables("XXX").Rows(i)(1)
            DataGridView1.Rows(i).Cells(2).Value = dsSearch.Tables("XXX").Rows(i)(2)
            DataGridView1.Rows(i).Cells(3).Value = dsSearch.Tables("XXX").Rows(i)(3)


            ' Source column 4 is a balance in seconds, split into hours, minutes and seconds. For
            ' 3725, hours is Fix(3725/3600)=1, minutes is Fix(125/60)=2 and leftseconds is
            ' 3725-3600-120=5; the / operator divides as Double and Fix drops the fraction.
            longInSeconds = dsSearch.Tables("XXX").Rows(i)(4)
            hours = Fix(longInSeconds / (60 * 60))
            minutes = Fix((longInSeconds - (hours * 3600)) / 60)
            leftseconds = longInSeconds - (hours * 3600) - (minutes * 60)

            ' Format with "00" pads each part to two digits, so the example shows 01:02:05; hours
            ' of 100 or more keep all their digits.
            DataGridView1.Rows(i).Cells(4).Value = Format(hours, "00") & ":" & Format(minutes, "00") & ":" & Format(leftseconds, "00")

            ' Source columns 5 to 8 are not copied. Source columns 9 to 17 fill grid cells 5 to 13
            ' in order, so cell 10 (Limitbandwidth) receives source column 14.
            DataGridView1.Rows(i).Cells(5).Value = dsSearch.Tables("XXX").Rows(i)(9)
            DataGridView1.Rows(i).Cells(6).Value = dsSearch.Tables("XXX").Rows(i)(10)
            DataGridView1.Rows(i).Cells(7).Value = dsSearch.Tables("XXX").Rows(i)(11)
            DataGridView1.Rows(i).Cells(8).Value = dsSearch.Tables("XXX").Rows(i)(12)
            DataGridView1.Rows(i).Cells(9).Value = dsSearch.Tables("XXX").Rows(i)(13)
            DataGridView1.Rows(i).Cells(10).Value = dsSearch.Tables("XXX").Rows(i)(14)
            DataGridView1.Rows(i).Cells(11).Value = dsSearch.Tables("XXX").Rows(i)(15)
            DataGridView1.Rows(i).Cells(12).Value = dsSearch.Tables("XXX").Rows(i)(16)
            DataGridView1.Rows(i).Cells(13).Value = dsSearch.Tables("XXX").Rows(i)(17)
        Next i
    End Sub

    ''' <summary>
    ''' Ticking the box reveals the eight reset buttons and enlarges the form; unticking hides them
    ''' again.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            showResetButtons()
        Else
            hideResetButtons()
        End If
    End Sub

    ''' <summary>
    ''' The height grows to 700 to make room for the reset buttons; hideResetButtons restores 550.
    ''' </summary>
    Sub showResetButtons()
        btnResetOne.Visible = True
        btnResetOneB.Visible = True
        btnResetOneC.Visible = True
        btnResetOneD.Visible = True
        btnResetAll.Visible = True
        btnResetAllB.Visible = True
        btnResetAllC.Visible = True
        btnResetAllD.Visible = True
        Me.Height = 700
    End Sub

    Sub hideResetButtons()
        btnResetOne.Visible = False
        btnResetOneB.Visible = False
        btnResetOneC.Visible = False
        btnResetOneD.Visible = False
        btnResetAll.Visible = False
        btnResetAllB.Visible = False
        btnResetAllC.Visible = False
        btnResetAllD.Visible = False
        Me.Height = 550
    End Sub

    ''' <summary>
    ''' Finds the first grid row whose username equals the typed text, ignoring case, and makes it
    ''' current. Surrounding blanks are trimmed from the typed text only. With no match, row 0
    ''' becomes current and a message is shown.
    ''' </summary>
    Sub SearchforUsername()
        Dim count As Integer = 0
        ' Empty text stops here and focus returns to the box. Text made only of spaces passes this
        ' check and is then compared as an empty string.
        If Len(txtUserName.Text) = 0 Then
            MsgBox("Search failed. Username required!", MsgBoxStyle.Exclamation)
            txtUserName.Focus()
            Exit Sub
        End If
        ' The loop variable row is not read; count holds the index of the row being tested.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If UCase(DataGridView1.Rows(count).Cells(0).Value) = UCase(Trim(txtUserName.Text)) Then
                DataGridView1.Rows(count).Selected = False
                ' CurrentCell moves to row 0 and then to the match. Setting CurrentCell scrolls
                ' the grid to that row and changes CurrentRow, which the action buttons read.
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
                DataGridView1.Rows(count).Selected = True
                DataGridView1.CurrentCell = DataGridView1.Rows(count).Cells(0)
                Exit Sub
            End If
            count += 1
        Next
        ' With no match, row 0 is selected and the current cell moves to column 1 and then back to
        ' column 0 of that row.
        DataGridView1.Rows(0).Selected = True
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
        MsgBox("Username not found!", MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Opens the sell dialog for the current row, saving its index first so Selectrow can re-select
    ''' it later.
    ''' </summary>
    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        ' Any exception raised here, including when no cell is current, is discarded without a
        ' message.
        Try
            ' The cell value is compared with an empty string. Under VB comparison rules, an unset
            ' (Nothing) cell also equals "", so an empty row is rejected here.
            If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
                MsgBox("Action failed! Please select a valid student record to sell to.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
            Else
                int_mycurrentrow = DataGridView1.CurrentRow.Index
                Dim frm As New frmSellContractTime
                ' Cell 10 holds the checkbox value; its text is compared with "True", ignoring
                ' case, to decide whether the sell dialog limits bandwidth.
                If (UCase(DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(10).Value) = UCase("True")) Then
                    frm.Limitbandwidth(True)
                Else
                    frm.Limitbandwidth(False)
                End If
                frm.Text = "Sell contract time to " & DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
                ' myCaller gives the dialog a reference to this form; ShowDialog blocks until the
                ' dialog closes.
                frm.myCaller = Me
                frm.ShowDialog()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add-contract dialog modally; no row needs to be selected.
    ''' </summary>
    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click


        Dim frm As New frmAddNewContract
        frm.myCaller = Me
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Stores the username for a later SelectRowBasedOnStudentNo call; it does not move the
    ''' selection itself.
    ''' </summary>
    Public Sub setStudentNumber(ByVal strStdentNo As String)
        str_studentnumber = strStdentNo

    End Sub
    ''' <summary>
    ''' Uses the same matching and selection steps as SearchforUsername, but against
    ''' str_studentnumber and without messages. With no match, row 0 becomes current silently.
    ''' </summary>
    Public Sub SelectRowBasedOnStudentNo()
        Dim count As Integer = 0
        For Each row As DataGridViewRow In DataGridView1.Rows
            If UCase(DataGridView1.Rows(count).Cells(0).Value) = UCase(Trim(str_studentnumber)) Then
                DataGridView1.Rows(count).Selected = False
                DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
                DataGridView1.Rows(count).Selected = True
                DataGridView1.CurrentCell = DataGridView1.Rows(count).Cells(0)
                Exit Sub
            End If
            count += 1
        Next
        DataGridView1.Rows(0).Selected = True
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
    End Sub

    ''' <summary>
    ''' Checks that the current row has a username, then opens the edit dialog modally; exceptions
    ''' from the dialog are discarded.
    ''' </summary>
    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
            MsgBox("Action failed! Please select a valid student record to edit.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
        Else
            Try
                Dim frm As New frmEditContractName
                frm.myCaller = Me
                frm.ShowDialog()
            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Deletes by the username in cell 0 after a Yes/No confirmation.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim result As Integer
        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
            MsgBox("Action failed! Please select a valid student record to delete.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
            Exit Sub
        End If

        result = MsgBox("Are you sure you want to completely delete the selected contract record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If result = vbYes Then
            Try
                Dim bl_deletedok As Boolean
                Dim objMDBConn As New clsMDBConn

                bl_deletedok = objMDBConn.DeleteContractNames(CStr(DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value))


                ' The grid reloads only when the delete reports success. On False, nothing is
                ' shown and the grid is unchanged. The reload does not restore a selection.
                If bl_deletedok = True Then PopulateGridView()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Asks the history dialog to prepare purchase history before ShowDialog, so the data is in
    ''' place when the dialog appears.
    ''' </summary>
    Private Sub btnPurchHstry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchHstry.Click
        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
            MsgBox("Action failed! Please select a valid student record.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
        Else
            Try
                Dim frm As New frmHistory
                frm.myCaller = Me

                frm.purchasehistory()
                frm.ShowDialog()
            Catch
                'Error trap
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Re-selects the row at the stored index and makes its username cell current. Because it uses
    ''' an index rather than a username, it picks the same position in the rebuilt rows.
    ''' </summary>
    Public Sub Selectrow()
        DataGridView1.Rows(int_mycurrentrow).Selected = True
        DataGridView1.CurrentCell = DataGridView1.Rows(int_mycurrentrow).Cells(0)
    End Sub



    ''' <summary>
    ''' Same flow as btnPurchHstry_Click, but the dialog is prepared with PCUsetimeHistory.
    ''' </summary>
    Private Sub BtnPCUseHist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPCUseHist.Click
        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
            MsgBox("Action failed! Please select a valid student record.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
        Else
            Try
                Dim frm As New frmHistory
                frm.myCaller = Me

                frm.PCUsetimeHistory()
                frm.ShowDialog()
            Catch
                'Error trap
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the bandwidth-removal dialog prefilled with the username and current megabyte balance,
    ''' but only for contracts whose Limitbandwidth checkbox is ticked.
    ''' </summary>
    Private Sub btnRemoveMB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMB.Click

        If DataGridView1.Rows.Item(DataGridView1.CurrentCell.RowIndex).Cells(0).Value = "" Then
            MsgBox("Action failed! Please select a valid student record to sell to.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
        Else
            int_mycurrentrow = DataGridView1.CurrentRow.Index
            Try
                Dim frm As New frmRemoveMB
                Dim objMDBconn As New clsMDBConn
                Dim balancetable As New DataTable
                ' A checkbox value whose text is "FALSE" means unlimited bandwidth, so the handler
                ' stops before the dialog is filled or shown.
                If UCase(DataGridView1.CurrentRow.Cells(10).Value) = "FALSE" Then
                    MsgBox("Bandwidth for selected contract is unlimited so you cannot adjust it! ", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                frm.Text = "Remove bandwidth from contract of " & DataGridView1.CurrentRow.Cells(0).Value
                frm.txtusername.Text = DataGridView1.CurrentRow.Cells(0).Value

                ' The balance is looked up by the hidden id in cell 6, and the first column of the
                ' first returned row is shown. An empty table raises an exception, which the Catch
                ' reports.
                balancetable = objMDBconn.gettblContractmbbalance(CStr(DataGridView1.CurrentRow.Cells(6).Value))
                frm.txtcurrentB.Text = balancetable.Rows(0).Item(0)
                frm.myCaller = Me
                frm.ShowDialog()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resets the current contract's time, bandwidth and password after confirmation. On success,
    ''' the grid is rebuilt and Selectrow restores the saved position; on failure, the grid is left
    ''' as it is.
    ''' </summary>
    Private Sub btnResetOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOne.Click
        Try
            Dim result As Integer
            result = MsgBox("The time balance for username " & DataGridView1.CurrentRow.Cells(0).Value & " will be reset to 00:00:00, the bandwidth balance will be reset to 0 and the password will be reset to be equal to the username, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

            If result = vbYes Then
                ' The index is saved before the reset because PopulateGridView clears the
                ' selection.
                int_mycurrentrow = DataGridView1.CurrentRow.Index
                Dim objMDBconn As New clsMDBConn
                If objMDBconn.resetSingleContract(CStr(DataGridView1.CurrentRow.Cells(0).Value)) Then
                    PopulateGridView()
                    Selectrow()

                    MsgBox("Time balance, bandwidth balance and password have been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Resetting of time balance, bandwidth balance  and password failed!", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

            ' The message is prefixed with a fixed number that differs for each single-reset
            ' handler, so each handler's errors can be told apart.
            MsgBox("200812" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Like btnResetOne_Click, but calls resetSingleContractB, which the confirmation text
    ''' describes as resetting time and bandwidth while leaving the password.
    ''' </summary>
    Private Sub btnResetOneB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneB.Click
        Try
            Dim result As Integer
            result = MsgBox("The time balance for username " & DataGridView1.CurrentRow.Cells(0).Value & " will be reset to 00:00:00 and the bandwidth balance will be reset to 0, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

            If result = vbYes Then
                int_mycurrentrow = DataGridView1.CurrentRow.Index
                Dim objMDBconn As New clsMDBConn
                If objMDBconn.resetSingleContractB(CStr(DataGridView1.CurrentRow.Cells(0).Value)) Then
                    PopulateGridView()
                    Selectrow()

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
    ''' Same steps with resetSingleContractC, for the time balance only.
    ''' </summary>
    Private Sub btnResetOneC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneC.Click
        Try
            Dim result As Integer
            result = MsgBox("The time balance for username " & DataGridView1.CurrentRow.Cells(0).Value & " will be reset to 00:00:00, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

            If result = vbYes Then
                int_mycurrentrow = DataGridView1.CurrentRow.Index
                Dim objMDBconn As New clsMDBConn
                If objMDBconn.resetSingleContractC(CStr(DataGridView1.CurrentRow.Cells(0).Value)) Then
                    PopulateGridView()
                    Selectrow()

                    MsgBox("Time balance has been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Resetting of time balance!", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

            MsgBox("200817" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps with resetSingleContractD, for the bandwidth balance only.
    ''' </summary>
    Private Sub btnResetOneD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetOneD.Click
        Try
            Dim result As Integer
            result = MsgBox("The bandwidth balance for username " & DataGridView1.CurrentRow.Cells(0).Value & " will be reset to 0, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

            If result = vbYes Then
                int_mycurrentrow = DataGridView1.CurrentRow.Index
                Dim objMDBconn As New clsMDBConn
                If objMDBconn.resetSingleContractD(CStr(DataGridView1.CurrentRow.Cells(0).Value)) Then
                    PopulateGridView()
                    Selectrow()

                    MsgBox("Bandwidth balance has been reset!", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Bandwidth balance failed!", MsgBoxStyle.Exclamation)
                End If
            End If
        Catch ex As Exception

            MsgBox("200818" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Resets every contract after confirmation, then rebuilds the grid without restoring a
    ''' selection. There is no Try here, so an exception from clsMDBConn is not caught in this
    ''' handler.
    ''' </summary>
    Private Sub btnResetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAll.Click
        Dim result As Integer
        result = MsgBox("All time balances will be set to 00:00:00, each Bandwidth balance will be reset to 0 and each password will be reset to be equal to its corresponding  username, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        If result = vbYes Then
            Dim objMDBconn As New clsMDBConn
            If objMDBconn.resetAllContract() Then
                PopulateGridView()
                MsgBox("All time balances, bandwidth balances and passwords have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances, bandwidth balances and passwords failed!", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnResetAll_Click, calling resetAllContractbalancesB for time and bandwidth
    ''' balances.
    ''' </summary>
    Private Sub btnResetAllB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllB.Click
        Dim result As Integer
        result = MsgBox("All time balances will be set to 00:00:00 and each Bandwidth balance will be reset to 0, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        If result = vbYes Then
            Dim objMDBconn As New clsMDBConn
            If objMDBconn.resetAllContractbalancesB() Then
                PopulateGridView()
                MsgBox("All time balances and bandwidth balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances and bandwidth balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnResetAllC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllC.Click
        Dim result As Integer
        result = MsgBox("All time balances will be set to 00:00:00, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        If result = vbYes Then
            Dim objMDBconn As New clsMDBConn
            ' Success here is a return value equal to -1, not the Boolean test used by the
            ' btnResetAll and btnResetAllB variants.
            If objMDBconn.resetAllContractbalancesC() = -1 Then
                PopulateGridView()
                MsgBox("All time balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of time balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnResetAllD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllD.Click
        Dim result As Integer
        result = MsgBox("All Bandwidth balances will be reset to 0, proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)

        If result = vbYes Then
            Dim objMDBconn As New clsMDBConn
            ' Same -1 success test as btnResetAllC_Click, applied to resetting all bandwidth
            ' balances.
            If objMDBconn.resetAllContractbalancesD() = -1 Then
                PopulateGridView()
                MsgBox("All Bandwidth balances have been reset!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Resetting of bandwidth balances failed!", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
End Class
