Imports System.Drawing.Printing
Public Class frmPrintMonitorSettings
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If CombNoOfPrinters.Text <> "1" And CombNoOfPrinters.Text <> "2" Then
            MsgBox("Number of printers must be 1 or 2!", MsgBoxStyle.Critical)
            CombNoOfPrinters.Focus()
            Exit Sub
        End If
        If Trim(CombPrinter1.Text) = "" Then
            MsgBox("Printer 1 required!", MsgBoxStyle.Critical)
            CombPrinter1.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtP1Cost.Text) Then
            MsgBox("Cost must be numeric!", MsgBoxStyle.Critical)
            txtP1Cost.Focus()
            Exit Sub
        End If
        If CombNoOfPrinters.Text = "2" And Trim(CombPrinter2.Text) = "" Then
            MsgBox("Printer 2 required!", MsgBoxStyle.Critical)
            CombPrinter2.Focus()
            Exit Sub
        End If
        ' Both costs are read with CDbl at start-up, so printer 2's cost must be numeric even with
        ' one printer.
        If Not IsNumeric(txtP2Cost.Text) Then
            MsgBox("Cost must be numeric!", MsgBoxStyle.Critical)
            txtP2Cost.Focus()
            Exit Sub
        End If

        Dim strShowPopup As String = "0"
        If chkShowPopup.Checked Then
            strShowPopup = "1"
        End If
        Dim clsMDBConn As New clsMDBConn
        If clsMDBConn.EditPrintControlSettings(Trim(CombPrinter1.Text), Trim(txtP1Cost.Text), Trim(CombPrinter2.Text), Trim(txtP2Cost.Text), CombNoOfPrinters.Text, strShowPopup) Then
            ' The printers are paused and their settings read only at start-up (startPrinters).
            MsgBox("Print control settings saved! The changes will take effect when EvdaRex is started again.", MsgBoxStyle.Information)
            Me.Close()
        End If
    End Sub
    Sub FillForm()
        'code to show Installed Printers in both Combo boxes
        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            CombPrinter1.Items.Add(strPrinter)
            CombPrinter2.Items.Add(strPrinter)
        Next
        CombNoOfPrinters.Items.Add("1")
        CombNoOfPrinters.Items.Add("2")
        CombNoOfPrinters.DropDownStyle = ComboBoxStyle.DropDownList

        lblP1Cost.Text = "Printer 1 cost per page (" & g_str_currency & "):"
        lblP2Cost.Text = "Printer 2 cost per page (" & g_str_currency & "):"
        ' fill Settings: PrinterName1, P1costPerPage, PrinterName2, P2costPerPage, NoOfPrinters
        Dim clsMDBConn As New clsMDBConn
        ' Neither getDSPrintControlSettings nor getPrintControlSettings reads ShowPopUp (slot 5 stays
        ' Nothing, so g_intPrintingShowPopup is always 0), so the saved flag is read here.
        Dim daPopup As New OleDb.OleDbDataAdapter("Select ShowPopUp from tblPrintControlSettings where ID = 1", clsMDBConn.MyOleDbConnection1)
        Dim tblPopup As New DataTable
        daPopup.Fill(tblPopup)
        chkShowPopup.Checked = (tblPopup.Rows.Count > 0 AndAlso Convert.ToString(tblPopup.Rows(0).Item(0)) = "1")

        Dim ds As DataSet = clsMDBConn.getDSPrintControlSettings()
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        Dim row As DataRow = ds.Tables(0).Rows(0)
        ' Names are set as text, so a printer no longer installed still shows.
        CombPrinter1.Text = Convert.ToString(row.Item(0))
        txtP1Cost.Text = Convert.ToString(row.Item(1))
        CombPrinter2.Text = Convert.ToString(row.Item(2))
        txtP2Cost.Text = Convert.ToString(row.Item(3))
        ' Any count other than 1 or 2 leaves the box empty.
        CombNoOfPrinters.SelectedIndex = CombNoOfPrinters.Items.IndexOf(Convert.ToString(row.Item(4)))
    End Sub
    Private Sub frmPrintMonitorSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillForm()
    End Sub
End Class
