' Records the goods sold to one temporary debtor account and settles that account as a single
' invoice. On load it fills the product dropdown, shows the account's pending lines from
' tblTempDebtorSales in the grid, and reads the account's PC-use time and creation time. Each
' saved line is inserted into tblTempDebtorSales and the grid is rebuilt from the table. The total
' adds the grid's Amount column to the PC charge. Paying copies every line, plus an optional
' PC-use row, into tblSales under one invoice number and deletes the debtor record, all in one
' transaction on the form's own connection. The calling list form chosen by the mode string is
' then refreshed.
Option Explicit On

Public Class frmSellDebtor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Product table from getProductandPrice, with column 0 the name, 1 the price and 2 the
    ''' category. Its row order matches the combo items, so the combo's SelectedIndex is used
    ''' directly as a row index into it.
    ''' </summary>
    Dim mytbl As New DataTable
    ''' <summary>
    ''' Set only by populateGrid. gridsum, DeleteProductline, processpayment and Savetransaction all
    ''' loop over it or test it, so it must be refreshed whenever the grid's data changes.
    ''' </summary>
    Dim int_DGrowcount As Integer 'Rowcounter of Datagid
    ''' <summary>
    ''' Key of the debtor account. It filters tblTempDebtorSales by rlnID, is stored as rlnID on new
    ''' lines, and names the tbltempdebtors row deleted on payment. It stays 0 until
    ''' setTempDebtorsID is called.
    ''' </summary>
    Dim int_TempDebtorsID As Integer
    Dim int_SecondsUsed As Integer
    ''' <summary>
    ''' Invoice number shared by every tblSales row that one payment writes.
    ''' </summary>
    Dim str_InvoiceID As String
    ''' <summary>
    ''' The caller refreshed after payment is myCaller when str_type is "1pc" and mycaller2 when it
    ''' is "Allpcs", so the caller must set the matching field.
    ''' </summary>
    Public myCaller As FrmUnpaidAcctsPC
    Public mycaller2 As frmAllunpaidaccts
    ''' <summary>
    ''' Opened once in the constructor and kept open; every query and the payment transaction run on
    ''' this one connection.
    ''' </summary>
    Public MyOleDbConnection1 As New OleDb.OleDbConnection
    Public MydataAdapter As OleDb.OleDbDataAdapter
    Public str_type As String
    Public str_Pswd As String
    Public str_PCinquestion As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Try

            ' Jet OLE DB connection to database.mdb in the application's start folder, opened with
            ' Share Deny None so other connections can use the file at the same time.
            MyOleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; " _
             & "Password=""""; User ID=Admin;Data Source=" & Application.StartupPath & "\database.mdb;" _
             & "Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";" _
             & "Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=""DATABASE_PASSWORD"";" _
             & "Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Global Partial Bulk Ops=2;" _
             & "Jet OLEDB:Global Bulk Transactions=1;Jet OLEDB:New Database Password="""";" _
             & "Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False;" _
             & "Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;" _
             & "Jet OLEDB:SFP=False"

            ' If opening fails, both messages are shown and End stops the whole application, not
            ' just this form.
            MyOleDbConnection1.Open()
        Catch er As Exception

            MsgBox("EvlaTra won't start. EvlaTra.mdb must be configured correctly!", MsgBoxStyle.Critical)
            MsgBox(er.Message)
            End
        End Try
    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends names in table order; Clearproductline clears the items first, which keeps combo
    ''' indexes aligned with the newly loaded mytbl.
    ''' </summary>
    Public Sub fillcombo()

        Dim obj As New clsMDBConn
        Dim objGen As New ClsGeneral
        Dim r As Integer

        mytbl = obj.getProductandPrice

        For r = 0 To mytbl.Rows.Count - 1
            CombProductName.Items.Add(mytbl.Rows(r).Item(0))
        Next
        CombProductName.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' Rebuilds the grid each time it runs: it loads the lines, defines the column styles, replaces
    ''' the table style, rebinds the grid and refreshes the total.
    ''' </summary>
    Public Sub populateGrid()
        Dim dsProductlines As New DataSet
        Dim txcolProductName As New DataGridTextBoxColumn
        Dim txcolPrice As New DataGridTextBoxColumn
        Dim txcolQuantity As New DataGridTextBoxColumn
        Dim txcolcomments As New DataGridTextBoxColumn
        Dim txcolDiscount As New DataGridTextBoxColumn
        Dim txcolAmount As New DataGridTextBoxColumn
        Dim txcolID As New DataGridTextBoxColumn
        Dim txcolcategory As New DataGridTextBoxColumn

        Dim ts As New DataGridTableStyle

        ' Must equal the table name that getDSOtherproducts passes to Fill ("XXX"), or the grid
        ' ignores these column styles.
        ts.MappingName = "XXX"

        dsProductlines = getDSOtherproducts(int_TempDebtorsID)

        With txcolProductName
            .MappingName = "ProductName"
            .Width = 169
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With txcolPrice
            .MappingName = "Price"
            .Width = 84
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With

        With txcolQuantity
            .MappingName = "Quantity"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With txcolDiscount
            .MappingName = "Discount"
            .Width = 81
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With
        With txcolAmount 'Amount = Price*Qnty-Disc
            .MappingName = "Amount"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With
        With txcolcomments
            .MappingName = "Comment"
            .Width = 200
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        ' Zero width hides ID and Category, but they stay bound. DeleteProductline reads the ID
        ' from column 6 and Savetransaction reads the category from column 7.
        With txcolID
            .MappingName = "ID"
            .HeaderText = "ID"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With txcolcategory
            .MappingName = "Category"
            .HeaderText = "Category"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With


        ' The order of Add fixes the indexes used throughout: 0 name, 1 price, 2 quantity, 3
        ' discount, 4 amount, 5 comment, 6 ID, 7 category.
        With ts.GridColumnStyles
            .Add(txcolProductName)
            .Add(txcolPrice)
            .Add(txcolQuantity)
            .Add(txcolDiscount)
            .Add(txcolAmount)
            .Add(txcolcomments)
            .Add(txcolID)
            .Add(txcolcategory)
        End With

        ' Clearing first means repeated rebuilds never hold two styles with the same mapping name.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ts)

        int_DGrowcount = dsProductlines.Tables(0).Rows.Count()

        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = dsProductlines.Tables(0)
                ' Expand(-1) expands all rows; any error it raises is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

        displaysum()

    End Sub

    ''' <summary>
    ''' Order matters: the grid and the PC-use details both need int_TempDebtorsID, and
    ''' FillTimeusedandAcctCreated also computes the first invoice number.
    ''' </summary>
    Private Sub frmSellDebtor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fillcombo()
        populateGrid()
        FillTimeusedandAcctCreated()
    End Sub

    Private Sub CombProductName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombProductName.SelectedIndexChanged
        Dim obj As New ClsGeneral

        ' Fills price and category from the selected product's row, formatting the price to two
        ' decimals, e.g. 5 shows as "5.00".
        txtprice.Text = Format(mytbl.Rows(CombProductName.SelectedIndex).Item(1), "#0.00")
        txtcategory.Text = CType(mytbl.Rows(CombProductName.SelectedIndex).Item(2), String)
    End Sub

    Private Sub CombProductName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombProductName.KeyDown
        Select Case e.KeyData

            Case Keys.Enter

                paid()

            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Public Sub paid()

    End Sub

    ''' <summary>
    ''' Enter in the quantity box saves the line, so a line can be entered without the mouse.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        Select Case e.KeyData

            Case Keys.Enter

                save()

            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order, blanks first and then numeric values, stops at the first
    ''' failure and focuses that field. On success it clears the inputs, reloads the grid and total,
    ''' and returns to the product box for the next line.
    ''' </summary>
    Public Sub save()

        If CombProductName.Text = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            CombProductName.Focus()
        ElseIf txtQty.Text = "" Then
            MsgBox("Quantity required!", MsgBoxStyle.Critical)
            txtQty.Focus()
        ElseIf txtDisc.Text = "" Then
            MsgBox("Discount required!", MsgBoxStyle.Critical)
            txtDisc.Focus()
        ElseIf Not IsNumeric(txtQty.Text) Then
            MsgBox("Quantity must be numeric!", MsgBoxStyle.Critical)
            txtQty.Focus()
        ElseIf Not IsNumeric(txtDisc.Text) Then 'isnumeric returns true for scientific notation numbers
            MsgBox("Discount must be numeric!", MsgBoxStyle.Critical)
            txtDisc.Focus()
        Else

            ' Values go as text along with the debtor ID, shift and employee. On failure nothing
            ' is cleared, and SaveproductlineDebtor has already shown the error.
            If SaveproductlineDebtor(int_TempDebtorsID, CombProductName.Text, txtprice.Text, txtQty.Text, txtDisc.Text, txtCommentOther.Text, int_ShiftID, g_str_employee, txtcategory.Text) Then
                Clearproductline()
                populateGrid()
                CombProductName.Focus()
            End If

        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        save()

    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clearproductline()
    End Sub

    ''' <summary>
    ''' Items are cleared before fillcombo so names are not duplicated. Discount resets to "0"
    ''' rather than blank, so save's "Discount required" check passes without typing.
    ''' </summary>
    Public Sub Clearproductline()
        CombProductName.Items.Clear()
        fillcombo()
        txtprice.Text = ""
        txtQty.Text = ""
        txtDisc.Text = CType(0, String)
        txtCommentOther.Text = ""
        txtcategory.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the line under the grid's current cell by its hidden ID. The row-count guard keeps
    ''' an empty grid's current cell from being read. Callers then run populateGrid, which reloads
    ''' from the table and shows the corrected total.
    ''' </summary>
    Public Sub DeleteProductline()
        Dim obj As New clsMDBConn
        Dim flg As Boolean

        If int_DGrowcount > 0 Then

            flg = DeleteOtherProductline(CType(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6), String))
            displaysum()
        End If
    End Sub


    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        Select Case e.KeyData
            Case Keys.Delete
                DeleteProductline()
                populateGrid()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the current grid row back into the inputs, reading columns 0, 1, 2, 3 and 5.
    ''' </summary>
    Public Sub fillproductline()
        'strproductname, price, Quantity, Discount,Round(price*Quantity-Discount,2) as [Amount],Comment)

        CombProductName.Items.Insert(0, DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0))
        txtprice.Text = CType(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1), String)
        txtQty.Text = CType(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2), String)
        txtDisc.Text = CType(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3), String)
        txtCommentOther.Text = CType(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5), String)

    End Sub


    ''' <summary>
    ''' A double-click deletes the current line at once, the same as the Delete key.
    ''' </summary>
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        DeleteProductline()
        populateGrid()
    End Sub


    Public Function gridsum() As Double
        Dim r As Integer
        Dim sum As Double
        For r = 0 To int_DGrowcount - 1
            sum = sum + Val(DataGrid1.Item(r, 4))
        Next

        ' A blank or non-numeric charge counts as zero, so the total still shows while typing.
        If IsNumeric(txtCharge.Text) Then
            Return sum + Val(txtCharge.Text)
        Else
            Return sum + 0 'Jst to avoid an error
        End If
    End Function

    Public Sub displaysum()
        lbltotalAmntOwed.Text = Format(gridsum(), "#0.00")
    End Sub

    ''' <summary>
    ''' The total is recalculated on every change to the charge text.
    ''' </summary>
    Private Sub txtCharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCharge.TextChanged
        displaysum()
    End Sub

    ''' <summary>
    ''' Enter in the charge box pays, the same as the payment button.
    ''' </summary>
    Private Sub txtCharge_Keydown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCharge.KeyDown
        If e.KeyCode = Keys.Enter Then
            processpayment()
        End If
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, since Load reads the account by this ID.
    ''' </summary>
    Public Sub setTempDebtorsID(ByVal int_ID As Integer)
        int_TempDebtorsID = int_ID
    End Sub

    Public Sub setInvoiceID()
        Dim obj As New clsMDBConn
        ' The invoice number is the highest tblSales ID plus one. It is worked out when the form
        ' loads and again at payment time, so two forms open at once do not share one number.
        str_InvoiceID = CType((obj.getHighestIDinTblSales() + 1), String) 'a single, unique references to each transaction
    End Sub

    ''' <summary>
    ''' Element 0 of the returned array is the account's creation date-time and element 1 the
    ''' seconds of PC use; the seconds are shown through hhmmssConverter.
    ''' </summary>
    Public Sub FillTimeusedandAcctCreated()
        Dim othertblobj As New clsMDBConn
        Dim obj As New ClsGeneral
        Dim myarr As Array
        Dim tempFrm As New frmAllunpaidaccts

        myarr = othertblobj.getPCUseCreationDateTime(int_TempDebtorsID)

        lbltimeused.Text = obj.hhmmssConverter(CType(myarr(1), Integer))
        lblaccntcreatedon.Text = Format(CType(myarr(0), Date), "ddd, dd-MMM-yy hh:mm ss")

        ' With zero seconds the charge controls are hidden. processpayment and Savetransaction
        ' test txtCharge.Visible to decide whether a charge is required and whether a PC-use row
        ' is written.
        If CType(myarr(1), Integer) = 0 Then
            'means PC was not used
            GroupBox1.Visible = False
            txtCharge.Visible = False
            txtCommentPC.Visible = False
            lblaccntcreatedon.Visible = False
            lbltimeused.Visible = False
            lblPCWasnotused.Visible = True
        End If

        ' The seconds are passed as text and converted back to Integer by setSecondsUsed.
        setSecondsUsed(CType(myarr(1), String))
        setInvoiceID()

    End Sub


    Private Sub btnPayment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayment.Click

        processpayment()

    End Sub


    ''' <summary>
    ''' Rejects a non-blank, non-numeric charge and a blank visible charge. With the charge hidden
    ''' it needs at least one line, e.g. zero lines gives "No data to save!". Otherwise it saves and
    ''' then updates the PC.
    ''' </summary>
    Public Sub processpayment()
        If Not IsNumeric(txtCharge.Text) And txtCharge.Text <> "" Then
            MsgBox("PC Use charge must be numeric!", MsgBoxStyle.Critical)
            txtCharge.Focus()
        ElseIf (txtCharge.Visible = True And txtCharge.Text = "") Then
            MsgBox("PC Use must be charged for!", MsgBoxStyle.Critical)
            txtCharge.Focus()
        ElseIf txtCharge.Visible = False And int_DGrowcount < 1 Then
            MsgBox("No data to save!", MsgBoxStyle.Critical)
        Else

            Dim flg As Boolean
            flg = Savetransaction()

            ' The caller is refreshed whether or not the save succeeded. The comparison ignores
            ' case, so "1PC" matches; any other mode refreshes neither form.
            If UCase(str_type) = UCase("1pc") Then
                myCaller.populateGrid()
            ElseIf UCase(str_type) = UCase("Allpcs") Then
                mycaller2.populateGrid()
            End If


            ' Only after a committed payment is the PC logged off and freed. Dropping the first
            ' three characters of the button's name gives a position that GetPCKnowingArrayPos
            ' turns into a PC name.
            If flg Then
                Dim obj As New clsMDBConn
                Dim flag As Boolean
                Dim str_pc As String

                str_pc = btn.Name.Substring(3)
                str_pc = obj.GetPCKnowingArrayPos(str_pc)

                flag = obj.LoggoffinDbaseDebtor(str_pc, str_Pswd)
                obj.MakePCBusy(str_pc, 0) 'THIS MAKES PC VIEW AVAILABLE WHEN USER SWITCHES VIEW

                MsgBox("Payment accepted!", MsgBoxStyle.Information)

                ' The button then shows the PC name on a black background.
                btn.Text = str_pc
                btn.BackColor = Color.Black

            End If
        End If
    End Sub


    ''' <summary>
    ''' One transaction covers every insert and the debtor deletion, so on failure the rollback
    ''' leaves the pending lines and debtor record untouched. A single command is reused, with its
    ''' parameters cleared before each statement. OLE DB binds ? placeholders by the order the
    ''' parameters are added, not by name, so that order must follow the column list.
    ''' </summary>
    Public Function Savetransaction() As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim flag As Boolean
        Dim strsql As String
        Dim strsql2 As String
        Dim strsql3 As String
        Dim eachrowcnt As Integer

        ' The invoice number is computed again just before the inserts.
        setInvoiceID()
        Dim trans As OleDb.OleDbTransaction = MyOleDbConnection1.BeginTransaction()
        ' Every command run on a connection with a pending transaction must carry that
        ' transaction, or OLE DB refuses to execute it.
        cmd.Transaction = trans

        Try
            If int_DGrowcount > 0 Then
                For eachrowcnt = 0 To int_DGrowcount - 1

                    strsql = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,InvoiceID,employee) VALUES (?,?,?,?,?,?,?)"
                    cmd.CommandText = strsql
                    cmd.Connection = MyOleDbConnection1
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@shiftID", ToSqlText(int_ShiftID))
                    ' Reads grid columns 0 (name), 7 (category), 2 (quantity) and 4 (amount).
                    ' Amount is already price*quantity-discount, rounded in the query.
                    cmd.Parameters.AddWithValue("@ProductName", ToSqlText(DataGrid1.Item(eachrowcnt, 0)))
                    cmd.Parameters.AddWithValue("@ProductCatGry", ToSqlText(DataGrid1.Item(eachrowcnt, 7)))
                    cmd.Parameters.AddWithValue("@qnty", ToSqlText(DataGrid1.Item(eachrowcnt, 2)))
                    cmd.Parameters.AddWithValue("@Amount", ToSqlText(DataGrid1.Item(eachrowcnt, 4)))
                    cmd.Parameters.AddWithValue("@InvoiceID", ToSqlText(str_InvoiceID))
                    cmd.Parameters.AddWithValue("@employee", ToSqlText(g_str_employee))

                    cmd.ExecuteNonQuery()

                Next
            End If

            ' Writes the PC-use row only when the charge is visible: the PC name as product, the
            ' fixed category "PayAfterPCUse", the formatted time text as quantity and the charge
            ' as amount.
            If txtCharge.Visible = True Then

                strsql2 = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,InvoiceID,employee) VALUES (?,?,?,?,?,?,?)"
                cmd.CommandText = strsql2
                cmd.Connection = MyOleDbConnection1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@shiftID", ToSqlText(int_ShiftID))
                cmd.Parameters.AddWithValue("@ProductName", ToSqlText(str_PCinquestion))
                cmd.Parameters.AddWithValue("@ProductCatGry", "PayAfterPCUse")
                cmd.Parameters.AddWithValue("@qnty", ToSqlText(lbltimeused.Text))
                cmd.Parameters.AddWithValue("@Amount", ToSqlText(txtCharge.Text))
                cmd.Parameters.AddWithValue("@InvoiceID", ToSqlText(str_InvoiceID))
                cmd.Parameters.AddWithValue("@employee", ToSqlText(g_str_employee))
                cmd.ExecuteNonQuery()

            End If

            ' The ID is an Integer, so the concatenated text holds only a number.
            strsql3 = "Delete from tbltempdebtors where ID = " & int_TempDebtorsID
            cmd.CommandText = strsql3
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.Clear()
            cmd.ExecuteNonQuery()

            trans.Commit()

            ' The form closes only after a commit; after a rollback it stays open with its lines
            ' for another try.
            Me.Close()

            flag = True

        Catch er As Exception

            trans.Rollback()

            MsgBox(er.Message, MsgBoxStyle.Critical)

            flag = False

        End Try

        Return flag

    End Function

    ''' <summary>
    ''' Concatenating with "" turns any value into text, and Nothing becomes "", so every parameter
    ''' is sent as a string.
    ''' </summary>
    Private Shared Function ToSqlText(ByVal value As Object) As String
        Return "" & value
    End Function

    Public Sub setSecondsUsed(ByVal str_Seconds As String)
        int_SecondsUsed = CType(str_Seconds, Integer)
    End Sub

    ''' <summary>
    ''' Loads the debtor's lines newest first, by ordering on the negated ID. Amount is computed in
    ''' SQL, e.g. price 2.50, quantity 3 and discount 0.5 give 7. The table is named "XXX" to match
    ''' the grid's table style.
    ''' </summary>
    Public Function getDSOtherproducts(ByVal strID As String) As DataSet
        Dim flag As Boolean = False
        Dim cmd As New OleDb.OleDbCommand
        Dim ds As DataSet
        Dim dt As New DataTable
        Dim intrecrdsaffctd As Integer

        ' ProductName,Price,Quantity,Disc,Amount,Comment)
        Try


            Dim sql As String = "Select productname, price, Quantity, Discount,Round(price*Quantity-Discount,2) as [Amount],Comment,ID,Category from tblTempDebtorSales where rlnID = ? order by -id"

            MydataAdapter = New OleDb.OleDbDataAdapter(sql, MyOleDbConnection1)
            ds = New DataSet
            ' CInt makes the ID numeric; a non-numeric value throws before Fill runs.
            MydataAdapter.SelectCommand.Parameters.AddWithValue("@rlnID", CInt(strID))
            intrecrdsaffctd = MydataAdapter.Fill(ds, "XXX")

            Return ds

        Catch

            Return ds

        End Try


    End Function

    ''' <summary>
    ''' Inserts one pending line with every value as text; the product name is stored with one space
    ''' appended. It returns False after showing the error with the suffix " 13".
    ''' </summary>
    Public Function SaveproductlineDebtor(ByVal rlnID As String, ByVal strproductname As String, ByVal strPrice As String, _
                    ByVal strQTY As String, ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, _
                    ByVal str_employee As String, ByVal strCategory As String) As Boolean

        Dim cmd As New OleDb.OleDbCommand
        Dim flag As Boolean
        Dim strsql As String
        Try

            strsql = "Insert into tblTempDebtorSales (rlnID,ProductName,Price,Quantity,Discount,Comment,ShiftID,Employee,category) VALUES (?,?,?,?,?,?,?,?,?)"
            cmd.CommandText = strsql
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.AddWithValue("@rlnID", ToSqlText(rlnID))
            cmd.Parameters.AddWithValue("@ProductName", ToSqlText(strproductname) & " ")
            cmd.Parameters.AddWithValue("@Price", ToSqlText(strPrice))
            cmd.Parameters.AddWithValue("@Quantity", ToSqlText(strQTY))
            cmd.Parameters.AddWithValue("@Discount", ToSqlText(strDisc))
            cmd.Parameters.AddWithValue("@Comment", ToSqlText(strComment))
            cmd.Parameters.AddWithValue("@ShiftID", ToSqlText(str_ShiftID))
            cmd.Parameters.AddWithValue("@Employee", ToSqlText(str_employee))
            cmd.Parameters.AddWithValue("@category", ToSqlText(strCategory))

            cmd.ExecuteNonQuery()

            flag = True

        Catch er As Exception
            flag = False

            MsgBox(er.Message & " 13", MsgBoxStyle.Critical)
        End Try

        Return flag
    End Function
    ''' <summary>
    ''' Deletes one pending line by ID. A non-numeric ID fails in CInt and is reported with the
    ''' suffix " 15". The command is disposed on both paths.
    ''' </summary>
    Public Function DeleteOtherProductline(ByVal str_ID As String) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim flag As Boolean
        Dim strsql As String

        Try
            strsql = "Delete from tblTempDebtorSales where ID = ?"

            cmd.CommandText = strsql
            cmd.Connection = MyOleDbConnection1
            cmd.Parameters.AddWithValue("@ID", CInt(str_ID))

            cmd.ExecuteNonQuery()

            cmd.Dispose()

            flag = True

        Catch er As Exception

            cmd.Dispose()
            flag = False
            MsgBox(er.Message & " 15", MsgBoxStyle.Critical)
        End Try

        Return flag
    End Function


    ''' <summary>
    ''' The mode chooses which caller processpayment refreshes.
    ''' </summary>
    Public Sub setMode(ByVal strType As String)
        str_type = strType
    End Sub

    ''' <summary>
    ''' Passed to LoggoffinDbaseDebtor when payment succeeds.
    ''' </summary>
    Public Sub setPSWD(ByVal strPswd As String)
        str_Pswd = strPswd
    End Sub

    ''' <summary>
    ''' Stored as the product name of the PC-use row in tblSales.
    ''' </summary>
    Public Sub setPCName(ByVal strPCName As String)
        str_PCinquestion = strPCName
    End Sub

End Class
