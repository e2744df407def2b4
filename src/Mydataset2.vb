' The typed DataSet declared in frmSalesDetailed2's designer (never created); its .xsd is not in the repo, so it is an
' empty DataSet subclass.
Public Class Mydataset2
    Inherits DataSet
End Class
