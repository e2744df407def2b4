' Lets staff add or take back prepaid time (and, when limiting is on, bandwidth) on the contract
' selected in the calling contracts form. On load, the product table is read once into mytbl and
' its names fill the combo, so a combo index and a table row index always refer to the same
' product. Picking a product shows its cost, time and MB. OK runs Sell, which adds or subtracts
' the product's amounts to the contract balances and saves them, then refreshes the caller's grid.
' The caller must set myCaller, and set g_limitbandwidth before the form loads, because fillcombo
' already reads it.
Option Explicit On

Public Class frmSellContractTime
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows follow the combo items one to one, so CombProductName.SelectedIndex is used directly as
    ''' the row index everywhere below.
    ''' </summary>
    Private mytbl As New DataTable
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Must be set before OK is pressed; Sell reads the contract ID from its grid and btnOK_Click
    ''' refreshes it.
    ''' </summary>
    Public myCaller As frmContractsNew
    '** Bandwidth **************
    Public g_limitbandwidth As Boolean
    '*************************

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim bl_sold As Boolean

        ' With a DropDownList combo, empty text means no item is picked, which would leave
        ' SelectedIndex at -1 for the row lookups in Sell.
        If Me.CombProductName.Text = "" Then
            MsgBox("Product name required!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        bl_sold = Sell()

        If bl_sold = True Then
            ' The grid is reloaded first and the row then reselected, so the caller shows the new
            ' balances.
            myCaller.PopulateGridView()
            myCaller.Selectrow()
            Me.Close()
        End If
    End Sub
    Sub fillcombo()
        Dim obj_MDBConn As New clsMDBConn
        Dim obj_General As New ClsGeneral
        Dim count As Integer
        mytbl = obj_MDBConn.getTbltimeCostContract

        For count = 0 To mytbl.Rows.Count - 1
            ' Only column 2 (the product name) is shown; the other columns are read by index
            ' later.
            Me.CombProductName.Items.Add(mytbl.Rows(count).Item(2))
        Next count
        ' Set after filling, this stops free typing, so the text always matches a row.
        Me.CombProductName.DropDownStyle = ComboBoxStyle.DropDownList
        If Me.g_limitbandwidth = True Then
            Me.lblMB.Text = ""
            Me.lblMB.ForeColor = Color.Black
            Me.lbllimitbandwidth.Text = ""
        ElseIf Me.g_limitbandwidth = False Then
            Me.lblMB.Text = "Unlimited!"
            Me.lbllimitbandwidth.Text = "If you want to limit bandwidth go to contracts window and select edit and tick I wan't to limit bandwidth"
            Me.lblMB.ForeColor = Color.Red
        End If
    End Sub

    Private Sub CombProductName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombProductName.SelectedIndexChanged
        Dim obj_General As New ClsGeneral
        ' A cost of 5 shows as "5.00".
        Me.lblCost.Text = Format(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(1), "#0.00")
        ' A value of 30 becomes 1800 before conversion.
        Me.lbltime.Text = obj_General.hhmmssConverter(CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(0)) * 60)    'Added convert to minutes to prevent error in hhmmssConverter which has in mind cents
        If Me.g_limitbandwidth = True Then
            Me.lblMB.Text = CStr(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(5))
            Me.lblMB.ForeColor = Color.Black
            Me.lbllimitbandwidth.Text = "If you want to unlimit bandwidth go to contracts window and select edit and untick I wan't to limit bandwidth"
        ElseIf Me.g_limitbandwidth = False Then
            Me.lblMB.Text = "Unlimited!"
            Me.lbllimitbandwidth.Text = "If you want to limit bandwidth go to contracts window and select edit and tick I wan't to limit bandwidth"
            Me.lblMB.ForeColor = Color.Red
        End If
    End Sub

    Private Sub CombProductName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombProductName.KeyDown
        Dim int_keycode As Integer

        ' KeyData includes modifier keys, so Shift+Enter or Ctrl+Enter will not match either case.
        int_keycode = CInt(e.KeyData)

        Select Case int_keycode
            Case Keys.Enter
                ' The key event arguments are passed on as plain EventArgs; btnOK_Click does not
                ' read them.
                btnOK_Click(sender, e)
            Case Keys.Escape
                Me.Close()
        End Select

    End Sub
    Public Function Sell() As Boolean
        Dim bl_sold As Boolean
        Dim obj_MDBConn As New clsMDBConn
        '** Bandwidth **************
        Dim dbl_MB As Double
        Dim int_Seconds As Integer
        '*************************
        Dim str_ContractID As String = CStr(myCaller.DataGridView1.CurrentRow.Cells(6).Value)

        If Me.ChkReverse.Checked = False Then
            '** Bandwidth **************
            If Me.g_limitbandwidth = True Then
                ' The new seconds balance is the product's column 4 plus the stored balance, e.g.
                ' 3600 + 600 = 4200.
                int_Seconds = CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)) + obj_MDBConn.getSecondsBalanceContract(CInt(str_ContractID))
                ' Only the stored balance is divided by 1,000,000, because division binds before
                ' the addition; e.g. 500 + 250000000 / 1000000 = 750 MB.
                dbl_MB = CDbl(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(5)) + obj_MDBConn.getMBBalanceContract(CInt(str_ContractID)) / 1000000
                bl_sold = obj_MDBConn.SellContract(CInt(str_ContractID), Me.CombProductName.Text, CStr(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(3)), CDbl(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(1)), CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)), int_Seconds, g_str_employee, obj_MDBConn.getContractUsernameknowingID(str_ContractID), CDbl((mytbl.Rows(Me.CombProductName.SelectedIndex).Item(5))), dbl_MB, Me.g_limitbandwidth)
            Else
                int_Seconds = CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)) + obj_MDBConn.getSecondsBalanceContract(CInt(str_ContractID))
                ' Without limiting, the product adds no MB: the balance is carried over unchanged
                ' and 0 is passed as the sold amount.
                dbl_MB = obj_MDBConn.getMBBalanceContract(CInt(str_ContractID)) / 1000000
                bl_sold = obj_MDBConn.SellContract(CInt(str_ContractID), Me.CombProductName.Text, CStr(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(3)), CDbl(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(1)), CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)), int_Seconds, g_str_employee, obj_MDBConn.getContractUsernameknowingID(str_ContractID), 0, dbl_MB, Me.g_limitbandwidth)
            End If
        Else
            If Me.g_limitbandwidth = True Then
                ' Reversing subtracts the product instead, e.g. -3600 + 4200 = 600 seconds, and
                ' the cost and amounts are passed negated.
                int_Seconds = -CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)) + obj_MDBConn.getSecondsBalanceContract(CInt(str_ContractID))
                dbl_MB = -CDbl(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(5)) + obj_MDBConn.getMBBalanceContract(CInt(str_ContractID)) / 1000000
                bl_sold = obj_MDBConn.SellContract(CInt(str_ContractID), Me.CombProductName.Text, CStr(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(3)), CDbl(-mytbl.Rows(Me.CombProductName.SelectedIndex).Item(1)), CInt(-mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)), int_Seconds, g_str_employee, obj_MDBConn.getContractUsernameknowingID(str_ContractID), CDbl(-mytbl.Rows(Me.CombProductName.SelectedIndex).Item(5)), dbl_MB, Me.g_limitbandwidth)
            Else
                int_Seconds = -CInt(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)) + obj_MDBConn.getSecondsBalanceContract(CInt(str_ContractID))
                dbl_MB = obj_MDBConn.getMBBalanceContract(CInt(str_ContractID)) / 1000000
                bl_sold = obj_MDBConn.SellContract(CInt(str_ContractID), Me.CombProductName.Text, CStr(mytbl.Rows(Me.CombProductName.SelectedIndex).Item(3)), CDbl(-mytbl.Rows(Me.CombProductName.SelectedIndex).Item(1)), CInt(-mytbl.Rows(Me.CombProductName.SelectedIndex).Item(4)), int_Seconds, g_str_employee, obj_MDBConn.getContractUsernameknowingID(str_ContractID), 0, dbl_MB, Me.g_limitbandwidth)
            End If
        End If
        ' The message and the True result depend only on SellContract returning True; on False the
        ' form stays open.
        If bl_sold = True Then
            MsgBox("Sold!" & vbLf & "Customer can proceed to log on to any PC on your EvlaTra network until his/her contract time runs out.", MsgBoxStyle.Exclamation)
            Sell = True
        Else
            Sell = False
        End If
    End Function

    Private Sub frmSellContractTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Cost (" & ModuleConn.g_str_currency & "):"
        ' The currency label is set before filling, and fillcombo relies on g_limitbandwidth
        ' having been set before Load.
        fillcombo()
    End Sub
    '** Bandwidth **************
    Public Sub Limitbandwidth(ByVal bl_value As Boolean)
        ' This only stores the flag; the labels change the next time fillcombo or a product
        ' selection runs.
        Me.g_limitbandwidth = bl_value
    End Sub
    '*************************
End Class
