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

    ' Runs SQL on the database file itself, e.g. a trigger that makes updates fail as a locked file would.
    Private Sub Execute(ByVal sql As String)
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "database.mdb"))
            c.Open()
            Dim cmd = c.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Extend and Log off (frmExtendTimePost, opened by Form1.Postpayment): with no session on the PC there
    ' is no row to act on, and when the debtor row is not updated the session and the box stay as they were.
    <Fact>
    Public Sub ExtendAndLogOffStopWhenTheDebtorRowIsNotUpdated()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        btn = New Button With {.Text = "PC11"}
        Dim f As New frmExtendTimePost
        f.setPCName("PC11")
        ' Under Mono an empty DataGrid that takes the focus when its form is shown throws (it edits row 0).
        f.DataGrid1.TabStop = False
        f.Show()
        f.txtCustName.Text = "John"
        Click(f, f.btnOk)
        Click(f, f.BtnLogOff)
        f.Close()
        Assert.Equal({"No record available to extend/logoff!", "No record available to extend/logoff!"}, Messages)

        Messages.Clear()
        Assert.True(New clsMDBConn().CreateNewSessionDebtor("John", "PC11", 1234, 1, 0, 1, "Admin"))
        Assert.True(New clsMDBConn().MakePCBusy("PC11", 1))
        Execute("Create trigger nodebtorupdate before update on tblTempDebtors begin select raise(abort, 'database is locked'); end")
        f = New frmExtendTimePost
        f.setPCName("PC11")
        f.Show()
        Assert.Equal("John", f.txtCustName.Text)
        f.txtCustName.Text = "Johnny"
        Click(f, f.btnOk)
        Assert.True(f.Visible)
        Assert.Equal("PC11", btn.Text)
        Click(f, f.BtnLogOff)
        Assert.True(f.Visible)
        f.Close()
        Assert.Equal(3, Messages.Count)
        Assert.EndsWith(" 12", Messages(0))
        Assert.Equal({"Are you sure you wan't to log off post payment PC11?", "Log off failed!"}, Messages.Skip(1))
        Dim row = Rows("Select CustomerName, loggedOff from tblTempDebtors")(0)
        Assert.Equal("John", row(0))
        Assert.False(CBool(row(1)))
        Assert.True(CBool(Rows("Select Busy from tblPCs where PCName = 'PC11'")(0)(0)))
    End Sub

    ' Two payment windows (frmSellDebtor) open at once: each sale gets its own invoice ID.
    <Fact>
    Public Sub TwoPaymentsOpenAtOnceGetTwoInvoiceIDs()
        FreshDatabase()
        int_ShiftID = "1"
        g_str_employee = "Admin"
        Assert.True(New clsMDBConn().CreateNewSessionDebtor("John", "PC11", 1234, 1, 0, 1, "Admin"))
        Assert.True(New clsMDBConn().CreateNewSessionDebtor("Mary", "PC12", 5678, 1, 0, 1, "Admin"))
        Execute("Update tblTempDebtors set Timeusedup = 600")
        Dim a As New frmSellDebtor, b As New frmSellDebtor
        Try
            a.setTempDebtorsID(1)
            a.setPSWD("1234")
            a.setPCName("PC11")
            b.setTempDebtorsID(2)
            b.setPSWD("5678")
            b.setPCName("PC12")
            a.Show()
            b.Show()
            btn = New Button With {.Name = "btn11"}
            a.txtCharge.Text = "5"
            Click(a, a.btnPayment)
            btn = New Button With {.Name = "btn12"}
            b.txtCharge.Text = "7"
            Click(b, b.btnPayment)
        Finally
            a.MyOleDbConnection1.Close()
            b.MyOleDbConnection1.Close()
        End Try
        Assert.Equal({"Payment accepted!", "Payment accepted!"}, Messages)
        Assert.Equal(New String()() {New String() {"PC11", "5", "1"}, New String() {"PC12", "7", "2"}},
                     Rows("Select ProductName, Amount, InvoiceID from tblSales order by ID").Cast(Of DataRow)().Select(Function(r) r.ItemArray.Select(Function(v) CStr(v)).ToArray()).ToArray())
    End Sub
End Class
