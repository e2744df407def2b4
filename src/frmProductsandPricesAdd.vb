''' <summary>
''' Dialog for adding one product for sale; the opener must set mycaller before Save is pressed.
''' </summary>
Public Class frmProductsandPricesAdd

    ''' <summary>
    ''' After a successful add, the opener's populateGrid reloads its list. If mycaller is still
    ''' Nothing, the product is stored first and a NullReferenceException follows.
    ''' </summary>
    Public mycaller As frmProductsandPrices

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Trim(txtProductName.Text) = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            txtProductName.Focus()
            Exit Sub
        End If
        ' Price and tax are only checked with IsNumeric. They go on as trimmed text, not converted
        ' numbers, and the category may be empty.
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

        Dim o_mdbconn As New clsMDBConn
        Dim bAdd As Boolean
        bAdd = o_mdbconn.AddnewProductsandPrices(Trim(txtProductName.Text), Trim(txtCategory.Text), Trim(txtPrice.Text), Trim(txtTax.Text))

        ' When the add fails, the dialog stays open with its entries kept, so they can be
        ' corrected and saved again.
        If bAdd = True Then
            mycaller.populateGrid()
            Me.Close()
        End If
    End Sub

    Private Sub frmProductsandPricesAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPrice.Text = "Price (" & g_str_currency & "):"
    End Sub
End Class
