' Lets the user choose a range of shift numbers from a grid of past shifts, then turns that range
' into a landscape Crystal report of contract modifications. On load, ShiftHistory fills the grid
' from clsMDBConn.getDSSHIFTS and the report viewer stays hidden. The OK handler checks both text
' boxes, hides the selection controls, builds the report through generate, and maximises the form
' so the viewer fills it. Nothing in the form shows the selection controls again, so it moves one
' way from selection to report.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmFraudCheck
    Inherits System.Windows.Forms.Form
    Dim crReportDocument As New ReportDocument

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
    Sub ShiftHistory()
        Dim objConn As New clsMDBConn
        Dim ds As New DataSet
        Dim col0 As New DataGridTextBoxColumn
        Dim col1 As New DataGridTextBoxColumn
        Dim col2 As New DataGridTextBoxColumn
        Dim col3 As New DataGridTextBoxColumn
        Dim col5 As New DataGridTextBoxColumn
        Dim col4 As New DataGridTextBoxColumn

        'tablestyle
        Dim ts As New DataGridTableStyle()
        ts.MappingName = "XXX"

        ' Only the first table of this result is bound to the grid below.
        ds = objConn.getDSSHIFTS()
        Me.Text = "Generate Fraud Check Report"

        With col0
            .MappingName = "ShiftNo"
            .HeaderText = "Shift number"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With col1
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With col2
            .MappingName = "ClosingDate"
            .HeaderText = "End Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            ' The end date, duration and closed-by columns all show "busy" for nulls, so a shift
            ' with no closing values reads as still running.
            .NullText = "busy"
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With col3
            .MappingName = "Diff"
            .HeaderText = "Duration (h:m:s)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        With col5
            .MappingName = "ShiftStartedby"
            .HeaderText = "Started by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With col4
            .MappingName = "ShiftClosedby"
            .HeaderText = "Ended by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        ' The order added here sets the display order, so col5 (Started by) appears before col4
        ' (Ended by).
        With ts.GridColumnStyles
            .Add(col0)
            .Add(col1)
            .Add(col2)
            .Add(col3)
            .Add(col5)
            .Add(col4)
        End With

        DataGrid1.TableStyles.Add(ts)

        ' The grid is bound only when rows exist; an empty result leaves it unbound and blank.
        If ds.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                ' Expand(-1) expands every row, and any exception it throws is swallowed so the
                ' binding above still stands.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub

    Private Sub frmFraudCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'generate the shift history
        Call ShiftHistory()

        ' The viewer stays hidden until generate makes it visible.
        Me.CrystalReportViewer1.Visible = False
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The IsNumeric checks must come first because CDbl below throws on non-numeric text.
        If IsNumeric(txtStartShiftNo.Text) = False Then
            MsgBox("Start shift no. must be numeric!", MsgBoxStyle.Critical)
            txtStartShiftNo.Focus()
            Exit Sub
        End If
        If IsNumeric(txtEndShiftno.Text) = False Then
            MsgBox("End shift no. must be numeric!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
            Exit Sub
        End If
        ' The values are compared as numbers, not text, so a range of 9 to 10 passes. Equal values
        ' are allowed and give a single-shift report.
        If CDbl(txtStartShiftNo.Text) > CDbl(txtEndShiftno.Text) Then
            MsgBox("End shift number cannot be less than start shift number!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
            Exit Sub
        End If
        ' Order matters: the selection controls are hidden first, generate then shows the viewer
        ' and sets its source, and Resizewindow docks it to fill the form.
        makeAllinvisible()
        generate()
        Resizewindow()
    End Sub
    Sub generate()
        Me.CrystalReportViewer1.Visible = True
        ' Points at database.mdb in the application's startup folder.
        Dim connStr As String = ("Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;Data Source=" + Application.StartupPath + "\database.mdb;Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""YOUR_DATABASE_PASSWORD"";")
        Dim conn As OleDb.OleDbConnection
        conn = New OleDb.OleDbConnection(connStr)
        conn.Open()
        Try
            Dim sSQL As String
            ' OleDb binds the ? placeholders by position and ignores the parameter names, so the
            ' values must be added start first, then end. Both ends are inclusive, and rows are
            ' sorted by shift and then by date.
            sSQL = "SELECT ActionName,ActionRecord, DDate, ShiftID FROM tblContractsModifications where shiftID >= ? and shiftID <= ? order by shiftID,DDate"
            Dim da As OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@StartShift", CDbl(txtStartShiftNo.Text))
            da.SelectCommand.Parameters.AddWithValue("@EndShift", CDbl(txtEndShiftno.Text))
            Dim ds As DataSet
            ds = New DataSet
            ' Fill stores the rows in ds under the name DataTableFraudCheck, and the whole dataset
            ' goes to the report.
            da.Fill(ds, "DataTableFraudCheck")

            Dim rptc As rptFraudCheck
            rptc = New rptFraudCheck
            Dim objeConn As clsMDBConn
            objeConn = New clsMDBConn
            ' The title uses the raw text as typed, so an entry of 05 prints as "05" even though
            ' the query used the number 5.
            rptc.SummaryInfo.ReportTitle = "FRAUD CHECK REPORT (RECORD OF MODIFICATIONS THAT WERE MADE TO CONTRACTS DATABASE) FOR SHIFT " & txtStartShiftNo.Text & " to " & txtEndShiftno.Text
            ' The report author is the first element returned by getCompanyDetails.
            rptc.SummaryInfo.ReportAuthor = objeConn.getCompanyDetails(0)

            rptc.SetDataSource(ds)
            rptc.PrintOptions.PaperOrientation = PaperOrientation.Landscape
            Me.CrystalReportViewer1.ReportSource = rptc
        Finally
            ' Finally closes the connection even when the fill or the report setup throws; the
            ' filled dataset stays usable without it.
            conn.Close()
        End Try
    End Sub
    Sub makeAllinvisible()
        Me.GroupBox1.Visible = False
        Me.DataGrid1.Visible = False
        Me.BtnCancel.Visible = False
        Me.btnOK.Visible = False
    End Sub
    Function Resizewindow()
        Me.WindowState = FormWindowState.Maximized
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        ' Docking after maximising lets the viewer take the whole client area.
        Me.CrystalReportViewer1.Dock = DockStyle.Fill
        Me.Text = "Fraud Check Report"
    End Function

End Class
