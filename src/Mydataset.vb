' The typed DataSet of frmFraudCheck's and frmSalesSummary's designers; its .xsd is not in the repo. The designers set only
' DataSet's own properties and the reports fill a plain DataSet, so an empty subclass serves.
Public Class Mydataset
    Inherits DataSet
End Class
