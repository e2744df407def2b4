''' <summary>
''' Moves a debtor account from one PC to another. The caller must call setPCName before the form
''' loads, because loading fills the target list from getPCs and then lists that PC's debtor rows.
''' On OK, the current row's PC is logged off, and MakePCBusy is called for it with 0. The account's
''' PC name is then changed to the chosen target by ID, and the debtor record is edited. Every step
''' reads grid cells by position, so it depends on the column order in populateGrid.
''' </summary>
Public Class frmtransferPost
    Dim str_PCName As String
    Dim g_StrMybutton As String
    Dim int_DGrowcount As Integer
    Private Sub frmtransferPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fillcombo()
        populateGrid()
    End Sub

    Public Sub setPCName(ByVal strPCName As String)
        str_PCName = strPCName

    End Sub
    Public Sub Fillcombo()
        Dim rowcount As Integer
        Dim dt As New DataTable
        Dim myClsMDBConn As New clsMDBConn
        dt = myClsMDBConn.getPCs
        For rowcount = 0 To dt.Rows.Count - 1

            ' Only the first column of each row from getPCs becomes a list item.
            CombToPCName.Items.Add(dt.Rows(rowcount).Item(0))

        Next

        ' DropDownList limits the choice to listed PC names, so the empty-text check in
        ' cmdOK_Click only catches the case where nothing was picked.
        CombToPCName.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
    Public Sub populateGrid()
        Dim myClsMDBConn As New clsMDBConn
        Dim ds As New DataSet

        Dim tbstyl As DataGridTableStyle
        Dim textcol1 As DataGridTextBoxColumn
        Dim textcol2 As DataGridTextBoxColumn
        Dim textcol3 As DataGridTextBoxColumn
        Dim textcol4 As DataGridTextBoxColumn
        Dim textcol5 As DataGridTextBoxColumn
        Dim textcol6 As DataGridTextBoxColumn

        textcol1 = New DataGridTextBoxColumn
        textcol2 = New DataGridTextBoxColumn
        textcol3 = New DataGridTextBoxColumn
        textcol4 = New DataGridTextBoxColumn
        textcol5 = New DataGridTextBoxColumn
        textcol6 = New DataGridTextBoxColumn
        tbstyl = New DataGridTableStyle()
        tbstyl.MappingName = "XXX"
        ' The query gets whatever setPCName stored; if setPCName was never called, it gets
        ' Nothing.
        ds = myClsMDBConn.getTblDebtorDetails(str_PCName)
        With textcol1
            .MappingName = "PCName"

            .HeaderText = "PC Name"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textcol2
            .MappingName = "PPassword"

            .HeaderText = "Password"
            .Width = 70
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textcol3

            .MappingName = "Timeusedup"
            .HeaderText = "Time used (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            ' For a numeric value this rounds to one decimal, so 3.46 displays as 3.5.
            .Format = "#0.0"


        End With
        With textcol4
            .MappingName = "CustomerName"
            .HeaderText = "Name of customer"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With
        With textcol5
            .MappingName = "AcctCreationTime"

            .HeaderText = "Creation date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy hh:mm"
        End With

        With textcol6
            .MappingName = "ID"

            .HeaderText = "ID"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With tbstyl.GridColumnStyles

            ' The add order sets the positions cmdOK_Click reads: 0 PC name, 1 password, 2 time
            ' used, 3 creation date, 4 customer name, 5 ID.
            .Add(textcol1)
            .Add(textcol2)
            .Add(textcol3)
            .Add(textcol5)
            .Add(textcol4)
            .Add(textcol6)
        End With
        DataGrid1.TableStyles.Add(tbstyl)

        int_DGrowcount = ds.Tables(0).Rows.Count

        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim myClsMDBConn As New clsMDBConn
        Dim bln As Boolean
        Dim int_response As Integer
        Dim str As String
        ' A count below 1 leaves no row for CurrentCell, so these checks stop before any cell is
        ' read.
        If int_DGrowcount < 1 Then

            MsgBox("No PC to transfer from!", MsgBoxStyle.Critical)
            Exit Sub

        ElseIf CombToPCName.Text = "" Then
            MsgBox("To required!", MsgBoxStyle.Critical)
            CombToPCName.Focus()
            Exit Sub

        End If

        ' Column 0 is the PC name, which is the source of the transfer.
        str = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & " will be logged off before transfer. Proceed?"
        int_response = MsgBox(str, MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If int_response = vbYes Then
            ' The logoff gets the PC name and the time-used value from column 2. If it fails,
            ' nothing after it runs, so the account keeps its PC.
            bln = myClsMDBConn.LoggoffinDbaseDebtor(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0), DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2))
            If Not bln Then
                MsgBox("Log off failed!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            myClsMDBConn.MakePCBusy(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0), 0)

        ElseIf int_response = vbNo Then
            ' A YesNo box returns only Yes or No, so every path that reaches the rename has passed
            ' a successful logoff.
            Exit Sub
        End If


        ' The rename finds the row by the ID in column 5. EditDebtor then gets the customer name
        ' from column 4, the same ID and two zeros.
        myClsMDBConn.changePCNameintblTempDebtors(CombToPCName.Text, DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5))

        'Now time to update Customer Database with this new debtor's PCName
        bln = myClsMDBConn.EditDebtor(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4), DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5), 0, 0)

        ' bln is overwritten by EditDebtor, so that result picks the message. On failure the form
        ' stays open, and the logoff and rename above stay as they are.
        If bln = True Then
            MsgBox("Transfer successful!", MsgBoxStyle.Exclamation)
            Me.Close()


        Else
            MsgBox("Transfer failed!", MsgBoxStyle.Critical)
        End If

    End Sub
    Public Sub setButtonNo(ByVal str_mybutton As String)

        g_StrMybutton = str_mybutton

    End Sub


End Class
