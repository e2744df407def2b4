''' <summary>
''' Lists the account records for one PC in a grid and lets the operator either extend that PC's
''' post-pay session or log it off. setPCName must be called before the form loads, because the Load
''' handler fills the grid right away using the stored PC name. The customer-name box follows the
''' selected row. Extend and log off both act on the current row, read by column position. Both
''' check the record count stored when the grid was filled before they do anything, and both close
''' the form when they succeed.
''' </summary>
Public Class frmExtendTimePost
    Inherits System.Windows.Forms.Form

    Dim strPCName As String
    ''' <summary>
    ''' Set by populateGrid. Extend and log off refuse to run while it is below 1.
    ''' </summary>
    Dim int_DGrowcount As Integer

    Private Sub frmExtendTimePost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateGrid()
        
        ' Runs after the grid is filled, so a row can be read. With no rows the cell read can
        ' throw, and the error is ignored so the name box stays empty.
        On Error Resume Next

        txtCustName.Text = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4)
        
    End Sub

    ''' <summary>
    ''' Must be called before Load fires. Otherwise populateGrid queries with an empty name.
    ''' </summary>
    Public Sub setPCName(ByVal str_PCName As String)
        strPCName = str_PCName
    End Sub
    ''' <summary>
    ''' Builds the column styles, queries records for strPCName and binds the first table. Calling
    ''' it again adds another table style to the same grid.
    ''' </summary>
    Public Sub populateGrid()
        Dim conDatabase As New clsMDBConn
        Dim gen As New ClsGeneral
        Dim ds As New DataSet
        Dim dtgTextBoxPCName As New DataGridTextBoxColumn
        Dim dtgTextBoxPCPwd As New DataGridTextBoxColumn
        Dim dtgTextBoxTimeUsed As New DataGridTextBoxColumn
        Dim dtgTextBoxCustomerName As New DataGridTextBoxColumn
        Dim dtgTextBoxCreationDate As New DataGridTextBoxColumn
        Dim dtgTextBoxID As New DataGridTextBoxColumn

        Dim TableStyle As New DataGridTableStyle

        TableStyle.MappingName = "XXX"

        ' Only ds.Tables(0) is used below.
        ds = conDatabase.getTblDebtorDetails(strPCName)

        With dtgTextBoxPCName
            .MappingName = "PCName"
            .HeaderText = "PC Name"
            .Width = 80
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""

        End With
        With dtgTextBoxPCPwd
            .MappingName = "PPassword"
            .HeaderText = "Password"
            .Width = 70
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""
        End With

        With dtgTextBoxTimeUsed
            .MappingName = "Timeusedup"
            .HeaderText = "Time used (H:M:S)"
            .Width = 100
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""
        End With

        With dtgTextBoxCustomerName
            .MappingName = "CustomerName"
            .HeaderText = "Name of customer"
            .Width = 130
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""
        End With

        With dtgTextBoxCreationDate
            .MappingName = "AcctCreationTime"
            .HeaderText = "Creation date"
            .Width = 130
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""
            ' For example, a value of 14:05 on 3 March 2021 shows as "Wed, 03-Mar-21 02:05". hh is
            ' a 12-hour clock with no AM/PM marker.
            .Format = "ddd, dd-MMM-yy hh:mm"
        End With

        With dtgTextBoxID
            .MappingName = "ID"
            .HeaderText = "ID"
            ' Zero width keeps the ID out of sight. The value can still be read as cell 5 by
            ' Extend.
            .Width = 0
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .NullText = ""
        End With

        ' The Add order puts the customer name fifth and the ID sixth. This matches positions 4
        ' and 5 that Load, CurrentCellChanged and Extend read.
        With TableStyle.GridColumnStyles
            .Add(dtgTextBoxPCName)
            .Add(dtgTextBoxPCPwd)
            .Add(dtgTextBoxTimeUsed)
            .Add(dtgTextBoxCreationDate)
            .Add(dtgTextBoxCustomerName)
            .Add(dtgTextBoxID)

        End With
        DataGrid1.TableStyles.Add(TableStyle)
        int_DGrowcount = ds.Tables(0).Rows.Count

        If int_DGrowcount >= 0 Then
            With DataGrid1
                .DataSource = ds.Tables(0)
                ' Expand(-1) opens all rows. Any exception from it is swallowed so binding still
                ' completes.
                Try : .Expand(-1) : Catch : End Try
            End With
        End If


    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Extend()
    End Sub

    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        ' Keeps the name box in step with whichever row the operator selects, so Extend uses that
        ' row's name.
        txtCustName.Text = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4)
    End Sub
    ''' <summary>
    ''' The name check comes before the row-count check. An empty box with no rows reports the
    ''' missing name first.
    ''' </summary>
    Public Sub Extend()
        Dim IsEdited As Boolean
        Dim Conn As New clsMDBConn

        If txtCustName.Text = "" Then
            MsgBox("Customer name required!", MsgBoxStyle.Critical)
            txtCustName.Focus()
            Exit Sub
        End If
        If int_DGrowcount < 1 Then
            MsgBox("No record available to extend/logoff!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Saves the possibly edited customer name against the selected row's hidden ID. The two
        ' zeros are passed unchanged.
        IsEdited = Conn.EditDebtor(txtCustName.Text, DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5), 0, 0)
        ' EditDebtor shows its own error; the session is not extended then.
        If Not IsEdited Then Exit Sub

        ' Relabels the shared PC button over three lines: PC name, "Ready2continue", and
        ' "Postpay:" followed by the password from column 1.
        ModuleConn.btn.Text = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & vbLf & "Ready2continue" & vbLf & "Postpay:" & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1)
        ModuleConn.btn.BackColor = Drawing.Color.MediumSeaGreen
        MsgBox("Session extended!", MsgBoxStyle.Critical)
        Me.Close()

    End Sub

    Private Sub BtnLogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogOff.Click
        Dim logoutcmd As Boolean
        Dim intsure As Integer
        Dim conDatabase As New clsMDBConn

        If int_DGrowcount < 1 Then
            MsgBox("No record available to extend/logoff!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Log off needs no customer name, only at least one row and a Yes from the operator.
        Dim strSure As String = "Are you sure you wan't to log off post payment " & DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0) & "?"

        intsure = MsgBox(strSure, MsgBoxStyle.YesNo + MsgBoxStyle.Question)

        If intsure = MsgBoxResult.Yes Then
            logoutcmd = conDatabase.LoggoffinDbaseDebtor(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0), DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1))
            If Not logoutcmd Then
                MsgBox("Log off failed!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Runs only after the log-off write succeeds. It passes 0 for the selected PC, then
            ' closes the form.
            conDatabase.MakePCBusy(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0), 0)
            Me.Close()
        End If

    End Sub

    Private Sub txtCustName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustName.TextChanged

    End Sub
End Class
