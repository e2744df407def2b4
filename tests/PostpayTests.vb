' The post-paid new session dialog (frmNewSessionPost), opened by Form1.Postpayment.
Public Class PostpayTests
    <Fact>
    Public Sub NewPostpaidSessionNeedsANameAndPaintsTheBox()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        btn = New Button
        Dim f As New frmNewSessionPost
        f.setPCName("PC11")
        Click(f, f.cmdAdd)
        Assert.Contains("Customer name required!", Messages)
        f.txtCustName.Text = "John"
        Click(f, f.cmdAdd)
        Dim row = Rows("Select CustomerName, PCName, PPassword from tblTempDebtors")(0)
        Assert.Equal("John", row(0))
        Assert.Equal("PC11", row(1))
        Assert.Equal("PC11" & vbLf & "Ready" & vbLf & "Postpay:" & CStr(row(2)), btn.Text)
        Assert.Equal(Color.MediumSeaGreen, btn.BackColor)
    End Sub
End Class
