Public Class frmCompanyDetails

    Private Sub frmCompanyDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Slots in the order of getCompanyDetails: 0 name, 1 reg no, 2 tel, 3 fax, 4 email,
        ' 5 website, 6 postal address, 7 physical address, 8 VAT reg no, 9 last updated by.
        Dim cls As New clsMDBConn
        Dim rs As Array = cls.getCompanyDetails()
        txtName.Text = rs(0)
        txtRegNo.Text = rs(1)
        txtTelNo.Text = rs(2)
        txtFax.Text = rs(3)
        txtEmail.Text = rs(4)
        txtWebsite.Text = rs(5)
        txtPostalAddress.Text = rs(6)
        txtPhysicalAddress.Text = rs(7)
        txtVatRegNo.Text = rs(8)
        txtLastUpdatedBy.Text = rs(9)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtName.Text = "" Then
            MsgBox("Company name required!", MsgBoxStyle.Critical)
            txtName.Focus()
            Exit Sub
        End If

        Dim cls As New clsMDBConn
        ' EditCompanyDetails shows its own message when it fails; the form then stays open.
        If cls.EditCompanyDetails(txtName.Text, txtRegNo.Text, txtTelNo.Text, txtFax.Text, txtEmail.Text, txtWebsite.Text, _
                                  txtPostalAddress.Text, txtPhysicalAddress.Text, txtVatRegNo.Text, g_str_employee) = True Then
            Me.Close()
        End If
    End Sub
End Class
