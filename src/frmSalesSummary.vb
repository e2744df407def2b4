' Shows a grid of past shifts so the user can pick a range, then builds a sales-by-category report
' for that range in an embedded report viewer. On load, ShiftHistory fills and styles the grid,
' and the viewer starts hidden. Clicking OK checks the two shift numbers, hides the input
' controls, runs generate to query the Access database and bind the report, then Resizewindow
' maximizes the form with the viewer filling it. generate reads the text boxes again, so it relies
' on btnOK_Click having validated them first.
Option Strict Off
Option Explicit On
Public Class frmSalesSummary
    Dim crReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds one table style with six text columns and binds the first table returned by
    ''' getDSSHIFTS to DataGrid1.
    ''' </summary>
    Public Sub ShiftHistory()
        Dim XclsMDBConn As New clsMDBConn
        Dim XdsShifts As New DataSet
        Dim XColShiftNo As New DataGridTextBoxColumn()
        Dim XColStartDate As New DataGridTextBoxColumn()
        Dim XColEndDate As New DataGridTextBoxColumn()
        Dim XColDiff As New DataGridTextBoxColumn()
        Dim XColStartedby As New DataGridTextBoxColumn()
        Dim XColClosedby As New DataGridTextBoxColumn()
        Dim XTblstyle As New DataGridTableStyle

        XTblstyle.MappingName = "XXX"
        XdsShifts = XclsMDBConn.getDSSHIFTS
        Me.Text = "Generate sales summary report"
        ' Add the columnstyles.
        With XColShiftNo
            .MappingName = "ShiftNo"
            .HeaderText = "Shift number"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With XColStartDate
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With
        ' VB names are case-insensitive, so XcolEnddate and XcolDiff refer to the XColEndDate and
        ' XColDiff declared above.
        With XcolEnddate
            .MappingName = "ClosingDate"
            .HeaderText = "End Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            ' A shift with no closing date is still open, so its end date, duration and closer
            ' show "busy" instead of blank.
            .NullText = "busy"
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With
        With XcolDiff
            .MappingName = "Diff"
            .HeaderText = "Duration (h:m:s)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        With XColStartedby
            .MappingName = "ShiftStartedby"
            .HeaderText = "Started by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With XcolClosedby
            .MappingName = "ShiftClosedby"
            .HeaderText = "Ended by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        ' Columns appear in the order they are added here, not in the order of the table's fields.
        With XTblstyle.GridColumnStyles
            .Add(XColShiftNo)
            .Add(XColStartDate)
            .Add(XColEndDate)
            .Add(XColdiff)
            .Add(XColStartedby)
            .Add(XColClosedby)
        End With
        Me.DataGrid1.TableStyles.Add(XTblstyle)
        ' Bind the DataGrid to the DataTable.
        If XdsShifts.Tables(0).Rows.Count > 0 Then
            With Me.DataGrid1
                .DataSource = XdsShifts.Tables(0)
                ' Expand(-1) expands every row; any error it raises is ignored so loading still
                ' finishes.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub
    Private Sub frmSalesSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The viewer is hidden until a report exists; generate makes it visible again.
        Me.ShiftHistory()
        With Me
            .CrystalReportViewer1.Visible = False
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Both inputs are checked for being numeric before any comparison, so the CDbl calls below
        ' cannot fail on text.
        If Not IsNumeric(Me.txtStartShiftNo.Text) Then

            MsgBox("Start shift no. must be numeric!", MsgBoxStyle.Critical)

            Me.txtStartShiftNo.Focus()
            Exit Sub
        End If

        If Not IsNumeric(Me.txtEndShiftno.Text) Then

            MsgBox("End shift no. must be numeric!", MsgBoxStyle.Critical)

            Me.txtEndShiftno.Focus()
            Exit Sub
        End If

        ' Both values passed IsNumeric above. CDbl reads them as generate binds them.
        If CDbl(Me.txtStartShiftNo.Text) > CDbl(Me.txtEndShiftno.Text) Then

            MsgBox("End shift number cannot be less than start shift number!", MsgBoxStyle.Critical)

            Me.txtEndShiftno.Focus()
            Exit Sub
        End If


        makeAllinvisible()
        generate()
        Resizewindow()
    End Sub
    Sub generate()
        Me.CrystalReportViewer1.Visible = True
        Dim str, cnnstr As String
        cnnstr = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;Data Source=" + System.Windows.Forms.Application.StartupPath & "\database.mdb;Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""YOUR_DB_PASSWORD"";"

        Dim cnn As New OleDb.OleDbConnection(cnnstr)
        cnn.Open()
        Try
            ' The two ? markers are positional in OleDb, so the start shift must be added before
            ' the end shift whatever their names. Ordering by the negated sum sorts categories by
            ' descending Amount: sums of 500 and 200 become -500 and -200, so 500 comes first.
            ' That ordering ignores MBCost, which is added only into the reported amount.
            str = "SELECT productCatgry, Sum(Amount + MBCost) as amount, Sum(Discount) as discount FROM tblSales where shiftID >= ? and shiftID <= ? group by productCatgry order by -Sum(Amount)"
            Dim da As New OleDb.OleDbDataAdapter(str, cnn)
            da.SelectCommand.Parameters.AddWithValue("@StartShift", CDbl(Me.txtStartShiftNo.Text))
            da.SelectCommand.Parameters.AddWithValue("@EndShift", CDbl(Me.txtEndShiftno.Text))

            Dim ds As DataSet

            ds = New DataSet()
            ' Fill copies the rows into the in-memory DataSet, so closing the connection in
            ' Finally does not affect the report afterwards.
            da.Fill(ds, "tblSales")
            Dim rpt As SalesSumarry = New SalesSumarry()
            Dim xclsMDBConn As clsMDBConn = New clsMDBConn
            ' The global currency string appears in parentheses as the report comment.
            rpt.SummaryInfo.ReportComments = "(" + g_str_currency + ")"
            rpt.SummaryInfo.ReportTitle = "SALES SUMMARY FOR SHIFT " & txtStartShiftNo.Text & " to " & txtEndShiftNo.Text
            ' The company detail at index 0 becomes the report author.
            rpt.SummaryInfo.ReportAuthor = xclsMDBConn.getCompanyDetails(0)
            rpt.SetDataSource(ds)
            rpt.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
            CrystalReportViewer1.ReportSource = rpt
        Finally
            cnn.Close()
        End Try
    End Sub
    Sub makeAllinvisible()
        With Me
            .GroupBox1.Visible = False
            .DataGrid1.Visible = False
            .BtnCancel.Visible = False
            .btnOK.Visible = False
        End With
    End Sub
    ''' <summary>
    ''' Runs after generate so the viewer, now docked to fill, takes the whole maximized form once
    ''' the hidden controls are out of the way.
    ''' </summary>
    Function Resizewindow()
        With Me
            .WindowState = FormWindowState.Maximized
            .MaximizeBox = True
            .MinimizeBox = True
            .CrystalReportViewer1.Dock = DockStyle.Fill
            .Text = "Sales summary report"
        End With
        Return Nothing
    End Function

    Private Sub txtEndShiftno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndShiftno.TextChanged

    End Sub
End Class
