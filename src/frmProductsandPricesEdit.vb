''' <summary>
''' Edits the product in the caller's current grid row (columns 0 ID, 1 ProductName, 2 Category,
''' 3 Price, 4 TaxPcnt).
''' </summary>
Public Class frmProductsandPricesEdit
    Public mycaller As frmProductsandPrices
    Dim strID As String

    Private Sub frmProductsandPricesEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The row is read once, on load, so the caller's grid must have a current cell. strID,
        ' taken here, decides which product btnOK updates, even if the selection moves later.
        Dim intRow As Integer = mycaller.DataGrid1.CurrentCell.RowNumber
        lblPrice.Text = "Price (" & g_str_currency & "):"
        ' Convert.ToString turns a DBNull cell into an empty string, so an empty category loads as
        ' blank text.
        strID = Convert.ToString(mycaller.DataGrid1.Item(intRow, 0))
        txtProductName.Text = Convert.ToString(mycaller.DataGrid1.Item(intRow, 1))
        txtCategory.Text = Convert.ToString(mycaller.DataGrid1.Item(intRow, 2))
        txtPrice.Text = Convert.ToString(mycaller.DataGrid1.Item(intRow, 3))
        txtTax.Text = Convert.ToString(mycaller.DataGrid1.Item(intRow, 4))
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Trim(txtProductName.Text) = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Exit Sub
        End If
        ' Price and tax are only checked here and never converted. The trimmed text itself goes to
        ' EditProductsandPrices.
        If IsNumeric(txtPrice.Text) = False Then
            MsgBox("Price must be numeric!", MsgBoxStyle.Critical)
            txtPrice.Focus()
            Exit Sub
        End If
        If IsNumeric(txtTax.Text) = False Then
            MsgBox("Tax must be numeric!", MsgBoxStyle.Critical)
            txtTax.Focus()
            Exit Sub
        End If

        Dim idbConn As New clsMDBConn
        Dim bEdit As Boolean
        ' The argument order differs from AddnewProductsandPrices: the ID comes before the tax.
        bEdit = idbConn.EditProductsandPrices(Trim(txtProductName.Text), Trim(txtCategory.Text), Trim(txtPrice.Text), strID, Trim(txtTax.Text))

        ' If the save fails, the dialog stays open with the entries kept.
        If bEdit = True Then
            ' Refreshes the caller's grid so the list shows the edited values before this dialog
            ' closes.
            mycaller.populateGrid()
            Me.Close()
        End If
    End Sub
End Class
