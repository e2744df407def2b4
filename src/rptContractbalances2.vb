' The program's contract balances report (frmContractBalances); its .rpt layout is not in the repo, so it is the plain
' ReportDocument of the Crystal stand-in, shown by CrystalReportViewer as a grid.
Public Class rptContractbalances2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
