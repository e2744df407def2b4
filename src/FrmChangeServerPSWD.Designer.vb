Partial Class FrmChangeServerPSWD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNewPswd As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirmpswd As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Friend WithEvents txOldPassword As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmChangeServerPSWD))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNewPswd = New System.Windows.Forms.TextBox
        Me.txtConfirmpswd = New System.Windows.Forms.TextBox
        Me.txOldPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(56, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Old password:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "New password:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 32)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Confirm new password:"
        '
        'txtNewPswd
        '
        Me.txtNewPswd.Location = New System.Drawing.Point(128, 80)
        Me.txtNewPswd.Name = "txtNewPswd"
        Me.txtNewPswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txtNewPswd.Size = New System.Drawing.Size(136, 20)
        Me.txtNewPswd.TabIndex = 1
        '
        'txtConfirmpswd
        '
        Me.txtConfirmpswd.Location = New System.Drawing.Point(128, 112)
        Me.txtConfirmpswd.Name = "txtConfirmpswd"
        Me.txtConfirmpswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txtConfirmpswd.Size = New System.Drawing.Size(136, 20)
        Me.txtConfirmpswd.TabIndex = 2
        '
        'txOldPassword
        '
        Me.txOldPassword.Location = New System.Drawing.Point(128, 48)
        Me.txOldPassword.Name = "txOldPassword"
        Me.txOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txOldPassword.Size = New System.Drawing.Size(136, 20)
        Me.txOldPassword.TabIndex = 0
        '
        'txtUsername
        '
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Menu
        Me.txtUsername.Location = New System.Drawing.Point(128, 16)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.ReadOnly = True
        Me.txtUsername.Size = New System.Drawing.Size(136, 20)
        Me.txtUsername.TabIndex = 0
        Me.txtUsername.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(70, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Username:"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(8, 152)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 40)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 40)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'FrmChangeServerPSWD
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(328, 196)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txOldPassword)
        Me.Controls.Add(Me.txtConfirmpswd)
        Me.Controls.Add(Me.txtNewPswd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(336, 230)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(336, 230)
        Me.Name = "FrmChangeServerPSWD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change server password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
