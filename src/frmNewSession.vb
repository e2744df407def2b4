''' <summary>
''' Creates a new session for one PC and marks that PC's button as ready. The caller passes a key
''' through setButtonNo before the form loads; Load uses it to show the PC name and password and
''' lists the products from the time-cost table. Picking a product copies its cost, time, category
''' and data allowance into labels. save checks those labels, writes the session through clsMDBConn
''' and, on success, updates the text and colour of btn.
''' </summary>
Public Class frmNewSession
    Dim g_StrMybutton As String

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        save()
        
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmNewSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fillform()
    End Sub

    ''' <summary>
    ''' Columns by index: 0 time, 1 cost, 2 product name, 3 category, 4 MB limit, 5 limit flag.
    ''' </summary>
    Dim mytbl As New DataTable

    Sub Fillform()
        Dim MyConn As New clsMDBConn
        Dim clsgen As New ClsGeneral
        Dim k As Integer

        lblPCName.Text = MyConn.GetPCKnowingArrayPos(g_StrMybutton)

        lblpassword.Text = intPswd

        mytbl = MyConn.getTbltimeCost

        ' Items are added in row order, so the combo's SelectedIndex is the row index used in the
        ' selection handler.
        For k = 0 To mytbl.Rows.Count - 1
            CombProductName.Items.Add(mytbl.Rows(k).Item(2))
        Next
        CombProductName.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' Filled only by the selection handler; save blocks an empty product name, so a product has
    ''' been picked before it is used.
    ''' </summary>
    Dim int_timetoAdd As Integer

    Private Sub CombProductName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombProductName.SelectedIndexChanged
        Dim clsgen As New ClsGeneral

        lblcost.Text = Format(mytbl.Rows(CombProductName.SelectedIndex).Item(1), "#0.00")
        lblTimetoAdd.Text = clsgen.hhmmssConverter(CInt(mytbl.Rows(CombProductName.SelectedIndex).Item(0)))
        int_timetoAdd = CInt(mytbl.Rows(CombProductName.SelectedIndex).Item(0))
        lblProductcategory.Text = mytbl.Rows(CombProductName.SelectedIndex).Item(3)
        ' The flag is compared as text, ignoring case; any other value shows "Unlimited", which
        ' save later checks for.
        If UCase(mytbl.Rows(CombProductName.SelectedIndex).Item(5)) = "TRUE" Then
            lblMBtoadd.Text = mytbl.Rows(CombProductName.SelectedIndex).Item(4)
        Else
            lblMBtoadd.Text = "Unlimited"
        End If

    End Sub

    Private Sub CombProductName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombProductName.KeyDown
        With e
            Select Case .KeyData
                Case Keys.Enter
                    save()
                Case Keys.Escape
                    Me.Close()
            End Select
        End With

    End Sub

    Sub save()
        Dim ok As Boolean
        Dim MyConn As New clsMDBConn

        If lblPCName.Text = "" Then
            MsgBox("PC Name required!", vbCritical)
            Exit Sub
        End If
        If lblpassword.Text = "" Then
            MsgBox("Password required!", vbCritical)
            Exit Sub
        End If
        If CombProductName.Text = "" Then
            MsgBox("Product name required!", vbCritical)
            CombProductName.Focus()
            Exit Sub
        End If
        If lblcost.Text = "" Then
            MsgBox("Cost required!", vbCritical)
            Exit Sub
        End If
        ' Unlimited sends 0 for both the limit and its flag. Otherwise megabytes become bytes:
        ' "50" gives "50000000" with flag 1.
        If UCase(lblMBtoadd.Text) = "UNLIMITED" Then
            ok = MyConn.CreateNewSession(lblPCName.Text, lblpassword.Text, CombProductName.Text, lblProductcategory.Text, int_timetoAdd, lblcost.Text, g_str_employee, 0, 0)
        Else
            ok = MyConn.CreateNewSession(lblPCName.Text, lblpassword.Text, CombProductName.Text, lblProductcategory.Text, int_timetoAdd, lblcost.Text, g_str_employee, CStr(Val(lblMBtoadd.Text) * 1000000), 1)
        End If

        If ok = True Then
            If UCase(lblMBtoadd.Text) = "UNLIMITED" Then
                btn.Text = lblPCName.Text & vbLf & "Ready / " & lblTimetoAdd.Text & vbLf & "Used: 0.0 MB" & vbLf & "PSWD:" & lblpassword.Text
            Else
                btn.Text = lblPCName.Text & vbLf & "Ready / " & lblTimetoAdd.Text & vbLf & "Left: " & lblMBtoadd.Text & " MB" & vbLf & "PSWD:" & lblpassword.Text
            End If
            btn.BackColor = Color.MediumSeaGreen
        End If

        ' Runs whether or not the session was created; only the checks above leave the form open.
        Me.Close()

    End Sub

    Sub setButtonNo(ByVal str_mybutton As String)
        ' Must be called before the form loads, since Fillform uses it to look up the PC name.
        g_StrMybutton = str_mybutton

    End Sub
End Class
