' Loads the shift history into a read-only DataGrid when the form opens. Load calls ShiftHistory,
' which fetches a DataSet through clsMDBConn and builds a table style of six formatted columns. It
' adds that style to the grid, and binds the first table only when it has rows.
Imports System.Data.SqlClient
Public Class frmShiftHistory

    Sub ShiftHistory()
        Dim objModel As New clsMDBConn
        Dim dsShifts As New DataSet
        Dim Col1, Col2, Col3, Col4, Col5, Col6 As New DataGridTextBoxColumn
        Dim ts1 As New DataGridTableStyle


        ' The grid applies this style only when the name of the bound table matches this mapping
        ' name; otherwise it shows default columns.
        ts1.MappingName = "XXX"

        dsShifts = objModel.getDSSHIFTS

        Me.Text = "Shift History"


        With Col1
            .MappingName = "ShiftNo"
            .HeaderText = "Shift number"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With Col2
            .MappingName = "StartDate"
            .HeaderText = "Start Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
            ' Start and end dates share this .NET custom format, showing the abbreviated day name,
            ' a two-digit year and 24-hour time.
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With Col3
            .MappingName = "ClosingDate"
            .HeaderText = "End Date"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            ' A missing closing date is taken as a still-open shift, so the end, duration and
            ' closed-by columns show "busy" instead of blank.
            .NullText = "busy"
            .Format = "ddd, dd-MMM-yy HH:mm"
        End With

        With Col4
            .MappingName = "Diff"
            .HeaderText = "Duration (h:m:s)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        With Col5
            .MappingName = "ShiftStartedby"
            .HeaderText = "Started by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With Col6
            .MappingName = "ShiftClosedby"
            .HeaderText = "Ended by"
            .Width = 130
            .Alignment = HorizontalAlignment.Left
            .NullText = "busy"
        End With

        With ts1.GridColumnStyles
            .Add(Col1)
            .Add(Col2)
            .Add(Col3)
            .Add(Col4)
            .Add(Col5)
            .Add(Col6)

        End With

        ' The style is added once per call, so calling ShiftHistory again on the same form would
        ' add a second style with the same mapping name.
        DataGrid1.TableStyles.Add(ts1)

        ' With no rows, the grid is left unbound and stays empty; Tables(0) must still exist or
        ' this line throws.
        If dsShifts.Tables(0).Rows.Count > 0 Then
            With DataGrid1

                .DataSource = dsShifts.Tables(0)
                ' Expand(-1) expands every row; any exception it raises is swallowed.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If
    End Sub
    Private Sub frmShiftHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShiftHistory()

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
