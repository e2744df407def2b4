' Lets the user pick a shift range from a grid of past shifts, then replaces that picker with a
' Crystal report of every contract's time and data balance. On load the shift grid is filled and
' the report viewer is hidden. A valid OK click hides the picker controls, builds and binds the
' report from the Access database, then maximizes the form so the docked viewer fills it. The
' balances query reads only the contract table. The report title comes from the current time, and
' the author comes from the first company detail.
Imports CrystalDecisions.Shared

Public Class frmContractBalances


    ''' <summary>
    ''' The shift picker is filled first, and the viewer stays hidden until OK passes validation.
    ''' </summary>
    Private Sub frmContractBalances_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShiftHistory()
        CrystalReportViewer1.Visible = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Checks run in order and stop at the first failure, focusing the box at fault. The range
        ' comparison runs only once both values are numeric, so CInt always receives numeric text.
        If IsNumeric(txtStartShiftNo.Text) = False Then
            MsgBox("Start shift no. must be numeric!", MsgBoxStyle.Critical)
            txtStartShiftNo.Focus()
        ElseIf IsNumeric(txtEndShiftno.Text) = False Then
            MsgBox("End shift no. must be numeric!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
        ElseIf CInt(txtStartShiftNo.Text) > CInt(txtEndShiftno.Text) Then
            MsgBox("End shift number cannot be less than start shift number!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
        Else
            ' Picker controls are hidden before the viewer is shown and docked, so the report can
            ' take over the whole form.
            makeAllinvisible()
            Generate()
            Resizewindow()
        End If
    End Sub
    Sub makeAllinvisible()
        GroupBox1.Visible = False
        DataGrid1.Visible = False
        BtnCancel.Visible = False
        btnOK.Visible = False
    End Sub
    Sub Generate()

        CrystalReportViewer1.Visible = True
        Dim strConn As String
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;Data Source=" & Application.StartupPath & "\database.mdb;Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""YOUR_DB_PASSWORD"";"

        Dim goconnection As New OleDb.OleDbConnection(strConn)
        goconnection.Open()

        ' Total time is Seconds+AddSeconds split into zero-padded parts. For example, 3725 gives
        ' hours Fix(3725/3600)=1, then the remainder 125 gives minutes 2 and seconds 5, shown as
        ' 01:02:05. MMbytes is 0 when Limitbandwidth is False, otherwise (bytes+addbytes)/1000000.
        ' MMbytesString shows 'unlimited' in that case. Rows sort by descending Seconds, and
        ' AddSeconds does not affect the order.
        Dim strSql As String = "Select Username,FirstName,LastName, format(Fix((Seconds+AddSeconds) / 3600),'00') & ':' & format(Fix(((Seconds+AddSeconds) - Fix((Seconds+AddSeconds) / 3600) * 3600)/60),'00') & ':' &  format((Seconds+AddSeconds) - Fix((Seconds+AddSeconds) / 3600)*3600 -Fix(((Seconds+AddSeconds) - Fix((Seconds+AddSeconds) / 3600) * 3600)/60)*60,'00') as HHMMSS, (Seconds+AddSeconds)/60 as minutes, iif(Limitbandwidth = False,0,(bytes + addbytes)/1000000) as MMbytes,iif(Limitbandwidth = False,'unlimited',MMbytes) as MMbytesString from tblContractNames order by -seconds"

        Dim objOleDbAdapter As New OleDb.OleDbDataAdapter(strSql, goconnection)
        Dim ds As New DataSet
        objOleDbAdapter.Fill(ds, "tblContractNamess")

        Dim cry As New rptContractbalances2


        Dim obj As New clsMDBConn
        cry.SummaryInfo.ReportTitle = "CONTRACT BALANCES AS AT " & Format(Now, "ddd  dd MMM yyyy HH:mm")
        ' The author line comes from element 0 of the company details.
        cry.SummaryInfo.ReportAuthor = obj.getCompanyDetails(0)

        cry.SetDataSource(ds)
        cry.PrintOptions.PaperOrientation = PaperOrientation.Landscape
        CrystalReportViewer1.ReportSource = cry

        goconnection.Close()
    End Sub

    ''' <summary>
    ''' Called after Generate. Because the other controls are hidden, docking with Fill gives the
    ''' maximized form over to the viewer.
    ''' </summary>
    Public Function Resizewindow()
        Me.WindowState = FormWindowState.Maximized
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        CrystalReportViewer1.Dock = DockStyle.Fill
        Me.Text = "CONTRACT BALANCES REPORT"
    End Function
    Sub ShiftHistory()
        Dim obj As New clsMDBConn
        Dim ds As New DataSet

        Dim textShiftNo As New DataGridTextBoxColumn
        Dim textStartDate As New DataGridTextBoxColumn
        Dim textClosingDate As New DataGridTextBoxColumn
        Dim textDiff As New DataGridTextBoxColumn
        Dim textShiftStartedby As New DataGridTextBoxColumn
        Dim textShiftClosedby As New DataGridTextBoxColumn
        Dim tsSHIFTS As New DataGridTableStyle

        ' A DataGrid applies a table style only to a bound table whose name equals this
        ' MappingName. The column layout below therefore depends on the table from getDSSHIFTS
        ' carrying that name.
        tsSHIFTS.MappingName = "XXX"

        ds = obj.getDSSHIFTS
        Me.Text = "Generate Contract Balances Report"

        With textShiftNo
            .MappingName = "ShiftNo"
            .HeaderText = "Shift number"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textStartDate
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With
        With textClosingDate
            .MappingName = "ClosingDate"
            .HeaderText = "End Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            ' A null closing date, duration or closer is displayed as "busy" rather than blank.
            .NullText = "busy"
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With
        With textDiff
            .MappingName = "Diff"
            .HeaderText = "Duration (h:m:s)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With
        With textShiftStartedby
            .MappingName = "ShiftStartedby"
            .HeaderText = "Started by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With textShiftClosedby
            .MappingName = "ShiftClosedby"
            .HeaderText = "Ended by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With
        With tsSHIFTS.GridColumnStyles
            .Add(textShiftNo)
            .Add(textStartDate)
            .Add(textClosingDate)
            .Add(textDiff)
            .Add(textShiftStartedby)
            .Add(textShiftClosedby)
        End With
        DataGrid1.TableStyles.Add(tsSHIFTS)

        ' If the shift table is empty, the grid is left unbound and shows nothing.
        If ds.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                ' Expand(-1) expands every row, and any exception it raises is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without generating a report.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

End Class
