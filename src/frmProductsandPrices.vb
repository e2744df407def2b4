''' <summary>
''' Lists the products and prices in a data grid and is the hub for deleting, adding and editing
''' them. populateGrid loads the data through clsMDBConn and builds the column layout; it runs when
''' the form loads and again after each successful delete. Add and edit open modal dialogs that
''' receive this form as their caller.
''' </summary>
Public Class frmProductsandPrices

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub populateGrid()

        Dim mytable As DataGridTableStyle
        Dim id_Column As DataGridTextBoxColumn
        Dim ProductName_Column As DataGridTextBoxColumn
        Dim ProductCategory_Column As DataGridTextBoxColumn
        Dim Price_Column As DataGridTextBoxColumn
        Dim tax_Column As DataGridTextBoxColumn
        Dim myMDBConn As New clsMDBConn
        Dim myDS As New DataSet
        id_Column = New DataGridTextBoxColumn
        ProductName_Column = New DataGridTextBoxColumn
        ProductCategory_Column = New DataGridTextBoxColumn
        Price_Column = New DataGridTextBoxColumn
        tax_Column = New DataGridTextBoxColumn
        mytable = New DataGridTableStyle

        ' A table style is applied only when its mapping name matches the bound table's name;
        ' otherwise the grid uses its default columns.
        mytable.MappingName = "XXX"

        myDS = myMDBConn.getDSProductsandPrices

        With id_Column
            .MappingName = "ID"
            .HeaderText = "ID "
            ' Width 0 hides the ID column while keeping it as column 0, where the delete handler
            ' reads the key.
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With ProductName_Column
            .MappingName = "ProductName"
            .HeaderText = "Product name"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With ProductCategory_Column
            .MappingName = "Category"
            .HeaderText = "Product category  "
            .Width = 120
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With Price_Column
            .MappingName = "Price"
            ' The header shows the global currency text, so the price column needs no currency in
            ' each cell.
            .HeaderText = "Price [" & g_str_currency & "]"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            ' Shows two decimals with at least one integer digit, so 5 displays as 5.00 and 0.5 as
            ' 0.50.
            .Format = "#0.00"
        End With
        With tax_Column
            .MappingName = "TaxPcnt"
            .HeaderText = "Tax [%] '"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
            .Format = "#0.00"
        End With
        With mytable.GridColumnStyles
            .Add(id_Column)
            .Add(ProductName_Column)
            .Add(ProductCategory_Column)
            .Add(Price_Column)
            .Add(tax_Column)
        End With

        ' Clearing first matters because populateGrid runs again after each delete, and adding a
        ' second style with the same mapping name would fail.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(mytable)
        ' Both branches bind the table, so an empty result still shows the column headers.
        If myDS.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = myDS.Tables(0)
                ' Expand(-1) expands every row; any error it raises is ignored so binding still
                ' completes.
                Try : .Expand(-1) : Catch : End Try
            End With
        Else
            With DataGrid1
                .DataSource = myDS.Tables(0)
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub

    Private Sub frmProductsandPrices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.populateGrid()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        Try
            ' Column 0 of the current row holds the hidden ID, which identifies the record to
            ' delete.
            Dim myMDBConn As New clsMDBConn
            Dim myflag As Boolean
            ' An exception shows its message, and the grid is reloaded only when the delete reports success.
            myflag = myMDBConn.DeleteProductsandPrices(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0))
            If myflag = True Then
                populateGrid()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click
        Dim myfrm As New frmProductsandPricesAdd
        With myfrm
            ' The dialog gets a reference to this form before it opens modally.
            .mycaller = Me
            .ShowDialog()
        End With
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' With no visible rows there is nothing to edit, so the dialog is not opened.
        If Me.DataGrid1.VisibleRowCount = 0 Then Exit Sub
        Try
            Dim myfrm As New frmProductsandPricesEdit
            With myfrm
                .mycaller = Me
                .ShowDialog()
            End With
        Catch
        End Try
    End Sub
End Class
