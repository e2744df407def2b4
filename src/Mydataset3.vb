' The typed DataSet of frmContractBalances's designer; its .xsd is not in the repo. The designer sets only DataSet's own
' properties and the report fills a plain DataSet, so an empty subclass serves.
Public Class Mydataset3
    Inherits DataSet
End Class
