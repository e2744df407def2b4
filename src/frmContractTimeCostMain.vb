' Lists contract time-and-cost records in a grid and lets the user add, delete or edit them.
' populateGrid fetches a dataset from clsMDBConn, builds a table style of six columns, two of them
' hidden, and binds the first table to DataGrid1. Add and Edit open dialogs with this form as
' myCaller, so those dialogs can call populateGrid again. Delete reads the hidden ID from the
' current row and refreshes the grid only when the delete reports success. The form's Load runs
' the first populateGrid.
Imports System.Data.SqlClient

Public Class frmContractTimeCostMain

    Sub populateGrid()
        Dim o_mdbconn As New clsMDBConn
        Dim oDs As New DataSet

        Dim cId As New DataGridTextBoxColumn
        Dim cName As New DataGridTextBoxColumn
        Dim cTimeHMS As New DataGridTextBoxColumn
        Dim cCost As New DataGridTextBoxColumn
        Dim ctime As New DataGridTextBoxColumn
        Dim bytes As New DataGridTextBoxColumn

        Dim oDS_Style As New DataGridTableStyle
        ' A DataGrid uses a table style only when its MappingName matches the TableName of the
        ' bound table; otherwise the grid shows its default columns.
        oDS_Style.MappingName = "XXX"

        oDs = o_mdbconn.getDSContracttimeandCost

        With cName
            .MappingName = "Productname"
            .HeaderText = "Product name"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With cTimeHMS
            .MappingName = "diff"
            .HeaderText = "Time (H:M:S)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With cCost
            .MappingName = "Cost"
            ' The header takes the currency text from the global g_str_currency at the time the
            ' grid is built.
            .HeaderText = "Cost (" & g_str_currency & ")"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With

        With cId
            .MappingName = "ID"
            .HeaderText = "ID"
            ' A width of zero hides the ID column, but its value can still be read through
            ' DataGrid1.Item, which the delete handler relies on.
            .Width = 0
            .Alignment = HorizontalAlignment.Left
        End With

        With bytes
            .MappingName = "bbbytes"
            .HeaderText = "Bandwidth (MB)"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.0"
        End With

        With ctime
            .MappingName = "ttime"
            .HeaderText = "ttime"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
        End With

        ' The order of adding sets the column indexes: name 0, time 1, cost 2, ID 3, bandwidth 4,
        ' ttime 5.
        With oDS_Style.GridColumnStyles
            .Add(cName)
            .Add(cTimeHMS)
            .Add(cCost)
            .Add(cId)
            .Add(bytes)
            .Add(ctime)
        End With

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oDS_Style)

        ' Both branches bind the first table, so an empty result still resets the grid to no rows.
        If oDs.Tables(0).Rows.Count > 0 Then
            With Me.DataGrid1
                .DataSource = oDs.Tables(0)
                ' Expand(-1) expands every row; any failure from it is ignored so that binding
                ' still completes.
                Try : .Expand(-1) : Catch : End Try
            End With
        Else
            With Me.DataGrid1
                .DataSource = oDs.Tables(0)
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub

    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click
        Dim frm_add As New frmContractTimeandCost
        frm_add.myCaller = Me
        frm_add.ShowDialog()
    End Sub

    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click

        Try
            Dim bb As Boolean
            Dim o_mdbconn As New clsMDBConn
            ' Any exception, such as having no current row, ends the click with nothing deleted and
            ' shows its message.
            Dim Selected As String = Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 3)

            bb = o_mdbconn.DeleteContractTimeCost(Selected)
            If bb = True Then populateGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit opens only when the grid shows at least one row, and any exception from the dialog
        ' is ignored.
        If (Not (Me.DataGrid1.VisibleRowCount = 0)) Then
            'Row Selected
            Try
                Dim frm_Edit As New frmEditContractTimeCost
                frm_Edit.myCaller = Me
                frm_Edit.ShowDialog()
            Catch

            End Try
        End If
    End Sub

    Private Sub ContractTimeCostMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateGrid()
    End Sub
End Class
