''' <summary>
''' Shows one customer's history in a DataGrid, either purchases or PC sessions, for the row
''' currently selected in the calling contracts form. A caller creates the form, assigns myCaller,
''' then calls one of purchasehistory or PCUsetimeHistory before showing it. Each of those methods
''' asks clsMDBConn for a DataSet keyed by cell 6 of that row and titles the window from cell 0. It
''' then builds a DataGridTableStyle that maps result columns to headers, widths and formats, and
''' binds the first table only when it has rows.
''' </summary>
Public Class frmHistory

    ''' <summary>
    ''' Must be set before either history method runs. Both methods read
    ''' myCaller.DataGridView1.CurrentRow, so a null caller or a grid with no current row raises
    ''' NullReferenceException.
    ''' </summary>
    Public myCaller As frmContractsNew

    ' The designer file has no constructor, so without this one the grid and Close button were
    ' never created.
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Public Sub purchasehistory()
        Dim mConn As New clsMDBConn
        Dim mDs As New DataSet

        Dim Tbl As DataGridTableStyle
        Dim TBCtxPurchased, tbcTime, TBCtxMBPurchased, TBCtxMbBalance, TBCtxCost, TBCtxDate, TBCtxStaffName As DataGridTextBoxColumn

        TBCtxPurchased = New DataGridTextBoxColumn
        tbcTime = New DataGridTextBoxColumn
        TBCtxMBPurchased = New DataGridTextBoxColumn
        TBCtxMbBalance = New DataGridTextBoxColumn
        TBCtxCost = New DataGridTextBoxColumn
        TBCtxDate = New DataGridTextBoxColumn
        TBCtxStaffName = New DataGridTextBoxColumn

        'Data Grid Columns to map
        Tbl = New DataGridTableStyle
        ' A DataGrid applies a table style only when its MappingName equals the bound table's
        ' TableName. This must therefore match the name of the table returned by
        ' getDSPurchaseHistory, or the grid falls back to default columns named after the raw
        ' fields.
        Tbl.MappingName = "YYY"

        ' Cell 6 of the selected row is the key passed to the query, and cell 0 supplies the name
        ' in the title. Reordering the caller's grid columns changes both.
        mDs = mConn.getDSPurchaseHistory(myCaller.DataGridView1.CurrentRow.Cells(6).Value)
        Me.Text = "Purchase history of " & myCaller.DataGridView1.CurrentRow.Cells(0).Value

        'Setting up the Date column
        With TBCtxDate
            ' Each column style's MappingName must equal a column name in the returned table
            ' character for character, or that column is not shown. HeaderText, by contrast, is
            ' free display text.
            .MappingName = "Date"
            .HeaderText = "Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            ' Displays an abbreviated weekday, a two-digit day, an abbreviated month, a two-digit
            ' year and 24-hour hours and minutes.
            .Format = "ddd, dd-MMM-yy HH:mm"

        End With

        'Setting up the Purchased (time) column
        With TBCtxPurchased
            .MappingName = "Minutes bought"
            .HeaderText = "Purchased (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With


        'Setting up the Purchased (MB) column
        With TBCtxMBPurchased
            .MappingName = "Mbbytes"
            .HeaderText = "Purchased (MB)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With

        'Setting up the Cost column
        With TBCtxCost
            .MappingName = "Cost(Rands)"
            ' Only the header follows the currency text in g_str_currency. The mapping name stays
            ' the stored column name whatever currency is configured.
            .HeaderText = "Cost(" & g_str_currency & ")"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            ' Formats with two decimals and at least one integer digit, so 12.5 displays as 12.50
            ' and 0.3 as 0.30.
            .Format = "#0.00"

        End With


        'Setting up the resultant column
        With tbcTime
            .MappingName = "Minutes balance"
            .HeaderText = "New balance (H:M:S)"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With

        'Setting up the resultant column
        With TBCtxMbBalance
            .MappingName = "MBBalancee"
            .HeaderText = "New Balance (MB)"
            .Width = 150
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With


        'Setting up the employee column
        With TBCtxStaffName
            .MappingName = "employee"
            .HeaderText = "Employee"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With
        ' The order of these Add calls sets the left-to-right column order, which differs from the
        ' order the styles are configured above.
        With Tbl.GridColumnStyles
            .Add(TBCtxDate)
            .Add(TBCtxPurchased)
            .Add(TBCtxMBPurchased)
            .Add(TBCtxCost)
            .Add(tbcTime)
            .Add(TBCtxMbBalance)
            .Add(TBCtxStaffName)

        End With

        Me.DataGrid1.TableStyles.Add(Tbl)

        'Binds the datagrid to the dataset
        If mDs.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = mDs.Tables(0)


                ' Expand(-1) expands every row's child relations. Any exception it raises is
                ' swallowed, so the rows still display.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub

    Public Sub PCUsetimeHistory()
        Dim mConn As New clsMDBConn
        Dim mDs As New DataSet

        Dim Tbl As DataGridTableStyle
        Dim TBCtxLogOnTime, TBCtxClientPcName, TBCtxUsed, TBCtxEmployeeName, TBCtxDownloaded As DataGridTextBoxColumn


        TBCtxLogOnTime = New DataGridTextBoxColumn
        TBCtxClientPcName = New DataGridTextBoxColumn
        TBCtxUsed = New DataGridTextBoxColumn
        TBCtxEmployeeName = New DataGridTextBoxColumn
        TBCtxDownloaded = New DataGridTextBoxColumn

        'Data Grid Columns to map
        Tbl = New DataGridTableStyle
        ' The same rule as the purchase grid applies here: this must match the TableName of the
        ' table from getDSPCUseHistory for the styles below to take effect.
        Tbl.MappingName = "ZZZ"

        ' Uses the same cell 6 key and cell 0 name as purchasehistory, so both histories describe
        ' the same selected customer row.
        mDs = mConn.getDSPCUseHistory(myCaller.DataGridView1.CurrentRow.Cells(6).Value)
        Me.Text = "PC use history of " & myCaller.DataGridView1.CurrentRow.Cells(0).Value


        'Setting up the log on time column
        With TBCtxLogOnTime
            .MappingName = "Logontime"
            .HeaderText = "Log on time"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy HH:mm"

        End With

        'Setting up the PC name column
        With TBCtxClientPcName
            .MappingName = "PCName"
            .HeaderText = "PC Name"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With

        'Setting up the usage column
        With TBCtxUsed
            .MappingName = "balanceMin"
            .HeaderText = "Usage (H:M:S)"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With

        'Setting up the MB downloaded column
        With TBCtxDownloaded
            .MappingName = "MMMegabytes"
            .HeaderText = "MB Downloaded"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With


        'Setting up the employee column
        With TBCtxEmployeeName
            .MappingName = "Employee"
            .HeaderText = "Employee"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
            .NullText = ""

        End With


        With Tbl.GridColumnStyles
            .Add(TBCtxLogOnTime)
            .Add(TBCtxClientPcName)
            .Add(TBCtxUsed)
            .Add(TBCtxDownloaded)
            .Add(TBCtxEmployeeName)

        End With
        Me.DataGrid1.TableStyles.Add(Tbl)

        'Binds the datagrid to the dataset
        If mDs.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = mDs.Tables(0)


                Try : .Expand(-1) : Catch : End Try
            End With
        End If


    End Sub

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


End Class
