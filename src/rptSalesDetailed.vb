' The program's detailed sales report (frmSalesDetailed2, frmInvoice); its .rpt layout is not in the repo, so it is the plain
' ReportDocument of the Crystal stand-in, shown by CrystalReportViewer as a grid.
Public Class rptSalesDetailed
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
