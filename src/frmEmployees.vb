''' <summary>
''' Shows the employees from getDSEmployees in a DataGrid and lets the user add, edit or delete
''' them. Adding opens frmEmployeeAdd with this form as myCaller, so that form can call populateGrid
''' to refresh the list. Editing happens in place: the first Edit click copies the selected row into
''' the text boxes, sets str_EditID and turns the button into Save. The second click validates the
''' input and saves through EditEmployees. clearEdit returns the form to view mode after a save or a
''' delete, and any failure to read the row also ends edit mode.
''' </summary>
Public Class frmEmployees
    ' ID of the employee whose details are in the edit boxes; edit mode is on while this is set.
    Dim str_EditID As String = ""
    ''' <summary>
    ''' Holds the username as it was loaded, so Save can detect a rename and protect the Admin
    ''' account.
    ''' </summary>
    Dim str_EditOldUsername As String = ""

    ''' <summary>
    ''' Rebinds the grid from a fresh dataset; frmEmployeeAdd calls it after adding an employee.
    ''' </summary>
    Public Sub populateGrid()
        Dim mytable As New DataGridTableStyle
        Dim id_Column As New DataGridTextBoxColumn
        Dim Username_Column As New DataGridTextBoxColumn
        Dim Password_Column As New DataGridTextBoxColumn
        Dim Fullname_Column As New DataGridTextBoxColumn
        Dim myMDBConn As New clsMDBConn
        Dim myDS As DataSet

        ' getDSEmployees names its table "XXX".
        mytable.MappingName = "XXX"

        ' When the dataset is Nothing, the method exits before touching the grid, so the grid
        ' keeps its previous rows.
        myDS = myMDBConn.getDSEmployees
        If myDS Is Nothing Then Exit Sub

        ' Column order gives the indexes read by edit and delete: 0 ID, 1 Username, 2 PPassword,
        ' 3 Fullname. Width 0 hides the ID and the password.
        With id_Column
            .MappingName = "ID"
            .HeaderText = "ID"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With Username_Column
            .MappingName = "Username"
            .HeaderText = "Username"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With Password_Column
            .MappingName = "PPassword"
            .HeaderText = "Password"
            .Width = 0
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With Fullname_Column
            .MappingName = "Fullname"
            .HeaderText = "Full name"
            .Width = 200
            .Alignment = HorizontalAlignment.Left
            .NullText = ""
        End With
        With mytable.GridColumnStyles
            .Add(id_Column)
            .Add(Username_Column)
            .Add(Password_Column)
            .Add(Fullname_Column)
        End With

        ' The old styles are cleared first so that each refresh leaves exactly one style mapped to
        ' "XXX".
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(mytable)
        ' The grid is bound to the table itself, so the style applies only while its MappingName
        ' equals that table's name.
        DataGrid1.DataSource = myDS.Tables(0)
    End Sub

    Private Sub frmEmployees_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateGrid()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddnew.Click
        Dim myfrm As New frmEmployeeAdd
        myfrm.myCaller = Me
        myfrm.ShowDialog()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If str_EditID = "" Then
            ' Edit: fill the boxes from the selected row.
            If DataGrid1.VisibleRowCount = 0 Then Exit Sub
            Try
                ' Item(row, column) reads cells by column index, which follows the order the
                ' columns were added to the style. This is why index 2 returns the hidden
                ' password.
                Dim row As Integer = DataGrid1.CurrentCell.RowNumber
                str_EditID = Convert.ToString(DataGrid1.Item(row, 0))
                str_EditOldUsername = Convert.ToString(DataGrid1.Item(row, 1))
                txtUsername.Text = str_EditOldUsername
                txtPassword.Text = Convert.ToString(DataGrid1.Item(row, 2))
                txtFullname.Text = Convert.ToString(DataGrid1.Item(row, 3))
            Catch
                ' Any failure while reading the row, such as having no current cell, leaves the
                ' form in view mode with empty boxes.
                clearEdit()
                Exit Sub
            End Try
            txtUsername.Enabled = True
            txtFullname.Enabled = True
            txtPassword.Enabled = True
            btnEdit.Text = "&Save"
            txtUsername.Focus()
        Else
            ' Save.
            If txtUsername.Text = "" Then
                ' Checks run in this order: username, full name, password, Admin rename, then
                ' duplicate username. The first failure stops the save and keeps edit mode on.
                MsgBox("Username required!", MsgBoxStyle.Critical)
                txtUsername.Focus()
                Exit Sub
            ElseIf txtFullname.Text = "" Then
                MsgBox("Full name required!", MsgBoxStyle.Critical)
                txtFullname.Focus()
                Exit Sub
            ElseIf txtPassword.Text = "" Then
                MsgBox("Password required!", MsgBoxStyle.Critical)
                txtPassword.Focus()
                Exit Sub
            ElseIf UCase(str_EditOldUsername) = UCase("Admin") And UCase(txtUsername.Text) <> UCase("Admin") Then
                ' Only Admin sees the Settings menu.
                MsgBox("The Admin username cannot be changed!", MsgBoxStyle.Critical)
                txtUsername.Focus()
                Exit Sub
            ElseIf UCase(txtUsername.Text) <> UCase(str_EditOldUsername) Then
                ' The duplicate check runs only when the name changed ignoring case. Keeping the
                ' same name, or changing only its case, therefore does not collide with the
                ' employee's own row.
                Dim clsCheck As New clsMDBConn
                If clsCheck.CheckifEmployeeUsernameexists(txtUsername.Text) Then
                    MsgBox("Username already exists!", MsgBoxStyle.Critical)
                    txtUsername.Focus()
                    Exit Sub
                End If
            End If

            Dim cls As New clsMDBConn
            ' EditEmployees shows its own message when it fails; the boxes then stay open.
            If cls.EditEmployees(str_EditID, txtUsername.Text, txtPassword.Text, txtFullname.Text) = True Then
                clearEdit()
                populateGrid()
            End If
        End If
    End Sub

    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        ' Any exception while reading the row or deleting is swallowed, and the grid is left as it
        ' was.
        Try
            Dim row As Integer = DataGrid1.CurrentCell.RowNumber
            Dim str_ID As String = Convert.ToString(DataGrid1.Item(row, 0))
            Dim str_Username As String = Convert.ToString(DataGrid1.Item(row, 1))
            ' Both the Admin account and the employee currently logged in, g_str_employee, are
            ' protected from deletion. The comparison ignores case.
            If UCase(str_Username) = UCase("Admin") Then
                MsgBox("The Admin user cannot be deleted!", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf UCase(str_Username) = UCase(g_str_employee) Then
                MsgBox("The logged-in user cannot be deleted!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim cls As New clsMDBConn
            ' The delete runs without asking for confirmation. The grid is reloaded only when
            ' DeleteEmployees reports success.
            If cls.DeleteEmployees(str_ID) = True Then
                clearEdit()
                populateGrid()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to view mode by emptying the edit state, clearing and disabling the boxes,
    ''' and restoring the Edit caption.
    ''' </summary>
    Private Sub clearEdit()
        str_EditID = ""
        str_EditOldUsername = ""
        txtUsername.Text = ""
        txtFullname.Text = ""
        txtPassword.Text = ""
        txtUsername.Enabled = False
        txtFullname.Enabled = False
        txtPassword.Enabled = False
        btnEdit.Text = "&Edit"
    End Sub
End Class
