''' <summary>
''' Lets the user choose a range of shift numbers and shows a detailed sales report for that range
''' in a Crystal Reports viewer. On load the form fills a grid with shift records, showing each
''' shift's dates, duration and who started and ended it, and keeps the viewer hidden. Pressing OK
''' validates the two shift text boxes, hides the input controls, queries tblSales for the range,
''' binds the rows to the report and maximizes the form around the viewer. The text boxes are read
''' again by generate for both the query parameters and the report title.
''' </summary>
Public Class frmSalesDetailed2
    Inherits System.Windows.Forms.Form

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsNumeric(txtStartShiftNo.Text) Then
            MsgBox("Start shift no. must be numeric!", MsgBoxStyle.Critical)
            txtStartShiftNo.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtEndShiftno.Text) Then
            MsgBox("End shift no. must be numeric!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
            Exit Sub
        ElseIf CDbl(txtStartShiftNo.Text) > CDbl(txtEndShiftno.Text) Then
            MsgBox("End shift number cannot be less than start shift number!", MsgBoxStyle.Critical)
            txtEndShiftno.Focus()
            Exit Sub
        End If

        ' The inputs are hidden first, then the report is built, then the form is maximized with
        ' the viewer filling it.
        makeAllinvisible()
        generate()
        Resizewindow()
    End Sub

    Sub generate()
        Try
            CrystalReportViewer1.Visible = True

            ' Opens the Access file database.mdb in the application's startup folder through the
            ' Jet OLE DB provider.
            Dim myConnectStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;" & _
              "Data Source=" & Application.StartupPath & "\database.mdb" & _
              ";Mode=Share Deny None" & ";Extended Properties="""";" & _
              "Jet OLEDB:System database="""";" & _
              "Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""YOUR_DB_PASSWORD"";"
            Dim myConn As New OleDb.OleDbConnection(myConnectStr)
            myConn.Open()
            ' The Finally block closes the connection even when Fill or the report setup throws.
            ' The outer Catch then shows the message.
            Try
                ' mmegabytes is divided by 1,000,000, so 3,000,000 becomes 3. totalcost adds
                ' amount and mbcost, so 5 and 2 give 7. Rows come back in id order.
                Dim strQuery As String = "SELECT Paymenttime, amount, mmegabytes/1000000 as mmegabytes,mbcost,amount + mbcost as totalcost,discount, productCatgry, productName,  qnty, id,shiftID" & _
                " FROM tblSales where ShiftID >= ? and ShiftID <= ? order by id"
                Dim myAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strQuery, myConn)
                ' OLE DB binds ? placeholders by position, not by name, so the start value must be
                ' added before the end value.
                myAdapter.SelectCommand.Parameters.AddWithValue("@StartShift", CDbl(txtStartShiftNo.Text))
                myAdapter.SelectCommand.Parameters.AddWithValue("@EndShift", CDbl(txtEndShiftno.Text))
                Dim mySet As DataSet = New DataSet
                ' The rows are stored under the table name tblsalesdetailed2. The whole DataSet is
                ' later handed to the report.
                myAdapter.Fill(mySet, "tblsalesdetailed2")

                Dim rpt As New rptSalesDetailed
                Dim mdb As New clsMDBConn

                rpt.SummaryInfo.ReportTitle = "DETAILED SALES REPORT FOR SHIFT " & txtStartShiftNo.Text & " to " & txtEndShiftno.Text
                rpt.SummaryInfo.ReportComments = "(" & g_str_currency & ")"
                ' The first element of the company details becomes the report author.
                rpt.SummaryInfo.ReportAuthor = mdb.getCompanyDetails()(0)


                rpt.SetDataSource(mySet)
                rpt.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape
                CrystalReportViewer1.ReportSource = rpt
            Finally
                myConn.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the shift grid, its group box and both buttons, so the form cannot be submitted a
    ''' second time.
    ''' </summary>
    Sub makeAllinvisible()
        GroupBox1.Visible = False
        DataGrid1.Visible = False
        BtnCancel.Visible = False
        btnOK.Visible = False
    End Sub
    ''' <summary>
    ''' Maximizes the form and docks the viewer to fill it. The form is then retitled for the
    ''' report.
    ''' </summary>
    Function Resizewindow()
        Me.WindowState = FormWindowState.Maximized
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        CrystalReportViewer1.Dock = DockStyle.Fill
        Me.Text = "Detailed sales report"
    End Function
    Private Sub frmSalesDetailed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShiftHistory()
        ' The viewer stays hidden until generate makes it visible.
        CrystalReportViewer1.Visible = False
    End Sub


    Sub ShiftHistory()
        Dim mdb As New clsMDBConn
        Dim myDataSet As New DataSet
        Dim TextCol01 As New DataGridTextBoxColumn
        Dim TextCol02 As New DataGridTextBoxColumn
        Dim TextCol03 As New DataGridTextBoxColumn
        Dim TextCol031 As New DataGridTextBoxColumn
        Dim TextCol04 As New DataGridTextBoxColumn
        Dim TextCol05 As New DataGridTextBoxColumn
        Dim myTableStyle As New DataGridTableStyle

        ' A DataGrid table style applies only to a bound list whose mapping name matches, here
        ' XXX. Otherwise the grid falls back to its default columns.
        myTableStyle.MappingName = "XXX"

        myDataSet = mdb.getDSSHIFTS

        Me.Text = "Generate detailed sales report"

        With TextCol01
            .MappingName = "ShiftNo"
            .HeaderText = "Shift number"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With TextCol02
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With TextCol03
            .MappingName = "ClosingDate"
            .HeaderText = "End Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            ' A null closing date is shown as busy, as are a null duration and a null closer
            ' below.
            .NullText = "busy"
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With TextCol031
            .MappingName = "Diff"
            .HeaderText = "Duration (h:m:s)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With


        With TextCol04
            .MappingName = "ShiftStartedby"
            .HeaderText = "Started by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With TextCol05
            .MappingName = "ShiftClosedby"
            .HeaderText = "Ended by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        'column insertion as per GridColumnStylesCollection 
        With myTableStyle.GridColumnStyles
            .Add(TextCol01)
            .Add(TextCol02)
            .Add(TextCol03)
            .Add(TextCol031)
            .Add(TextCol04)
            .Add(TextCol05)
        End With

        DataGrid1.TableStyles.Add(myTableStyle)
        ' When the first table has no rows, the grid is left unbound and shows nothing.
        If myDataSet.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = myDataSet.Tables(0)
                ' Expand(-1) expands every row. Any exception it throws is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

    End Sub

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub CrystalReportViewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrystalReportViewer1.Load

    End Sub
End Class
