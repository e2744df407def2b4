''' <summary>
''' Lets the user choose or type a currency symbol, showing the stored one on load and saving the
''' choice back through clsMDBConn. The global g_str_currency changes only after a successful save,
''' and then the form closes.
''' </summary>
Public Class frmCurrencysymbol

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combCurrency.SelectedIndexChanged

    End Sub

    Private Sub frmCurrencysymbol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim psymbol As String
        Dim arryResult() As String
        Dim clsObject As New clsMDBConn
        arryResult = clsObject.getCurrencysymbol()

        ' Only the first element is read; the value "0" means no symbol is stored, and the box is
        ' left empty.
        psymbol = arryResult(0)
        If psymbol = "0" Then
            combCurrency.Text = ""
        Else
            combCurrency.Text = psymbol
        End If

        combCurrency.Items.Add("$")
        combCurrency.Items.Add("R")
        combCurrency.Items.Add("€")

        ' A stored custom symbol is added to the list unless it is "0" or already one of the three
        ' presets.
        If psymbol <> "0" And Not combCurrency.Items.Contains(psymbol) Then combCurrency.Items.Add(psymbol)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Trim(combCurrency.Text) = "" Then
            MsgBox("Currency symbol required!", MsgBoxStyle.Critical)
            combCurrency.Focus()
        Else
            Dim blSymbolSaved As Boolean
            Dim clsObject As New clsMDBConn
            blSymbolSaved = clsObject.EditCurrencySymbol(combCurrency.Text)

            ' If the save fails, the form stays open and the global keeps its old value.
            If blSymbolSaved = True Then
                g_str_currency = combCurrency.Text
                Me.Close()
            End If
        End If
    End Sub

End Class
