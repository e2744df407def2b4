' The program's sales summary report (frmSalesSummary); its .rpt layout is not in the repo, so it is the plain
' ReportDocument of the Crystal stand-in, shown by CrystalReportViewer as a grid.
Public Class SalesSumarry
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
