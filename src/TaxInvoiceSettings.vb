' Edits the tax invoice settings: four text lines, a tax percentage and a printer name. On load,
' FillForm lists the installed printers, preselects the system default, and then fills every field
' from values read through clsMDBConn. Save accepts only a numeric tax from 0 to 100 and passes
' all six values back through clsMDBConn.
Imports System.Drawing.Printing
Public Class TaxInvoiceSettings
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' IsNumeric runs first so that Val and CDbl below only ever see numeric text. For example,
        ' "abc" stops here, while "150" passes this check and is rejected by the upper bound.
        If Not IsNumeric(txtTax.Text) Then
            MsgBox("Tax must be numeric!", MsgBoxStyle.Critical)
            txtTax.Focus()
            Exit Sub
        ElseIf Val(txtTax.Text) < 0 Then
            MsgBox("Tax cannot be negative!", MsgBoxStyle.Critical)
            txtTax.Focus()
            Exit Sub
        ElseIf Val(txtTax.Text) > 100 Then
            MsgBox("Tax cannot be greater than 100!", MsgBoxStyle.Critical)
            txtTax.Focus()
            Exit Sub
        End If
        ' save tax invoice line
        Dim clsMDBConn As New clsMDBConn
        ' The form stays open after saving; only Cancel closes it.
        clsMDBConn.SaveTaxInvoiceSettings(Me.txtFirstLine.Text, Me.txtSecondline.Text, Me.txt2ndLastline.Text, Me.txtlastline.Text, CDbl(Me.txtTax.Text), Me.txtPrinterName.Text)
    End Sub
    Sub FillForm()
        'code to show Installed Printers in Combo box
        Dim strDefaultPrinter As String
        strDefaultPrinter = New PrintDocument().PrinterSettings.PrinterName

        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            txtPrinterName.Items.Add(strPrinter)
            If strPrinter = strDefaultPrinter Then
                txtPrinterName.SelectedIndex = txtPrinterName.Items.IndexOf(strPrinter)
            End If
        Next
        ' fill Settings
        Dim clsMDBConn As New clsMDBConn
        ' In the returned array, indexes 0 to 3 hold the text lines, 4 holds the printer and 5
        ' holds the tax. That is the reverse of the last two save arguments.
        Dim rs As Array = clsMDBConn.getTaxInvoiceSettings()
        Me.txtFirstLine.Text = rs(0)
        Me.txtSecondline.Text = rs(1)
        Me.txt2ndLastline.Text = rs(2)
        Me.txtlastline.Text = rs(3)
        Me.txtTax.Text = rs(5)
        ' This runs after the loop, so the stored printer name replaces the default printer
        ' selected above.
        Me.txtPrinterName.Text = rs(4)
    End Sub
    Private Sub TaxInvoiceSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillForm()
    End Sub
End Class
