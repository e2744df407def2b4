' Shows a detailed sales report for one invoice. generate reads the invoice number from TextBox1
' and loads that invoice's tblSales rows from the Jet database in the executable's folder into a
' DataSet. It then hands that DataSet, with the company author name, to a report shown in the
' viewer, so TextBox1 must be filled before generate is called.
Imports System.Data.OleDb

Public Class frmInvoice

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmInvoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Public Sub generate()
        Me.CrystalReportViewer1.Visible = True
        Dim strConn As String
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;Data Source=" & Application.StartupPath & "\database.mdb;Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""YOUR_DATABASE_PASSWORD"";"

        Dim myConnection As New OleDbConnection(strConn)
        ' The connection is opened before the Try, so a failed open propagates without reaching
        ' Finally. Once the connection is open, Finally closes it even if the query or report
        ' fails.
        myConnection.Open()
        Try
            ' The query divides mmegabytes by 1,000,000, so 2500000 becomes 2.5, and adds amount
            ' and mbcost into totalcost.
            Dim strSQLtbl1 As String
            ' The invoice number is the one the slip prints; counter sales store it negated, so
            ' either sign matches.
            strSQLtbl1 = "SELECT Paymenttime, amount, mmegabytes/1000000 as mmegabytes,mbcost,amount + mbcost as totalcost,discount, productCatgry, productName,  qnty, id,shiftID" & _
            " FROM tblSales where Abs(InvoiceID) = ? order by id"

            Dim myDataAdapter As New OleDbDataAdapter(strSQLtbl1, myConnection)
            ' OleDb binds ? placeholders by position, so the parameter name is ignored. CDbl
            ' throws on non-numeric text before any data is read.
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@InvoiceID", CDbl(TextBox1.Text))
            Dim myDataSet As New DataSet

            myDataAdapter.Fill(myDataSet, "tblSales")

            Dim objRpt As New rptSalesDetailed
            Dim MdlConn As New clsMDBConn

            Dim arr_details As Array


            arr_details = MdlConn.getCompanyDetails()
            objRpt.SummaryInfo.ReportAuthor = arr_details(0)


            ' The report reads the filled DataSet, so it needs no open connection after Finally
            ' closes it.
            objRpt.SetDataSource(myDataSet)

            'Bind the report to the report viewer

            Me.CrystalReportViewer1.ReportSource = objRpt
        Finally
            myConnection.Close()
        End Try

    End Sub


End Class
