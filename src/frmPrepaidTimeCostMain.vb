''' <summary>
''' Lists prepaid time and cost entries in a DataGrid and lets the user add, edit or delete them.
''' populateGrid fetches a DataSet through clsMDBConn, builds a table style whose column order the
''' delete handler depends on, and binds the first table. Add and Edit open modal forms with this
''' form as myCaller. A successful delete sets the shared g_bl_shutdownJS flag, which Load clears
''' and which makes Cancel warn the user and end the program.
''' </summary>
Public Class frmPrepaidTimeCostMain

    Public Sub populateGrid()
        Dim objmdbConn As New clsMDBConn
        Dim dsTimeCost As New DataSet
        Dim tscb1 As New DataGridTextBoxColumn()
        Dim tscb2 As New DataGridTextBoxColumn()
        Dim tscb3 As New DataGridTextBoxColumn()
        Dim tscb4 As New DataGridTextBoxColumn()
        Dim tscb5 As New DataGridTextBoxColumn()
        Dim tscb6 As New DataGridTextBoxColumn()
        Dim tscb7 As New DataGridTextBoxColumn()
        Dim ts As New DataGridTableStyle()
        ' A DataGrid table style only applies to a bound table whose name matches this
        ' MappingName; otherwise the grid falls back to its default columns.
        ts.MappingName = "XXX"

        dsTimeCost = objmdbConn.getDSPrepaidTimeandCost


        With tscb1
            .MappingName = "Productname"
            .HeaderText = "Product name"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With tscb2
            .MappingName = "diff"
            .HeaderText = "Time (H:M:S)"
            .Width = 90
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With

        With tscb3
            .MappingName = "Cost"
            .HeaderText = "Cost (" + g_str_currency + ")"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.00"
        End With

        With tscb4
            .MappingName = "ID"
            .HeaderText = "ID"
            ' Width 0 hides the ID, but it still occupies a grid column that delete reads by
            ' index.
            .Width = 0
            .Alignment = HorizontalAlignment.Left
        End With

        With tscb5
            .MappingName = "ttime"
            .HeaderText = "ttime"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
        End With

        With tscb6
            .MappingName = "bbbbytes"
            .HeaderText = "Bandwidth (MB)"
            .Width = 90
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.0"
        End With

        With tscb7
            .MappingName = "bbbytes"
            .HeaderText = "Bandwidth (MB)"
            .Width = 0
            .Alignment = HorizontalAlignment.Right
            .NullText = ""
            .Format = "#0.0"
        End With


        ' Insertion order fixes column indexes: 0 name, 1 time, 2 cost, 3 ID, 4 bandwidth, 5
        ' ttime, 6 bbbytes. Moving tscb4 would make delete read the wrong cell.
        With ts.GridColumnStyles
            .Add(tscb1)
            .Add(tscb2)
            .Add(tscb3)
            .Add(tscb4)
            .Add(tscb6)
            .Add(tscb5)
            .Add(tscb7)

        End With


        ' This method runs again after each delete, so the old style is cleared before the new one
        ' with the same mapping is added.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ts)

        If dsTimeCost.Tables(0).Rows.Count > 0 Then
            With DataGrid1
                .DataSource = dsTimeCost.Tables(0)
                ' Expand(-1) expands every row; any exception it raises is discarded.
                Try : .Expand(-1) : Catch : End Try
            End With
        Else
            With DataGrid1
                .DataSource = dsTimeCost.Tables(0)
                Try : .Expand(-1) : Catch : End Try
            End With
        End If

    End Sub
    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click
        Dim f1 As New frmPrepaidTimeAndCost
        f1.myCaller = Me
        ' ShowDialog blocks until the child form closes.
        f1.ShowDialog()

    End Sub

    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        Try
            Dim blcd As Boolean
            Dim objmdbConn As New clsMDBConn
            ' This deletes by the hidden ID of the current row. Any exception is shown below,
            ' leaving the grid and the shutdown flag unchanged.
            blcd = objmdbConn.DeleteContractTimeCost(CStr(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3)))

            If blcd Then
                ' Marks that data changed, so Cancel will warn and end the program.
                g_bl_shutdownJS = True
                populateGrid()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' Any error while opening the edit form is silently ignored.
            Dim f1 As New frmPrepaidContractTimeEdit
            f1.myCaller = Me
            f1.ShowDialog()
        Catch

        End Try

    End Sub

    Private Sub ContractTimeCostMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each time the form loads, the flag starts cleared.
        g_bl_shutdownJS = False
        Me.populateGrid()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' End stops the whole application at once; when nothing was deleted, this handler does
        ' nothing.
        If g_bl_shutdownJS = True Then
            MsgBox("EvlaTra will be shut down so that changes can take place. " + _
            "You will need to manually restart it!", MsgBoxStyle.Exclamation)
            End
        End If
    End Sub

End Class
