''' <summary>
''' Lets an operator add or reverse a prepaid time and bandwidth product for the user most recently
''' logged on at a chosen PC. On load, the PC is resolved from the value passed to setButtonNo. The
''' user's record is then fetched as a comma-delimited string and split into password, remaining
''' time, logon time and remaining MB, and the product list is loaded into the combo box. Picking a
''' product copies its time, cost and MB from gg_mytbl into form fields, and Add posts those amounts
''' through AddMoreTime, negated when Reverse is ticked. setButtonNo must be called before the form
''' is shown, because Load reads g_StrMybutton.
''' </summary>
Public Class frmLoginLogoff


    Dim g_StrMybutton As String

    'for restricting to applications
    Dim x As Integer = g_mytbl.Rows.Count + 1
    ''' <summary>
    ''' Sized from g_mytbl when the form is constructed, so g_mytbl must already be filled; with 4
    ''' rows x is 5 and the array is 6 by 3 (time, MB, price), since VB bounds are inclusive.
    ''' </summary>
    Dim myArray(x, 2) As String
    Dim mytbl As New DataTable
    ''' <summary>
    ''' Scratch holder for the field currently being parsed; after Fillform it holds the
    ''' remaining-MB field.
    ''' </summary>
    Dim mystring2 As String

    ' global vars for storing chosen product data
    Dim int_timetoAdd As Integer
    ''' <summary>
    ''' Set from the selected product in MB with one decimal; Add scales it by 1,000,000 before
    ''' saving.
    ''' </summary>
    Dim dbl_MBtoAdd As Double

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLoginLogoff_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fillform()
    End Sub

    Private Sub CombProductName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombProductName.SelectedIndexChanged

        Dim clshhmmss As New ClsGeneral

        ' Any failure, such as no selection (index -1) or a non-numeric column, is swallowed,
        ' leaving whatever was assigned before the error in place.
        Try

            ' The combo index is used directly as a row index into gg_mytbl, so the items must be
            ' in the same order as its rows; column 1 is price, 0 is time and 4 is MB.
            lblcost.Text = Format(gg_mytbl.Rows(CombProductName.SelectedIndex)(1), "#0.00")
      
            int_timetoAdd = gg_mytbl.Rows(CombProductName.SelectedIndex)(0)

            lblTimetoAdd.Text = clshhmmss.hhmmssConverter(int_timetoAdd)
           
            ' Format rounds to one decimal and returns text, which becomes a Double again on
            ' assignment, e.g. 2.46 gives "2.5" and then 2.5.
            dbl_MBtoAdd = Format(CDbl(gg_mytbl.Rows(CombProductName.SelectedIndex)(4)), "#0.0")


            ' The label shows the product amount only when the user has an MB limit; dbl_MBtoAdd
            ' is set either way.
            If UCase(lblMBLeft.Text) = "UNLIMITED" Then

                lblMBtoAdd.Text = "Unlimited"
            Else

                lblMBtoAdd.Text = dbl_MBtoAdd
            End If

        Catch
        End Try

    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CombProductName.KeyDown

        ' Enter submits like the Add/Reverse button and Escape cancels.
        Select Case e.KeyData

            Case Keys.Enter

                Add()

            Case Keys.Escape

                Me.Close()

        End Select


    End Sub


    ''' <summary>
    ''' Same parsing as Fillform, but lists only g_mytbl rows whose column 5 matches the text left
    ''' after the fifth comma, and caches each match's time, MB and price in myArray in list order.
    ''' </summary>
    Sub Fillform2()

        Dim myserverdtls As New clsMDBConn
        Dim clshhmmss As New ClsGeneral
        Dim pName As String
        Dim pCategory As String
        Dim pProductName As String
        Dim UserCategoryPlaceHolder As String
        Dim UserProductName As String

        ' restricts to applications
        lblPCName.Text = myserverdtls.GetPCKnowingArrayPos(g_StrMybutton)

        Dim i As Integer  'for restricting to applications
        Dim j As Integer
        Dim dt_loginTime As Date
        Dim retStrSevenValues As String
        Dim retStrFiveValues As String
        Dim strDelimiter As String
        Dim strTimeLeft As String
        Dim strMB As String
        Dim user_log_Expiry As String

        'Get client details
        retStrSevenValues = myserverdtls.getPSWDTimeforMostRecentUser(lblPCName.Text)

        ' parse off first param and rest of string
        g_strtempPaswd = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))
        ' Remove drops the field plus its comma, so the next Substring starts at the next field;
        ' if a comma is missing, IndexOf gives -1 and Substring throws.
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        lblpassword.Text = g_strtempPaswd

        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        lbltime.Text = clshhmmss.hhmmssConverter(CInt(mystring2))
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        ' parse off session creation time
        dt_loginTime = CDate(mystring2)

        lbloriglogontime.Text = dt_loginTime.ToString("ddd dd MMM yyyy hh:mm ss")
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        ' parse off RamainingBandwidth_mb
        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        ' parse off productname i.e. remove
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        If UCase(retStrSevenValues) = "FALSE" Then

            lblMBLeft.Text = "Unlimited"

            user_log_Expiry = "False"

        Else

            lblMBLeft.Text = mystring2

            user_log_Expiry = "True"

        End If

        'Put application names and directories in array
        i = 0

        For j = 0 To g_intRowcount - 1

            If UCase(g_mytbl.Rows(j)(5)) = UCase(retStrSevenValues) Then


                CombProductName.Items.Add(g_mytbl.Rows(j)(2))

                myArray(i, 0) = g_mytbl.Rows(j)(0) 'product time
                ' Column 4 is divided by 1,000,000 to match the MB shown, e.g. 2500000 becomes
                ' "2.5".
                myArray(i, 1) = Format(CDbl(g_mytbl.Rows(j)(4)) / 1000000, "#0.0") 'product MB
                myArray(i, 2) = g_mytbl.Rows(j)(1) ' product price

                i = i + 1

            End If

        Next

        CombProductName.DropDownStyle = ComboBoxStyle.DropDownList

        lblProductcategory.Text = "Prepaid"

    End Sub

    ''' <summary>
    ''' Runs on Load. Fields are read in fixed order: password, remaining time, logon time,
    ''' remaining MB and one skipped field, and the text after the fifth comma decides whether MB is
    ''' limited.
    ''' </summary>
    Sub Fillform()

        Dim myserverdtls As New clsMDBConn
        Dim clshhmmss As New ClsGeneral

        ' restricts to applications
        lblPCName.Text = myserverdtls.GetPCKnowingArrayPos(g_StrMybutton)

        Dim i As Integer  'for restricting to applications
        Dim dt_loginTime As Date
        Dim retStrSevenValues As String
        Dim retStrFiveValues As String
        Dim strDelimiter As String
        Dim strTimeLeft As String
        Dim strMB As String
        Dim user_log_Expiry As String

        'Get client details
        retStrSevenValues = myserverdtls.getPSWDTimeforMostRecentUser(lblPCName.Text)

        ' parse off first param and rest of string
        g_strtempPaswd = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        lblpassword.Text = g_strtempPaswd

        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        ' The second field must be an integer for hhmmssConverter; otherwise CInt throws and Load
        ' fails.
        lbltime.Text = clshhmmss.hhmmssConverter(CInt(mystring2))
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        ' parse off session creation time
        dt_loginTime = CDate(mystring2)

        lbloriglogontime.Text = dt_loginTime.ToString("ddd dd MMM yyyy hh:mm ss")
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        ' parse off RamainingBandwidth_mb
        mystring2 = retStrSevenValues.Substring(0, retStrSevenValues.IndexOf(","))

        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        ' parse off productname i.e. remove
        retStrSevenValues = retStrSevenValues.Remove(0, retStrSevenValues.IndexOf(",") + 1)

        ' Only trailing text equal to FALSE, in any case, marks the user unlimited; anything else
        ' shows the MB field read above.
        If UCase(retStrSevenValues) = "FALSE" Then

            lblMBLeft.Text = "Unlimited"

            user_log_Expiry = "False"
            dbl_MBtoAdd = 0

        Else

            lblMBLeft.Text = mystring2

            user_log_Expiry = "True"

        End If

        ' get list of products, prices and Ph numbers
        lblPCName.Text = myserverdtls.GetPCKnowingArrayPos(g_StrMybutton)
        ' Only column 2, the product name, is listed; the amounts for a choice are read later from
        ' gg_mytbl.
        mytbl = myserverdtls.getTbltimeCost()

        For i = 0 To mytbl.Rows.Count - 1

            CombProductName.Items.Add(mytbl.Rows(i)(2))

        Next

        CombProductName.DropDownStyle = ComboBoxStyle.DropDownList

        lblProductcategory.Text = "Prepaid"


    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Add()
    End Sub

    ''' <summary>
    ''' Relies on the values cached by the selection handler, so a product must have been picked in
    ''' the combo; an empty product name is refused before any database call.
    ''' </summary>
    Sub Add()

        Dim mycls As New clsMDBConn
        Dim mysuccess As Boolean

        'get amount to add
        If Not CombProductName.Text = "" Then

            If Not chkReverse.Checked Then

                ' MB is scaled back up, e.g. 2.5 becomes 2,500,000; lblcost must parse as a number
                ' or CDbl throws.
                mysuccess = mycls.AddMoreTime(g_strtempPaswd, int_timetoAdd, lblPCName.Text, CombProductName.Text, lblProductcategory.Text, CDbl(lblcost.Text), g_str_employee, dbl_MBtoAdd * 1000000)

                If mysuccess Then Me.Close()

            ElseIf chkReverse.Checked Then

                ' Reversal makes the same call with time, cost and MB negated, e.g. 3600 and 5.00
                ' become -3600 and -5.00.
                mysuccess = mycls.AddMoreTime(g_strtempPaswd, -int_timetoAdd, lblPCName.Text, CombProductName.Text, lblProductcategory.Text, -CDbl(lblcost.Text), g_str_employee, -dbl_MBtoAdd * 1000000)

                If mysuccess Then

                    MsgBox("Reverse successful!", MsgBoxStyle.Exclamation)
                    Me.Close()

                End If
            End If

            ' Shown for a failed add or reverse; the form stays open so the operator can retry.
            If Not mysuccess Then
                MsgBox("Action failed!", MsgBoxStyle.Critical)
            End If

        Else

            MsgBox("Product name required!", MsgBoxStyle.Critical)

        End If

    End Sub

    ''' <summary>
    ''' Keeps the button caption matching what Add will do.
    ''' </summary>
    Private Sub chkReverse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReverse.CheckedChanged

        If chkReverse.Checked Then

            cmdAdd.Text = "Reverse"

        ElseIf Not chkReverse.Checked Then

            cmdAdd.Text = "Add"

        End If
    End Sub

    ''' <summary>
    ''' Stores the identifier Fillform uses to look up the PC name; call it before the form loads.
    ''' </summary>
    Public Sub setButtonNo(ByVal str_mybutton As String)

        g_StrMybutton = str_mybutton


    End Sub
End Class
