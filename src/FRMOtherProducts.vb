' Rings up sale lines on a form: products picked from a combo are staged as rows in
' tblTempSalesImmidiate, shown in DataGrid1 and totalled. Once payment completes, every staged row
' is copied into tblSales and the staging table is emptied. The constructor opens one connection
' that every query and transaction of the form then uses. The row count int_DGrowcount, refreshed
' only by populateGrid, bounds the totals and the final copy. A line is voided not by deleting it
' but by adding a reversing row with negated quantity and discount and flagging the original, so
' their amounts and taxes cancel in the sums.
Imports EvdaRex.clsMDBConn
Imports EvdaRex.ModuleConn

Public Class FrmOtherProducts
    ''' <summary>
    ''' Product list from getProductandPrice; its row index matches the combo index because items
    ''' are added in row order. Columns used: 0 name, 1 price, 2 category, 3 tax percent.
    ''' </summary>
    Dim mytbl As New DataTable
    ''' <summary>
    ''' Number of rows last loaded into the grid by populateGrid; it must be refreshed after any
    ''' change to the staging table before totals, voids or the final save read the grid.
    ''' </summary>
    Dim int_DGrowcount As Integer
    ''' <summary>
    ''' Invoice number for the next sale, one above the highest in tblSales, kept as text because it
    ''' is concatenated later.
    ''' </summary>
    Dim str_InvoiceID As String
    ''' <summary>
    ''' Opened in the constructor and left open; every command and transaction on this form runs on
    ''' it.
    ''' </summary>
    Public MyOleDbConnection1 As New OleDb.OleDbConnection
    Public MydataAdapter As OleDb.OleDbDataAdapter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Try
            ' Points at database.mdb in the application's startup folder.
            MyOleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Password=""""; User ID=Admin;" _
                & "Data Source=" & Application.StartupPath & "\database.mdb" _
                & ";Mode=Share Deny None;Extended Properties="""";Jet OLEDB:System database="""";Jet OLEDB:Registry Path="""";Jet OLEDB:Database Password=" _
                & """YOUR_DB_PASSWORD"";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Locking Mode=1;Jet OLEDB" _
                & ":Global Partial Bulk Ops=2;Jet OLEDB:Global Bulk Transactions=1;Jet OLEDB:New Database Pa" _
                & "ssword="""";Jet OLEDB:Create System Database=False;Jet OLEDB:Encrypt Database=False;Jet O" _
                & "LEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;Je" _
                & "t OLEDB:SFP=False"
            MyOleDbConnection1.Open()
        Catch ex As Exception
            ' When opening fails, the message is shown and End stops the whole application, so the
            ' form never runs without an open connection.
            MsgBox(ex.Message)
            End
        End Try


    End Sub

    Private Sub FrmOtherProducts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions carry the currency symbol held in the global g_str_currency.
        lblprice.Text = "Price (" & g_str_currency & "):"
        lbldisc.Text = "Disc (" & g_str_currency & "):"
        lblamnt.Text = "Amount (" & g_str_currency & "):"
        lbltaxamnt.Text = "Tax amount (" & g_str_currency & "):"
        GroupBox3.Text = "Total amount owed  by customer(" & g_str_currency & ")"
        ' The combo and mytbl are filled first, then the invoice number is set, then populateGrid
        ' shows any lines already waiting in the staging table.
        fillcombo()
        setInvoiceID()
        populateGrid()
    End Sub

    Sub fillcombo()
        Dim i As Integer
        Dim objMdbConn As New clsMDBConn
        Dim objGen As New ClsGeneral
        ' Replaces mytbl on each call; items are only appended, so callers clear the combo first
        ' (as Clearproductline does) to keep item indexes equal to row indexes.
        mytbl = objMdbConn.getProductandPrice
        For i = 0 To mytbl.Rows.Count - 1 Step 1
            CombProductName.Items.Add(mytbl.Rows(i).Item(0))
        Next
        ' DropDownList stops free typing, so SelectedIndex is always a listed item and a valid row
        ' of mytbl.
        CombProductName.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub CombProductName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombProductName.SelectedIndexChanged
        Dim objGen As New ClsGeneral
        ' SelectedIndex is used directly as the row of mytbl; a price of 3.5 shows as "3.50", and
        ' quantity defaults to 1.
        txtprice.Text = Format(mytbl.Rows(CombProductName.SelectedIndex).Item(1), "#0.00")
        txtcategory.Text = mytbl.Rows(CombProductName.SelectedIndex).Item(2)
        txtQty.Text = 1
        txtTaxPcnt.Text = mytbl.Rows(CombProductName.SelectedIndex).Item(3)
    End Sub

    Private Sub CombProductName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombProductName.KeyDown
        ' Enter takes the same save path as the Save button, including the discount-reason check;
        ' Escape closes the form.
        Select Case e.KeyData
            Case Keys.Enter
                SaveOperation()
            Case Keys.Escape
                Close()
        End Select
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                SaveOperation()
            Case Keys.Escape
                Close()
        End Select
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clearproductline()
    End Sub

    Sub Clearproductline()
        ' Items are cleared before refilling so the combo holds each product once. Setting
        ' discount back to 0 also hides the reason box through txtDisc_TextChanged.
        CombProductName.Items.Clear()
        fillcombo()
        txtprice.Text = ""
        txtQty.Text = ""
        txtDisc.Text = 0
        txtCommentOther.Text = ""
        txtcategory.Text = ""
    End Sub

    Sub DeleteProductline()
        Dim objdataconn As New clsMDBConn
        ' Column 9 is the void flag; the grid value is compared as upper-case text with "TRUE", so
        ' a row already voided cannot be reversed twice.
        If int_DGrowcount > 0 Then
            If UCase(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 9)) = UCase("True") Then
                MsgBox("Product has been voided already!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            voidProductline()
            ' voidProductline reloads the grid only on success; the totals are refreshed here
            ' either way.
            displaysum()
        End If
    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        ' Delete voids the current row rather than removing it, then reloads the grid.
        Select Case e.KeyData
            Case Keys.Delete
                DeleteProductline()
                populateGrid()
            Case Keys.Escape
                Close()
        End Select
    End Sub

    ' Under Mono the grid takes Delete itself (removing the row from its table, read-only or not)
    ' and never raises KeyDown, so the grid's keys are handed to DataGrid1_KeyDown here first.
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' ContainsFocus is also true while the grid's cell editor has focus; returning True marks
        ' the key handled so the base processing skips it.
        If DataGrid1.ContainsFocus And (keyData = Keys.Delete Or keyData = Keys.Escape) Then
            DataGrid1_KeyDown(DataGrid1, New KeyEventArgs(keyData))
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Function gridsum() As Double
        Dim i As Integer
        For i = 0 To int_DGrowcount - 1 Step 1
            gridsum += Val(DataGrid1.Item(i, 4))
        Next
    End Function

    ''' <summary>
    ''' Each row adds amount × tax percent / 100, e.g. 9.00 at 16 gives 1.44; the reversing row
    ''' copies the tax percent, so it cancels too.
    ''' </summary>
    Function gridsumTAX() As Double
        Dim i As Integer
        For i = 0 To int_DGrowcount - 1 Step 1
            gridsumTAX += (Val(DataGrid1.Item(i, 4)) * Val(DataGrid1.Item(i, 10))) / 100
        Next
    End Function

    Sub displaysum()
        lbltotalAmntOwed.Text = Format(gridsum, "#0.00")
        txtTaxAmount.Text = Format(gridsumTAX, "#0.00")
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's column layout and data on each call. The style's MappingName "XXX"
    ''' equals the table name that getDSOtherproductsImmidiate fills, which is what applies the
    ''' style. Columns are added in query order, giving the indexes used elsewhere: 0 name, 1 price,
    ''' 2 quantity, 3 discount, 4 amount, 5 comment, 6 ID, 7 category, 8 shift, 9 void, 10 tax
    ''' percent.
    ''' </summary>
    Sub populateGrid()
        Dim myDataset As New DataSet
        Dim dgTextBox As New DataGridTextBoxColumn
        Dim dgTextBox1 As New DataGridTextBoxColumn
        Dim dgTextBox2 As New DataGridTextBoxColumn
        Dim dgTextBox3 As New DataGridTextBoxColumn
        Dim dgTextBox4 As New DataGridTextBoxColumn
        Dim dgTextBox5 As New DataGridTextBoxColumn
        Dim dgTextBox6 As New DataGridTextBoxColumn
        Dim dgTextBox7 As New DataGridTextBoxColumn
        Dim dgTextBox8 As New DataGridTextBoxColumn
        Dim dgTextBox9 As New DataGridTextBoxColumn
        Dim dgTextBox10 As New DataGridTextBoxColumn
        Dim myDataTableStyle As New DataGridTableStyle
        myDataTableStyle.MappingName = "XXX"
        myDataset = getDSOtherproductsImmidiate()
        With dgTextBox
            .MappingName = "ProductName"
            .Width = 169
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With dgTextBox1
            .MappingName = "Price"
            .Width = 84
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With
        With dgTextBox2
            .MappingName = "Quantity"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With dgTextBox3
            .MappingName = "Discount"
            .Width = 81
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With
        With dgTextBox4
            .MappingName = "Amount"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With
        With dgTextBox5
            .MappingName = "Comment"
            .Width = 200
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With dgTextBox6
            .MappingName = "ID"
            .HeaderText = "ID"
            ' Width 0 hides a column while DataGrid1.Item can still read it by index; ID,
            ' category, shift and void are hidden this way.
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With dgTextBox7
            .MappingName = "Category"
            .HeaderText = "Category"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With dgTextBox8
            .MappingName = "shiftID"
            .Width = 0
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With dgTextBox9
            .MappingName = "void"
            .Width = 0
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
        End With
        With dgTextBox10
            .MappingName = "taxPCNT"
            .Width = 100
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            ' The percent sign is quoted as a literal, so 16 shows as "16.00%"; an unquoted %
            ' would multiply the value by 100.
            .Format = "#0.00'%'"
        End With
        With myDataTableStyle.GridColumnStyles
            .Add(dgTextBox)
            .Add(dgTextBox1)
            .Add(dgTextBox2)
            .Add(dgTextBox3)
            .Add(dgTextBox4)
            .Add(dgTextBox5)
            .Add(dgTextBox6)
            .Add(dgTextBox7)
            .Add(dgTextBox8)
            .Add(dgTextBox9)
            .Add(dgTextBox10)
        End With
        ' Cleared first because repeated calls would otherwise add a second style with the same
        ' mapping name, which the collection rejects.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(myDataTableStyle)

        ' Every later loop over grid rows is bounded by this count.
        int_DGrowcount = myDataset.Tables(0).Rows.Count
        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = myDataset.Tables(0)
                ' Expand(-1) expands all rows; any failure is ignored.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
        ' Totals are recomputed from the freshly loaded rows.
        displaysum()
    End Sub

    Sub setInvoiceID()
        Dim objdataconn As New clsMDBConn
        ' One is added to the highest existing ID: 41 gives "42".
        str_InvoiceID = objdataconn.getHighestIDinTblSales + 1
    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure shows a message, focuses its field and stops. Only
    ''' when all pass is a staging row inserted and the grid reloaded.
    ''' </summary>
    Sub save()
        'Insert the record 
        'add product name
        If CombProductName.Text = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            CombProductName.Focus()
            Exit Sub
        End If

        'add quantity
        If txtQty.Text = "" Then
            MsgBox("Quantity required!", MsgBoxStyle.Critical)
            txtQty.Focus()
            Exit Sub
        End If

        'add discount
        If txtDisc.Text = "" Then
            MsgBox("Discount required!", MsgBoxStyle.Critical)
            txtDisc.Focus()
            Exit Sub
        End If

        'make sure that quantity and discount are numeric
        If IsNumeric(txtQty.Text) = False Then
            MsgBox("Quantity must be numeric!", MsgBoxStyle.Critical)
            txtQty.Focus()
            Exit Sub
        End If

        If IsNumeric(txtDisc.Text) = False Then
            MsgBox("Discount must be numeric!", MsgBoxStyle.Critical)
            txtDisc.Focus()
            Exit Sub
        End If
        'What if discount value > quantity*price i.e. cost price
        If Val(txtDisc.Text) > Val(txtQty.Text) * Val(txtprice.Text) Then
            MsgBox("Discount cannot be greater than cost price!", MsgBoxStyle.Critical)
            txtDisc.Focus()
            Exit Sub
        End If

        ' Values pass as entered text; shift and employee come from ModuleConn globals. On failure
        ' the entries stay on screen for another try.
        Dim blProdSaved As Boolean = SaveproductlineImmidiate(CombProductName.Text, _
            txtprice.Text, txtQty.Text, txtDisc.Text, txtCommentOther.Text, _
            ModuleConn.int_ShiftID, ModuleConn.g_str_employee, txtcategory.Text, txtTaxPcnt.Text)
        If blProdSaved = True Then
            Clearproductline()
            populateGrid()
            CombProductName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Copies each loaded grid row into tblSales and empties the staging table in one transaction,
    ''' so neither happens without the other. Voided rows and their reversing rows are copied as
    ''' they stand. Values are read from the grid, so it must match the staging table. Returns False
    ''' without a message box only when there are no rows.
    ''' </summary>
    Function Savetransaction() As Boolean

        Dim i As Integer
        Dim strsql As String
        Dim strsql1 As String
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbTransaction As OleDb.OleDbTransaction

        If int_DGrowcount < 1 Then
            MsgBox("No data to process!", MsgBoxStyle.Critical)
            Exit Function
        End If

        MyOleDbTransaction = MyOleDbConnection1.BeginTransaction()
        MyOleDbCommand.Transaction = MyOleDbTransaction

        Try

            If int_DGrowcount > 0 Then
                For i = 0 To int_DGrowcount - 1 Step 1
                    strsql = "Insert into tblSales (shiftID,ProductName,ProductCatGry,qnty,Amount,InvoiceID,employee,Discount) VALUES (?,?,?,?,?,?,?,?)"
                    MyOleDbCommand.CommandText = strsql
                    MyOleDbCommand.Connection = MyOleDbConnection1
                    ' The command is reused each pass, so old parameters are cleared. OleDb
                    ' matches parameters to the ? marks by position, so the order of AddWithValue
                    ' calls must follow the column list; the names are not used.
                    MyOleDbCommand.Parameters.Clear()
                    MyOleDbCommand.Parameters.AddWithValue("@shiftID", int_ShiftID)
                    MyOleDbCommand.Parameters.AddWithValue("@ProductName", Convert.ToString(DataGrid1.Item(i, 0)))
                    MyOleDbCommand.Parameters.AddWithValue("@ProductCatGry", Convert.ToString(DataGrid1.Item(i, 7)))
                    MyOleDbCommand.Parameters.AddWithValue("@qnty", Convert.ToString(DataGrid1.Item(i, 2)))
                    MyOleDbCommand.Parameters.AddWithValue("@Amount", Convert.ToString(DataGrid1.Item(i, 4)))
                    ' The invoice number is stored with a leading minus sign, e.g. "-42".
                    MyOleDbCommand.Parameters.AddWithValue("@InvoiceID", "-" & str_InvoiceID)
                    MyOleDbCommand.Parameters.AddWithValue("@employee", g_str_employee)
                    MyOleDbCommand.Parameters.AddWithValue("@Discount", Convert.ToString(DataGrid1.Item(i, 3)))
                    MyOleDbCommand.ExecuteNonQuery()

                Next
            End If

            strsql1 = "Delete * from tblTempSalesImmidiate"
            MyOleDbCommand.CommandText = strsql1
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.Parameters.Clear()
            MyOleDbCommand.ExecuteNonQuery()

            ' The form closes only after the commit succeeds.
            MyOleDbTransaction.Commit()
            Close()
            Return True
        Catch ex As Exception
            ' Rollback undoes the inserts and keeps the staging rows, so payment can be retried.
            MyOleDbTransaction.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveOperation()
    End Sub

    Function SaveOperation() As Boolean
        ' The reason box is visible whenever the discount text is not "0", so any discount needs a
        ' reason before save runs.
        If txtCommentOther.Visible = True And txtCommentOther.Text = "" Then
            MsgBox("Reason for discount required!", MsgBoxStyle.Critical)
            txtCommentOther.Focus()
            Exit Function
        End If

        save()
    End Function

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate
    End Sub
    Private Sub btnRefreshgrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshgrid.Click
        ' Empties the whole staging table, discarding every pending line, then reloads the grid.
        Dim blDelePrev As Boolean = RefreshTempSalesImmidiate()
        populateGrid()
    End Sub

    Private Sub btnPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayment.Click
        If int_DGrowcount < 1 Then
            MsgBox("No data to process!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The payment dialog gets this form as its caller.
        Dim objPayment As New frmAmountOwing2
        objPayment.myCaller = Me
        ' The invoice ID is worked out again here, so a sale saved since this form loaded is not
        ' given the same number.
        setInvoiceID()
        ' Passes an empty string and the freshly computed invoice number to the dialog.
        objPayment.setPCUseTimeandPSWD("", str_InvoiceID)
        ' The dialog reports success through this global; resetting it before ShowDialog means
        ' only a dialog that sets it leads to the save.
        g_blCompleteTransaction = False
        objPayment.ShowDialog()
        If g_blCompleteTransaction Then
            Savetransaction()
            populateGrid()
        End If
    End Sub

    Function getDSOtherproductsImmidiate() As DataSet
        Dim myDataset As DataSet
        Dim blFilter As Boolean = False
        Dim int_RowsAffected As Integer
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim dt As New DataTable
        Try
            ' Amount is computed in the query as Round(price × Quantity − Discount, 2), e.g. 3 ×
            ' 2.50 − 1 = 6.50. Sorting on −id lists the newest rows first. The table is named
            ' "XXX" to match the grid style.
            Dim sqlsel As String = "Select productname, price, Quantity, Discount,Round(price*Quantity-Discount,2) as [Amount],Comment,ID,Category,ShiftID, void,taxPCNT from tblTempSalesImmidiate order by -id"
            ' The form-level adapter is replaced on each load.
            MydataAdapter = New OleDb.OleDbDataAdapter(sqlsel, MyOleDbConnection1)
            myDataset = New DataSet
            int_RowsAffected = MydataAdapter.Fill(myDataset, "XXX")
            Return myDataset

        Catch
            Return myDataset
        End Try

    End Function
    Function RefreshTempSalesImmidiate() As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Try
            ' Deletes every staging row, with no filter on shift or employee.
            Dim sql As String = "Delete * from tblTempSalesImmidiate"
            MyOleDbCommand.CommandText = sql
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            ' The number after the message tells which routine failed: 20, 19, 18 or 13.
            MsgBox(ex.Message + " 20", MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Function SaveproductlineImmidiate(ByVal strproductname As String, ByVal strPrice As String, ByVal strQTY As String, _
        ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, ByVal str_employee As String, _
        ByVal strCategory As String, ByVal str_TaxPCNT As String) As Boolean

        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Try
            'Insert the record 

            Dim sql As String = "Insert into tblTempSalesImmidiate(ProductName,Price,Quantity,Discount,Comment,ShiftID,Employee,category,taxPCNT) VALUES (?,?,?,?,?,?,?,?,?)"
            MyOleDbCommand.CommandText = sql
            MyOleDbCommand.Connection = MyOleDbConnection1
            ' A space is appended to the product name before it is stored.
            MyOleDbCommand.Parameters.AddWithValue("@ProductName", strproductname & " ")
            MyOleDbCommand.Parameters.AddWithValue("@Price", strPrice)
            MyOleDbCommand.Parameters.AddWithValue("@Quantity", strQTY)
            MyOleDbCommand.Parameters.AddWithValue("@Discount", strDisc)
            MyOleDbCommand.Parameters.AddWithValue("@Comment", strComment)
            MyOleDbCommand.Parameters.AddWithValue("@ShiftID", str_ShiftID)
            MyOleDbCommand.Parameters.AddWithValue("@Employee", str_employee)
            MyOleDbCommand.Parameters.AddWithValue("@category", strCategory)
            MyOleDbCommand.Parameters.AddWithValue("@taxPCNT", str_TaxPCNT)
            MyOleDbCommand.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            MsgBox(ex.Message + " 19", MsgBoxStyle.Critical)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Deletes one staging row by ID. CInt throws on non-numeric text, which is caught, reported
    ''' with suffix 18 and returns False.
    ''' </summary>
    Function DeleteOtherProductlineImmidiate(ByVal str_ID As String) As Boolean
        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Try
            Dim sql As String = "Delete from tblTempSalesImmidiate where ID = ?"
            MyOleDbCommand.CommandText = sql
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.Parameters.AddWithValue("@ID", CInt(str_ID))
            MyOleDbCommand.ExecuteNonQuery()
            MyOleDbCommand.Dispose()
            Return True
        Catch ex As Exception
            MyOleDbCommand.Dispose()
            MsgBox(ex.Message + " 18", MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Private Sub txtDisc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDisc.TextChanged
        ' Any text other than exactly "0" shows the reason box, including "0.00" or an empty box.
        If txtDisc.Text <> "0" Then
            txtCommentOther.Visible = True
            lblcommentother.Visible = True
        Else
            txtCommentOther.Visible = False
            lblcommentother.Visible = False
        End If
    End Sub

    Sub voidProductline()
        ' Builds a reversing row from the current grid row: same product, price, comment, shift,
        ' category and tax percent, but negated quantity and discount and void set to 1. Its
        ' amount is then the negative of the original's.
        Dim blvoid As Boolean = SaveproductlineDebtorVOID( _
                    DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0), _
                    DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1), _
                    -(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2)), _
                    -(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3)), _
                    DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5), _
                    DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 8), _
                    g_str_employee, _
                    DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 7), _
                    1, DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 10))
        If blvoid Then
            populateGrid()
        End If
    End Sub

    Function SaveproductlineDebtorVOID(ByVal strproductname As String, ByVal strPrice As String, ByVal strQTY As String, _
       ByVal strDisc As String, ByVal strComment As String, ByVal str_ShiftID As String, ByVal str_employee As String, _
       ByVal strCategory As String, ByVal int_void As Integer, ByVal str_taxPCNT As String) As Boolean

        Dim MyOleDbCommand As New OleDb.OleDbCommand
        Dim MyOleDbTransaction As OleDb.OleDbTransaction
        ' One transaction covers both inserting the reversing row and flagging the original, so
        ' one cannot be saved without the other.
        MyOleDbTransaction = MyOleDbConnection1.BeginTransaction()
        MyOleDbCommand.Transaction = MyOleDbTransaction
        Try

            'Insert the record 
            Dim sql As String = "Insert into tblTempSalesImmidiate (ProductName,Price,Quantity,Discount,Comment,ShiftID,Employee,category,void,taxPCNT) VALUES (?,?,?,?,?,?,?,?,?,?)"
            MyOleDbCommand.CommandText = sql
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.Parameters.AddWithValue("@ProductName", strproductname & " ")
            MyOleDbCommand.Parameters.AddWithValue("@Price", strPrice)
            MyOleDbCommand.Parameters.AddWithValue("@Quantity", strQTY)
            MyOleDbCommand.Parameters.AddWithValue("@Discount", strDisc)
            MyOleDbCommand.Parameters.AddWithValue("@Comment", strComment)
            MyOleDbCommand.Parameters.AddWithValue("@ShiftID", str_ShiftID)
            MyOleDbCommand.Parameters.AddWithValue("@Employee", str_employee)
            MyOleDbCommand.Parameters.AddWithValue("@category", strCategory)
            MyOleDbCommand.Parameters.AddWithValue("@void", CStr(int_void))
            MyOleDbCommand.Parameters.AddWithValue("@taxPCNT", str_taxPCNT)
            MyOleDbCommand.ExecuteNonQuery()

            Dim str_void As String = "Update tblTempSalesImmidiate set void = 1 where ID = ?"
            MyOleDbCommand.CommandText = str_void
            MyOleDbCommand.Connection = MyOleDbConnection1
            MyOleDbCommand.Parameters.Clear()
            ' The grid is not reloaded until after commit, so the current row is still the
            ' original line and column 6 gives its ID.
            MyOleDbCommand.Parameters.AddWithValue("@ID", DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 6))
            MyOleDbCommand.ExecuteNonQuery()

            MyOleDbTransaction.Commit()

            Return True
        Catch ex As Exception
            MyOleDbTransaction.Rollback()
            MsgBox(ex.Message + " 13", MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        If Len(txtCode.Text) = 4 Then
            MsgBox("Hi")
        End If
    End Sub
End Class
